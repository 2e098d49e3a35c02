' Runs a tray-only picture app that shows up to PicNUM pictures, each in its own Fly1 window,
' moves them along selectable tracks and keeps per-picture settings in an INI file through BSAPI.
' Adding pictures flows through PicFiles (dialog, decodability check, count cap), then PicCheck
' (size check and downscaling), then LoadRightPic (create, configure through LoadFly, tile). The
' list flyfrm and the counters Numpic and existPicNumber are shared by every handler. Windows are
' addressed by list position, per-picture menus act on flyfrm(FrmIndex), and INI keys are named
' after that position, so SortFrm renumbers after any removal. One Timer1 drives all moving
' windows, while close effects and slides run blocking loops with Sleep and DoEvents, and
' DialogModel disables the tray menu while they or dialogs run.
Imports System.Text
Imports System.IO
Imports System.Threading
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Imaging

Public Class Form1
    ''' <summary>
    ''' Declares the ANSI entry point; the three byte counts come back through ByRef Long, so they
    ''' are 64-bit values.
    ''' </summary>
    Private Declare Function GetDiskFreeSpaceEx Lib "kernel32" Alias "GetDiskFreeSpaceExA" (ByVal lpDirectoryName As String, ByRef lpFreeBytesAvailableToCaller As Long, ByRef lpTotalNumberOfBytes As Long, ByRef lpTotalNumberOfFreeBytes As Long) As Long
    Public Const NULL = 0&
    ''' <summary>
    ''' Mirrors the 鼠标穿透ToolStripMenuItem state; MouseGuo sets it each time it applies or clears the
    ''' extended window styles.
    ''' </summary>
    Private ChuangTou As Boolean
    ''' <summary>
    ''' Tray icon as set in the designer, captured in Load before any custom icon replaces it, so
    ''' 默认ToolStripMenuItem can restore it.
    ''' </summary>
    Private MyICON As Icon
    ''' <summary>
    ''' All picture windows in display order. List position is the index used by Timer1_Tick, the
    ''' per-picture menus and the PicN INI keys, so the list must stay in step with Numpic.
    ''' </summary>
    Private flyfrm As New List(Of Fly1)
    ''' <summary>
    ''' Percent chosen from the all-window opacity items; 0 means none, otherwise LoadFly applies it
    ''' to each window it loads instead of that slot's stored transparency.
    ''' </summary>
    Private oneKeyTMD As Integer = 0
    ''' <summary>
    ''' Count of windows the loops walk (0 to Numpic-1); CopyFrm and LoadRightPic append new windows
    ''' starting at index Numpic.
    ''' </summary>
    Public Numpic As Integer
    ''' <summary>
    ''' Accepted-picture count. PicCheck raises it once per kept picture before any window exists,
    ''' and LoadRightPic then copies it into Numpic.
    ''' </summary>
    Public existPicNumber As Integer
    ''' <summary>
    ''' Upper limit on pictures shown at once, checked by PicFiles, the open handler and the copy
    ''' handler.
    ''' </summary>
    Public PicNUM As Integer = 10
    ''' <summary>
    ''' Passed to BSAPI.GetTaskbarDirection by OutTaskbar and FromCenterToLeftRight; the slide loops
    ''' then use the value it holds as their distance from the screen edge.
    ''' </summary>
    Private GD As Integer
    ''' <summary>
    ''' Formats GetImageFileForm can report; Other and FileError are never returned by it, since a
    ''' miss yields -1 instead.
    ''' </summary>
    Enum ImageForm
        BMP
        JPEG
        GIF87
        GIF89
        PNG
        TGA_Normal
        TGA_RLE
        PCX
        TIFF
        ICO
        CUR
        IFF
        ANI
        Other
        FileError
    End Enum
    ''' <summary>
    ''' Identifies a file by its first six bytes rather than its extension. The tests run in order
    ''' and the first match wins, so the multi-byte signatures are tried before the looser ICO, CUR
    ''' and TGA tests that look only at bytes 2 and 4. A missing file, or one that matches no test,
    ''' returns -1, which PicCheck treats like any non-GIF type.
    ''' </summary>
    Function GetImageFileForm(ByVal ImageFilePath As String) As ImageForm
        Dim ShortData(5) As Byte
        If My.Computer.FileSystem.FileExists(ImageFilePath) Then
            Dim stream As New FileStream(ImageFilePath, FileMode.Open, FileAccess.Read)
            ' A file shorter than six bytes leaves the rest of the buffer at zero, and those zeros
            ' then take part in the tests below.
            stream.Read(ShortData, 0, ShortData.Length)
            stream.Close()
            If ShortData(0) = &H42 And ShortData(1) = &H4D Then
                Return ImageForm.BMP
            End If
            If ShortData(0) = &HFF And ShortData(1) = &HD8 Then
                Return ImageForm.JPEG
            End If
            ' GIF89 and GIF87 share the first three bytes; byte 4 alone tells them apart.
            If ShortData(0) = &H47 And ShortData(1) = &H49 And ShortData(2) = &H46 And ShortData(4) = &H39 Then
                Return ImageForm.GIF89
            End If
            If ShortData(0) = &H47 And ShortData(1) = &H49 And ShortData(2) = &H46 And ShortData(4) = &H37 Then
                Return ImageForm.GIF87
            End If
            If ShortData(0) = &H89 And ShortData(1) = &H50 Then
                Return ImageForm.PNG
            End If
            If ShortData(0) = &H49 And ShortData(1) = &H49 Then
                Return ImageForm.TIFF
            End If
            If ShortData(0) = &H4D And ShortData(1) = &H4D Then
                Return ImageForm.TIFF
            End If
            ' Only bytes 2 and 4 are compared, so any file that gets this far with those two
            ' values is reported as ICO.
            If ShortData(2) = &H1 And ShortData(4) = &H1 Then
                Return ImageForm.ICO
            End If
            If ShortData(2) = &H2 And ShortData(4) = &H1 Then
                Return ImageForm.CUR
            End If
            If ShortData(0) = &H52 And ShortData(1) = &H49 And ShortData(2) = &H46 And ShortData(3) = &H46 Then
                Return ImageForm.ANI
            End If
            ' Differs from the CUR test only in byte 4, so the two never match the same file.
            If ShortData(2) = &H2 And ShortData(4) = &H0 Then
                Return ImageForm.TGA_Normal
            End If
            If ShortData(2) = &H10 And ShortData(4) = &H0 Then
                Return ImageForm.TGA_RLE
            End If
            If ShortData(0) = &HA Then
                Return ImageForm.PCX
            End If
        End If
        ' Not an ImageForm member; PicCheck compares only against GIF87 and GIF89, so this result
        ' just means "not a GIF" there.
        Return -1
    End Function
    ''' <summary>
    ''' Lays out the MsgForm controls around the message, centers the form on the primary screen and
    ''' shows it modally. DialogModel is raised first so the tray menu stays disabled while the box
    ''' is open. This method does not lower it again; callers do that.
    ''' </summary>
    Sub MyMSGbox(ByVal mtext As String, ByVal mtitle As String)
        With MsgForm
            .OkBtn.Controls.Add(.Label3)
            .Label1.Text = mtext
            .Label1.ForeColor = Color.FromArgb(51, 51, 51)
            .Label3.BackColor = Color.Transparent
            .Label2.Text = mtitle
            .BackColor = Color.White
            .PictureBox1.Top = .Label2.Top + .Label2.Height + 22
            ' When the icon is at least as tall as the text, the text is centered on it and raised
            ' 5 px: icon height 32 and text height 20 give Top = icon top + 6 - 5 = icon top + 1.
            ' Taller text starts 5 px below the icon top instead.
            If .PictureBox1.Height >= .Label1.Height Then
                .Label1.Top = .PictureBox1.Top + (.PictureBox1.Height - .Label1.Height) \ 2 - 5
            Else
                .Label1.Top = .PictureBox1.Top + 5
            End If
            .Label1.Left = .PictureBox1.Left + .PictureBox1.Width + 15
            ' The icon's left margin is repeated to the right of the text, so the form widens with
            ' the message.
            .Width = .Label1.Left + .Label1.Width + .PictureBox1.Left
            .CloseBtn.Location = New Point(.Width - .CloseBtn.Width - 1, 1)

            .OkBtn.Top = .Label1.Top + .Label1.Height + 20
            .OkBtn.Left = .Width - .OkBtn.Width - 24

            ' Label3 becomes a child of OkBtn, so these offsets center it inside the button: a
            ' 90x30 button and a 40x14 label give Left 25 and Top 8.
            .Label3.Left = (.OkBtn.Width - .Label3.Width) \ 2
            .Label3.Top = (.OkBtn.Height - .Label3.Height) \ 2
            .Label3.Parent = .OkBtn
            ' The form ends 17 px below the button, so multi-line text pushes both the button and
            ' the form bottom down.
            .Height = .OkBtn.Top + .OkBtn.Height + 17
        End With
        MsgForm.Location = New Point((Screen.PrimaryScreen.Bounds.Width - MsgForm.Width) \ 2, (Screen.PrimaryScreen.Bounds.Height - MsgForm.Height) \ 2)
        DialogModel = True
        MsgForm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Exits when the running file's name differs from theName; String.Equals compares ordinally
    ''' and case-sensitively.
    ''' </summary>
    Private Sub CheckEXE(ByVal theName As String)
        If Not Path.GetFileName(Application.ExecutablePath).Equals(theName) Then
            Application.Exit()
        End If
    End Sub
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Per-user folder under LocalApplicationData, created on first run if it is absent.
        Dim ConfigPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\minifly"
        If Not BSAPI.Boo_DirExist(ConfigPath) Then Directory.CreateDirectory(ConfigPath)
        ' The form is never meant to be seen; Form1_Activated hides it again whenever it is
        ' activated.
        Me.Hide()
        CheckEXE("minifly.exe")
        一键随机轨迹ToolStripMenuItem.Visible = False '一键轨迹 
        一键静止ToolStripMenuItem.Visible = False '一键静止 
        一键关闭ToolStripMenuItem.Visible = False '一键关闭 
        一键冻结ToolStripMenuItem.Visible = False '一键冻结 
        ToolStripSeparator8.Visible = False
        MyICON = NotifyIcon1.Icon
        ' TrayIcon holds either "0" for the designer icon or a path to an .ico file. If that file
        ' exists but fails to load as an icon, the user is told and the setting is reset to "0",
        ' so the same error does not repeat on the next start.
        Dim customICO As String = BSAPI.ReadINI("Settings", "TrayIcon", "")
        If Not customICO.Equals("0") Then
            If BSAPI.Boo_FileExist(customICO) Then
                Try
                    NotifyIcon1.Icon = New Icon(customICO)
                Catch
                    MsgBox("图标文件有问题!!!" & vbCrLf & customICO, , "Error")
                    BSAPI.WriteINI("Settings", "TrayIcon", "0", "")
                End Try
            End If
        End If
        NotifyIcon1.Text = "minifly"
        If BSAPI.检查开机启动状态(Application.ProductName) Then 开机运行ToolStripMenuItem.Checked = True
        等比例缩小ToolStripMenuItem.Checked = True
        等比例缩小ToolStripMenuItem.Visible = False '的时候，有的屏幕无法正常显示图片。
        ' When StartTip is 0, TipForm is shown and the tray icon's menu is detached, so
        ' right-clicking the tray icon opens nothing at that point.
        If BSAPI.ReadIntFromINI("Settings", "StartTip", 0, "") = 0 Then
            Dim dir As String, taskbar As String, taskbarSize As Integer
            ' If the returned direction matches none of the four cases, taskbar stays Nothing and
            ' adds no text to the TipForm message.
            dir = BSAPI.GetTaskbarDirection(taskbarSize)
            If dir = "上" Then
                taskbar = "(本窗口的上方)"
            ElseIf dir = "下" Then
                taskbar = "(本窗口的下方)"
            ElseIf dir = "左" Then
                taskbar = "(本窗口的左方)"
            ElseIf dir = "右" Then
                taskbar = "(本窗口的右方)"
            End If
            TipForm.Label1.Text = "本应用没有主界面，所有功能都集成在程序的鼠标右键弹出的菜单里，请在任务栏的通知区域" & taskbar & "找到本应用图标，用鼠标右键单击可弹出功能菜单。最后请先关闭本窗口再使用。感谢您的使用与支持！"
            TipForm.Show()
            NotifyIcon1.ContextMenuStrip = Nothing
        End If
        ' Only the check mark is restored here. The taskbar bounds are computed when LoadFly calls
        ' taskbarMenuItem_Click for each window.
        If BSAPI.ReadIntFromINI("Settings", "TaskBar", 0, "") = 1 Then
            taskbarMenuItem.Checked = True
        End If
        ' FTBS is restored along with the check mark; setting the check mark alone would not set
        ' the flag.
        If BSAPI.ReadIntFromINI("Settings", "FTSpeed", 0, "") = 1 Then
            FTMenuItem.Checked = True
            FTBS = True
        End If
    End Sub

    ''' <summary>
    ''' Checks and prepares the files returned by PicFiles and returns the images to display.
    ''' Pictures 40–300 px on both sides are kept as they are. Larger ones are scaled down when
    ''' 等比例缩小ToolStripMenuItem is checked, which Load always sets. Each kept picture raises
    ''' existPicNumber. Rejections are collected and reported in at most two modal message boxes
    ''' after the loop, so windows appear only after the user closes them.
    ''' </summary>
    Private Function PicCheck(ByRef OkFile As List(Of String)) As List(Of System.Drawing.Image) '检查图片
        Dim Pic As List(Of System.Drawing.Image) = New List(Of System.Drawing.Image) '最后输出可用的图片
        Dim image As System.Drawing.Image
        Dim cnt As Integer
        Dim OutOfRange As System.Text.StringBuilder = New System.Text.StringBuilder '窄图片
        Dim w, h As Integer
        Dim huanbi1, huanbi2 As Single
        Dim i As Integer
        Dim minw As Integer = 40
        Dim maxw As Integer = 300
        Dim minh As Integer = 40
        Dim maxh As Integer = 300
        Dim cache As Image
        Dim ImgType As Integer
        Dim SmallerErro As New StringBuilder
        For i = 0 To OkFile.Count - 1
            ImgType = GetImageFileForm(OkFile(i))
            ' Image.FromFile keeps the file open for the image's lifetime. Copying into a new
            ' Bitmap and disposing the original releases the file. GIFs skip the copy, because a
            ' Bitmap copy holds a single frame and any animation would be lost.
            image = System.Drawing.Image.FromFile(OkFile(i))
            w = image.Width
            h = image.Height
            If ImgType <> ImageForm.GIF87 AndAlso ImgType <> ImageForm.GIF89 Then
                cache = New System.Drawing.Bitmap(image)
                image.Dispose()
            Else
                cache = image
            End If
            If w >= minw AndAlso w <= maxw AndAlso h >= minh AndAlso h <= maxh Then
                Pic.Add(cache)
                Me.existPicNumber += 1
                ' PicFiles has already cut the list down to the free slots below PicNUM.
                If Numpic >= PicNUM Then Exit For
            Else
                If Not 等比例缩小ToolStripMenuItem.Checked Then
                    OutOfRange.Append(Path.GetFileName(OkFile(i)) & "  分辨率：" & w.ToString & "X" & h.ToString & vbCrLf)
                Else
                    ' Pictures under 40 px on a side skip this branch and are only disposed at the
                    ' end of the loop body, with no message.
                    If w > maxw OrElse h > maxh Then
                        ' Dividing both sides by the larger ratio makes the longer relative side
                        ' exactly 300 px. Example: 600x450 gives ratios 2 and 1.5, so the result
                        ' is 300x225. A 1200x100 strip gives ratio 4 and 300x25, which is under 40
                        ' and goes into SmallerErro.
                        huanbi1 = w / maxw
                        huanbi2 = h / maxh
                        If huanbi1 >= huanbi2 Then
                            Me.PictureBox1.Width = CInt(w / huanbi1)
                            Me.PictureBox1.Height = CInt(h / huanbi1)
                        Else
                            Me.PictureBox1.Width = CInt(w / huanbi2)
                            Me.PictureBox1.Height = CInt(h / huanbi2)
                        End If
                        If Me.PictureBox1.Width < minw OrElse Me.PictureBox1.Height < minh Then
                            SmallerErro.Append(Path.GetFileName(OkFile(i)) & "," & vbCrLf)
                            ' The Continue For skips the dispose at the end of the loop body, so
                            ' the source is released here instead.
                            cache.Dispose()
                            Continue For
                        End If
                        ' PictureBox1 holds the target size and the scaled image. The source is
                        ' stretched onto a new bitmap of that size, a JPEG copy goes into the
                        ' cache folder under a timestamped name, and the bitmap itself is the
                        ' image added to the result.
                        Dim SaveImage As New Bitmap(Me.PictureBox1.Width, Me.PictureBox1.Height)

                        Dim OutGraphic As Graphics = Graphics.FromImage(SaveImage)
                        Dim DrawBox As New Rectangle(0, 0, SaveImage.Width, SaveImage.Height)
                        OutGraphic.DrawImage(cache, DrawBox)
                        Me.PictureBox1.Image = SaveImage
                        If Not BSAPI.Boo_DirExist(Application.StartupPath & "\cache") Then Directory.CreateDirectory(Application.StartupPath & "\cache")
                        Dim strSavePath As String = Application.StartupPath & "\cache\" & Date.Now.ToString("yyyyMMddhhmmss") & "-" & Path.GetFileName(OkFile(i))
                        Me.PictureBox1.Image.Save(strSavePath, Imaging.ImageFormat.Jpeg)
                        OutGraphic.Dispose()
                        Pic.Add(SaveImage)
                        Me.existPicNumber += 1
                        If Numpic >= PicNUM Then Exit For
                    End If
                End If
                ' A rejected picture, or the full-size source of a scaled one, is not kept.
                cache.Dispose()
            End If
        Next
        If OutOfRange.Length > 0 Then
            OutOfRange.AppendLine("以上图片像素大小已超出规定像素宽高范围！")
            OutOfRange.AppendLine("图片像素范围  宽（" & minw.ToString & " — " & maxw.ToString & "）像素，高（" & minh.ToString & " — " & maxh & "）像素")
            OutOfRange.AppendLine("在菜单中勾选 等比例缩小 可让软件自动处理过大的图片！")
            MyMSGbox(OutOfRange.ToString, "提示")
        End If
        If SmallerErro.Length > 0 Then
            SmallerErro.AppendLine("以上图片等比例缩小后小于规定像素大小，请手动修改图片或换其他图片。")
            SmallerErro.AppendLine("图片像素范围  宽：" & minw.ToString & " — " & maxw.ToString & " 像素，高： " & minh.ToString & " — " & maxh & " 像素")
            MyMSGbox(SmallerErro.ToString, "提示")
        End If

        ' Forces a collection after the loop has disposed of many large source images.
        GC.Collect()
        Return Pic
    End Function
    ''' <summary>
    ''' Duplicates the window at FrmIndex as a new window at index Numpic, which relies on
    ''' flyfrm.Count equaling Numpic so that Add lands at that index. The copy shows the same Image
    ''' object at the source label's size, and LoadFly gives it the track, opacity and topmost
    ''' settings stored for its new slot.
    ''' </summary>
    Public Sub CopyFrm()
        Dim n As Integer
        '将本窗体重新添加到窗体集合
        n = Numpic
        flyfrm.Add(New Fly1)
        With flyfrm(n)
            .PicNo = n
            .FlyStart = True
            .Text = DateTime.Now.ToLocalTime & ":" & n
            .Label1.Width = flyfrm(FrmIndex).Label1.Width
            .Label1.Height = flyfrm(FrmIndex).Label1.Height
            .Label1.Image = flyfrm(FrmIndex).Label1.Image
            .Label1.Location = New Point(0, 0)
            .Show()
            .Width = .Label1.Width
            .Height = .Label1.Height
            LoadFly(n)
            ' Both counters move together here, unlike the open path, where PicCheck raises
            ' existPicNumber before the windows exist.
            Numpic += 1
            existPicNumber = Numpic
            NotifyIcon1.Text = "minifly" & vbCrLf & "图片数量：" & Numpic
        End With
    End Sub
    ''' <summary>
    ''' Creates one window per image starting at index Numpic, applies the stored settings, then
    ''' tiles the windows from the top-left corner. Each window is parked at the right screen edge
    ''' before its first Show, so it does not flash at a default spot before tiling. Numpic catches
    ''' up to existPicNumber only at the end.
    ''' </summary>
    Private Sub LoadRightPic(ByRef baoliupic As List(Of Image))

        Dim pic As Integer = 0 '载入第几个是从已打开的图片中提取，第一个位置为0
        ScreenWidth = Screen.PrimaryScreen.Bounds.Width
        ScreenHeight = Screen.PrimaryScreen.Bounds.Height
        Dim baoliupicnumber = baoliupic.Count
        Dim endNumer = Numpic + baoliupicnumber
        Dim fromnumber = Numpic
        Dim N As Integer
        '将本窗体重新添加到窗体集合
        For N1 = fromnumber To endNumer - 1
            flyfrm.Add(New Fly1)
            With flyfrm(N1)
                .Left = Screen.PrimaryScreen.Bounds.Width
                .PicNo = N1
                .FlyStart = True
                .Text = DateTime.Now.ToLocalTime & ":" & N1
                .Label1.Width = baoliupic(pic).Width
                .Label1.Height = baoliupic(pic).Height
                .Label1.Image = baoliupic(pic)
                .Label1.Location = New Point(0, 0)
                .Show()                            '显示窗体
                .Width = .Label1.Width
                .Height = .Label1.Height
                pic += 1
            End With
        Next
        ' Settings are applied in a second pass, once every new window exists; DoEvents lets each
        ' one repaint.
        For N2 = fromnumber To endNumer - 1
            LoadFly(N2)
            Application.DoEvents()
        Next
        flyfrm(fromnumber).Left = 0
        flyfrm(fromnumber).Top = 0
        flyfrm(fromnumber).Show()
        flyfrm(fromnumber).Refresh()

        ' Each window goes to the right of the previous one and wraps under it once its Left
        ' passes the working-area width. The test uses Left alone, so the last window in a row can
        ' reach past the edge. Example: on a 1920 px area with 300 px windows, the Lefts are 0,
        ' 300 … 1800, and then 2100 > 1920 starts a new row. Going below the working area restarts
        ' at Top 50.
        For N = fromnumber + 1 To endNumer - 1
            flyfrm(N).Left = flyfrm(N - 1).Left + flyfrm(N - 1).Width '将Form的x轴定位于前一个Form的右方
            flyfrm(N).Top = flyfrm(N - 1).Top '将Form的y轴位与前一个Form的相同
            If flyfrm(N).Left > Screen.PrimaryScreen.WorkingArea.Width Then '如果Form的位置宽度大于主屏幕的工作区的宽度，则将Form的y轴定位于前一个Form的下方
                flyfrm(N).Top = flyfrm(N - 1).Top + flyfrm(N - 1).Height
                flyfrm(N).Left = 0
            End If
            If flyfrm(N).Top > Screen.PrimaryScreen.WorkingArea.Height Then
                flyfrm(N).Top = 50
                flyfrm(N).Left = 0 '如果Form的位置高度大于主屏幕的工作区的高度
            End If
            flyfrm(N).Show()       '显示窗体
            Application.DoEvents()
            ' The 100 ms pause makes the windows appear one after another.
            Threading.Thread.Sleep(100)
        Next
        Numpic = existPicNumber
        NotifyIcon1.Text = "minifly" & vbCrLf & "图片数量：" & Numpic
    End Sub
    ''' <summary>
    ''' Applies the settings stored for slot N: the track from Track/PicN, opacity from
    ''' Transparency/PicN and topmost from Stick/PicN. The keys follow list position, so a window
    ''' takes whatever settings belong to the slot it holds when it is loaded.
    ''' </summary>
    Private Sub LoadFly(ByVal N As Integer)

        Dim TrackNumber As Integer
        Try
            TrackNumber = BSAPI.ReadIntFromINI("Track", "Pic" & N, 0, "")
        Catch
        End Try
        ' A track outside 0–10 is replaced by a random one: Rnd()*11 lies in [0, 11), and Int
        ' turns it into 0 to 10.
        If TrackNumber < 0 OrElse TrackNumber > 10 Then
            TrackNumber = Int(Rnd() * 11)
        End If
        flyfrm(N).InitialMe(TrackNumber)
        Dim ftmd As String = BSAPI.ReadINI("Transparency", "Pic" & N, "")
        ' The stored text "1" means opaque, and any other number is a percent. "70" becomes 0.7,
        ' while "10" gives 0.1 and is raised to the 0.2 floor below. Missing or non-numeric text
        ' falls back to opaque.
        If ftmd = "" OrElse Not IsNumeric(ftmd) Then ftmd = "1"
        Dim tmd As Double
        If Not ftmd = "1" Then
            tmd = Int(ftmd) / 100
        Else
            tmd = 1
        End If
        If tmd < 0.2 Then tmd = 0.2 '透明度，不设最低会太透明，反而难以载入
        If tmd > 1 Then tmd = 1
        Dim Zhiding As Integer
        Try
            ' Stick defaults to 1, so slots with no stored value stay on top.
            Zhiding = BSAPI.ReadIntFromINI("Stick", "Pic" & N, 1, "")
        Catch
            Zhiding = 1
        End Try
        If Zhiding = 1 Then flyfrm(N).TopMost = True Else flyfrm(N).TopMost = False '是否置顶。 
        ' An all-window opacity choice overrides the slot's own value for every window loaded
        ' while it is set.
        If oneKeyTMD > 0 Then
            flyfrm(N).Opacity = oneKeyTMD / 100
        Else
            flyfrm(N).Opacity = tmd '透明度
        End If
        ' Recomputes the taskbar bounds as each window loads; the call also writes the TaskBar
        ' setting back unchanged.
        If taskbarMenuItem.Checked Then taskbarMenuItem_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Returns the track-menu caption for 0–10; any other value gives the caption for 0.
    ''' </summary>
    Private Function GuiJiCaption(track As Integer) As String
        If track = 0 Then Return "向右"
        If track = 1 Then Return "向左"
        If track = 2 Then Return "左右"
        If track = 3 Then Return "向下"
        If track = 4 Then Return "向上"
        If track = 5 Then Return "上下"
        If track = 6 Then Return "混合"
        If track = 7 Then Return "顺时针"
        If track = 8 Then Return "逆时针"
        If track = 9 Then Return "反弹"
        If track = 10 Then Return "矩阵"
        Return "向右"
    End Function
    ''' <summary>
    ''' Delegate types for BeginInvoke, so the slide loops run on the form's UI thread even though a
    ''' worker thread starts them.
    ''' </summary>
    Private Delegate Sub _Shang(ByRef X As Integer) '定义委托
    Private Delegate Sub _Xia(ByRef X As Integer) '定义委托
    Private Delegate Sub _You(ByRef X As Integer) '定义委托
    Private Delegate Sub _Zuo(ByRef X As Integer) '定义委托
    ''' <summary>
    ''' Runs on the worker thread from OutTaskbar and only queues Shang onto the UI thread; the
    ''' worker ends right after.
    ''' </summary>
    Private Sub Shang1()
        BeginInvoke(New _Shang(AddressOf Shang), 1)
    End Sub
    ''' <summary>
    ''' Moves MsgForm down by X px every 10 ms until its Top reaches GD. The loop runs on the UI
    ''' thread, and DoEvents keeps other messages flowing meanwhile.
    ''' </summary>
    Private Sub Shang(ByRef X As Integer)
        While MsgForm.Top < GD
            MsgForm.Top += X
            Threading.Thread.Sleep(10)
            Application.DoEvents()
        End While
    End Sub
    Private Sub Xia1()
        BeginInvoke(New _Xia(AddressOf Xia), 1)
    End Sub
    Private Sub Xia(ByRef X As Integer)
        ' The stop point leaves a GD-sized gap below the form: a 1080 px screen, GD 40 and form
        ' height 150 give 890, which is 190 one-pixel steps from the start at 1080. The X argument
        ' is not used; the step is fixed at 1.
        Dim targetTop = Screen.PrimaryScreen.Bounds.Height - GD - MsgForm.Height
        While MsgForm.Top > targetTop
            MsgForm.Top -= 1
            Threading.Thread.Sleep(10)
            Application.DoEvents()
        End While
    End Sub

    Private Sub Zuo1()
        BeginInvoke(New _Zuo(AddressOf Zuo), 1)
    End Sub
    ''' <summary>
    ''' Horizontal counterpart of Shang: the form slides right from off the left edge until its Left
    ''' reaches GD.
    ''' </summary>
    Private Sub Zuo(ByRef X As Integer)
        While MsgForm.Left < GD
            MsgForm.Left += X
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Private Sub You1()
        BeginInvoke(New _You(AddressOf You), 1)
    End Sub
    ''' <summary>
    ''' Takes no parameter; VB's relaxed delegate conversion lets AddressOf You match _You and drops
    ''' the argument.
    ''' </summary>
    Private Sub You()
        Dim targetLeft = Screen.PrimaryScreen.Bounds.Width - GD - MsgForm.Width
        While MsgForm.Left > targetLeft
            MsgForm.Left -= 1
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' Reveals Frm from its vertical center line outward by widening its clip region 1 px per side
    ''' each step. For a 200 px wide form, step n shows the strip from 100-n to 100+n, so the full
    ''' width is reached after 100 steps. The final full-size region covers any rounding gap. Unless
    ''' the taskbar is at the top, the form is first placed at the bottom-right, 5 px from the right
    ''' edge.
    ''' </summary>
    Private Sub FromCenterToLeftRight(ByRef Frm As Form)

        Dim Taskbar As String = BSAPI.GetTaskbarDirection(GD)
        If Taskbar <> "上" Then Frm.Location = New Point(Screen.PrimaryScreen.Bounds.Width - Frm.Width - 5, Screen.PrimaryScreen.Bounds.Height - GD - MsgForm.Height) '设窗体的初始位置为右下角 
        Frm.Show()
        For n As Integer = 1 To CInt(Frm.Width / 2)
            Using gp As New System.Drawing.Drawing2D.GraphicsPath
                gp.AddRectangle(New RectangleF(CSng(Frm.Width / 2 - n), 0, 2 * n, Frm.Height))
                Frm.Region = New Region(gp)
            End Using
            Threading.Thread.Sleep(1)
            Application.DoEvents()
        Next
        Frm.Region = New Region(New RectangleF(0, 0, Frm.Width, Frm.Height))
    End Sub
    ''' <summary>
    ''' Shows Frm just off-screen on the taskbar's side, then starts a background thread that queues
    ''' the matching slide onto the UI thread. IsBackground lets the process end without waiting for
    ''' that thread. Only the top case runs the center reveal first. A direction matching none of
    ''' the four leaves Frm unshown.
    ''' </summary>
    Private Sub OutTaskbar(ByRef Frm As Form)
        Dim Taskbar As String = BSAPI.GetTaskbarDirection(GD)
        If Taskbar = "上" Then
            Frm.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Frm.Width - 5, 0 - Frm.Height)
            Frm.Show()
            FromCenterToLeftRight(Frm)
            Dim oThread As New Thread(AddressOf Shang1) '开始线程移动
            oThread.IsBackground = True '设置为后台线程，跟随主线程
            oThread.Start()
        ElseIf Taskbar = "下" Then
            Frm.Location = New Point(Screen.PrimaryScreen.Bounds.Width - Frm.Width - 5, Screen.PrimaryScreen.Bounds.Height) '设窗体的初始位置为右下角 
            Frm.Show()
            Dim oThread As New Thread(AddressOf Xia1)
            oThread.IsBackground = True
            oThread.Start()
        ElseIf Taskbar = "左" Then
            Frm.Location = New Point(0 - Frm.Width, Screen.PrimaryScreen.Bounds.Height - Frm.Height - 5)
            Frm.Show()
            Dim oThread As New Thread(AddressOf Zuo1)
            oThread.IsBackground = True
            oThread.Start()
        ElseIf Taskbar = "右" Then
            Frm.Location = New Point(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height - Frm.Height - 5)
            Frm.Show()
            Dim oThread As New Thread(AddressOf You1)
            oThread.IsBackground = True
            oThread.Start()
        End If
    End Sub
    ''' <summary>
    ''' Shows a multi-select open dialog and returns the paths GDI+ can open, capped so Numpic plus
    ''' the result stays within PicNUM. The cap counts every selected index, valid or not: with
    ''' Numpic 7 and PicNUM 10, only the first three selections are considered. The folder of the
    ''' last valid file is saved as PICPATH for the next dialog. Cancel returns an empty list.
    ''' </summary>
    Private Function PicFiles() As List(Of String) '获取图片地址列表
        Dim BackList As List(Of String) = New List(Of String)
        Dim backgroundPicFile As String = ""  '保存的以前最后一次选用的图片
        Dim readFile As String() '被选中，用户想读取的图片地址数据
        Dim a As Integer = 0
        Dim MsgInvalidFiles As String = ""
        Dim msgNumber As Integer = 0
        Dim readOneLine As Integer
        Dim firstDir As String = BSAPI.ReadINI("Settings", "PICPATH", "")
        If firstDir.Length = 0 OrElse Not BSAPI.Boo_DirExist(firstDir) Then firstDir = Application.StartupPath
        Dim openpictrue As New OpenFileDialog
        With openpictrue
            .Filter = "文件类型(JPG,BMP,PNG,GIF)|*.jpg;*.bmp;*.png;*.gif" '文件类型过滤器
            .FilterIndex = 1
            .InitialDirectory = firstDir
            .RestoreDirectory = True '保存目录
            .FileName = ""
            .CheckFileExists = True '文件必须存在
            .CheckPathExists = True
            .Multiselect = True '可以选中多个文件
            .DereferenceLinks = True
            .Title = "打开" '标题
            If .ShowDialog() = DialogResult.Cancel Then
                openpictrue.Dispose()
                Return BackList
            End If
            readFile = .FileNames '引用被选中的地址数据
            For a = 0 To readFile.GetUpperBound(0)
                If Numpic + a >= PicNUM Then
                    Exit For '单打开图片数量不能超过10个
                End If
                Try
                    Dim IMG = System.Drawing.Image.FromFile(readFile(a)) '检查是否可打开，避免了名为图片的文件可以导入
                    IMG.Dispose()
                Catch ex As Exception
                    readOneLine += 1
                    MsgInvalidFiles &= Path.GetFileName(readFile(a)) & "，"
                    ' Invalid names are joined with a line break after every fifth one, which
                    ' keeps the message box narrow.
                    If readOneLine Mod 5 = 0 Then MsgInvalidFiles &= vbCrLf
                    readFile(a) = "" '将包含无效图片的地址置空，防止放入无效地址
                    msgNumber += 1
                End Try
                If readFile(a) <> "" Then '判断地址列表中是否为空 
                    BackList.Add(readFile(a)) '读取的文件地址存入清单中
                    backgroundPicFile = readFile(a)
                End If
            Next
            If msgNumber > 0 Then MyMSGbox(MsgInvalidFiles & vbCrLf & vbCrLf & "以上是无效图片!", "提示")
            If backgroundPicFile.Length > 0 Then
                BSAPI.WriteINI("Settings", "PICPATH", System.IO.Path.GetDirectoryName(backgroundPicFile), "") '记忆用户上一次使用的背景图片
            End If
            openpictrue.Dispose()
            GC.Collect()
            Return BackList
        End With

    End Function
    Private Sub ReduceMemory()
    End Sub

    ''' <summary>
    ''' Plays SuoXiao1 on the window at FrmIndex, closes and removes it, then renumbers the rest
    ''' with SortFrm so list position, PicNo and window text match again. INI keys go by position,
    ''' so each window after the removed one now reads and writes the next lower slot. When the last
    ''' window goes, the all-window items are hidden and Timer1 stops.
    ''' </summary>
    Private Sub 关闭ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 关闭ToolStripMenuItem.Click '关闭
        ' Stopped first so that Timer1 does not move the window while SuoXiao1 pumps messages.
        flyfrm(FrmIndex).FlyStart = False
        SuoXiao1(flyfrm(FrmIndex))

        flyfrm(FrmIndex).Close()
        flyfrm(FrmIndex).Dispose()
        flyfrm.Remove(flyfrm(FrmIndex))
        SortFrm()
        Numpic -= 1
        existPicNumber -= 1
        If existPicNumber = 0 Then
            一键冻结ToolStripMenuItem.Text = "一键冻结"
            一键静止ToolStripMenuItem.Text = "一键静止"
            一键随机轨迹ToolStripMenuItem.Visible = False '一键轨迹 
            一键静止ToolStripMenuItem.Visible = False '一键静止 
            一键关闭ToolStripMenuItem.Visible = False '一键关闭 
            一键冻结ToolStripMenuItem.Visible = False '一键冻结 
            ToolStripSeparator8.Visible = False
            Numpic = 0
            Timer1.Enabled = False
            NotifyIcon1.Text = "minifly"
        Else
            NotifyIcon1.Text = "minifly" & vbCrLf & "图片数量：" & Numpic
        End If
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Gives every window its list index as PicNo and a non-empty "time:index" text; isNormalRun
    ''' relies on that text never being empty.
    ''' </summary>
    Private Sub SortFrm()
        For i As Integer = 0 To flyfrm.Count - 1
            flyfrm(i).Text = DateTime.Now.ToLocalTime & ":" & i
            flyfrm(i).PicNo = i
        Next
    End Sub
    ''' <summary>
    ''' Starts or stops the window at FrmIndex according to this item's caption and sets
    ''' 一键静止ToolStripMenuItem's caption to match. Resuming also re-enables Timer1, which
    ''' 一键静止ToolStripMenuItem may have turned off.
    ''' </summary>
    Private Sub 静止ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 静止ToolStripMenuItem.Click '静止

        If 静止ToolStripMenuItem.Text = "静止" Then
            flyfrm(FrmIndex).FlyStart = False
            一键静止ToolStripMenuItem.Text = "一键解除静止"
        Else
            flyfrm(FrmIndex).FlyStart = True
            Timer1.Enabled = True '启动计时器
            一键静止ToolStripMenuItem.Text = "一键静止"
        End If
    End Sub
    ''' <summary>
    ''' The item's text, read through ToString, is the speed value. Nothing happens when the sender
    ''' is already checked as the handler runs. For track 9, both axis speeds are set too. The value
    ''' is stored under Speed/PicN for the current slot.
    ''' </summary>
    Private Sub ShuDu(sender As Object, e As EventArgs) Handles ToolStripMenuItem_1.Click, ToolStripMenuItem_2.Click, ToolStripMenuItem_3.Click '速度设置
        Dim newSpeed As Integer = CInt(sender.ToString)
        If Not CType(sender, ToolStripMenuItem).Checked Then
            flyfrm(FrmIndex).Speed = newSpeed
            If flyfrm(FrmIndex).GuiJi = 9 Then  '轨迹为反弹时，速度
                flyfrm(FrmIndex).SpdX = newSpeed
                flyfrm(FrmIndex).SpdY = newSpeed
            End If
            BSAPI.WriteINI("Speed", "Pic" & FrmIndex, newSpeed.ToString, "")
        End If
    End Sub
    ''' <summary>
    ''' Radio-style: clears all three speed items, then checks the one for 1–3; any other value
    ''' leaves none checked.
    ''' </summary>
    Public Sub ShuDuChecked(ByRef No As Integer)
        ToolStripMenuItem_1.Checked = False
        ToolStripMenuItem_2.Checked = False
        ToolStripMenuItem_3.Checked = False
        If No = 1 Then
            ToolStripMenuItem_1.Checked = True
        ElseIf No = 2 Then
            ToolStripMenuItem_2.Checked = True
        ElseIf No = 3 Then
            ToolStripMenuItem_3.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' One timer drives every window, and each moving window advances one step per tick (every 30
    ''' ms, as set when pictures open). flyfrm must hold at least Numpic entries.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        For n = 0 To Numpic - 1
            If flyfrm(n).FlyStart Then flyfrm(n).Timer1_Tick()
        Next

    End Sub
    ''' <summary>
    ''' Adding pictures: PicFiles picks and pre-checks files, PicCheck filters and scales them,
    ''' LoadRightPic creates and tiles the windows, MouseGuo applies the click-through state to all
    ''' of them, and Timer1 starts. DialogModel stays True while the dialog and any message boxes
    ''' are open, so the tray menu cannot be used meanwhile.
    ''' </summary>
    Private Sub 打开图片ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 打开图片ToolStripMenuItem.Click '打开图片
        If Numpic > 0 Then isNormalRun()
        If Numpic < PicNUM Then '限制软件只能同时载入不超过10张图片
            DialogModel = True
            Dim fileListFromOpenFile As List(Of String) = PicFiles() '获取打开文件对话框产生的文件地址                
            If fileListFromOpenFile.Count = 0 Then '防止图片含多目录，图片地址为空
                DialogModel = False
                Return
            End If
            Dim imageFromfileList As List(Of System.Drawing.Image) = PicCheck(fileListFromOpenFile) '检查是否有效文件
            DialogModel = False
            If imageFromfileList.Count > 0 Then
                一键随机轨迹ToolStripMenuItem.Visible = True '一键轨迹                
                一键静止ToolStripMenuItem.Visible = True '一键静止                
                一键关闭ToolStripMenuItem.Visible = True '一键关闭                
                一键冻结ToolStripMenuItem.Visible = True '一键冻结
                ToolStripSeparator8.Visible = True
                LoadRightPic(imageFromfileList)
                MouseGuo()
                Timer1.Interval = 30
                Timer1.Enabled = True '启动计时器
            End If
        Else
            MyMSGbox("已打开图片数量共" & PicNUM & "张，已到达图片数量上限" & vbCrLf & "可关闭部分图片再添加其他图片。", "minifly")
        End If
    End Sub
    Private Sub 等比例缩小ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 等比例缩小ToolStripMenuItem.Click '等比例缩小
        ' Stores "1" or "0" from the item's check state as it stands when Click runs.
        BSAPI.WriteINI("Settings", "Scaling", IIf(Me.等比例缩小ToolStripMenuItem.Checked, "1", "0"), "")
    End Sub
    ''' <summary>
    ''' Does nothing while 一键冻结ToolStripMenuItem shows its restore caption, meaning the windows are
    ''' hidden. Otherwise it switches every window between stopped and moving and stops or restarts
    ''' Timer1 with them.
    ''' </summary>
    Private Sub 一键静止ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 一键静止ToolStripMenuItem.Click '一键静止
        If Numpic = 0 Then Return
        isNormalRun()
        If 一键冻结ToolStripMenuItem.Text = "一键恢复" Then Return
        If 一键静止ToolStripMenuItem.Text = "一键静止" Then
            For n = 0 To Numpic - 1
                flyfrm(n).FlyStart = False
            Next
            Timer1.Enabled = False
            一键静止ToolStripMenuItem.Text = "一键解除静止"
        Else
            For n = 0 To Numpic - 1
                flyfrm(n).FlyStart = True

            Next
            Timer1.Enabled = True '启动计时器
            一键静止ToolStripMenuItem.Text = "一键静止"
        End If
    End Sub
    ''' <summary>
    ''' Every window this form creates gets a non-empty text, so an empty one is taken as a sign of
    ''' a disturbed process; the user is warned and the app exits.
    ''' </summary>
    Public Sub isNormalRun()
        Dim emptied As Integer = 0
        For a As Integer = 0 To Numpic - 1
            If flyfrm(a).Text = "" Then emptied += 1
        Next
        If emptied > 0 Then
            MyMSGbox("请不要在任务管理器中结束任务，程序可能将发生不可预料的错误！" & vbCrLf & vbCrLf & "minifly进程将结束，请重新启动应用！", "警告")
            Application.Exit()
        End If

    End Sub
    ''' <summary>
    ''' Closes every window with one effect chosen at random, then resets the list, counters, menus
    ''' and timer. Next(2, 7) returns 2 to 6, so the 11, 12 and 13 branches run only if Num is
    ''' changed by hand. The single-close item is disabled and DialogModel raised during the effect,
    ''' because the effects pump messages with DoEvents and the window list must not change under
    ''' them.
    ''' </summary>
    Private Sub 一键关闭ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 一键关闭ToolStripMenuItem.Click '一键关闭
        If Numpic = 0 Then Exit Sub
        isNormalRun()
        关闭ToolStripMenuItem.Enabled = False
        DialogModel = True
        Dim OneKeyClose As New Random(Now.Millisecond)
        '一键关闭效果可修数字为2-6，修改其中任意一个数字，其一键关闭效果就固定为该数字对应的效果
        Dim Num As Integer = OneKeyClose.Next(2, 7)
        If Num = 11 Then
            ShowAllFly()
            For i As Integer = 0 To Numpic - 1
                flyfrm(i).Visible = True '窗体可见  
                flyfrm(i).FlyStart = False '窗体静止
                While flyfrm(i).Top > 0 - flyfrm(i).Height
                    flyfrm(i).Top = flyfrm(i).Top - 10
                    Threading.Thread.Sleep(1)
                    Application.DoEvents()
                End While
                flyfrm(i).Close()
                flyfrm(i).Dispose()
            Next
        ElseIf Num = 12 Then
            ShowAllFly()
            TongShiUp()
        Else
            If Num = 13 Then
                ShowAllFly()
                For i As Integer = 0 To Numpic - 1
                    flyfrm(i).MouseCantMove = True '鼠标不能移动窗体
                    flyfrm(i).Visible = True '窗体可见
                    flyfrm(i).FlyStart = False '窗体静止
                Next
                For i As Integer = 0 To Numpic - 1
                    ToCenterScreen(flyfrm(i))
                Next
                For i As Integer = Numpic - 1 To 0 Step -1
                    flyfrm(i).Close()
                    flyfrm(i).Dispose()
                    Threading.Thread.Sleep(300)
                    Application.DoEvents()
                Next
            Else
                ' Effect 2: each window in turn leaves through JiuJingOutScreen and is closed.
                If Num = 2 Then
                    ShowAllFly()
                    For i As Integer = 0 To Numpic - 1
                        flyfrm(i).MouseCantMove = True '鼠标不能移动窗体
                        flyfrm(i).Visible = True '窗体可见
                        flyfrm(i).FlyStart = False '窗体静止
                        JiuJingOutScreen(flyfrm(i))
                        flyfrm(i).Close()
                        flyfrm(i).Dispose()
                    Next
                Else
                    ' Effect 3: each window in turn is clipped away by SuoXiao1 and closed.
                    If Num = 3 Then
                        ShowAllFly()
                        For i As Integer = 0 To Numpic - 1
                            flyfrm(i).MouseCantMove = True '鼠标不能移动窗体
                            flyfrm(i).Visible = True '窗体可见
                            flyfrm(i).FlyStart = False '窗体静止
                            SuoXiao1(flyfrm(i))
                            flyfrm(i).Close()
                            flyfrm(i).Dispose()
                        Next
                    Else
                        ' Effect 4: all windows slide to the center together, then close from last
                        ' to first, 100 ms apart.
                        If Num = 4 Then
                            ShowAllFly()
                            TongShiToCenterScreen()
                            Threading.Thread.Sleep(500)
                            For i As Integer = Numpic - 1 To 0 Step -1
                                flyfrm(i).Close()
                                flyfrm(i).Dispose()
                                Threading.Thread.Sleep(100)
                                Application.DoEvents()
                            Next
                        Else
                            ' Effects 5 and 6 animate all windows at once, shrinking or sliding
                            ' off the bottom-left, before closing them.
                            If Num = 5 Then
                                ShowAllFly()
                                TongShiSuoXiao()
                                For i As Integer = 0 To Numpic - 1
                                    flyfrm(i).Close()
                                    flyfrm(i).Dispose()
                                Next
                            Else
                                If Num = 6 Then
                                    ShowAllFly()
                                    TongShiToZuoXia()
                                    For i As Integer = 0 To Numpic - 1
                                        flyfrm(i).Close()
                                        flyfrm(i).Dispose()
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' The effects close and dispose windows without removing entries, so the list is emptied
        ' in one go here.
        flyfrm.Clear()
        If Application.OpenForms("MsgForm") IsNot Nothing Then MsgForm.Close()
        Numpic = 0
        existPicNumber = 0
        一键冻结ToolStripMenuItem.Text = "一键冻结"
        一键静止ToolStripMenuItem.Text = "一键静止"
        一键随机轨迹ToolStripMenuItem.Visible = False '一键轨迹 
        一键静止ToolStripMenuItem.Visible = False '一键静止 
        一键关闭ToolStripMenuItem.Visible = False '一键关闭 
        一键冻结ToolStripMenuItem.Visible = False '一键冻结 
        ToolStripSeparator8.Visible = False
        Timer1.Enabled = False
        关闭ToolStripMenuItem.Enabled = True
        DialogModel = False
        NotifyIcon1.Text = "minifly"
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Shows and stops every window before an effect, since windows hidden by 一键冻结ToolStripMenuItem
    ''' would be invisible and Timer1 would keep moving running ones during the effect's DoEvents.
    ''' </summary>
    Private Sub ShowAllFly()
        For i As Integer = 0 To Numpic - 1
            flyfrm(i).Visible = True '窗体可见
            flyfrm(i).FlyStart = False '窗体静止
        Next
    End Sub
    ''' <summary>
    ''' Moves all windows up 10 px per frame together. A window is done once its Top is at or above
    ''' minus its height, that is, fully above the screen. arr holds a 1 per finished window, and
    ''' its sum ends the loop. Example: Top 300 and height 200 take 50 frames.
    ''' </summary>
    Private Sub TongShiUp()
        Dim DoMe, TempNum, n As Integer
        Dim arr(Numpic - 1) As Integer
        Dim moved(Numpic - 1) As Boolean
        While DoMe < Numpic
            For n = 0 To Numpic - 1
                If flyfrm(n).Top > 0 - flyfrm(n).Height AndAlso Not moved(n) Then
                    flyfrm(n).Top = flyfrm(n).Top - 10
                Else
                    arr(n) = 1
                    moved(n) = True
                End If
            Next
            DoMe = arr.Sum
            Threading.Thread.Sleep(1)
            Application.DoEvents()
        End While
        For TempNum = 0 To Numpic - 1
            flyfrm(TempNum).Close()
            flyfrm(TempNum).Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Moves all windows to the screen center in 39 equal steps, then snaps each to its exact
    ''' target. Integer division drops the remainder: going from Left 100 to 860 gives a step of 760
    ''' \ 39 = 19, which covers 741 px, so the final snap adds the missing 19 px.
    ''' </summary>
    Private Sub TongShiToCenterScreen()
        Dim QuXiangYouX(Numpic - 1) As Integer, QuXiangYouY(Numpic - 1) As Integer, YuanLeft(Numpic - 1) As Integer, YuanTop(Numpic - 1) As Integer
        Dim Movex(Numpic - 1) As Integer, Movey(Numpic - 1) As Integer
        Dim n As Integer
        For n = 0 To Numpic - 1
            YuanLeft(n) = flyfrm(n).Left '确定窗体现有的X轴位置
            YuanTop(n) = flyfrm(n).Top '确定窗体现有的Y轴位置
            QuXiangYouX(n) = (Screen.PrimaryScreen.Bounds.Width - flyfrm(n).Width) \ 2
            QuXiangYouY(n) = (Screen.PrimaryScreen.Bounds.Height - flyfrm(n).Height) \ 2
            Movex(n) = (QuXiangYouX(n) - YuanLeft(n)) \ 39 '一共40步，实际只能移动39步，第40步是以前的状态，所以除39
            Movey(n) = (QuXiangYouY(n) - YuanTop(n)) \ 39 '一共40步，实际只能移动39步，第40步是以前的状态，所以除39
        Next
        For Step1 As Integer = 1 To 39
            For Step2 As Integer = 0 To Numpic - 1
                flyfrm(Step2).Location = New Point(flyfrm(Step2).Left + Movex(Step2), flyfrm(Step2).Top + Movey(Step2)) '将窗体移动到下一个位置
            Next
            If Step1 = 39 Then
                For Step3 As Integer = 0 To Numpic - 1
                    flyfrm(Step3).Location = New Point(QuXiangYouX(Step3), QuXiangYouY(Step3))
                Next '第40步使用老的方法，防止出现误差
            End If
            Threading.Thread.Sleep(1)
            Application.DoEvents()
        Next
    End Sub
    ''' <summary>
    ''' Same scheme as TongShiToCenterScreen, but the target lies just past the bottom-left corner
    ''' (Left = minus width, Top = screen height), so every window ends fully off screen.
    ''' </summary>
    Private Sub TongShiToZuoXia()
        Dim QuXiangYouX(Numpic - 1) As Integer, QuXiangYouY(Numpic - 1) As Integer, YuanLeft(Numpic - 1) As Integer
        Dim YuanTop(Numpic - 1) As Integer, Movex(Numpic - 1) As Integer, Movey(Numpic - 1) As Integer, n As Integer
        For n = 0 To Numpic - 1
            YuanLeft(n) = flyfrm(n).Left '确定窗体现有的X轴位置
            YuanTop(n) = flyfrm(n).Top '确定窗体现有的Y轴位置
            QuXiangYouX(n) = 0 - flyfrm(n).Width
            QuXiangYouY(n) = Screen.PrimaryScreen.Bounds.Height
            Movex(n) = (QuXiangYouX(n) - YuanLeft(n)) \ 39 '一共40步，实际只能移动39步，第40步是以前的状态，所以除39
            Movey(n) = (QuXiangYouY(n) - YuanTop(n)) \ 39 '一共40步，实际只能移动39步，第40步是以前的状态，所以除39
        Next
        For Step1 As Integer = 1 To 39
            For Step2 As Integer = 0 To Numpic - 1
                flyfrm(Step2).Location = New Point(flyfrm(Step2).Left + Movex(Step2), flyfrm(Step2).Top + Movey(Step2)) '将窗体移动到下一个位置
            Next
            If Step1 = 39 Then
                For Step3 As Integer = 0 To Numpic - 1
                    flyfrm(Step3).Location = New Point(QuXiangYouX(Step3), QuXiangYouY(Step3))
                Next '第40步使用老的方法，防止出现误差
            End If
            Threading.Thread.Sleep(1)
            Application.DoEvents()
        Next
    End Sub
    ''' <summary>
    ''' Single-window bottom-left move with no final snap, so the window can stop up to 38 px short
    ''' of the target on each axis.
    ''' </summary>
    Private Sub ToZuoXia(ByRef Frm As Form)
        Dim quxiangyoux As Integer, quxiangyouy As Integer, YuanLeft As Integer = Frm.Left, YuanTop As Integer = Frm.Top
        Dim movex As Single, movey As Single, i As Integer
        quxiangyoux = 0 - Frm.Width
        quxiangyouy = Screen.PrimaryScreen.Bounds.Height
        movex = (quxiangyoux - YuanLeft) \ 39 '一共40步，实际只能移动39步，第40步是以前的状态，所以除39
        movey = (quxiangyouy - YuanTop) \ 39 '一共40步，实际只能移动39步，第40步是以前的状态，所以除39
        For i = 1 To 39
            Frm.Location = New Point(Frm.Left + movex, Frm.Top + movey)
            Threading.Thread.Sleep(1)
            Application.DoEvents()
        Next
    End Sub
    ''' <summary>
    ''' Moves Frm to the screen center, first horizontally in 20 steps, then vertically in 20, then
    ''' snaps to the exact spot. CInt rounds each step, so the 20 steps can overshoot or undershoot
    ''' slightly before the snap. TopMost is cleared at the end.
    ''' </summary>
    Private Sub ToCenterScreen(ByRef Frm As Form)
        Dim quxiangyoux As Integer
        Dim quxiangyouy As Integer
        Dim YuanLeft As Integer = Frm.Left, YuanTop As Integer = Frm.Top '当前X和Y轴位置
        Dim movey As Integer, movex As Integer, i As Integer '每一步需要移动的大小
        quxiangyoux = CInt((Screen.PrimaryScreen.Bounds.Width - Frm.Width) / 2)
        quxiangyouy = CInt((Screen.PrimaryScreen.Bounds.Height - Frm.Height) / 2)
        movex = CInt((quxiangyoux - YuanLeft) / 20)
        movey = CInt((quxiangyouy - YuanTop) / 20)
        For i = 1 To 20
            Frm.Left += movex
            Threading.Thread.Sleep(1)
            Application.DoEvents()
        Next
        For i = 1 To 20
            Frm.Top += movey
            Threading.Thread.Sleep(1)
            Application.DoEvents()
        Next
        Frm.Location = New Point(quxiangyoux, quxiangyouy)
        Frm.TopMost = False
    End Sub
    ''' <summary>
    ''' Shrinks Frm by 2 px per frame while moving it 1 px right and down, which keeps its center in
    ''' place, until both sides are 10 px or less.
    ''' </summary>
    Private Sub SuoXiao(ByRef Frm As Form)
        While Frm.Width > 10 OrElse Frm.Height > 10
            Frm.Width = Frm.Width - 2
            Frm.Height = Frm.Height - 2
            Frm.Location = New Point(Frm.Left + 1, Frm.Top + 1)
            Threading.Thread.Sleep(1)
            Application.DoEvents()
        End While
    End Sub
    ''' <summary>
    ''' Clips Frm inward by 5 px more per side at each step; a 200 px wide form goes through insets
    ''' 1, 6 … 96, which is 20 steps. The form keeps its size and stays open, and callers close it
    ''' afterwards.
    ''' </summary>
    Private Sub SuoXiao1(ByRef Frm As Form)
        For inset As Integer = 1 To CInt(Frm.Width / 2) Step 5
            Using gp As New System.Drawing.Drawing2D.GraphicsPath
                gp.AddRectangle(New RectangleF(inset, inset, Frm.Width - 2 * inset, Frm.Height - 2 * inset))
                Frm.Region = New Region(gp)
                Threading.Thread.Sleep(1)
            End Using
            Application.DoEvents()
        Next
    End Sub
    ''' <summary>
    ''' Shrinks every window's clip region together by 1 px per side per round. A window is done
    ''' when the inset reaches half its width, so wider windows take longer: 100 px needs 50 rounds
    ''' and 300 px needs 150. The loop ends when all are done, and then every window is closed.
    ''' </summary>
    Private Sub TongShiSuoXiao()
        Dim inset As Integer
        Dim moved(Numpic - 1) As Boolean
        Dim arr(Numpic - 1) As Integer
        Dim DoMe, TempNum As Integer
        While DoMe < Numpic
            inset += 1
            For TempNum = 0 To Numpic - 1
                If Not moved(TempNum) Then
                    Using gp As New System.Drawing.Drawing2D.GraphicsPath
                        gp.AddRectangle(New RectangleF(inset, inset, flyfrm(TempNum).Width - 2 * inset, flyfrm(TempNum).Height - 2 * inset))
                        flyfrm(TempNum).Region = New Region(gp)
                    End Using
                    Application.DoEvents()
                    If inset >= flyfrm(TempNum).Width / 2 Then
                        moved(TempNum) = True
                        arr(TempNum) = 1
                    End If
                End If
            Next
            DoMe = arr.Sum
        End While
        For TempNum = 0 To Numpic - 1
            flyfrm(TempNum).Close()
            flyfrm(TempNum).Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Freezing hides the windows 50 ms apart, stops Timer1 and switches this item to its restore
    ''' caption, which 一键静止ToolStripMenuItem checks. Restoring shows them and restarts the timer.
    ''' 打开图片ToolStripMenuItem stays disabled while the windows are hidden.
    ''' </summary>
    Private Sub 一键冻结ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 一键冻结ToolStripMenuItem.Click '一键冻结
        If Numpic = 0 Then Return
        isNormalRun()
        If 一键冻结ToolStripMenuItem.Text = "一键冻结" Then
            Timer1.Enabled = False '停止计时器
            For n = 0 To Numpic - 1
                flyfrm(n).Visible = False '窗体不可见
                Threading.Thread.Sleep(50)
                Application.DoEvents()
            Next
            一键冻结ToolStripMenuItem.Text = "一键恢复"
            一键随机轨迹ToolStripMenuItem.Visible = False '一键轨迹 
            一键静止ToolStripMenuItem.Visible = False '一键静止 
            一键关闭ToolStripMenuItem.Visible = False '一键关闭 
            打开图片ToolStripMenuItem.Enabled = False
        Else
            Timer1.Enabled = True '开始计时器
            For n = 0 To Numpic - 1
                flyfrm(n).Visible = True '窗体可见
            Next
            一键冻结ToolStripMenuItem.Text = "一键冻结"
            一键随机轨迹ToolStripMenuItem.Visible = True '一键轨迹 
            一键静止ToolStripMenuItem.Visible = True '一键静止 
            一键关闭ToolStripMenuItem.Visible = True '一键关闭
            打开图片ToolStripMenuItem.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' The check state is read after the click, so checked registers the app for start-up and
    ''' unchecked removes it.
    ''' </summary>
    Private Sub 开机运行ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 开机运行ToolStripMenuItem.Click '开机自启动
        If 开机运行ToolStripMenuItem.Checked Then
            BSAPI.AutoStart(Application.ProductName, Application.ExecutablePath, True)
            BSAPI.WriteINI("Settings", "autorun", "1", "")
        Else
            BSAPI.WriteINI("Settings", "autorun", "0", "")
            BSAPI.AutoStart(Application.ProductName, Application.ExecutablePath, False)
        End If
    End Sub
    ''' <summary>
    ''' Lets the user pick an .ico file for the tray icon, starting in the last icon folder. The
    ''' icon is applied before any setting is written, so a file that fails to load changes nothing
    ''' and only shows the exception text.
    ''' </summary>
    Private Sub 自定义ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 自定义ToolStripMenuItem1.Click
        Dim dir As String = BSAPI.ReadINI("Settings", "IcoDir", "")
        If dir.Length = 0 OrElse Not BSAPI.Boo_DirExist(dir) Then dir = Application.StartupPath
        Dim ico As OpenFileDialog = New OpenFileDialog
        With ico
            .InitialDirectory = dir
            .Filter = "(*.ico)|*.ico"
            .FilterIndex = 1
            .CheckFileExists = True '文件必须存在
            .CheckPathExists = True
            .Multiselect = False
            .Title = "打开" '标题
            .RestoreDirectory = False
            .FileName = ""
            DialogModel = True
            If .ShowDialog() = DialogResult.OK Then
                Try
                    NotifyIcon1.Icon = New Icon(.FileName)
                    BSAPI.WriteINI("Settings", "TrayIcon", .FileName, Application.StartupPath & "\Config.ini")
                    dir = Path.GetDirectoryName(.FileName)
                    BSAPI.WriteINI("Settings", "IcoDir", dir, "")

                Catch ex As Exception
                    Dim strError As String = String.Format("{0}ralsed exception :{1}", ex.Source, ex.Message)
                    MyMSGbox(strError, "异常")
                End Try
            End If
        End With
        GC.Collect()
        DialogModel = False

    End Sub
    ''' <summary>
    ''' Restores the icon captured in Load; a TrayIcon of "0" is what Load treats as the default.
    ''' </summary>
    Private Sub 默认ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 默认ToolStripMenuItem.Click
        NotifyIcon1.Icon = MyICON
        BSAPI.WriteINI("Settings", "TrayIcon", "0", "")
    End Sub
    Private Sub 问题反馈ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Mail.Show()
    End Sub
    Private Sub 捐赠ToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        JuanZhu.Show()
    End Sub
    ''' <summary>
    ''' Runs the all-window close effect before releasing the tray icon and ending the process.
    ''' </summary>
    Private Sub 退出ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 退出ToolStripMenuItem.Click
        NotifyIcon1.Visible = False
        一键关闭ToolStripMenuItem_Click(sender, e)
        NotifyIcon1.Dispose()
        Me.Close()
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Sets the track of the window at FrmIndex from the clicked item's caption, mapping the eleven
    ''' captions to 0–10; a caption matching none gives 0. Clicking an already checked item does
    ''' nothing. Track 10 is applied but not stored, so the slot keeps its earlier stored track for
    ''' the next LoadFly.
    ''' </summary>
    Private Sub fxmenu(sender As Object, e As EventArgs) Handles 向右ToolStripMenuItem1.Click, 向左ToolStripMenuItem1.Click, 左右ToolStripMenuItem1.Click, 向下ToolStripMenuItem1.Click, 向上ToolStripMenuItem1.Click, 上下ToolStripMenuItem1.Click, 混合ToolStripMenuItem1.Click, 顺时针ToolStripMenuItem1.Click, 逆时针ToolStripMenuItem1.Click, 矩阵ToolStripMenuItem1.Click, 反弹ToolStripMenuItem1.Click
        Dim Tb As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim G_Number As Integer
        If Tb.Checked Then Exit Sub
        Dim Str_c As String = Tb.Text
        Select Case Str_c
            Case "向右"
                G_Number = 0
                向右ToolStripMenuItem1.Checked = True
            Case "向左"
                G_Number = 1
                向左ToolStripMenuItem1.Checked = True
            Case "左右"
                G_Number = 2
                左右ToolStripMenuItem1.Checked = True
            Case "向下"
                G_Number = 3
                向下ToolStripMenuItem1.Checked = True
            Case "向上"
                G_Number = 4
                向上ToolStripMenuItem1.Checked = True
            Case "上下"
                G_Number = 5
                上下ToolStripMenuItem1.Checked = True
            Case "混合"
                G_Number = 6
                混合ToolStripMenuItem1.Checked = True
            Case "顺时针"
                G_Number = 7
                顺时针ToolStripMenuItem1.Checked = True
            Case "逆时针"
                G_Number = 8
                逆时针ToolStripMenuItem1.Checked = True
            Case "反弹"
                G_Number = 9
                反弹ToolStripMenuItem1.Checked = True
            Case "矩阵"
                G_Number = 10
                矩阵ToolStripMenuItem1.Checked = True
        End Select
        flyfrm(FrmIndex).InitialMe(G_Number)
        If G_Number <> 10 Then BSAPI.WriteINI("Track", "Pic" & FrmIndex, G_Number.ToString, "")
    End Sub
    ''' <summary>
    ''' Unchecks every checked track item, then checks the one for No; a value outside 0–10 leaves
    ''' none checked.
    ''' </summary>
    Public Sub CheckedMenu(ByRef No As Integer)
        For Each mnuItem As ToolStripMenuItem In 轨迹ToolStripMenuItem.DropDownItems
            If mnuItem.Checked Then mnuItem.Checked = False
        Next
        Select Case No

            Case 0
                向右ToolStripMenuItem1.Checked = True
            Case 1
                向左ToolStripMenuItem1.Checked = True
            Case 2
                左右ToolStripMenuItem1.Checked = True
            Case 3
                向下ToolStripMenuItem1.Checked = True
            Case 4
                向上ToolStripMenuItem1.Checked = True
            Case 5
                上下ToolStripMenuItem1.Checked = True
            Case 6
                混合ToolStripMenuItem1.Checked = True
            Case 7
                顺时针ToolStripMenuItem1.Checked = True
            Case 8
                逆时针ToolStripMenuItem1.Checked = True
            Case 9
                反弹ToolStripMenuItem1.Checked = True
            Case 10
                矩阵ToolStripMenuItem1.Checked = True
        End Select
    End Sub
    ''' <summary>
    ''' Per-window opacity. The opaque item sets 1.0 and stores "1". Any other item's first two
    ''' characters are a percent, so a caption starting with 70 gives 0.7 and stores "70". LoadFly
    ''' reads these strings back when the slot is loaded.
    ''' </summary>
    Private Sub TouMingDu(sender As Object, e As EventArgs) Handles ToolStripMenuItem_10.Click, 不透明ToolStripMenuItem.Click, ToolStripMenuItem_20.Click, ToolStripMenuItem_30.Click, ToolStripMenuItem_40.Click, ToolStripMenuItem_50.Click, ToolStripMenuItem_60.Click, ToolStripMenuItem_70.Click, ToolStripMenuItem_80.Click '不透明度
        Dim caption As String = sender.ToString
        If Not CType(sender, ToolStripMenuItem).Checked Then
            If caption = "不透明" Then
                flyfrm(FrmIndex).Opacity = 1
                BSAPI.WriteINI("Transparency", "Pic" & FrmIndex, "1", "") '透明度 
            Else
                Dim left2 As Integer = CInt(Strings.Left(caption, 2))
                flyfrm(FrmIndex).Opacity = left2 / 100
                BSAPI.WriteINI("Transparency", "Pic" & FrmIndex, left2.ToString, "") '透明度 
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears all opacity items, then checks the one matching No; any value not listed checks the
    ''' opaque item.
    ''' </summary>
    Public Sub TMD(ByRef No As Double)
        For Each mnuItem As ToolStripMenuItem In 透明度ToolStripMenuItem.DropDownItems
            If mnuItem.Checked Then mnuItem.Checked = False
        Next
        Select Case CSng(No)

            Case 1
                不透明ToolStripMenuItem.Checked = True
            Case 0.9
                ToolStripMenuItem_10.Checked = True
            Case 0.8
                ToolStripMenuItem_20.Checked = True
            Case 0.7
                ToolStripMenuItem_30.Checked = True
            Case 0.6
                ToolStripMenuItem_40.Checked = True
            Case 0.5
                ToolStripMenuItem_50.Checked = True
            Case 0.4
                ToolStripMenuItem_60.Checked = True
            Case 0.3
                ToolStripMenuItem_70.Checked = True
            Case 0.2
                ToolStripMenuItem_80.Checked = True
            Case Else
                不透明ToolStripMenuItem.Checked = True
        End Select
    End Sub
    ''' <summary>
    ''' Stores "1" or "0" under Stick/PicN, which LoadFly reads with 1 as the default.
    ''' </summary>
    Private Sub 总是置顶ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 总是置顶ToolStripMenuItem.Click
        If 总是置顶ToolStripMenuItem.Checked Then flyfrm(FrmIndex).TopMost = True Else flyfrm(FrmIndex).TopMost = False
        BSAPI.WriteINI("Stick", "Pic" & FrmIndex, IIf(flyfrm(FrmIndex).TopMost, "1", "0"), "") '是否置顶 
    End Sub
    ''' <summary>
    ''' Gives every window a new random track, since Next(11) returns 0 to 10. Nothing is stored, so
    ''' the INI tracks stay as they were.
    ''' </summary>
    Private Sub 一键随机轨迹ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 一键随机轨迹ToolStripMenuItem.Click

        If Numpic = 0 Then Exit Sub
        isNormalRun()
        Dim R As Random = New Random()
        Dim Num As Integer
        For n = 0 To Numpic - 1
            Num = R.Next(11)
            flyfrm(n).InitialMe(Num)
        Next
    End Sub
    ''' <summary>
    ''' Keeps the main form hidden even when it is activated; the app is used only through the tray
    ''' icon.
    ''' </summary>
    Private Sub Form1_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Me.Hide()
    End Sub
    ''' <summary>
    ''' The caption's first two characters are the percent to take off: a caption starting with 30
    ''' gives scale 0.7, turning 300x200 into 210x140. Label1 keeps its original size, so scales do
    ''' not compound. The scaled view is a stretched BackgroundImage with Label1 hidden, and
    ''' 原始大小ToolStripMenuItem undoes both. A result under 40 px on either side is refused.
    ''' </summary>
    Private Sub SuoXiaoMenu_Click(sender As Object, e As EventArgs) Handles SuoXiaoMenu1.Click, SuoXiaoMenu2.Click, SuoXiaoMenu3.Click, SuoXiaoMenu4.Click, SuoXiaoMenu5.Click, SuoXiaoMenu6.Click, 原始大小ToolStripMenuItem.Click
        Dim caption As String = sender.ToString
        Dim scale As Single
        If Not caption = "原始大小" Then
            Dim percent = CDbl(caption.Substring(0, 2))
            scale = 1 - CSng(percent / 100)
        Else
            scale = 0
        End If
        If scale = 0 Then
            With flyfrm(FrmIndex)
                .BackgroundImage = Nothing '恢复原始大小
                .Label1.Visible = True
                .Width = .Label1.Width
                .Height = .Label1.Height
            End With

        Else
            If flyfrm(FrmIndex).Label1.Width * scale < 40 OrElse flyfrm(FrmIndex).Label1.Height * scale < 40 Then
                MyMSGbox("图片缩小后的大小小于规定的最低大小，无法执行。", "minifly")
            Else
                With flyfrm(FrmIndex)
                    .BackgroundImageLayout = ImageLayout.Stretch
                    .picwidth = .Label1.Width
                    .picheight = .Label1.Height
                    .Width = CInt(.Label1.Width * scale)
                    .Height = CInt(.Label1.Height * scale)
                    .BackgroundImage = .Label1.Image
                    .Label1.Visible = False
                End With

            End If
        End If
    End Sub
    ''' <summary>
    ''' DialogModel is raised around dialogs, message boxes and close effects; the menu is disabled
    ''' then, so no handler can change the window list in the middle of those operations.
    ''' </summary>
    Private Sub NotifyIcon1_MouseUp(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseUp
        If DialogModel Then
            ContextMenuStrip1.Enabled = False
        Else
            ContextMenuStrip1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The checked branch ORs the two flags into the current extended style. The unchecked branch
    ''' replaces the style with WS_EX_LAYERED alone, which drops WS_EX_TRANSPARENT and any other
    ''' extended bits.
    ''' </summary>
    Private Sub MouseGuo()
        ' Only windows 0 to Numpic-1 are changed; each window's style is read and written through
        ' its handle converted to Int32.
        If Me.鼠标穿透ToolStripMenuItem.Checked Then
            ChuangTou = True
            For n As Integer = 0 To Numpic - 1
                SetWindowLong(CInt(flyfrm(n).Handle), GWL_EXSTYLE, GetWindowLong(CInt(flyfrm(n).Handle), GWL_EXSTYLE) Or WS_EX_LAYERED Or WS_EX_TRANSPARENT)
            Next
        Else
            ChuangTou = False
            For n As Integer = 0 To Numpic - 1
                SetWindowLong(CInt(flyfrm(n).Handle), GWL_EXSTYLE, WS_EX_LAYERED)
            Next
        End If
    End Sub

    Private Sub 鼠标穿透ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 鼠标穿透ToolStripMenuItem.Click
        If Numpic = 0 Then Return
        isNormalRun()
        MouseGuo()
    End Sub
    ''' <summary>
    ''' Sets the opacity of all windows at once. The chosen percent is kept in oneKeyTMD so LoadFly
    ''' uses it for windows loaded later, and picking opaque resets it to 0. Only the slot at
    ''' FrmIndex gets the value stored in the INI. An already checked item is ignored, and the
    ''' opaque item is not left checked.
    ''' </summary>
    Private Sub 不透明ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 不透明ToolStripMenuItem1.Click, ToolStripMenuItem6.Click, ToolStripMenuItem7.Click, ToolStripMenuItem8.Click, ToolStripMenuItem9.Click, ToolStripMenuItem10.Click, ToolStripMenuItem11.Click, ToolStripMenuItem12.Click, ToolStripMenuItem13.Click
        If Numpic = 0 Then
            MyMSGbox("当前没有图片哦！", "minifly")
            Return
        End If
        isNormalRun()
        Dim caption As String = sender.ToString
        Dim Tb As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        If Tb.Checked Then Exit Sub
        For Each mnuItem As ToolStripMenuItem In 一键透明度ToolStripMenuItem4.DropDownItems
            If mnuItem.Checked Then mnuItem.Checked = False
        Next
        If Not Tb.Text.Equals("不透明") Then Tb.Checked = True
        Dim i As Integer
        If caption = "不透明" Then
            For i = 0 To Numpic - 1
                flyfrm(i).Opacity = 1 '不透明度
            Next
            BSAPI.WriteINI("Transparency", "Pic" & FrmIndex, "1", "") '透明度 
            oneKeyTMD = 0
        Else
            Dim left2 As Integer = CInt(Strings.Left(caption, 2))
            oneKeyTMD = left2
            For i = 0 To Numpic - 1
                flyfrm(i).Opacity = left2 / 100
            Next
            BSAPI.WriteINI("Transparency", "Pic" & FrmIndex, left2.ToString, "") '透明度 
        End If
        ' When click-through is on, its styles are applied again after the opacity change.
        If Me.鼠标穿透ToolStripMenuItem.Checked Then MouseGuo()
    End Sub

    Private Sub 复制ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 复制ToolStripMenuItem.Click
        ' The copy takes a slot like any opened picture, so it is refused once PicNUM windows
        ' exist.
        If Numpic < PicNUM Then
            CopyFrm()
        Else
            MyMSGbox("已打开图片数量共" & PicNUM & "张，已到达图片数量上限" & vbCrLf & "可关闭部分图片再复制。", "minifly")
        End If
    End Sub

    Private Sub 关于ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        aboutFrm.Show()
    End Sub

    ''' <summary>
    ''' Keeps FTBS equal to the check state and stores it as FTSpeed, which Load reads back at
    ''' start.
    ''' </summary>
    Private Sub FTMenuItem_Click(sender As Object, e As EventArgs) Handles FTMenuItem.Click
        FTBS = FTMenuItem.Checked
        BSAPI.WriteINI("Settings", "FTSpeed", IIf(FTBS, "1", "0"), "")
    End Sub
    ''' <summary>
    ''' When checked, BSAPI.GetTaskbarHeight computes the shared taskbar bounds; when unchecked, all
    ''' four bounds go to 0. Either way the state is stored as TaskBar for the next start. LoadFly
    ''' calls this with Nothing for both arguments, so it must not use sender or e.
    ''' </summary>
    Private Sub taskbarMenuItem_Click(sender As Object, e As EventArgs) Handles taskbarMenuItem.Click
        If taskbarMenuItem.Checked Then
            BSAPI.GetTaskbarHeight()
        Else
            taskbarLeft = 0
            taskbarRight = 0
            taskbarTop = 0
            taskbarBottom = 0
        End If
        BSAPI.WriteINI("Settings", "TaskBar", IIf(taskbarMenuItem.Checked, "1", "0"), "")
    End Sub
    Private Sub 帮助ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 帮助ToolStripMenuItem.Click
        aboutFrm.Show()
    End Sub
End Class
