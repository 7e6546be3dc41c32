Imports System.Windows.Forms
Imports CSMediaProperties
Imports System.Diagnostics

Namespace CSVideoPlayerExampleWinForms
Public Partial Class frmMediaProperties
	Inherits Form

   Public Sub New()
      '
      ' The InitializeComponent() call is required for Windows Forms designer support.
      '
      Me.InitializeComponent()
   End Sub

   ''' <summary>
   ''' Async Sub returns at the first Await, so the grid fills in later and callers cannot await or
   ''' catch the load.
   ''' </summary>
   Public Async Sub GetDetails(ByVal file As String)
      Dim videoPlayer As New CSVideoPlayer.VideoPlayerWinForm

      Try

         Dim ffmpegLibsPath As String = ""
         videoPlayer.Init("UserName", "RegKey", ffmpegLibsPath)

         'get info on the passed in video file
         Dim mediaInfo As MediaProperties = Await videoPlayer.GetDeatils(file)

         'writes out the duration of each stream
         For Each mediaStream As Stream In mediaInfo.Streams.Stream
            Debug.WriteLine("stream.Duration index " & mediaStream.Index)
            Debug.WriteLine(mediaStream.Duration)
         Next

         ' Only the first "title" tag is written; duplicates are ignored.
         If mediaInfo.Format.Tags.FirstOrDefault(Function(tag) tag.Key = "title") IsNot Nothing Then
            Debug.WriteLine("ID3 tag title")
            Debug.WriteLine(mediaInfo.Format.Tags.FirstOrDefault(Function(tag) tag.Key = "title").Value)
         End If

         Me.propertyGrid1.SelectedObject = mediaInfo
         Me.propertyGrid1.ExpandAllGridItems()
      Catch ex As Exception
         ' Nothing awaits this Sub, so a failure to read the details is shown here.
         MessageBox.Show(ex.Message, Me.Text)
      Finally
         ' Runs on success or failure, so the player is always released.
         If videoPlayer IsNot Nothing Then
            videoPlayer.Dispose()
         End If
      End Try
   End Sub
End Class
End Namespace
