' An about window that lays out its labels centred in a fixed 365-pixel width and places itself
' near the right edge of the primary screen. Load records the dotted-separator height and the form
' height, which Paint and ResizeEnd read later. Paint draws two dotted separators and a one-pixel
' light grey border. Pressing the left button on the background or most labels drags the window.
' ShowMe and CloseMe animate the window by narrowing or widening its clipping region.
Imports System.Drawing.Drawing2D
Imports System.Threading

Public Class aboutFrm

    ''' <summary>
    ''' Created in Load, so Paint depends on Load having run first.
    ''' </summary>
    Dim pen1 As Drawing.Pen
    Dim pen2 As New Drawing.Pen(Color.FromArgb(220, 220, 220), 1)
    Dim H As Integer '分隔线y坐标
    Dim mH As Integer '确定窗体大小

    Private Sub aboutFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LinkLabel1.LinkBehavior = LinkBehavior.HoverUnderline
        ' Sizing the labels to their images makes the centring arithmetic below use the image
        ' width.
        Label3.Size = Label3.Image.Size

        Me.Width = 365
        Label1.Size = Label1.Image.Size
        ' With integer division, a 100-pixel image gives a left of (365 - 100) \ 2 = 132.
        Label1.Location = New Point((Me.Width - Label1.Width) \ 2, 35)
        Label6.Top = Label1.Top + Label1.Height + 4
        Label6.Left = (Me.Width - Label6.Width) \ 2

        Label5.Image = My.Resources.mouseLeave
        Label5.Location = New Point(Me.Width - Label5.Width - 7, 7)

        Label2.Text = BSAPI.DecryptDes("Zz/Vt9p5fhEXX7dXUH81/AgN2of43w4obCN253dmzhtAt9AnI9SNZtkHlPmkEkBFCyI2cYI2qltq5lhHhFoFjBtf3MITsZTOyFUUaWedCq4PJqRZEcDruJkXQg/GR9E8Xp8XwMdXz5A=", "WuJueYua", "20211212")
        ' Label1, then Label6, then Label2 are each placed below the one before, so this order
        ' must be kept.
        Label2.Top = Label6.Top + Label6.Height + 12
        Label2.Left = (Me.Width - Label2.Width) \ 2
        Label2.BackColor = Color.Transparent

        Me.Left = Screen.PrimaryScreen.Bounds.Width - Me.Width - 5
        Me.Top = 180

        pen1 = New Pen(Color.Gray, 1)
        pen1.DashStyle = Drawing2D.DashStyle.Dot

        ' The first separator sits 4 pixels below Label6, inside the 12-pixel gap above Label2.
        H = Label6.Top + Label6.Height + 4

        ' Saved after layout so that ResizeEnd can put the height back.
        mH = Me.Height
    End Sub

    Private Sub ShowMe()
        Me.Show()
        ' Half of 365 is 182.5, and converting it to Integer rounds to 182, so the widest step is
        ' 364 pixels and the full region is set after the loop.
        For i As Integer = 1 To Me.Width / 2
            Using myPath As GraphicsPath = New GraphicsPath()
                myPath.AddRectangle(New RectangleF(Me.Width / 2 - i, 0, 2 * i, Me.Height))
                Me.Region = New Region(myPath)
            End Using
            ' The sleep and DoEvents let each region step be painted before the next one.
            Thread.Sleep(1)

            Application.DoEvents()
        Next
        Me.Region = New Region(New RectangleF(0, 0, Me.Width, Me.Height))
        Application.EnableVisualStyles()
    End Sub

    Private Sub CloseMe()
        For i As Integer = 1 To Me.Width / 2
            Using myPath As GraphicsPath = New GraphicsPath()
                ' Each step removes i pixels from both sides until nothing is visible.
                myPath.AddRectangle(New RectangleF(i, 0, Me.Width - 2 * i, Me.Height))
                Me.Region = New Region(myPath)
            End Using
            Thread.Sleep(1)
            Application.DoEvents()
        Next
    End Sub

    Private Sub aboutFrm_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        e.Graphics.DrawLine(pen1, 35, H, Me.Width - 35, H)
        e.Graphics.DrawLine(pen1, 25, LinkLabel1.Top - 3, Me.Width - 25, LinkLabel1.Top - 3)
        ' Right and bottom edges use Width - 1 and Height - 1 so the border stays inside the form.
        e.Graphics.DrawLine(pen2, 0, 0, Me.Width, 0)
        e.Graphics.DrawLine(pen2, 0, Me.Height - 1, Me.Width, Me.Height - 1)
        e.Graphics.DrawLine(pen2, 0, 0, 0, Me.Height)
        e.Graphics.DrawLine(pen2, Me.Width - 1, 0, Me.Width - 1, Me.Height)
    End Sub

    Private Sub aboutFrm_MouseDown(sender As Object, e As MouseEventArgs) Handles Label6.MouseDown, MyBase.MouseDown, Label4.MouseDown, Label3.MouseDown, Label2.MouseDown, Label1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Releasing mouse capture and sending a move command lets the system drag the window
            ' from any of these controls.
            ReleaseCapture()
            SendMessage(Me.Handle, WM_SYSCOMMAND, SC_MOVE + HTCAPTION, 0)
        End If
    End Sub

    Private Sub Label5_MouseEnter(sender As Object, e As EventArgs) Handles Label5.MouseEnter
        Label5.Image = My.Resources.mouseEnter
    End Sub

    Private Sub Label5_MouseLeave(sender As Object, e As EventArgs) Handles Label5.MouseLeave
        Label5.Image = My.Resources.mouseLeave
    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Label5_MouseDown(sender As Object, e As MouseEventArgs) Handles Label5.MouseDown
        ' MouseEnter and MouseLeave swap in the other two close-button images.
        Label5.Image = My.Resources.mouseDown
    End Sub

    Private Sub TextBox1_LostFocus(sender As Object, e As EventArgs)
        Label1.Focus()
    End Sub

    Private Sub aboutFrm_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        ' Label4 is dimmed while the window is inactive and darkened again in Activated.
        Label4.ForeColor = SystemColors.ControlDark
    End Sub

    Private Sub aboutFrm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Label4.ForeColor = SystemColors.ControlDarkDark
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            ' The link's own text is the target that gets opened.
            System.Diagnostics.Process.Start(LinkLabel1.Text)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub aboutFrm_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        ' Any height change from resizing is undone, so only the width can change.
        Me.Height = mH
    End Sub
End Class
