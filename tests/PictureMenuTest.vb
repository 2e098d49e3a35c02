''' <summary>
''' The picture menu, opened by a right click on a flying window.
''' </summary>
Public Class PictureMenuTest
    Inherits ProgramTest

    <Fact>
    Public Sub TrackIsAppliedAndStoredButMatrixIsNotStored()
        OnUi(Sub()
                 ' Two windows are opened so that the right click on slot 1 picks a slot other
                 ' than 0, which is where FrmIndex starts in each test.
                 Open(Picture(60, 60), Picture(60, 60))
                 RightClick(Flies()(1))
                 ' 向下 sets track 3 on that window and writes it under Pic1; the matrix item then
                 ' sets 10 on the window but leaves the stored 3.
                 Host.向下ToolStripMenuItem1.PerformClick()
                 Assert.Equal(3, Flies()(1).GuiJi)
                 Assert.Equal("3", Ini("Track", "Pic1"))
                 Host.矩阵ToolStripMenuItem1.PerformClick()
                 Assert.Equal(10, Flies()(1).GuiJi)
                 Assert.Equal("3", Ini("Track", "Pic1"))
             End Sub)
    End Sub

    <Fact>
    Public Sub OpacityIsAppliedAndStoredAsAPercentage()
        OnUi(Sub()
                 Open(Picture(60, 60), Picture(60, 60))
                 RightClick(Flies()(1))
                 ' The item sets opacity 0.7 on slot 1 only and stores it as the whole number 70;
                 ' the comparison allows 3 decimals for rounding.
                 Host.ToolStripMenuItem_30.PerformClick()
                 Assert.Equal(0.7, Flies()(1).Opacity, 3)
                 Assert.Equal(1.0, Flies()(0).Opacity)
                 Assert.Equal("70", Ini("Transparency", "Pic1"))
             End Sub)
    End Sub

    <Fact>
    Public Sub ShrinkScalesTheWindowAndOriginalSizeRestoresIt()
        OnUi(Sub()
                 Open(Picture(200, 150))
                 Dim fly As Fly1 = Flies()(0)
                 RightClick(fly)
                 ' SuoXiaoMenu3 scales 200 x 150 to 140 x 105, 70 percent on both sides, and hides
                 ' Label1; 原始大小 restores both the size and the label.
                 Host.SuoXiaoMenu3.PerformClick()
                 Assert.Equal(New Size(140, 105), fly.Size)
                 Assert.False(fly.Label1.Visible)
                 Host.原始大小ToolStripMenuItem.PerformClick()
                 Assert.Equal(New Size(200, 150), fly.Size)
                 Assert.True(fly.Label1.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub ShrinkIsRefusedUnder40Pixels()
        OnUi(Sub()
                 Open(Picture(70, 120))
                 RightClick(Flies()(0))
                 ' A 70 x 120 picture is too small for SuoXiaoMenu5, so the test expects one
                 ' message and no change in size.
                 Dim messages As List(Of String) = Answering(Sub() Host.SuoXiaoMenu5.PerformClick())
                 Assert.Contains("小于规定的最低大小", Assert.Single(messages))
                 Assert.Equal(New Size(70, 120), Flies()(0).Size)
             End Sub)
    End Sub

    <Fact>
    Public Sub CopyAddsTheSameWindowInTheNextSlot()
        OnUi(Sub()
                 Open(Picture(90, 60))
                 RightClick(Flies()(0))
                 ' The copy takes the next slot, PicNo 1, and raises Numpic to 2; it keeps the
                 ' size and shares the same Image object rather than a copy.
                 Host.复制ToolStripMenuItem.PerformClick()
                 Assert.Equal(2, Flies().Count)
                 Assert.Equal(2, Host.Numpic)
                 Assert.Equal(1, Flies()(1).PicNo)
                 Assert.Equal(New Size(90, 60), Flies()(1).Size)
                 Assert.Same(Flies()(0).Label1.Image, Flies()(1).Label1.Image)
             End Sub)
    End Sub

    <Fact>
    Public Sub CopyAndOpenAreRefusedAtTenPictures()
        OnUi(Sub()
                 ' Eleven pictures are chosen but only ten windows open; after that, both copy and
                 ' one more open give one message with 上限 and add no window.
                 Dim files As String() = Enumerable.Range(0, 11).Select(Function(i) Picture(40, 40)).ToArray()
                 Open(files)
                 Assert.Equal(10, Flies().Count)
                 RightClick(Flies()(0))
                 Assert.Contains("上限", Assert.Single(Answering(Sub() Host.复制ToolStripMenuItem.PerformClick())))
                 Assert.Contains("上限", Assert.Single(Open(files(10))))
                 Assert.Equal(10, Flies().Count)
             End Sub)
    End Sub

    <Fact>
    Public Sub StopAndReleaseThisWindow()
        OnUi(Sub()
                 Open(Picture(60, 60), Picture(60, 60))
                 RightClick(Flies()(1))
                 ' The item's text follows the right-clicked window: 静止 while it flies, 解除静止 once
                 ' it has stopped; stopping slot 1 leaves slot 0 flying, and releasing it keeps
                 ' Timer1 running.
                 Assert.Equal("静止", Host.静止ToolStripMenuItem.Text)
                 Host.静止ToolStripMenuItem.PerformClick()
                 Assert.False(Flies()(1).FlyStart)
                 Assert.True(Flies()(0).FlyStart)
                 RightClick(Flies()(1))
                 Assert.Equal("解除静止", Host.静止ToolStripMenuItem.Text)
                 Host.静止ToolStripMenuItem.PerformClick()
                 Assert.True(Flies()(1).FlyStart)
                 Assert.True(Host.Timer1.Enabled)
             End Sub)
    End Sub

    <Fact>
    Public Sub TopMostIsToggledAndStored()
        OnUi(Sub()
                 Open(Picture(60, 60))
                 RightClick(Flies()(0))
                 ' Windows open topmost, so the item starts checked; unchecking it drops TopMost
                 ' and writes 0 under Stick for Pic0.
                 Assert.True(Host.总是置顶ToolStripMenuItem.Checked)
                 Host.总是置顶ToolStripMenuItem.PerformClick()
                 Assert.False(Flies()(0).TopMost)
                 Assert.Equal("0", Ini("Stick", "Pic0"))
             End Sub)
    End Sub

    <Fact>
    Public Sub CloseRemovesThisWindowAndRenumbersTheOthers()
        OnUi(Sub()
                 ' The widths tell the windows apart: closing the middle one leaves 60 and 80,
                 ' renumbered to slots 0 and 1, with Numpic 2 while Timer1 keeps running.
                 Open(Picture(60, 60), Picture(70, 70), Picture(80, 80))
                 Dim closed As Fly1 = Flies()(1)
                 RightClick(closed)
                 Host.关闭ToolStripMenuItem.PerformClick()
                 Assert.True(closed.IsDisposed)
                 Assert.Equal({60, 80}, Flies().Select(Function(f) f.Width))
                 Assert.Equal({0, 1}, Flies().Select(Function(f) f.PicNo))
                 Assert.Equal(2, Host.Numpic)
                 Assert.True(Host.Timer1.Enabled)
             End Sub)
    End Sub

    <Fact>
    Public Sub ClosingTheLastWindowStopsTheTimerAndHidesTheOneKeyItems()
        OnUi(Sub()
                 ' With the last window gone, Timer1 stops, the one-key items are hidden and the
                 ' tray text goes back to minifly.
                 Open(Picture(60, 60))
                 RightClick(Flies()(0))
                 Host.关闭ToolStripMenuItem.PerformClick()
                 Assert.Empty(Flies())
                 Assert.False(Host.Timer1.Enabled)
                 Assert.False(Host.一键关闭ToolStripMenuItem.Visible)
                 Assert.Equal("minifly", Host.NotifyIcon1.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub RightClickSyncsTheMenuFromThatWindow()
        OnUi(Sub()
                 Open(Picture(60, 60), Picture(60, 60))
                 Dim fly As Fly1 = Flies()(1)
                 ' Slot 1 is given track 8 and opacity 0.9 so that its menu checks differ from the
                 ' defaults; right-clicking slot 0 afterwards must clear them again, so each sync
                 ' both sets and clears checks.
                 fly.InitialMe(8)
                 fly.Opacity = 0.9
                 RightClick(fly)
                 Assert.Equal(1, Module1.FrmIndex)
                 Assert.True(Host.逆时针ToolStripMenuItem1.Checked)
                 Assert.False(Host.向右ToolStripMenuItem1.Checked)
                 Assert.True(Host.ToolStripMenuItem_10.Checked)
                 Assert.False(Host.不透明ToolStripMenuItem.Checked)
                 RightClick(Flies()(0))
                 Assert.True(Host.向右ToolStripMenuItem1.Checked)
                 Assert.True(Host.不透明ToolStripMenuItem.Checked)
                 Assert.False(Host.ToolStripMenuItem_10.Checked)
             End Sub)
    End Sub
End Class
