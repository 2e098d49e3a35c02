' Shared helpers and globals for the application's forms: Win32 imports and constants used to
' start a window drag and to read or change extended window styles, a mail sender built on
' SmtpClient, two message-pumping wait loops, an animation that slides a form off the nearest
' screen edge, and an in-place array shuffle. MsgForm's mouse handlers use the drag constants by
' calling ReleaseCapture and then SendMessage, and MsgForm.CloseFrm clears the shared DialogModel
' flag. The wait and slide routines run on the UI thread and call Application.DoEvents, so other
' event handlers can run while they loop.
Imports System.Net.Mail

Module Module1

#If Not WINAPI_STUBS Then
    ''' <summary>
    ''' These imports are declared only when the WINAPI_STUBS symbol is not defined.
    ''' </summary>
    Public Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer) As Integer
    Public Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
#End If
    ''' <summary>
    ''' GWL_EXSTYLE is the GetWindowLong/SetWindowLong index that reads or writes a window's
    ''' extended style; WS_EX_LAYERED and WS_EX_TRANSPARENT are bit flags within that style value.
    ''' </summary>
    Public Const GWL_EXSTYLE = (-20)
    Public Const WS_EX_LAYERED = &H80000
    Public Const WS_EX_TRANSPARENT = &H20


#If Not WINAPI_STUBS Then
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Boolean
    Public Declare Function ReleaseCapture Lib "user32" () As Boolean
#End If
    ''' <summary>
    ''' Sending WM_SYSCOMMAND with SC_MOVE + HTCAPTION (0xF012) after ReleaseCapture makes Windows
    ''' run its own move loop, so the user drags the window as if by its title bar.
    ''' </summary>
    Public Const WM_SYSCOMMAND = &H112
    Public Const SC_MOVE = &HF010&
    Public Const HTCAPTION = 2
    ''' <summary>
    ''' Returns False when the recipient list is empty, when an attachment cannot be opened or when
    ''' Send throws; a failed send raises nothing to the caller. AttachFile maps each attachment's
    ''' display name (key) to the value given to the Attachment constructor.
    ''' </summary>
    Public Function SendMail(ByVal ReceiveAddressList As List(Of String), ByVal Subject As String, ByVal Content As String, Optional ByVal AttachFile As Hashtable = Nothing) As Boolean
        ' Every call builds a new client; Credentials is assigned after UseDefaultCredentials, so
        ' the explicit NetworkCredential replaces the default one.
        Dim client As New SmtpClient("smtp.qq.com")
        client.UseDefaultCredentials = True
        client.Credentials = New System.Net.NetworkCredential("sender@mail.example", "YOUR_SMTP_PASSWORD")

        Dim mm As MailMessage = New MailMessage()
        ' The subject and body are both encoded as GB2312, which is the charset the receiving
        ' client uses to decode them.
        mm.SubjectEncoding = System.Text.Encoding.GetEncoding("GB2312")
        mm.BodyEncoding = System.Text.Encoding.GetEncoding("GB2312")
        mm.Priority = MailPriority.High
        mm.IsBodyHtml = False

        mm.From = New MailAddress("sender@mail.example")
        ' An empty list is rejected before any send attempt. Each address string is parsed by
        ' MailAddressCollection.Add, which throws on a malformed address; that happens outside the
        ' Try below, so the exception reaches the caller.
        If ReceiveAddressList.Count = 0 Then Return False
        For i = 0 To ReceiveAddressList.Count - 1
            mm.To.Add(ReceiveAddressList(i))
        Next
        mm.Subject = Subject
        mm.Body = Content
        Try
            ' Nothing and an empty table both mean no attachments. The value is passed as Object,
            ' so the Attachment constructor overload is picked at run time, and a string is taken
            ' as a file path; setting Name afterwards makes the key the name the recipient sees.
            If AttachFile IsNot Nothing Then
                If AttachFile.Count <> 0 Then
                    For Each file As String In AttachFile.Keys
                        Dim data As Attachment = New Attachment(AttachFile(file))
                        data.Name = file
                        mm.Attachments.Add(data)
                    Next
                End If
            End If
            client.Send(mm)
            Return True
        Catch
            Return False
        Finally
            ' Disposing the message also disposes its attachments, releasing any files they
            ' opened, whether Send succeeded or threw.
            mm.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Shared state for forms elsewhere; MsgForm.CloseFrm sets DialogModel to False when a message
    ''' form starts closing.
    ''' </summary>
    Public taskbarTop As Integer '任务栏顶部的位置
    Public taskbarBottom As Integer '任务栏低部位置
    Public taskbarLeft As Integer '任务栏左边的位置
    Public taskbarRight As Integer '任务栏右边的位置
    Public FTBS As Boolean
    Public DialogModel As Boolean
    Public blnDragging As Boolean = False
    Public FrmIndex As Int32

    Public ScreenWidth As Integer
    Public ScreenHeight As Integer

    Public OriginalLocation As Point

    ''' <summary>
    ''' 自定义一个秒数，到时自动关闭，用于轮训
    ''' </summary>
    ''' <param name="seconds">秒数</param>
    ''' <returns>无</returns>
    Public Sub WaitingSeconds(ByVal seconds As Integer)
        ' Waits without sleeping, pumping the message queue on each pass so the UI keeps
        ' responding. This keeps one core busy, and other handlers can run during the wait. Zero
        ' or negative seconds return at once.
        Dim s As Date = Now '获取现在的时间
        Do While (Now.Subtract(s).TotalSeconds < seconds)     '轮循，进行秒数判断
            Application.DoEvents() '交出线程控制权，而不是一直在下面循环
        Loop
    End Sub

    ''' <summary>
    ''' 自定义延迟函数，停止指定时间再执行
    ''' </summary>
    Public Sub Delay(ByVal DealyTime As Integer)
        ' Milliseconds become whole seconds because the quotient is stored back in the Integer,
        ' which rounds: 1500 gives 2, 2500 gives 2, and anything up to 500 gives 0, so no wait
        ' happens at all.
        DealyTime = DealyTime / 1000
        Dim StepValue As Date = Now.AddSeconds(DealyTime)

        ' Unlike WaitingSeconds, each pass sleeps 1 ms after pumping messages, so the loop does
        ' not spin at full speed.
        Do While StepValue > Now
            Application.DoEvents()
            System.Threading.Thread.Sleep(1)
        Loop

    End Sub

    ''' <summary>
    ''' Slides the form off whichever primary-screen edge is closest, moving 10 pixels per step with
    ''' a 1 ms sleep and a DoEvents between steps. The call returns only once the form is entirely
    ''' off that screen.
    ''' </summary>
    Public Sub JiuJingOutScreen(ByRef Frm As Form)

        Dim positionY As Integer
        Dim positionX As Integer
        Dim stepSize As Integer = 10
        Dim leftX As Integer = Frm.Left
        Dim topY As Integer = Frm.Top
        ' These are the gaps from the form's right edge to the screen's right edge and from its
        ' bottom edge to the screen's bottom edge; they go negative if the form already overhangs.
        Dim tempWidth As Integer = Screen.PrimaryScreen.Bounds.Width - Frm.Left - Frm.Width
        Dim tempHeight As Integer = Screen.PrimaryScreen.Bounds.Height - Frm.Top - Frm.Height


        Dim minX As Integer
        Dim minY As Integer
        '可以使用二分法查找，在这里简单的直接比较
        If leftX <= tempWidth Then
            minX = leftX
            '计算从左边还是右边退出
            positionX = 1
        Else
            minX = tempWidth
            positionX = 2
        End If

        If topY <= tempHeight Then
            minY = topY
            '计算从上边还是下边退出
            positionY = 3
        Else
            minY = tempHeight
            positionY = 4
        End If

        ' The axis with the smaller gap wins, and ties go horizontal. Example: on a 1920x1080
        ' screen, a 300x200 form at (100, 500) has tempWidth 1520 and tempHeight 380, so minX is
        ' 100 and minY is 380 (bottom). Since 100 <= 380 a left exit is chosen, and the loop runs
        ' until Left is at most -300.
        If minX <= minY Then
            Select Case positionX
                Case 1

                    'Left
                    While Frm.Left > -Frm.Width
                        Frm.Left = Frm.Left - stepSize
                        Threading.Thread.Sleep(1)
                        Application.DoEvents()
                    End While
                Case Else

                    'Right
                    While Frm.Left < Screen.PrimaryScreen.Bounds.Width
                        Frm.Left = Frm.Left + stepSize
                        Threading.Thread.Sleep(1)
                        Application.DoEvents()
                    End While
            End Select
        Else
            Select Case positionY
                Case 3

                    'Up
                    While Frm.Top > -Frm.Height
                        Frm.Top = Frm.Top - stepSize
                        Threading.Thread.Sleep(1)
                        Application.DoEvents()
                    End While
                Case Else

                    'Down
                    While Frm.Top < Screen.PrimaryScreen.Bounds.Height
                        Frm.Top = Frm.Top + stepSize
                        Threading.Thread.Sleep(1)
                        Application.DoEvents()
                    End While
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Shuffles the given array in place by swapping each position with a randomly chosen index
    ''' anywhere in the array. It returns the same array object, so the caller's array is changed as
    ''' well.
    ''' </summary>
    Public Function RandomNumber(ByVal numarray As Integer()) As Integer()
        Dim num As Integer
        Dim ran As New Random()
        Dim j As Integer

        For i As Integer = 0 To numarray.Length - 1
            num = numarray(i)
            j = ran.Next(numarray.Length)
            numarray(i) = numarray(j)
            numarray(j) = num
        Next
        Return numarray
    End Function
    Public backC As Color
End Module
