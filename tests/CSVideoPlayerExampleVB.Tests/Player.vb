Imports System.Diagnostics
Imports System.IO
Imports System.Threading
Imports CSVideoPlayer
Imports CSVideoPlayerExampleVB

''' <summary>
''' Drives frmMain as a user does: its controls found by name, its dialogs answered, and media
''' made by ffmpeg.
''' </summary>
Friend Module Player

    ''' <summary>Three seconds of video and sound with the title "Test Clip".</summary>
    Friend ReadOnly Clip As String = MakeClip()

    Private Function MakeClip() As String
        Dim file = Path.Combine(Path.GetTempPath(), "CSVideoPlayerExampleVB.Tests.mp4")
        Using ffmpeg = Process.Start(New ProcessStartInfo("ffmpeg",
                "-v error -y -f lavfi -i testsrc=duration=3:size=160x120:rate=10 -f lavfi -i sine=duration=3 " &
                "-metadata title=""Test Clip"" -shortest """ & file & """") With {.UseShellExecute = False})
            ffmpeg.WaitForExit()
        End Using
        Return file
    End Function

    Friend Function Start() As frmMain
        Dim form As New frmMain()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Friend Function Find(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls(name), T)
    End Function

    Friend Sub Click(form As Form, name As String)
        Find(Of Button)(form, name).PerformClick()
    End Sub

    Friend Function Shown(form As Form) As String
        Return Find(Of VideoPlayerWinForm)(form, "videoPlayer").Text
    End Function

    ''' <summary>Runs the form's events until done, for five seconds at the most.</summary>
    Friend Function Pump(done As Func(Of Boolean)) As Boolean
        Dim clock = Stopwatch.StartNew()
        While Not done() AndAlso clock.ElapsedMilliseconds < 5000
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return done()
    End Function

    ''' <summary>Hands the next dialog to answer at each idle moment until answer returns True.</summary>
    Friend Sub Answer(answer As Func(Of Form, Boolean))
        Dim handler As EventHandler = Nothing
        handler = Sub()
                      Dim dialog = Application.OpenForms(Application.OpenForms.Count - 1)
                      If Not TypeOf dialog Is frmMain AndAlso answer(dialog) Then RemoveHandler Application.Idle, handler
                  End Sub
        AddHandler Application.Idle, handler
    End Sub

    ''' <summary>Opens the file through Open Media File and its file dialog.</summary>
    Friend Sub Open(form As Form, file As String)
        Answer(Function(dialog)
                   dialog.ActiveControl.Text = file
                   CType(dialog.AcceptButton, Button).PerformClick()
                   Return True
               End Function)
        Click(form, "cmdOpen")
    End Sub

End Module
