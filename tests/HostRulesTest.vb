''' <summary>
''' The rules of the host form (Form1) that the menus rest on: reading pictures, slot settings and the
''' one-key items' guards.
''' </summary>
Public Class HostRulesTest
    Inherits ProgramTest

    <Fact>
    Public Sub ImageFormIsReadFromTheSignatureWithGif89BeforeGif87()
        OnUi(Sub()
                 ' The .dat names carry no image extension, so the form can only come from the
                 ' first bytes, and "GIF89a" must come out as GIF89, not GIF87.
                 Dim gif89 As String = Path.Combine(Folder, "a.dat"), gif87 As String = Path.Combine(Folder, "b.dat")
                 File.WriteAllText(gif89, "GIF89a")
                 File.WriteAllText(gif87, "GIF87a")
                 Assert.Equal(Form1.ImageForm.GIF89, Host.GetImageFileForm(gif89))
                 Assert.Equal(Form1.ImageForm.GIF87, Host.GetImageFileForm(gif87))
                 Assert.Equal(Form1.ImageForm.PNG, Host.GetImageFileForm(Picture(50, 50)))
                 Assert.Equal(-1, CInt(Host.GetImageFileForm(Path.Combine(Folder, "missing.gif"))))
             End Sub)
    End Sub

    <Fact>
    Public Sub LargePicturesAreScaledToFitAndTooThinOnesReportedAndSkipped()
        OnUi(Sub()
                 ' The 600 x 200 picture is expected at 300 x 100, the same shape halved; the 900
                 ' x 100 one is named in a single message and left out; 40 x 300 stays as it is,
                 ' so two pictures count.
                 Dim files As New List(Of String) From {Picture(600, 200), Picture(900, 100, "thin.png"), Picture(40, 300)}
                 Dim images As List(Of Image) = Nothing
                 Dim messages As List(Of String) = Answering(Sub() images = CType(CallPrivate(Host, "PicCheck", files), List(Of Image)))
                 Assert.Equal({New Size(300, 100), New Size(40, 300)}, images.Select(Function(i) i.Size))
                 Assert.Contains("thin.png", Assert.Single(messages))
                 Assert.Equal(2, Host.existPicNumber)
             End Sub)
    End Sub

    <Fact>
    Public Sub EveryFileThatIsNoImageIsListed()
        OnUi(Sub()
                 ' Six unreadable files give one message naming each of them, and the one good
                 ' picture still opens a window.
                 Dim files As New List(Of String)
                 For i As Integer = 1 To 6
                     files.Add(Path.Combine(Folder, "bad" & i & ".png"))
                     File.WriteAllText(files.Last(), "no image")
                 Next
                 files.Add(Picture(50, 50))
                 Dim message As String = Assert.Single(Open(files.ToArray()))
                 For i As Integer = 1 To 6
                     Assert.Contains("bad" & i & ".png", message)
                 Next
                 Assert.Single(Flies())
             End Sub)
    End Sub

    <Fact>
    Public Sub SlotSettingsFallBackAndTheGlobalOpacityOverridesThem()
        OnUi(Sub()
                 ' Rnd(-1) followed by Randomize(26) makes the random sequence repeat, so the
                 ' fallback for the out-of-range track 15 is the same on each run; "abc" leaves
                 ' full opacity, and Stick 0 keeps slot 1 from staying on top.
                 BSAPI.WriteINI("Track", "Pic0", "15")
                 BSAPI.WriteINI("Transparency", "Pic0", "abc")
                 BSAPI.WriteINI("Transparency", "Pic1", "10")
                 BSAPI.WriteINI("Stick", "Pic1", "0")
                 BSAPI.WriteINI("Transparency", "Pic2", "80")
                 Rnd(-1)
                 Randomize(26)
                 Open(Picture(50, 50), Picture(50, 50))
                 Assert.InRange(Flies()(0).GuiJi, 0, 10)
                 Assert.Equal(1.0, Flies()(0).Opacity)
                 Assert.Equal(0.2, Flies()(1).Opacity)
                 Assert.False(Flies()(1).TopMost)
                 ' After ToolStripMenuItem11 the new slot 2 gets opacity 0.4, although Pic2 holds
                 ' 80.
                 Host.ToolStripMenuItem11.PerformClick()
                 Open(Picture(50, 50))
                 Assert.Equal(0.4, Flies()(2).Opacity)
             End Sub)
    End Sub

    <Fact>
    Public Sub OneKeyStopDoesNothingWhileFrozen()
        OnUi(Sub()
                 Open(Picture(50, 50))
                 ' Freezing turns Timer1 off, and the stop item must then leave its text, the
                 ' window's FlyStart and the timer as they were.
                 Host.一键冻结ToolStripMenuItem.PerformClick()
                 Host.一键静止ToolStripMenuItem.PerformClick()
                 Assert.Equal("一键静止", Host.一键静止ToolStripMenuItem.Text)
                 Assert.True(Flies()(0).FlyStart)
                 Assert.False(Host.Timer1.Enabled)
             End Sub)
    End Sub
End Class
