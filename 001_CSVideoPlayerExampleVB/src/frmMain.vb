' Drives a video player control from a Windows Forms window: buttons open a chosen file, play,
' pause, stop, rotate, flip and go full screen, and sliders set volume, speed and position. A 200
' ms timer keeps the timeline slider in step with playback. It runs from Play until Stop, and is
' paused while the user drags the slider. The slider works in milliseconds. MediaOpened sets its
' maximum to the media duration, the timer writes the current position into it, and MouseUp turns
' its value back into a seek. Player events other than MediaOpened are wired but have empty
' handlers.
Imports CSVideoPlayerExampleVB.CSVideoPlayerExampleWinForms
Imports CSVideoPlayer

Public Class frmMain

    ''' <summary>
    ''' Created in Load, so any handler that touches it assumes Load has already run.
    ''' </summary>
    Private _SliderTimer As System.Timers.Timer
    ''' <summary>
    ''' Holds the last opened path and stays empty until a file is chosen; the media properties
    ''' dialog reads it.
    ''' </summary>
    Private _mediafile As String = ""
    ''' <summary>
    ''' Running total of rotation, not limited to 0–359: two clockwise clicks send 180, and one
    ''' counter-clockwise click from the start sends -90.
    ''' </summary>
    Private _rotate As Integer = 0
    ''' <summary>
    ''' Starts at 0, so the first flip sends -1 and later flips alternate between 1 and -1.
    ''' </summary>
    Private _ScaleX As Integer = 0

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim FFmpegLibsPath = ""
        ' Init runs before any other player call, since everything else assumes an initialised
        ' player.
        videoPlayer.Init("UserName", "RegKey", FFmpegLibsPath)

        _SliderTimer = New Timers.Timer(200)
        AddHandler _SliderTimer.Elapsed, AddressOf OnTimedEvent
        ' AutoReset keeps the timer firing every 200 ms; Enabled alone decides whether it runs.
        _SliderTimer.AutoReset = True

    End Sub


    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        _SliderTimer.Dispose()

    End Sub

    Private Sub cmdOpen_Click(sender As Object, e As EventArgs) Handles cmdOpen.Click

        Using fd As New OpenFileDialog

            If fd.ShowDialog = DialogResult.OK Then
                _mediafile = fd.FileName
                ' The path becomes a Uri, so the player receives an absolute file URI.
                videoPlayer.Open(New Uri(_mediafile))
            End If

        End Using

    End Sub

    Private Sub cmdPlay_Click(sender As Object, e As EventArgs) Handles cmdPlay.Click

        videoPlayer.Play()
        ' Starts position polling; Stop turns it off again.
        _SliderTimer.Enabled = True

    End Sub

    Private Sub cmdPause_Click(sender As Object, e As EventArgs) Handles cmdPause.Click

        videoPlayer.Pause()

    End Sub

    Private Sub cmdUnPause_Click(sender As Object, e As EventArgs) Handles cmdUnPause.Click

        ' Resumes through Play but leaves the timer as it is, because it is still enabled from the
        ' earlier Play.
        videoPlayer.Play()

    End Sub

    Private Sub cmdStop_Click(sender As Object, e As EventArgs) Handles cmdStop.Click

        videoPlayer.Stop()
        _SliderTimer.Enabled = False
        ' Resets the slider because the timer is off and would no longer update it.
        timelineSlider.Value = 0

    End Sub

    Private Sub cmdRotate90_Click(sender As Object, e As EventArgs) Handles cmdRotate90.Click

        _rotate += 90
        videoPlayer.Rotate(_rotate)

    End Sub

    Private Sub cmdRotate90Minus_Click(sender As Object, e As EventArgs) Handles cmdRotate90Minus.Click

        _rotate -= 90
        videoPlayer.Rotate(_rotate)

    End Sub

    Private Sub cmdFlip_Click(sender As Object, e As EventArgs) Handles cmdFlip.Click

        If _ScaleX < 0 Then
            _ScaleX = 1
        Else
            _ScaleX = -1
        End If
        videoPlayer.Flip(_ScaleX)

    End Sub

    Private Sub cmdMediaProperties_Click(sender As Object, e As EventArgs) Handles cmdMediaProperties.Click

        Dim md = New frmMediaProperties
        ' If no file was opened, the empty path is passed on as is.
        md.GetDetails(_mediafile)
        md.ShowDialog()

    End Sub


    Private Sub cmdFullScreen_Click(sender As Object, e As EventArgs) Handles cmdFullScreen.Click

        ' Raises the player above the other controls so that, once docked to Fill, it covers the
        ' whole form.
        videoPlayer.BringToFront()
        Me.FormBorderStyle = FormBorderStyle.None
        videoPlayer.Dock = DockStyle.Fill
        Me.WindowState = FormWindowState.Maximized

    End Sub

    Protected Overrides Function ProcessDialogKey(keyData As System.Windows.Forms.Keys) As Boolean

        ' Escape restores the windowed layout only when no modifier key is held; every key still
        ' goes on to the base handler.
        Select Case Control.ModifierKeys
            Case Keys.None

                Select Case keyData
                    Case Keys.Escape
                        Me.WindowState = FormWindowState.Normal
                        videoPlayer.Dock = DockStyle.None
                        Me.FormBorderStyle = FormBorderStyle.Sizable
                End Select

        End Select

        Return MyBase.ProcessDialogKey(keyData)
    End Function

    Private Sub volumeSlider_ValueChanged(sender As Object, e As EventArgs) Handles volumeSlider.ValueChanged

        ' Any error from the player is ignored, so moving the slider never throws.
        On Error Resume Next
        videoPlayer.Volume(volumeSlider.Value)


    End Sub

    Private Sub speedRatioSlider_ValueChanged(sender As Object, e As EventArgs) Handles speedRatioSlider.ValueChanged

        On Error Resume Next
        videoPlayer.SpeedRatio(speedRatioSlider.Value)

    End Sub

    Private Sub OnTimedEvent(source As Object, e As Timers.ElapsedEventArgs)

        ' Elapsed fires on a thread-pool thread, so the slider update is marshalled to the UI
        ' thread.
        Me.Invoke(New Action(Sub()
                                 ' The position becomes whole milliseconds to match the slider's
                                 ' Maximum; for example, 12.3456 s becomes 12346.
                                 timelineSlider.Value = Convert.ToInt32(videoPlayer.PositionGet().TotalMilliseconds())
                             End Sub))
    End Sub

    Private Sub timelineSlider_MouseDown(sender As Object, e As MouseEventArgs) Handles timelineSlider.MouseDown

        ' Stops the timer from overwriting the value while the user drags.
        _SliderTimer.Enabled = False

    End Sub

    Private Sub timelineSlider_MouseUp(sender As Object, e As MouseEventArgs) Handles timelineSlider.MouseUp

        Dim ms As Integer = timelineSlider.Value
        ' Turns the slider's milliseconds into a TimeSpan; for example, 90500 gives 1 min 30.5 s.
        Dim ts As TimeSpan = New TimeSpan(0, 0, 0, 0, ms)
        videoPlayer.PositionSet(ts)
        _SliderTimer.Enabled = True

    End Sub

    Private Sub videoPlayer_MediaOpened(sender As Object, e As CSVideoPlayer.MediaOpenedEventArgs) Handles videoPlayer.MediaOpened
        Console.WriteLine(videoPlayer.NaturalDuration().TotalMilliseconds())
        ' A 90.5 s file gives a maximum of 90500, matching the millisecond values written by the
        ' timer.
        timelineSlider.Maximum = Convert.ToInt32(videoPlayer.NaturalDuration().TotalMilliseconds())
    End Sub

    Private Sub videoPlayer_MediaChanged(sender As Object, e As CSVideoPlayer.MediaOpenedEventArgs) Handles videoPlayer.MediaChanged

    End Sub

    Private Sub videoPlayer_MediaChanging(sender As Object, e As CSVideoPlayer.MediaOpeningEventArgs) Handles videoPlayer.MediaChanging

    End Sub

    Private Sub videoPlayer_MediaClosed(sender As Object, e As EventArgs) Handles videoPlayer.MediaClosed

    End Sub

    Private Sub videoPlayer_MediaEnded(sender As Object, e As EventArgs) Handles videoPlayer.MediaEnded

    End Sub

    Private Sub videoPlayer_MediaFailed(sender As Object, e As CSVideoPlayer.MediaFailedEventArgs) Handles videoPlayer.MediaFailed

    End Sub

    Private Sub videoPlayer_MediaInitializing(sender As Object, e As CSVideoPlayer.MediaInitializingEventArgs) Handles videoPlayer.MediaInitializing

    End Sub

    Private Sub videoPlayer_MediaOpening(sender As Object, e As CSVideoPlayer.MediaOpeningEventArgs) Handles videoPlayer.MediaOpening

    End Sub

    Private Sub videoPlayer_MediaReady(sender As Object, e As EventArgs) Handles videoPlayer.MediaReady

    End Sub

    Private Sub videoPlayer_MediaStateChanged(sender As Object, e As CSVideoPlayer.MediaStateChangedEventArgs) Handles videoPlayer.MediaStateChanged

    End Sub

    Private Sub cmdOrderLicense_Click(sender As Object, e As EventArgs) Handles cmdOrderLicense.Click
        System.Diagnostics.Process.Start("https://www.vendor.example/developers/cs-video-player/?cmd=order")
    End Sub

End Class
