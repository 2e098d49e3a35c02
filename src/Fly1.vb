' Moves a window across the screen one step per Timer1_Tick call, following the pattern number in
' GuiJi: wrapping runs (0, 1, 3, 4), edge bounces (2, 5), a random mix of both (6), loops around
' the edges (7, 8), diagonal bounces (9) and a random walk along a grid of window-sized cells
' (10). Timer1_Tick depends on InitialMe having set the state fields for the chosen pattern, which
' it then reads and advances on each call. Edges come from the shared ScreenWidth, ScreenHeight
' and taskbar margin values, and FTBS switches pattern 9 to decaying random speeds. Mouse handlers
' let the user drag the window, open Form1's shared context menu for it, and toggle a round clip
' by double-clicking.
Partial Public Class Fly1
    ''' <summary>
    ''' Pattern number that selects the branch Timer1_Tick takes; values outside 0 to 10 move
    ''' nothing.
    ''' </summary>
    Public GuiJi As Integer
    ''' <summary>
    ''' Step size in pixels per tick; every pattern but 10 uses it as a magnitude, while pattern 10
    ''' flips its sign toward each leg's target.
    ''' </summary>
    Public Speed As Integer = 1
    ''' <summary>
    ''' State of pattern 6: 1 to 4 run to a screen edge (right, left, up, down), 5 to 8 run off that
    ''' edge and wrap, and 9 to 12 re-enter from the far side until fully on screen.
    ''' </summary>
    Public UpDownMix As Integer
    ''' <summary>
    ''' Direction multiplier, +1 or -1, used only by the bounce patterns 2 and 5.
    ''' </summary>
    Public StepSign As Integer = 1

    ''' <summary>
    ''' Per-axis step sizes of pattern 9; they start at Speed and, when FTBS is set, shrink by 1 per
    ''' tick to a floor of 1 and are reset by changeSpeed at each bounce.
    ''' </summary>
    Public SpdX As Integer
    Public SpdY As Integer
    ''' <summary>
    ''' Current side of the edge loop: 1 to 4 for pattern 7 (right, down, left, up) and 5 to 8 for
    ''' pattern 8 (left, down, right, up).
    ''' </summary>
    Public direction As Integer
    ''' <summary>
    ''' Diagonal heading of pattern 9: 1 up-left, 2 up-right, 3 down-right, 4 down-left.
    ''' </summary>
    Public motion As Integer
    Public TouMD As Integer

    ''' <summary>
    ''' Counts of whole window-sized cells across and down the usable area, for GuiJi 10.
    ''' </summary>
    Private CellsAcross As Integer
    Private CellsDown As Integer
    ''' <summary>
    ''' Alternates between 0 (horizontal leg) and 1 (vertical leg) in pattern 10. InitialMe leaves
    ''' it as it is, so from its starting 0 the first toggle starts pattern 10 on a vertical leg.
    ''' </summary>
    Private Leg As Integer
    ''' <summary>
    ''' Set when the current pattern-10 leg has ended, so the next tick picks a new target instead
    ''' of moving.
    ''' </summary>
    Private NewLeg As Boolean

    ''' <summary>
    ''' Pixel target of the current horizontal leg (x2) or vertical leg (y2) in pattern 10.
    ''' </summary>
    Private x2 As Integer
    Private y2 As Integer

    ''' <summary>
    ''' When True, MouseMove ignores drags.
    ''' </summary>
    Public MouseCantMove As Boolean

    ''' <summary>
    ''' Grid line index chosen for the current leg, multiplied by the window size to get x2 or y2.
    ''' </summary>
    Dim TargetCell As Integer
    Public PicNo As Integer    '当前为第几个窗体
    ''' <summary>
    ''' Here FlyStart only decides the text of the stop item in the right-click menu.
    ''' </summary>
    Public FlyStart As Boolean
    Public picwidth As Integer
    Public picheight As Integer

    ''' <summary>
    ''' Sets the pattern and its starting state; calling it again switches patterns, but only the
    ''' fields the new pattern needs are reset.
    ''' </summary>
    Public Sub InitialMe(ByVal track As Integer)

        GuiJi = track

        ' Other patterns add Speed as a magnitude, so a negative value left over from pattern 10
        ' would reverse them; pattern 10 sets the sign itself on each leg.
        If GuiJi <> 10 Then
            Speed = Math.Abs(Speed)
        End If
        ' Seeds Rnd from the system timer so pattern 6 starts in a varying direction.
        Randomize()

        If track = 6 Then
            ' Rnd() is in [0, 1), so this yields 1 to 4: pattern 6 always starts with a run to an
            ' edge, never a wrap.
            UpDownMix = Int(Rnd() * 4 + 1)
        End If

        If track = 7 Then
            direction = 1
        End If

        If track = 8 Then
            direction = 5
        End If

        ' Bounce patterns 2 and 5 start moving right or down.
        If GuiJi = 0 OrElse GuiJi = 1 OrElse GuiJi = 2 OrElse _
                            GuiJi = 3 OrElse GuiJi = 4 OrElse GuiJi = 5 Then
            StepSign = 1
        End If

        If GuiJi = 9 Then
            ' Pattern 9 starts up-left at the base speed on both axes.
            SpdX = Speed
            SpdY = Speed
            motion = 1
        End If

        If GuiJi = 10 Then
            Dim taskbarW As Integer
            Dim taskbarH As Integer
            ' The taskbar sizes stay 0 unless the taskbar menu item is checked, in which case the
            ' grid spans the whole screen.
            If Form1.taskbarMenuItem.Checked Then Call GetTaskBar_W_H(taskbarW, taskbarH)
            ' Integer division drops the partial cell; for example, 1920 wide with no taskbar and
            ' a 40-wide window gives 48 cells, so horizontal targets fall between 40 and 1880.
            CellsAcross = (ScreenWidth - taskbarW) \ Me.Width
            CellsDown = (ScreenHeight - taskbarH) \ Me.Height
            ' The walk starts at the top-left corner, which is the grid origin, and NewLeg makes
            ' the first tick choose a target.
            Me.Left = 0
            Me.Top = 0
            NewLeg = True
        End If
    End Sub

    ''' <summary>
    ''' Advances the window one step for the current pattern; each branch tests GuiJi, so only the
    ''' branch for that value changes anything on a call.
    ''' </summary>
    Public Sub Timer1_Tick()

        If GuiJi = 0 Then
            Me.Left = Me.Left + Speed
            ' Wraps only once the window has fully left the right edge, then re-enters fully
            ' hidden on the left.
            If Me.Left > ScreenWidth Then
                Me.Left = -Me.Width
            End If
            Exit Sub
        End If
        If GuiJi = 1 Then
            Me.Left = Me.Left - Speed
            If Me.Left < -Me.Width Then
                Me.Left = ScreenWidth
            End If
            Exit Sub
        End If
        ' Bounces between taskbarLeft and the right edge less taskbarRight; the step that crosses
        ' a bound is kept, and the next step reverses.
        If GuiJi = 2 Then
            Me.Left = Me.Left + StepSign * Speed
            If Me.Left > ScreenWidth - Me.Width - taskbarRight Then
                StepSign = -1
                Exit Sub
            End If
            If Me.Left < taskbarLeft Then
                StepSign = 1
                Exit Sub
            End If
        End If
        If GuiJi = 3 Then
            Me.Top = Me.Top + Speed
            If Me.Top > ScreenHeight Then
                Me.Top = -Me.Height
            End If
            Exit Sub
        End If
        If GuiJi = 4 Then
            Me.Top = Me.Top - Speed
            If Me.Top < -Me.Height Then
                Me.Top = ScreenHeight
            End If
            Exit Sub
        End If
        If GuiJi = 5 Then
            ' Vertical counterpart of pattern 2, bounded by taskbarTop and the bottom edge less
            ' taskbarBottom.
            Me.Top = Me.Top + StepSign * Speed
            If Me.Top > ScreenHeight - Me.Height - taskbarBottom Then
                StepSign = -1
                Exit Sub
            End If
            If Me.Top < taskbarTop Then
                StepSign = 1
                Exit Sub
            End If
        End If
        If GuiJi = 6 Then
            ' Runs in states 1 to 4 stop at the raw screen edge, ignoring the taskbar margins,
            ' then draw 1 to 8; drawing the same direction turns it into the matching wrap state,
            ' so hitting the right edge with a draw of 1 becomes 5 and the window keeps going off
            ' screen.
            Select Case UpDownMix
                Case 1
                    Me.Left = Me.Left + Speed
                    If Me.Left > ScreenWidth - Me.Width Then
                        Randomize()
                        UpDownMix = Int(Rnd() * 8 + 1)
                        If UpDownMix = 1 Then UpDownMix = 5
                    End If
                Case 2
                    Me.Left = Me.Left - Speed
                    If Me.Left < 0 Then
                        Randomize()
                        UpDownMix = Int(Rnd() * 8 + 1)
                        If UpDownMix = 2 Then UpDownMix = 6
                    End If
                Case 3
                    Me.Top = Me.Top - Speed
                    If Me.Top < 0 Then
                        Randomize()
                        UpDownMix = Int(Rnd() * 8 + 1)
                        If UpDownMix = 3 Then UpDownMix = 7
                    End If
                Case 4
                    Me.Top = Me.Top + Speed
                    If Me.Top > ScreenHeight - Me.Height Then
                        Randomize()
                        UpDownMix = Int(Rnd() * 8 + 1)
                        If UpDownMix = 4 Then UpDownMix = 8
                    End If
                Case 5
                    Me.Left = Me.Left + Speed
                    ' Once fully off screen, the window reappears on the opposite side and
                    ' switches to the re-entry state (9 to 12) for the same direction.
                    If Me.Left > ScreenWidth Then
                        Me.Left = -Me.Width
                        UpDownMix = 9
                    End If
                Case 6
                    Me.Left = Me.Left - Speed
                    If Me.Left < -Me.Width Then
                        Me.Left = ScreenWidth
                        UpDownMix = 10
                    End If
                Case 7
                    Me.Top = Me.Top - Speed
                    If Me.Top < -Me.Height Then
                        Me.Top = ScreenHeight
                        UpDownMix = 11
                    End If
                Case 8
                    Me.Top = Me.Top + Speed
                    If Me.Top > ScreenHeight Then
                        Me.Top = -Me.Height
                        UpDownMix = 12
                    End If

                ' Re-entry ends when the window is fully on screen; the new draw excludes both
                ' leftward states, since 2 would stop almost at once at Left < 0 and 6 would wrap
                ' straight back out.
                Case 9
                    Me.Left = Me.Left + Speed
                    If Me.Left > 0 Then
                        Do
                            Randomize()
                            UpDownMix = Int(Rnd() * 8 + 1)
                        Loop Until UpDownMix <> 2 AndAlso _
                            UpDownMix <> 6
                    End If
                ' Mirror of case 9 for a window entering from the right, so both rightward states,
                ' 1 and 5, are excluded.
                Case 10
                    Me.Left = Me.Left - Speed
                    If Me.Left < ScreenWidth - Me.Width Then
                        Do
                            Randomize()
                            UpDownMix = Int(Rnd() * 8 + 1)
                        Loop Until UpDownMix <> 1 AndAlso _
                            UpDownMix <> 5
                    End If
                Case 11
                    Me.Top = Me.Top - Speed
                    If Me.Top < ScreenHeight - Me.Height Then
                        Do
                            Randomize()
                            UpDownMix = Int(Rnd() * 8 + 1)
                        Loop Until UpDownMix <> 4 AndAlso _
                            UpDownMix <> 8
                    End If
                Case 12
                    Me.Top = Me.Top + Speed
                    If Me.Top > 0 Then
                        Do
                            Randomize()
                            UpDownMix = Int(Rnd() * 8 + 1)
                        Loop Until UpDownMix <> 3 AndAlso _
                            UpDownMix <> 7
                    End If
            End Select
        End If

        ' Clockwise loop inside the taskbar margins; the move that crosses a bound is kept, and
        ' the turn takes effect from the next tick.
        If GuiJi = 7 Then
            Select Case direction
                Case 1
                    Me.Left = Me.Left + Speed
                    If Me.Left > ScreenWidth - Me.Width - taskbarRight Then
                        direction = 2
                    End If
                Case 2
                    Me.Top = Me.Top + Speed
                    If Me.Top > ScreenHeight - Me.Height - taskbarBottom Then
                        direction = 3
                    End If
                Case 3
                    Me.Left = Me.Left - Speed
                    If Me.Left < taskbarLeft Then
                        direction = 4
                    End If
                Case 4
                    Me.Top = Me.Top - Speed
                    If Me.Top < taskbarTop Then
                        direction = 1
                    End If
            End Select
        End If

        ' Counter-clockwise loop within the same bounds, starting leftward from direction 5.
        If GuiJi = 8 Then
            Select Case direction
                Case 5
                    Me.Left = Me.Left - Speed
                    If Me.Left < taskbarLeft Then
                        direction = 6
                    End If
                Case 6
                    Me.Top = Me.Top + Speed
                    If Me.Top > ScreenHeight - Me.Height - taskbarBottom Then
                        direction = 7
                    End If
                Case 7
                    Me.Left = Me.Left + Speed
                    If Me.Left > ScreenWidth - Me.Width - taskbarRight Then
                        direction = 8
                    End If
                Case 8
                    Me.Top = Me.Top - Speed
                    If Me.Top < taskbarTop Then
                        direction = 5
                    End If
            End Select
        End If

        ' Each case moves diagonally, then on crossing a bound flips only the axis that hit; the
        ' horizontal test comes first, so at a corner the vertical flip waits for the next tick.
        If GuiJi = 9 Then
            Select Case motion
                Case 1
                    Me.Left = Me.Left - SpdX
                    Me.Top = Me.Top - SpdY

                    ' With FTBS set, the speeds decay toward 1 between bounces; a 12 after a
                    ' bounce falls to 11, 10 and so on, then stays at 1.
                    If FTBS Then
                        If SpdX > 1 Then SpdX -= 1
                        If SpdY > 1 Then SpdY -= 1
                    End If

                    If Me.Left <= taskbarLeft Then
                        motion = 2
                        Call changeSpeed()
                    ElseIf Me.Top <= taskbarTop Then
                        motion = 4
                        Call changeSpeed()
                    End If
                Case 2
                    Me.Left = Me.Left + SpdX
                    Me.Top = Me.Top - SpdY

                    If FTBS Then
                        If SpdX > 1 Then SpdX -= 1
                        If SpdY > 1 Then SpdY -= 1
                    End If

                    If Me.Left >= ScreenWidth - Me.Width - taskbarRight Then
                        motion = 1
                        Call changeSpeed()
                    ElseIf Me.Top <= taskbarTop Then
                        motion = 3
                        Call changeSpeed()
                    End If
                Case 3
                    Me.Left = Me.Left + SpdX
                    Me.Top = Me.Top + SpdY

                    If FTBS Then
                        If SpdX > 1 Then SpdX -= 1
                        If SpdY > 1 Then SpdY -= 1
                    End If

                    If Me.Left >= ScreenWidth - Me.Width - taskbarRight Then
                        motion = 4
                        Call changeSpeed()
                    ElseIf Me.Top >= ScreenHeight - Me.Height - taskbarBottom Then
                        motion = 2
                        Call changeSpeed()
                    End If
                Case 4
                    Me.Left = Me.Left - SpdX
                    Me.Top = Me.Top + SpdY

                    If FTBS Then
                        If SpdX > 1 Then SpdX -= 1
                        If SpdY > 1 Then SpdY -= 1
                    End If

                    If Me.Left <= taskbarLeft Then
                        motion = 3
                        Call changeSpeed()
                    ElseIf Me.Top >= ScreenHeight - Me.Height - taskbarBottom Then
                        motion = 1
                        Call changeSpeed()
                    End If
            End Select
        End If

        ' Each leg first picks a target on the grid, then moves toward it by one Speed step per
        ' tick.
        If GuiJi = 10 Then
            If NewLeg Then
                If Leg = 0 Then
                    Leg = 1
                Else
                    Leg = 0
                End If
                If Leg = 0 Then
                    Dim r As New Random(Now.Millisecond)
                    ' Random.Next(1, CellsAcross) returns 1 to CellsAcross - 1, so the target is an
                    ' inner grid line. Next(1, 1) returns 1, and a CellsAcross below 1 throws
                    ' ArgumentOutOfRangeException.
                    TargetCell = r.Next(1, CellsAcross)
                    ' For example, with TargetCell = 12 and Width = 40, x2 = 480.
                    x2 = TargetCell * Me.Width
                    ' Speed takes the sign that points at the target; for example, x2 = 480 with
                    ' Left = 200 gives a positive step, and a target equal to Left gives a
                    ' negative one.
                    If x2 > Me.Left Then
                        Speed = Math.Abs(Speed)
                    Else
                        Speed = -Math.Abs(Speed)
                    End If
                Else
                    Dim r As New Random(Now.Millisecond)
                    ' Vertical legs pick from 1 to CellsDown - 1 in the same way, placing y2 on an
                    ' inner row line.
                    TargetCell = r.Next(1, CellsDown)
                    y2 = TargetCell * Me.Height
                    If y2 > Me.Top Then
                        Speed = Math.Abs(Speed)
                    Else
                        Speed = -Math.Abs(Speed)
                    End If
                End If
                NewLeg = False
            Else
                If Leg = 0 Then
                    Me.Left = Me.Left + Speed
                    ' The leg ends when the window is within 10 of the target, or when it reaches
                    ' the usable edge.
                    If Math.Abs(x2 - Me.Left) < 10 Then
                        NewLeg = True
                    End If
                    ' The edge checks also end a leg whose steps jump over the 10-pixel band
                    ' around the target, which can happen once the absolute value of Speed is 20
                    ' or more.
                    If Speed > 0 Then
                        If Me.Left > ScreenWidth - Me.Width - taskbarRight Then
                            NewLeg = True
                        End If
                    ElseIf Speed < 0 Then
                        If Me.Left < taskbarLeft Then
                            NewLeg = True
                        End If
                    End If
                Else
                    Me.Top = Me.Top + Speed

                    If Math.Abs(y2 - Me.Top) < 10 Then
                        NewLeg = True
                    End If
                    If Speed > 0 Then
                        If Me.Top > ScreenHeight - Me.Height - taskbarBottom Then
                            NewLeg = True
                        End If
                    ElseIf Speed < 0 Then
                        If Me.Top < taskbarTop Then
                            NewLeg = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called at each pattern-9 bounce; with FTBS set, it gives both axes a new speed from 5 to 19
    ''' (Next excludes 20); otherwise the speeds stay as they were.
    ''' </summary>
    Private Sub changeSpeed()
        If FTBS Then
            Dim r As New Random(Now.Millisecond)
            SpdY = r.Next(5, 20)
            SpdX = SpdY
        End If
    End Sub

    Private Sub label1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseDown, MyBase.MouseDown
        ' Records where in the clicked control the button went down, so MouseMove can keep that
        ' point under the cursor.
        blnDragging = True
        OriginalLocation = e.Location
    End Sub

    Private Sub label1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseUp, MyBase.MouseUp
        blnDragging = False
        ' A right-click points Form1's menu at this window through FrmIndex and syncs its items to
        ' this window's FlyStart, TopMost, pattern, opacity and speed before showing the menu at
        ' the click.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            FrmIndex = PicNo
            If FlyStart Then
                Form1.静止ToolStripMenuItem.Text = "静止"
            Else
                Form1.静止ToolStripMenuItem.Text = "解除静止"
            End If
            If Me.TopMost = True Then
                Form1.总是置顶ToolStripMenuItem.Checked = True
            Else
                Form1.总是置顶ToolStripMenuItem.Checked = False
            End If
            Call Form1.CheckedMenu(GuiJi)
            Call Form1.TMD(Me.Opacity)
            Call Form1.ShuDuChecked(Speed)
            Form1.ContextMenuStrip2.Show(Me.Label1, e.Location)
        End If
    End Sub
   
    Private Sub label1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove, MyBase.MouseMove
        'MouseMove事件
        If MouseCantMove = False Then
            ' Dragging is disabled in pattern 10 because its legs run to targets on its own grid.
            If GuiJi <> 10 Then
                If blnDragging = True Then
                    ' If PointToScreen gives (300, 200) and the press was at (10, 5), Location
                    ' becomes (290, 195), so the grabbed point follows the cursor.
                    Me.Location = Me.PointToScreen(e.Location) - OriginalLocation
                End If
            End If
        End If
    End Sub

    Private Sub Fly1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.ShowIcon = False
    End Sub

    ''' <summary>
    ''' True while the window is clipped to a circle.
    ''' </summary>
    Public roundForm As Boolean
    ''' <summary>
    ''' Toggles between a circular clip and a rectangle the size of Label1.
    ''' </summary>
    Private Sub Label1_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Label1.MouseDoubleClick
        If e.Button = MouseButtons.Left And e.Clicks = 2 Then
            If roundForm = False Then
                ' Shrinks the longer side so the ellipse becomes a circle; a 120 by 80 window
                ' becomes 80 by 80.
                If Me.Width < Me.Height Then
                    Me.Height = Me.Width
                Else
                    Me.Width = Me.Height
                End If
                Using p As New System.Drawing.Drawing2D.GraphicsPath
                    p.AddEllipse(0, 0, Me.Width, Me.Height)
                    Me.Region = New Region(p)
                End Using
                roundForm = True
            Else
                ' Restoring takes the size back from Label1, shows the label again and clears any
                ' background image.
                Me.Width = Label1.Width
                Me.Height = Label1.Height
                Label1.Visible = True
                Me.BackgroundImage = Nothing
                Using p As New System.Drawing.Drawing2D.GraphicsPath
                    p.AddRectangle(New RectangleF(0, 0, Me.Width, Me.Height))
                    Me.Region = New Region(p)
                End Using
                roundForm = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Double-clicks on the form surface outside Label1 get the same toggle.
    ''' </summary>
    Private Sub Fly1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Me.MouseDoubleClick
        Label1_MouseDoubleClick(sender, e)
    End Sub
End Class
