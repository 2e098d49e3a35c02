''' <summary>
''' The mouse on the flying windows and on the message box; the tip's button.
''' </summary>
Public Class MouseTest
    Inherits ProgramTest

    <Fact>
    Public Sub DragMovesAWindowAndDoubleClickTogglesRound()
        OnUi(Sub()
                 Open(Picture(120, 80))
                 Dim fly As Fly1 = Flies()(0)
                 ' With FlyStart off the window stays still, so only the drag moves it.
                 fly.FlyStart = False
                 Dim start As Point = fly.Location
                 ' The pointer moves from (10, 10) to (30, 25) inside Label1, so the window must
                 ' move by (20, 15).
                 Mouse(fly.Label1, "MouseDown", MouseButtons.Left, 10, 10)
                 Mouse(fly.Label1, "MouseMove", MouseButtons.Left, 30, 25)
                 Mouse(fly.Label1, "MouseUp", MouseButtons.Left, 30, 25)
                 Assert.Equal(start + New Size(20, 15), fly.Location)
                 ' A double click makes the window round at its smaller side, 80 x 80, and a
                 ' second double click gives back 120 x 80.
                 Mouse(fly.Label1, "MouseDoubleClick", MouseButtons.Left, 5, 5, 2)
                 Assert.True(fly.roundForm)
                 Assert.Equal(New Size(80, 80), fly.Size)
                 Mouse(fly.Label1, "MouseDoubleClick", MouseButtons.Left, 5, 5, 2)
                 Assert.False(fly.roundForm)
                 Assert.Equal(New Size(120, 80), fly.Size)
             End Sub)
    End Sub

    <Fact>
    Public Sub DraggingIsRefusedOnTheMatrixTrack()
        OnUi(Sub()
                 Open(Picture(120, 80))
                 Dim fly As Fly1 = Flies()(0)
                 ' InitialMe(10) puts the window at (0, 0), and the drag must leave it there.
                 fly.InitialMe(10)
                 Mouse(fly.Label1, "MouseDown", MouseButtons.Left, 10, 10)
                 Mouse(fly.Label1, "MouseMove", MouseButtons.Left, 30, 25)
                 Assert.Equal(New Point(0, 0), fly.Location)
             End Sub)
    End Sub

    ''' <summary>
    ''' A real pointer (xdotool) drags the message by its background; then its close button fades it out.
    ''' </summary>
    <Fact>
    Public Sub MessageIsDraggedByItsBackgroundAndFadesOutOnClose()
        OnUi(Sub()
                 Dim shown As MsgForm = Nothing
                 Dim before, after As Point
                 Dim modal As Boolean
                 Using t As New Windows.Forms.Timer With {.Interval = 100}
                     AddHandler t.Tick, Sub()
                                            ' The timer is stopped at once so that the tick runs
                                            ' only once; it runs while MyMSGbox has not yet
                                            ' returned.
                                            t.Stop()
                                            shown = Application.OpenForms.OfType(Of MsgForm)().Single()
                                            modal = Module1.DialogModel
                                            before = shown.Location
                                            ' The grab point is 8 pixels in from the left and 20
                                            ' above the bottom edge, on the background; xdotool
                                            ' moves the real pointer by (20, 10) and then by (40,
                                            ' 30) before it releases the button.
                                            Dim x As Integer = before.X + 8, y As Integer = before.Y + shown.Height - 20
                                            Using drag As Process = Process.Start("xdotool", String.Format("sleep 0.3 mousemove {0} {1} sleep 0.2 mousedown 1 sleep 0.2 mousemove {2} {3} sleep 0.2 mousemove {4} {5} sleep 0.3 mouseup 1", x, y, x + 20, y + 10, x + 40, y + 30))
                                                ' Messages are pumped while xdotool runs, so the
                                                ' form sees the pointer events and follows them.
                                                Do Until drag.HasExited
                                                    Application.DoEvents()
                                                    Threading.Thread.Sleep(10)
                                                Loop
                                            End Using
                                            Application.DoEvents()
                                            after = shown.Location
                                            ' Closing ends the modal call; after that the form
                                            ' must be disposed, with its opacity faded below 0.05
                                            ' and DialogModel cleared.
                                            ClickOn(shown.CloseBtn)
                                        End Sub
                     t.Start()
                     Host.MyMSGbox("一行字", "提示")
                 End Using
                 Assert.True(modal)
                 Assert.Equal(before + New Size(40, 30), after)
                 Assert.True(shown.IsDisposed)
                 Assert.True(shown.Opacity < 0.05)
                 Assert.False(Module1.DialogModel)
             End Sub)
    End Sub

    <Fact>
    Public Sub TipButtonStoresItsBoxAndGivesTheTrayMenuBack()
        OnUi(Sub()
                 For Each dontShowAgain As Boolean In {True, False}
                     ' The tray menu is cleared first so that only the tip's button can put
                     ' ContextMenuStrip1 back; both box states are tried, and StartTip stores 1 or
                     ' 0.
                     Host.NotifyIcon1.ContextMenuStrip = Nothing
                     Dim tip As TipForm = minifly.My.MyProject.Forms.TipForm
                     tip.Show()
                     tip.CheckBox1.Checked = dontShowAgain
                     tip.Button1.PerformClick()
                     Assert.True(tip.IsDisposed)
                     Assert.Same(Host.ContextMenuStrip1, Host.NotifyIcon1.ContextMenuStrip)
                     Assert.Equal(If(dontShowAgain, "1", "0"), Ini("Settings", "StartTip"))
                 Next
             End Sub)
    End Sub
End Class
