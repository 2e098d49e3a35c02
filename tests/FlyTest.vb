''' <summary>
''' The tracks of a flying window (Fly1.Timer1_Tick) and their edge rules, on an 800 x 600 screen with
''' a 100 x 50 window.
''' </summary>
Public Class FlyTest
    Inherits ProgramTest

    ''' <summary>
    ''' Sets the 800 x 600 screen before InitialMe so the track is set up for it, then places the
    ''' window afterwards so the given position wins; speed is the step per tick.
    ''' </summary>
    Private Function Window(ByVal track As Integer, ByVal left As Integer, ByVal top As Integer, Optional ByVal speed As Integer = 5) As Fly1
        Module1.ScreenWidth = 800
        Module1.ScreenHeight = 600
        Dim fly As New Fly1 With {.Size = New Size(100, 50), .Speed = speed}
        fly.InitialMe(track)
        fly.Location = New Point(left, top)
        Return fly
    End Function

    <Fact>
    Public Sub StraightTracksWrapToTheOtherSide()
        OnUi(Sub()
                 ' From 798 a step of 5 passes the 800 edge, so the window reappears at -100,
                 ' fully off the left, and then steps on to -95.
                 Dim right As Fly1 = Window(0, 798, 10)
                 right.Timer1_Tick()
                 Assert.Equal(-100, right.Left)
                 right.Timer1_Tick()
                 Assert.Equal(-95, right.Left)
                 ' The mirror and vertical cases follow the same rule: -98 comes back at 800, 598
                 ' at -50 and -48 at 600.
                 Dim left As Fly1 = Window(1, -98, 10)
                 left.Timer1_Tick()
                 Assert.Equal(800, left.Left)
                 Dim down As Fly1 = Window(3, 10, 598)
                 down.Timer1_Tick()
                 Assert.Equal(-50, down.Top)
                 Dim up As Fly1 = Window(4, 10, -48)
                 up.Timer1_Tick()
                 Assert.Equal(600, up.Top)
             End Sub)
    End Sub

    <Fact>
    Public Sub BackAndForthTracksTurnAtTheTaskbarBounds()
        OnUi(Sub()
                 ' With taskbarRight 50 the window steps from 648 to 653 and turns back to 648;
                 ' with taskbarLeft 20 it steps from 22 to 17 and turns back to 22.
                 Module1.taskbarRight = 50
                 Module1.taskbarLeft = 20
                 Dim sideways As Fly1 = Window(2, 648, 10)
                 sideways.Timer1_Tick()
                 Assert.Equal(653, sideways.Left)
                 sideways.Timer1_Tick()
                 Assert.Equal(648, sideways.Left)
                 sideways.Left = 22
                 sideways.Timer1_Tick()
                 sideways.Timer1_Tick()
                 Assert.Equal(22, sideways.Left)
                 ' The same happens vertically with taskbarBottom 40 and taskbarTop 0: 508 goes to
                 ' 513 and back, and 3 goes to -2 and back.
                 Module1.taskbarBottom = 40
                 Module1.taskbarTop = 0
                 Dim upDown As Fly1 = Window(5, 10, 508)
                 upDown.Timer1_Tick()
                 upDown.Timer1_Tick()
                 Assert.Equal(508, upDown.Top)
                 upDown.Top = 3
                 upDown.Timer1_Tick()
                 upDown.Timer1_Tick()
                 Assert.Equal(3, upDown.Top)
             End Sub)
    End Sub

    <Fact>
    Public Sub CircleTracksTurnAtEachEdge()
        OnUi(Sub()
                 ' The second tick moves 5 right and 5 down to (703, 5); each later placement
                 ' beside an edge (bottom 548, left 2, top 2) then moves direction one on, through
                 ' 2, 3, 4 and back to 1.
                 Dim clockwise As Fly1 = Window(7, 698, 0)
                 clockwise.Timer1_Tick()
                 Assert.Equal(2, clockwise.direction)
                 clockwise.Timer1_Tick()
                 Assert.Equal(New Point(703, 5), clockwise.Location)
                 clockwise.Top = 548
                 clockwise.Timer1_Tick()
                 Assert.Equal(3, clockwise.direction)
                 clockwise.Left = 2
                 clockwise.Timer1_Tick()
                 Assert.Equal(4, clockwise.direction)
                 clockwise.Top = 2
                 clockwise.Timer1_Tick()
                 Assert.Equal(1, clockwise.direction)
                 ' Track 8 runs the other way through directions 5 to 8, and its second tick goes
                 ' 5 left and 5 down to (-3, 5).
                 Dim anticlockwise As Fly1 = Window(8, 2, 0)
                 anticlockwise.Timer1_Tick()
                 Assert.Equal(6, anticlockwise.direction)
                 anticlockwise.Timer1_Tick()
                 Assert.Equal(New Point(-3, 5), anticlockwise.Location)
                 anticlockwise.Top = 548
                 anticlockwise.Timer1_Tick()
                 Assert.Equal(7, anticlockwise.direction)
                 anticlockwise.Left = 698
                 anticlockwise.Timer1_Tick()
                 Assert.Equal(8, anticlockwise.direction)
                 anticlockwise.Top = 2
                 anticlockwise.Timer1_Tick()
                 Assert.Equal(5, anticlockwise.direction)
             End Sub)
    End Sub

    <Fact>
    Public Sub BounceFlipsOneAxisAtAnEdgeWithBurstsOnlyWhenSet()
        OnUi(Sub()
                 Dim plain As Fly1 = Window(9, 1, 100, 1)
                 plain.Timer1_Tick()
                 Assert.Equal(New Point(0, 99), plain.Location)
                 Assert.Equal(2, plain.motion)
                 plain.Timer1_Tick()
                 Assert.Equal(New Point(1, 98), plain.Location)
                 plain.Top = 1
                 plain.Timer1_Tick()
                 Assert.Equal(3, plain.motion)
                 Assert.Equal(1, plain.SpdX)
                 Module1.FTBS = True
                 Dim burst As Fly1 = Window(9, 1, 100, 1)
                 burst.Timer1_Tick()
                 Assert.Equal(2, burst.motion)
                 Assert.InRange(burst.SpdX, 5, 19)
                 Assert.Equal(burst.SpdX, burst.SpdY)
                 Dim speed As Integer = burst.SpdX
                 burst.Timer1_Tick()
                 Assert.Equal(speed - 1, burst.SpdX)
                 Assert.Equal(New Point(speed, 99 - speed), burst.Location)
             End Sub)
    End Sub

    <Fact>
    Public Sub MatrixStartsAtTheCornerAndRunsVerticalThenHorizontalLegs()
        OnUi(Sub()
                 ' InitialMe is called again because Window moved the window to (300, 200) after
                 ' the first call; the tick cap ends the test if the window never leaves column 0.
                 Dim fly As Fly1 = Window(10, 300, 200, 1)
                 fly.InitialMe(10)
                 Assert.Equal(New Point(0, 0), fly.Location)
                 Dim ticks As Integer = 0
                 Do
                     fly.Timer1_Tick()
                     ticks += 1
                 Loop Until fly.Left > 0 OrElse ticks > 2000
                 ' The first horizontal step at speed 1 gives Left 1, after a vertical leg that
                 ' stopped at 41, 91 and so on, up to 541.
                 Assert.Equal(1, fly.Left)
                 Assert.Equal(41, fly.Top Mod 50)
                 Assert.InRange(fly.Top, 41, 541)
             End Sub)
    End Sub

    <Fact>
    Public Sub MatrixLegsStopAtTheirTargetsWhereverTheyStart()
        OnUi(Sub()
                 Dim fly As Fly1 = Window(10, 0, 0, 1)
                 ' A grid of 2 x 2 cells has one inner line each way, so the targets are Top 50 and Left 100.
                 Module1.ScreenWidth = 200
                 Module1.ScreenHeight = 100
                 fly.InitialMe(10)
                 Module1.ScreenWidth = 800
                 Module1.ScreenHeight = 600
                 ' The targets are expected to stay as InitialMe set them for the small screen, so
                 ' from (480, 300) the vertical leg stops at Top 59, 9 past target 50, and the
                 ' horizontal leg stops at Left 109, 9 past 100.
                 fly.Location = New Point(480, 300)
                 Dim ticks As Integer = 0
                 Do
                     fly.Timer1_Tick()
                     ticks += 1
                 Loop Until fly.Left <> 480 OrElse ticks > 2000
                 Assert.Equal(59, fly.Top)
                 Do
                     fly.Timer1_Tick()
                     ticks += 1
                 Loop Until fly.Top <> 59 OrElse ticks > 2000
                 Assert.Equal(109, fly.Left)
             End Sub)
    End Sub

    <Fact>
    Public Sub MixedTrackWrapsThenReentersAndAvoidsTheSameEdge()
        OnUi(Sub()
                 Dim fly As Fly1 = Window(6, 798, 10)
                 ' UpDownMix 5 at 798 wraps like track 0 and becomes 9 while the window is off
                 ' screen; once the window is back in, UpDownMix holds a new value from 1 to 8,
                 ' other than 2 and 6.
                 fly.UpDownMix = 5
                 fly.Timer1_Tick()
                 Assert.Equal(-100, fly.Left)
                 Assert.Equal(9, fly.UpDownMix)
                 Do While fly.Left <= 0
                     fly.Timer1_Tick()
                 Loop
                 Assert.InRange(fly.UpDownMix, 1, 8)
                 Assert.NotEqual(2, fly.UpDownMix)
                 Assert.NotEqual(6, fly.UpDownMix)
                 ' The check is repeated because the new value is random: from 1 at the right edge
                 ' it must become 2 to 8, never 1 again.
                 For i As Integer = 1 To 20
                     fly.UpDownMix = 1
                     fly.Left = 698
                     fly.Timer1_Tick()
                     Assert.InRange(fly.UpDownMix, 2, 8)
                 Next
             End Sub)
    End Sub
End Class
