''' <summary>
''' A message window that draws its own light-grey one-pixel frame, can be dragged from its
''' background, Label2 and both pictures, and closes by fading out. Every close path (CloseBtn,
''' OkBtn, Label3) goes through CloseFrm, which disables the buttons, clears the module flag
''' DialogModel and starts Timer1; each tick lowers fadeOpacity until the form closes and disposes
''' itself. The remaining mouse handlers only swap button images between hover and pressed looks,
''' with Label3 driving OkBtn's image.
''' </summary>
Public Class MsgForm
    ''' <summary>
    ''' Current fade level; it starts at fully opaque and only Timer1_Tick lowers it.
    ''' </summary>
    Dim fadeOpacity As Single = 1.0F
    Dim pen2 As New Pen(Color.FromArgb(230, 230, 230), 1.0F)

    Private Sub MsgForm_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The right and bottom lines are drawn at Width - 1 and Height - 1 so they land on the
        ' last pixel column and row instead of just outside them.
        e.Graphics.DrawLine(pen2, 0, 0, Me.Width, 0)
        e.Graphics.DrawLine(pen2, 0, Me.Height - 1, Me.Width, Me.Height - 1)
        e.Graphics.DrawLine(pen2, 0, 0, 0, Me.Height)
        e.Graphics.DrawLine(pen2, Me.Width - 1, 0, Me.Width - 1, Me.Height)
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' At the 20 ms interval set by CloseFrm, each tick removes 0.04, so a fade from full
        ' opacity takes about 25 ticks, roughly half a second. The timer is stopped before Close
        ' and Dispose so no later tick touches the disposed form.
        fadeOpacity = fadeOpacity - 0.04
        Me.Opacity = fadeOpacity

        If fadeOpacity <= 0.0F Then
            Timer1.Enabled = False
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Sends "1" when checked and "0" otherwise to BSAPI.WriteINI under Settings and StartTip;
        ' sender must be a CheckBox, or CType throws.
        If CType(sender, CheckBox).Checked Then
            BSAPI.WriteINI("Settings", "StartTip", "1", "")
        Else
            BSAPI.WriteINI("Settings", "StartTip", "0", "")
        End If
    End Sub

    Private Sub CloseBtn_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseBtn.MouseEnter
        CloseBtn.Image = My.Resources.Resource2._2
    End Sub

    Private Sub CloseBtn_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseBtn.MouseLeave
        CloseBtn.Image = My.Resources.Resource2._1

    End Sub


    Private Sub MsgForm_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' ReleaseCapture ends the mouse capture WinForms took on mouse-down so the SC_MOVE command
        ' can start the system drag loop. The Label2, PictureBox1 and PictureBox2 handlers repeat
        ' these two calls so those controls drag the form too.
        ReleaseCapture()
        SendMessage(Handle, WM_SYSCOMMAND, SC_MOVE + HTCAPTION, 0)
    End Sub

    Private Sub CloseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseBtn.Click

        CloseFrm()

    End Sub

    Private Sub Label2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseDown
        ReleaseCapture()
        SendMessage(Handle, WM_SYSCOMMAND, SC_MOVE + HTCAPTION, 0)
    End Sub

    Private Sub PictureBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseDown
        ReleaseCapture()
        SendMessage(Handle, WM_SYSCOMMAND, SC_MOVE + HTCAPTION, 0)
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ReleaseCapture()
        SendMessage(Handle, WM_SYSCOMMAND, SC_MOVE + HTCAPTION, 0)
    End Sub

    ''' <summary>
    ''' button2 is shown on hover and after release, and button1 when the mouse leaves or is
    ''' pressed, so button1 also serves as the pressed look.
    ''' </summary>
    Private Sub OkBtn_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.MouseEnter, OkBtn.MouseUp
        OkBtn.Image = My.Resources.Resource2.button2
    End Sub

    Private Sub OkBtn_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.MouseLeave, OkBtn.MouseDown
        OkBtn.Image = My.Resources.Resource2.button1
    End Sub

    Private Sub MsgForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label3.BackColor = Color.Transparent
    End Sub
    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        CloseFrm()
    End Sub

    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click

        CloseFrm()
    End Sub
    ''' <summary>
    ''' Only starts the fade. A repeated call leaves fadeOpacity as it is, so the fade just carries
    ''' on.
    ''' </summary>
    Private Sub CloseFrm()
        ' Disabling the buttons stops them from calling CloseFrm again while the fade runs; Label3
        ' stays enabled.
        CloseBtn.Enabled = False
        OkBtn.Enabled = False
        Timer1.Interval = 20
        Timer1.Enabled = True
        ' Clears the shared flag as soon as the fade starts, not when the form is finally
        ' disposed.
        DialogModel = False

    End Sub

    ''' <summary>
    ''' Label3 drives OkBtn's image with the same hover and pressed rule as OkBtn's own handlers, so
    ''' pointing at or pressing the label looks like pointing at or pressing the button.
    ''' </summary>
    Private Sub Label3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label3.MouseEnter
        OkBtn.Image = My.Resources.Resource2.button2
    End Sub

    Private Sub Label3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label3.MouseLeave
        OkBtn.Image = My.Resources.Resource2.button1
    End Sub

    Private Sub Label3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label3.MouseDown
        OkBtn.Image = My.Resources.Resource2.button1
    End Sub

    Private Sub Label3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label3.MouseUp
        OkBtn.Image = My.Resources.Resource2.button2
    End Sub
End Class
