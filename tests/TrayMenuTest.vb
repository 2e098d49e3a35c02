''' <summary>
''' The tray menu's items, clicked on the host form.
''' </summary>
Public Class TrayMenuTest
    Inherits ProgramTest

    ''' <summary>
    ''' Slot settings are written before Open, so each new window reads its own slot: slot 0 gets
    ''' Transparency 50 and Stick 0, and slot 1 gets Track 3 while keeping the defaults for the
    ''' others.
    ''' </summary>
    <Fact>
    Public Sub OpenMakesFlyingWindowsWithTheirSlotsSettings()
        OnUi(Sub()
                 BSAPI.WriteINI("Track", "Pic1", "3")
                 BSAPI.WriteINI("Transparency", "Pic0", "50")
                 BSAPI.WriteINI("Stick", "Pic0", "0")
                 ' A file with a .png name but no image data yields exactly one message naming it
                 ' and makes no window, so the two real pictures take slots 0 and 1.
                 File.WriteAllText(Path.Combine(Folder, "notes.png"), "no image")
                 Dim first As String = Picture(120, 80)
                 Dim messages As List(Of String) = Open(first, Picture(200, 150), Path.Combine(Folder, "notes.png"))
                 Assert.Contains("notes.png", Assert.Single(messages))
                 Dim fly As List(Of Fly1) = Flies()
                 Assert.Equal(2, fly.Count)
                 ' Windows are placed left to right from the origin, so the second starts at
                 ' x=120, the width of the first.
                 Assert.Equal(New Point(0, 0), fly(0).Location)
                 Assert.Equal(New Point(120, 0), fly(1).Location)
                 Assert.Equal(New Size(120, 80), fly(0).Size)
                 Assert.Equal(0, fly(0).GuiJi)
                 Assert.Equal(3, fly(1).GuiJi)
                 ' Transparency 50 becomes opacity 50/100 = 0.5, while slot 1, with no entry,
                 ' stays fully opaque.
                 Assert.Equal(0.5, fly(0).Opacity)
                 Assert.Equal(1.0, fly(1).Opacity)
                 ' Stick 0 clears TopMost for slot 0, and slot 1, with no entry, stays topmost.
                 Assert.False(fly(0).TopMost)
                 Assert.True(fly(1).TopMost)
                 Assert.True(Host.Timer1.Enabled)
                 Assert.Equal(2, Host.Numpic)
                 Assert.Contains("图片数量：2", Host.NotifyIcon1.Text)
                 Assert.Equal(Folder, Ini("Settings", "PICPATH"))
                 Dim left As Integer = fly(0).Left
                 ' One tick is called directly instead of waiting for the timer, and it moves the
                 ' slot 0 window (GuiJi 0) one pixel to the right.
                 CallPrivate(Host, "Timer1_Tick", Host.Timer1, EventArgs.Empty)
                 Assert.Equal(left + 1, fly(0).Left)
             End Sub)
    End Sub

    ''' <summary>
    ''' The first click stores 1, and unchecking must also reset taskbarBottom, which is set to 30
    ''' here so the reset to 0 can be seen.
    ''' </summary>
    <Fact>
    Public Sub TaskbarItemStoresItsStateAndUncheckingClearsTheBounds()
        OnUi(Sub()
                 Host.taskbarMenuItem.PerformClick()
                 Assert.Equal("1", Ini("Settings", "TaskBar"))
                 Module1.taskbarBottom = 30
                 Host.taskbarMenuItem.PerformClick()
                 Assert.Equal(0, Module1.taskbarBottom)
                 Assert.Equal("0", Ini("Settings", "TaskBar"))
             End Sub)
    End Sub

    ''' <summary>
    ''' A single click both sets FTBS and stores 1 under FTSpeed.
    ''' </summary>
    <Fact>
    Public Sub BounceSpeedItemSetsTheBurstsAndStoresThem()
        OnUi(Sub()
                 Host.FTMenuItem.PerformClick()
                 Assert.True(Module1.FTBS)
                 Assert.Equal("1", Ini("Settings", "FTSpeed"))
             End Sub)
    End Sub

    ''' <summary>
    ''' &amp;H80020 is the layered bit &amp;H80000 plus the transparent bit &amp;H20, and the second
    ''' click removes only the transparent bit.
    ''' </summary>
    <Fact>
    Public Sub PassThroughSetsTheTransparentStyleOnEveryWindow()
        OnUi(Sub()
                 Open(Picture(60, 60), Picture(60, 60))
                 Host.鼠标穿透ToolStripMenuItem.PerformClick()
                 For Each fly As Fly1 In Flies()
                     Assert.Equal(&H80020, GetWindowLong(CInt(fly.Handle), GWL_EXSTYLE))
                 Next
                 Host.鼠标穿透ToolStripMenuItem.PerformClick()
                 Assert.Equal(&H80000, GetWindowLong(CInt(Flies()(0).Handle), GWL_EXSTYLE))
             End Sub)
    End Sub

    ''' <summary>
    ''' Answering gathers the message texts. With no windows open, the click shows one message, and
    ''' only after two windows exist does it set each to 0.5 and check the item.
    ''' </summary>
    <Fact>
    Public Sub GlobalOpacityNeedsPicturesThenSetsEveryWindow()
        OnUi(Sub()
                 Dim messages As List(Of String) = Answering(Sub() Host.ToolStripMenuItem10.PerformClick())
                 Assert.Equal("当前没有图片哦！", Assert.Single(messages))
                 Open(Picture(60, 60), Picture(60, 60))
                 Host.ToolStripMenuItem10.PerformClick()
                 Assert.All(Flies(), Sub(f) Assert.Equal(0.5, f.Opacity))
                 Assert.True(Host.ToolStripMenuItem10.Checked)
             End Sub)
    End Sub

    ''' <summary>
    ''' The stored value is the whole number text 90 under slot 0, the same percent form that the
    ''' Open test reads back.
    ''' </summary>
    <Fact>
    Public Sub GlobalOpacityStoresAWholePercentage()
        OnUi(Sub()
                 Open(Picture(60, 60))
                 Host.ToolStripMenuItem6.PerformClick()
                 Assert.Equal("90", Ini("Transparency", "Pic0"))
             End Sub)
    End Sub

    ''' <summary>
    ''' Four windows are used, and the test asks only that some window gets a nonzero GuiJi, since a
    ''' random draw may give 0 to some of them.
    ''' </summary>
    <Fact>
    Public Sub OneKeyTrackGivesTheWindowsRandomTracks()
        OnUi(Sub()
                 Open(Picture(50, 50), Picture(50, 50), Picture(50, 50), Picture(50, 50))
                 Host.一键随机轨迹ToolStripMenuItem.PerformClick()
                 Assert.Contains(Flies(), Function(f) f.GuiJi <> 0)
             End Sub)
    End Sub

    ''' <summary>
    ''' The item toggles: the first click stops each window and the timer and renames the item, and
    ''' the second click restarts both.
    ''' </summary>
    <Fact>
    Public Sub OneKeyStopStopsAllAndLetsThemGo()
        OnUi(Sub()
                 Open(Picture(60, 60), Picture(60, 60))
                 Host.一键静止ToolStripMenuItem.PerformClick()
                 Assert.All(Flies(), Sub(f) Assert.False(f.FlyStart))
                 Assert.False(Host.Timer1.Enabled)
                 Assert.Equal("一键解除静止", Host.一键静止ToolStripMenuItem.Text)
                 Host.一键静止ToolStripMenuItem.PerformClick()
                 Assert.All(Flies(), Sub(f) Assert.True(f.FlyStart))
                 Assert.True(Host.Timer1.Enabled)
             End Sub)
    End Sub

    ''' <summary>
    ''' The window list is copied before the click so that, once Flies() is empty, the old windows
    ''' can still be checked as disposed.
    ''' </summary>
    <Fact>
    Public Sub OneKeyCloseReturnsToTheEmptyState()
        OnUi(Sub()
                 Open(Picture(60, 60), Picture(80, 60))
                 Dim windows As List(Of Fly1) = Flies().ToList()
                 Host.一键关闭ToolStripMenuItem.PerformClick()
                 Assert.Empty(Flies())
                 Assert.All(windows, Sub(f) Assert.True(f.IsDisposed))
                 Assert.Equal(0, Host.Numpic)
                 Assert.False(Host.Timer1.Enabled)
                 Assert.False(Host.一键关闭ToolStripMenuItem.Visible)
                 Assert.False(Module1.DialogModel)
                 Assert.Equal("minifly", Host.NotifyIcon1.Text)
             End Sub)
    End Sub

    ''' <summary>
    ''' Freezing hides and stops the windows and disables the open-pictures item until the same item
    ''' is clicked again.
    ''' </summary>
    <Fact>
    Public Sub FreezeHidesAndStopsAllUntilRestore()
        OnUi(Sub()
                 Open(Picture(60, 60), Picture(60, 60))
                 Host.一键冻结ToolStripMenuItem.PerformClick()
                 Assert.All(Flies(), Sub(f) Assert.False(f.Visible))
                 Assert.False(Host.Timer1.Enabled)
                 Assert.False(Host.打开图片ToolStripMenuItem.Enabled)
                 Assert.Equal("一键恢复", Host.一键冻结ToolStripMenuItem.Text)
                 Host.一键冻结ToolStripMenuItem.PerformClick()
                 Assert.All(Flies(), Sub(f) Assert.True(f.Visible))
                 Assert.True(Host.Timer1.Enabled)
                 Assert.True(Host.打开图片ToolStripMenuItem.Enabled)
             End Sub)
    End Sub

    ''' <summary>
    ''' The first click writes the executable path under the product name in the current user's Run
    ''' key, and the second click deletes that value and stores autorun 0.
    ''' </summary>
    <Fact>
    Public Sub AutostartAddsAndRemovesTheRunEntry()
        OnUi(Sub()
                 Dim run As String = "Software\Microsoft\Windows\CurrentVersion\Run"
                 Host.开机运行ToolStripMenuItem.PerformClick()
                 Assert.Equal(Application.ExecutablePath, Microsoft.Win32.Registry.CurrentUser.OpenSubKey(run).GetValue(Application.ProductName))
                 Assert.True(BSAPI.检查开机启动状态(Application.ProductName))
                 Host.开机运行ToolStripMenuItem.PerformClick()
                 Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(run).GetValue(Application.ProductName))
                 Assert.Equal("0", Ini("Settings", "autorun"))
             End Sub)
    End Sub

    ''' <summary>
    ''' Label5 serves as the about window's close button, so a click on it must dispose the form.
    ''' </summary>
    <Fact>
    Public Sub AboutShowsTheAboutWindowWhichItsCloseButtonCloses()
        OnUi(Sub()
                 Host.帮助ToolStripMenuItem.PerformClick()
                 Dim about As aboutFrm = Application.OpenForms.OfType(Of aboutFrm)().Single()
                 Assert.True(about.Visible)
                 Assert.NotEqual("", about.Label2.Text)
                 Assert.NotNull(about.Label5.Image)
                 ClickOn(about.Label5)
                 Assert.True(about.IsDisposed)
             End Sub)
    End Sub

    ''' <summary>
    ''' The window and form are kept in locals before the click because Exit disposes both and hides
    ''' the tray icon.
    ''' </summary>
    <Fact>
    Public Sub ExitClosesEverything()
        OnUi(Sub()
                 Open(Picture(60, 60))
                 Dim fly As Fly1 = Flies()(0)
                 Dim form As Form1 = Host
                 form.退出ToolStripMenuItem.PerformClick()
                 Assert.True(fly.IsDisposed)
                 Assert.False(form.NotifyIcon1.Visible)
                 Assert.True(form.IsDisposed)
             End Sub)
    End Sub
End Class
