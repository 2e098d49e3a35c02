Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test bodies on one thread, as the program runs on its one UI thread: the forms' default
''' instances (Form1, MsgForm, TipForm, aboutFrm) belong to the thread that made them.
''' </summary>
Public Module Ui
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private ReadOnly Worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim t As New Thread(Sub()
                                For Each item As Action In Work.GetConsumingEnumerable()
                                    item()
                                Next
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        Return t
    End Function

    Public Sub OnUi(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        Work.Add(Sub()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ex
                     End Try
                     done.Set()
                 End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("the UI thread did not finish")
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub
End Module

''' <summary>
''' Each test starts with no open window, a new host form, cleared shared state and its own INI file.
''' The host form is never shown, so its Load (with the check of the executable's name) does not run
''' in the test runner; the start itself is tested on the real program (StartTest).
''' </summary>
Public MustInherit Class ProgramTest
    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "minifly-tests", Guid.NewGuid().ToString("N"))

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        OnUi(Sub()
                 ' Takes up the quit message that a test's 退出 leaves for the message loop.
                 Application.DoEvents()
                 For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                     f.Dispose()
                 Next
                 minifly.My.MyProject.Forms.Form1 = Nothing
                 Module1.DialogModel = False
                 Module1.FTBS = False
                 Module1.FrmIndex = 0
                 Module1.blnDragging = False
                 Module1.taskbarLeft = 0
                 Module1.taskbarTop = 0
                 Module1.taskbarRight = 0
                 Module1.taskbarBottom = 0
                 BSAPI.AppConfigINI = Path.Combine(Folder, "config.ini")
                 ' As Form1_Load leaves it after its check of the executable's name: 等比例缩小 always on.
                 Host.等比例缩小ToolStripMenuItem.Checked = True
             End Sub)
    End Sub

    Protected ReadOnly Property Host As Form1
        Get
            Return minifly.My.MyProject.Forms.Form1
        End Get
    End Property

    ''' <summary>The host's flying windows; the list index is each window's slot.</summary>
    Protected Function Flies() As List(Of Fly1)
        Return CType(GetType(Form1).GetField("flyfrm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Host), List(Of Fly1))
    End Function

    Protected Shared Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim found As MethodInfo = Nothing
        Dim t As Type = target.GetType()
        Do While found Is Nothing
            found = t.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            t = t.BaseType
        Loop
        Try
            Return found.Invoke(target, args)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function

    ''' <summary>Raises a control's Click event as a click on it does.</summary>
    Protected Shared Sub ClickOn(ByVal c As Control)
        CallPrivate(c, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Raises a mouse event (OnMouseDown, OnMouseMove, OnMouseUp, OnMouseDoubleClick) on c.</summary>
    Protected Shared Sub Mouse(ByVal c As Control, ByVal kind As String, ByVal button As MouseButtons, ByVal x As Integer, ByVal y As Integer, Optional ByVal clicks As Integer = 1)
        CallPrivate(c, "On" & kind, New MouseEventArgs(button, clicks, x, y, 0))
    End Sub

    ''' <summary>Right-clicks a flying window, which syncs and shows the picture menu, then closes the menu.</summary>
    Protected Sub RightClick(ByVal fly As Fly1)
        Mouse(fly.Label1, "MouseUp", MouseButtons.Right, 5, 5)
        Host.ContextMenuStrip2.Close()
    End Sub

    Protected Function Picture(ByVal width As Integer, ByVal height As Integer, Optional ByVal name As String = Nothing) As String
        Dim file As String = Path.Combine(Folder, If(name, width & "x" & height & "-" & Guid.NewGuid().ToString("N").Substring(0, 6) & ".png"))
        Using bmp As New Bitmap(width, height)
            bmp.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' Runs action while a timer answers the modal windows it opens, as a user would: the open dialog
    ''' gets the files, and each message (MsgForm) is read and closed with its 知道了 button. Returns the
    ''' texts of the messages.
    ''' </summary>
    Protected Shared Function Answering(ByVal action As Action, ParamArray files() As String) As List(Of String)
        Dim texts As New List(Of String)
        Using t As New Windows.Forms.Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       Dim msg As MsgForm = TryCast(f, MsgForm)
                                       If msg IsNot Nothing AndAlso msg.Visible AndAlso msg.OkBtn.Enabled Then
                                           texts.Add(msg.Label1.Text)
                                           ClickOn(msg.OkBtn)
                                       ElseIf f.GetType().Name = "DialogForm" AndAlso f.Visible AndAlso f.Text = "打开" Then
                                           ChooseFiles(f, files)
                                       End If
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return texts
    End Function

    ''' <summary>Types the files into the open dialog's file name box and presses its Open button.</summary>
    Private Shared Sub ChooseFiles(ByVal dialog As Form, ByVal files() As String)
        Dim label As Label = dialog.Controls.OfType(Of Label)().First(Function(l) l.Text = "File name:")
        Dim box As ComboBox = dialog.Controls.OfType(Of ComboBox)().First(Function(c) Math.Abs(c.Top - label.Top) < 10)
        box.Text = String.Join(" ", files.Select(Function(f) """" & f & """"))
        dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
    End Sub

    ''' <summary>打开 in the tray menu, choosing these files in its dialog; returns the messages shown.</summary>
    Protected Function Open(ParamArray files() As String) As List(Of String)
        Return Answering(Sub() Host.打开图片ToolStripMenuItem.PerformClick(), files)
    End Function

    Protected Shared Function Ini(ByVal section As String, ByVal key As String) As String
        Return BSAPI.ReadINI(section, key)
    End Function
End Class
