' A borderless tip window whose decorated text label gets a colored segment racing around its
' border. The border is drawn by a background thread started once the form is laid out and shown.
' When Button1 is clicked, the form saves the checkbox choice to the INI settings and narrows
' itself away. It then assigns the tray icon's context menu, stops the drawing thread and closes.
' Dragging anywhere on the form or on Label1 moves the window, and any resize is undone.
Imports System.Threading
Imports System.Drawing.Drawing2D
Public Class TipForm
    ''' <summary>
    ''' Light grey one-pixel pen used by the Paint handler for the outer frame.
    ''' </summary>
    Private pen2 As New Pen(Color.FromArgb(220, 220, 220), 1)
    Private drawThread As Thread
    ''' <summary>
    ''' Gates Button1 so the close sequence runs only once; set true after layout, false as soon as
    ''' closing starts.
    ''' </summary>
    Private isOK As Boolean
    ''' <summary>
    ''' mwidth and mheight hold the size at load so ResizeEnd can snap back to it.
    ''' </summary>
    Private mwidth As Integer
    Private mheight As Integer
    Private Sub TipForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label2.Text = ""
        mwidth = Me.Width
        mheight = Me.Height
        Me.BackColor = Color.White
        Label1.ForeColor = Color.Black
        CheckBox1.ForeColor = Color.Black
        ' Layout runs before Show, and DoEvents lets the form paint before the thread starts
        ' reading Label2's size.
        ShowMe()
        isOK = True
        Me.Show()
        Application.DoEvents()
        drawThread = New Thread(AddressOf Thd)
        drawThread.Priority = ThreadPriority.Normal
        drawThread.IsBackground = True
        drawThread.Start()
    End Sub
    Private Sub tipFrm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Right and bottom lines use Width - 1 and Height - 1 because the last visible pixel index
        ' is one less than the size.
        e.Graphics.DrawLine(pen2, 0, 0, Me.Width, 0)
        e.Graphics.DrawLine(pen2, 0, Me.Height - 1, Me.Width, Me.Height - 1)
        e.Graphics.DrawLine(pen2, 0, 0, 0, Me.Height)
        e.Graphics.DrawLine(pen2, Me.Width - 1, 0, Me.Width - 1, Me.Height)
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If isOK Then
            If CheckBox1.Checked Then
                BSAPI.WriteINI("Settings", "StartTip", "1", "")
            Else
                BSAPI.WriteINI("Settings", "StartTip", "0", "")
            End If
            ' Cleared before CloseMe because its DoEvents calls could otherwise let a second click
            ' re-enter this handler.
            isOK = False
            CloseMe()
            Application.DoEvents()
            Form1.NotifyIcon1.ContextMenuStrip = Form1.ContextMenuStrip1
            drawThread.Abort()
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    Private Sub ShowMe()
        ' Centers Label1, then frames it with Label2 13 px larger on every side: Label1 at Left
        ' 50, width 200 gives Label2 Left 37, width 226.
        Label1.Location = New Point((Me.Width - Label1.Width) \ 2, Label1.Top)
        Label2.Width = Label1.Width + 26
        Label2.Height = Label1.Height + 26
        Label2.Location = New Point(Label1.Left - 13, Label1.Top - 13)

        CheckBox1.Left = Label1.Left + 5
        CheckBox1.Top = Button1.Top
        ' Right-aligns Button1 with a margin of Label1.Left + 3.
        Button1.Left = Me.Width - Button1.Width - Label1.Left - 3
    End Sub
    Private Sub CloseMe()
        ' Each step clips 5 px more from both sides. For Width 300 the loop runs i = 1, 6, ...,
        ' 146, shrinking the visible width from 298 down to 8.
        For i As Integer = 1 To CInt(Me.Width / 2) Step 5
            Using myPath = New GraphicsPath
                myPath.AddRectangle(New RectangleF(i, 0, Me.Width - 2 * i, Me.Height))
                Me.Region = New Region(myPath)
            End Using
            System.Threading.Thread.Sleep(1)
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Loops forever on the background thread, moving a 66 px stroke clockwise around Label2's
    ''' edges one pixel every 4 ms.
    ''' </summary>
    Private Sub Thd()
        Dim c As Integer = 0
        With Label2
            Dim mygraphctx = .CreateGraphics
            Dim mypen As Pen
            Dim whitepen As Pen = New System.Drawing.Pen(Color.White, 5)
            Dim ww = .Width
            Dim hh = .Height
            Dim i As Integer
            Dim timeInterval As Integer = 4
            Dim segment As Integer = 66
            Dim k As Integer
            Do
                ' A pen is picked from c at the start of each lap and disposed at its end.
                If c = 0 Then
                    mypen = New System.Drawing.Pen(Color.Red, 5)
                ElseIf c = 1 Then
                    mypen = New System.Drawing.Pen(Color.Green, 5)
                ElseIf c = 2 Then
                    mypen = New System.Drawing.Pen(Color.Blue, 5)
                End If
                ' Grows the stroke out from the top-left corner. After the first lap k ends at 67,
                ' so this loop then runs 67 To 66 and draws nothing.
                For i = k To segment
                    mygraphctx.DrawLine(mypen, 0, 0, i, 0)
                    System.Threading.Thread.Sleep(timeInterval)
                Next
                ' Moves the stroke right: the head is redrawn ahead, and the 5 px white pen erases
                ' the tail pixel.
                For i = 0 To ww - segment
                    mygraphctx.DrawLine(mypen, i, 0, i + segment, 0)
                    mygraphctx.DrawLine(whitepen, i, 0, i + 1, 0)
                    System.Threading.Thread.Sleep(timeInterval)
                Next
                k = 0
                ' While the head passes the top-right corner, k extends the stroke down the right
                ' edge by one pixel per step.
                For i = ww - segment To ww
                    mygraphctx.DrawLine(mypen, i, 0, i + segment, 0)
                    mygraphctx.DrawLine(whitepen, i, 0, i + 1, 0)
                    k += 1
                    mygraphctx.DrawLine(mypen, ww - 1, k, ww - 1, k + 1)
                    System.Threading.Thread.Sleep(timeInterval)
                Next
                For i = 1 To hh - segment
                    mygraphctx.DrawLine(mypen, ww - 1, i, ww - 1, i + segment)
                    mygraphctx.DrawLine(whitepen, ww - 1, i, ww - 1, i + 1)
                    System.Threading.Thread.Sleep(timeInterval)
                Next
                k = 0
                ' The same corner hand-off from the right edge onto the bottom edge, moving left.
                For i = hh - segment To hh
                    mygraphctx.DrawLine(mypen, ww - 1, i, ww - 1, i + segment)
                    mygraphctx.DrawLine(whitepen, ww - 1, i, ww - 1, i + 1)
                    k += 1
                    mygraphctx.DrawLine(mypen, ww - k, hh - 1, ww - k - 1, hh - 1)
                    System.Threading.Thread.Sleep(timeInterval)
                Next
                For i = 1 To ww - segment
                    mygraphctx.DrawLine(mypen, ww - i, hh - 1, ww - i - segment, hh - 1)
                    mygraphctx.DrawLine(whitepen, ww - i, hh - 1, ww - i - 1, hh - 1)
                    System.Threading.Thread.Sleep(timeInterval)
                Next
                k = 0
                ' Bottom-left corner: the stroke turns up the left edge.
                For i = ww - segment To ww
                    mygraphctx.DrawLine(mypen, ww - i, hh - 1, ww - i - segment, hh - 1)
                    mygraphctx.DrawLine(whitepen, ww - i, hh - 1, ww - i - 1, hh - 1)
                    k += 1
                    mygraphctx.DrawLine(mypen, 0, hh - k, 0, hh - k - 1)
                    System.Threading.Thread.Sleep(timeInterval)
                Next
                For i = 1 To hh - segment
                    mygraphctx.DrawLine(mypen, 0, hh - i, 0, hh - i - segment)
                    mygraphctx.DrawLine(whitepen, 0, hh - i, 0, hh - i - 1)
                    System.Threading.Thread.Sleep(timeInterval)
                Next
                k = 0
                ' Top-left corner: the stroke turns onto the top edge, closing the lap.
                For i = hh - segment To hh
                    mygraphctx.DrawLine(mypen, 0, hh - i, 0, hh - i - segment)
                    mygraphctx.DrawLine(whitepen, 0, hh - i, 0, hh - i - 1)
                    k += 1
                    mygraphctx.DrawLine(mypen, k, 0, k + 1, 0)
                    System.Threading.Thread.Sleep(timeInterval)
                Next
                mypen.Dispose()
            Loop
        End With
    End Sub

    Private Sub Label1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseDown
        ' Capture is released first so the system move loop started by SendMessage can take the
        ' mouse.
        ReleaseCapture()
        ' Starts a caption drag of the borderless form.
        SendMessage(Me.Handle, WM_SYSCOMMAND, SC_MOVE + HTCAPTION, 0)
    End Sub

    ''' <summary>
    ''' Same drag behavior for clicks on the bare form.
    ''' </summary>
    Private Sub TipForm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ReleaseCapture()
        SendMessage(Me.Handle, WM_SYSCOMMAND, SC_MOVE + HTCAPTION, 0)
    End Sub

    Private Sub TipForm_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' Restores the load-time size after any user resize.
        Me.Width = mwidth
        Me.Height = mheight
    End Sub
End Class
