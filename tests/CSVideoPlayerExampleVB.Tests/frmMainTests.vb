Imports System.Reflection
Imports CSVideoPlayer
Imports CSVideoPlayerExampleVB

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Every test drives a real frmMain on the test thread. The assembly attribute above keeps the
''' tests from running in parallel, because the first test and Player.Answer hook the process-wide
''' Application.Idle event and read Application.OpenForms.
''' </summary>
Public Class frmMainTests

    <Fact>
    Public Sub StartShowsFrmMainWithThePlayerAndTimerInitialised()
        Dim userName As String = Nothing
        Dim afterStop As String = Nothing
        ' The handler runs inside the program's own message loop and only stores what it sees.
        ' Closing main ends the run, so the asserts below check those stored values after Invoke
        ' returns.
        Dim handler As EventHandler = Sub()
                                          Dim main = Application.OpenForms.OfType(Of frmMain)().Single()
                                          userName = Find(Of VideoPlayerWinForm)(main, "videoPlayer").UserName
                                          Click(main, "cmdPlay")
                                          Click(main, "cmdStop")
                                          afterStop = Shown(main)
                                          main.Close()
                                      End Sub
        AddHandler Application.Idle, handler
        Try
            ' Starts the program through its entry point with an empty argument array, so frmMain
            ' is built the same way as at a normal launch.
            GetType(frmMain).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
        Finally
            ' Removing the handler in Finally keeps it from firing during later tests, even when
            ' the entry point throws.
            RemoveHandler Application.Idle, handler
        End Try
        Assert.Equal("UserName", userName)
        Assert.Contains("stopped", afterStop)
    End Sub

    <Fact>
    Public Sub OpenSetsTheTimelineMaximumToTheLengthInMs()
        Using form = Start()
            Open(form, Clip)
            ' 3000 is the clip's three seconds in milliseconds, the length ffmpeg gives it in
            ' Player.
            Assert.Equal(3000, Find(Of TrackBar)(form, "timelineSlider").Maximum)
            Assert.StartsWith(IO.Path.GetFileName(Clip), Shown(form))
        End Using
    End Sub

    <Fact>
    Public Sub OpenOfAFileThatIsNotMediaKeepsTheTimelineMaximum()
        Using form = Start()
            Open(form, Clip)
            Dim notMedia = IO.Path.GetTempFileName()
            IO.File.WriteAllText(notMedia, "not media")
            ' A second open, of a file that cannot be read as media, must leave the maximum and
            ' the shown name from the first open as they were.
            Open(form, notMedia)
            Assert.Equal(3000, Find(Of TrackBar)(form, "timelineSlider").Maximum)
            Assert.StartsWith(IO.Path.GetFileName(Clip), Shown(form))
        End Using
    End Sub

    <Fact>
    Public Sub PlayPauseUnPauseAndStopDriveTheTimeline()
        Using form = Start()
            Dim timeline = Find(Of TrackBar)(form, "timelineSlider")
            Open(form, Clip)
            Click(form, "cmdPlay")
            ' Pump gives playback up to five seconds to move the slider off zero.
            Assert.True(Pump(Function() timeline.Value > 0))
            Click(form, "cmdPause")
            Dim paused = timeline.Value
            ' A condition that never holds makes Pump run events for its full five seconds. While
            ' paused, the slider may move by no more than 200 ms in that time.
            Pump(Function() False)
            Assert.InRange(timeline.Value, paused, paused + 200)
            Click(form, "cmdUnPause")
            Assert.True(Pump(Function() timeline.Value > paused + 300))
            Click(form, "cmdStop")
            Assert.Equal(0, timeline.Value)
            Assert.Contains("stopped 00:00:00.0", Shown(form))
        End Using
    End Sub

    <Fact>
    Public Sub ReleasingTheTimelineSeeksThereAndItFollowsOn()
        Using form = Start()
            Dim timeline = Find(Of TrackBar)(form, "timelineSlider")
            Open(form, Clip)
            Click(form, "cmdPlay")
            ' Pressing before Value is set and releasing after it mirrors a drag. The seek is
            ' expected on release and should land within 100 ms of 2000.
            Mouse(timeline, "OnMouseDown")
            timeline.Value = 2000
            Mouse(timeline, "OnMouseUp")
            Assert.InRange(Find(Of VideoPlayerWinForm)(form, "videoPlayer").PositionGet().TotalMilliseconds, 2000, 2100)
            ' Playback must carry on from the new position past 2100 ms.
            Assert.True(Pump(Function() timeline.Value > 2100))
            Click(form, "cmdStop")
        End Using
    End Sub

    <Fact>
    Public Sub VolumeSliderSetsThePlayersVolume()
        Using form = Start()
            Find(Of TrackBar)(form, "volumeSlider").Value = 30
            Assert.Contains("volume 30,", Shown(form))
        End Using
    End Sub

    <Fact>
    Public Sub SpeedSliderStartsAtNormalSpeedAndSetsThePlayersSpeed()
        Using form = Start()
            Assert.Contains("speed 1,", Shown(form))
            ' The shown speed is a tenth of the slider value, so 25 shows as 2.5.
            Find(Of TrackBar)(form, "speedRatioSlider").Value = 25
            Assert.Contains("speed 2.5,", Shown(form))
        End Using
    End Sub

    <Fact>
    Public Sub RotateSendsTheRunningTotal()
        Using form = Start()
            ' The sent rotation is a running total: 90 + 90 + 90 − 90 gives 180.
            Click(form, "cmdRotate90")
            Click(form, "cmdRotate90")
            Click(form, "cmdRotate90")
            Click(form, "cmdRotate90Minus")
            Assert.Contains("rotation 180,", Shown(form))
        End Using
    End Sub

    <Fact>
    Public Sub FlipMirrorsFirstThenAlternates()
        Using form = Start()
            Click(form, "cmdFlip")
            Assert.Contains("flip -1 ", Shown(form))
            Click(form, "cmdFlip")
            Assert.Contains("flip 1 ", Shown(form))
            Click(form, "cmdFlip")
            Assert.Contains("flip -1 ", Shown(form))
        End Using
    End Sub

    <Fact>
    Public Sub FullScreenLetsThePlayerFillTheBorderlessWindowAndEscapeBringsItBack()
        Using form = Start()
            Dim player = Find(Of VideoPlayerWinForm)(form, "videoPlayer")
            Click(form, "cmdFullScreen")
            Assert.Equal(FormBorderStyle.None, form.FormBorderStyle)
            ' In full screen the player covers the whole client area, and child index 0 puts it in
            ' front of the other controls.
            Assert.Equal(form.ClientRectangle, player.Bounds)
            Assert.Equal(0, form.Controls.GetChildIndex(player))
            ' ProcessDialogKey is protected, so reflection feeds Escape to it the way the form
            ' receives that key.
            GetType(Form).GetMethod("ProcessDialogKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {Keys.Escape})
            Assert.Equal(FormBorderStyle.Sizable, form.FormBorderStyle)
            Assert.Equal(DockStyle.None, player.Dock)
        End Using
    End Sub

    ''' <summary>A press or release of the left button on the control, as the mouse gives it.</summary>
    Private Shared Sub Mouse(control As Control, happening As String)
        ' OnMouseDown and OnMouseUp are protected and are called by name. The arguments give the
        ' left button, one click, point (0, 0) and no wheel movement.
        GetType(Control).GetMethod(happening, BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(control, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
    End Sub

End Class
