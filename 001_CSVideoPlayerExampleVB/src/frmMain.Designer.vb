<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.cmdOrderLicense = New System.Windows.Forms.Button()
        Me.cmdFlip = New System.Windows.Forms.Button()
        Me.cmdRotate90Minus = New System.Windows.Forms.Button()
        Me.cmdRotate90 = New System.Windows.Forms.Button()
        Me.cmdMediaProperties = New System.Windows.Forms.Button()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.lblVolume = New System.Windows.Forms.Label()
        Me.speedRatioSlider = New System.Windows.Forms.TrackBar()
        Me.volumeSlider = New System.Windows.Forms.TrackBar()
        Me.timelineSlider = New System.Windows.Forms.TrackBar()
        Me.cmdFullScreen = New System.Windows.Forms.Button()
        Me.cmdStop = New System.Windows.Forms.Button()
        Me.cmdPause = New System.Windows.Forms.Button()
        Me.cmdPlay = New System.Windows.Forms.Button()
        Me.cmdUnPause = New System.Windows.Forms.Button()
        Me.cmdOpen = New System.Windows.Forms.Button()
        Me.videoPlayer = New CSVideoPlayer.VideoPlayerWinForm()
        CType(Me.speedRatioSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.volumeSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.timelineSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOrderLicense
        '
        Me.cmdOrderLicense.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.cmdOrderLicense.Image = CType(resources.GetObject("cmdOrderLicense.Image"), System.Drawing.Image)
        Me.cmdOrderLicense.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOrderLicense.Location = New System.Drawing.Point(842, 695)
        Me.cmdOrderLicense.Name = "cmdOrderLicense"
        Me.cmdOrderLicense.Size = New System.Drawing.Size(168, 23)
        Me.cmdOrderLicense.TabIndex = 140
        Me.cmdOrderLicense.Text = "Order a license online"
        Me.cmdOrderLicense.UseVisualStyleBackColor = True
        '
        'cmdFlip
        '
        Me.cmdFlip.Location = New System.Drawing.Point(620, 579)
        Me.cmdFlip.Name = "cmdFlip"
        Me.cmdFlip.Size = New System.Drawing.Size(55, 23)
        Me.cmdFlip.TabIndex = 139
        Me.cmdFlip.Text = "Flip"
        Me.cmdFlip.UseVisualStyleBackColor = True
        '
        'cmdRotate90Minus
        '
        Me.cmdRotate90Minus.Location = New System.Drawing.Point(767, 579)
        Me.cmdRotate90Minus.Name = "cmdRotate90Minus"
        Me.cmdRotate90Minus.Size = New System.Drawing.Size(80, 23)
        Me.cmdRotate90Minus.TabIndex = 138
        Me.cmdRotate90Minus.Text = "Rotate -90"
        Me.cmdRotate90Minus.UseVisualStyleBackColor = True
        '
        'cmdRotate90
        '
        Me.cmdRotate90.Location = New System.Drawing.Point(681, 579)
        Me.cmdRotate90.Name = "cmdRotate90"
        Me.cmdRotate90.Size = New System.Drawing.Size(80, 23)
        Me.cmdRotate90.TabIndex = 137
        Me.cmdRotate90.Text = "Rotate +90"
        Me.cmdRotate90.UseVisualStyleBackColor = True
        '
        'cmdMediaProperties
        '
        Me.cmdMediaProperties.Location = New System.Drawing.Point(518, 579)
        Me.cmdMediaProperties.Name = "cmdMediaProperties"
        Me.cmdMediaProperties.Size = New System.Drawing.Size(96, 23)
        Me.cmdMediaProperties.TabIndex = 136
        Me.cmdMediaProperties.Text = "Media Properties"
        Me.cmdMediaProperties.UseVisualStyleBackColor = True
        '
        'lblSpeed
        '
        Me.lblSpeed.AutoSize = True
        Me.lblSpeed.Location = New System.Drawing.Point(257, 656)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(38, 13)
        Me.lblSpeed.TabIndex = 135
        Me.lblSpeed.Text = "Speed"
        '
        'lblVolume
        '
        Me.lblVolume.AutoSize = True
        Me.lblVolume.Location = New System.Drawing.Point(16, 656)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(42, 13)
        Me.lblVolume.TabIndex = 134
        Me.lblVolume.Text = "Volume"
        '
        'speedRatioSlider
        '
        Me.speedRatioSlider.Location = New System.Drawing.Point(260, 695)
        Me.speedRatioSlider.Maximum = 100
        Me.speedRatioSlider.Name = "speedRatioSlider"
        Me.speedRatioSlider.Size = New System.Drawing.Size(238, 45)
        Me.speedRatioSlider.TabIndex = 133
        Me.speedRatioSlider.Value = 10
        '
        'volumeSlider
        '
        Me.volumeSlider.Location = New System.Drawing.Point(16, 695)
        Me.volumeSlider.Maximum = 100
        Me.volumeSlider.Name = "volumeSlider"
        Me.volumeSlider.Size = New System.Drawing.Size(238, 45)
        Me.volumeSlider.TabIndex = 132
        Me.volumeSlider.Value = 50
        '
        'timelineSlider
        '
        Me.timelineSlider.Location = New System.Drawing.Point(16, 528)
        Me.timelineSlider.Name = "timelineSlider"
        Me.timelineSlider.Size = New System.Drawing.Size(1021, 45)
        Me.timelineSlider.TabIndex = 131
        '
        'cmdFullScreen
        '
        Me.cmdFullScreen.Location = New System.Drawing.Point(853, 579)
        Me.cmdFullScreen.Name = "cmdFullScreen"
        Me.cmdFullScreen.Size = New System.Drawing.Size(157, 23)
        Me.cmdFullScreen.TabIndex = 130
        Me.cmdFullScreen.Text = "Full Screen"
        Me.cmdFullScreen.UseVisualStyleBackColor = True
        '
        'cmdStop
        '
        Me.cmdStop.Location = New System.Drawing.Point(437, 579)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(75, 23)
        Me.cmdStop.TabIndex = 129
        Me.cmdStop.Text = "Stop"
        Me.cmdStop.UseVisualStyleBackColor = True
        '
        'cmdPause
        '
        Me.cmdPause.Location = New System.Drawing.Point(275, 579)
        Me.cmdPause.Name = "cmdPause"
        Me.cmdPause.Size = New System.Drawing.Size(75, 23)
        Me.cmdPause.TabIndex = 128
        Me.cmdPause.Text = "Pause"
        Me.cmdPause.UseVisualStyleBackColor = True
        '
        'cmdPlay
        '
        Me.cmdPlay.Location = New System.Drawing.Point(194, 579)
        Me.cmdPlay.Name = "cmdPlay"
        Me.cmdPlay.Size = New System.Drawing.Size(75, 23)
        Me.cmdPlay.TabIndex = 126
        Me.cmdPlay.Text = "Play"
        Me.cmdPlay.UseVisualStyleBackColor = True
        '
        'cmdUnPause
        '
        Me.cmdUnPause.Location = New System.Drawing.Point(356, 579)
        Me.cmdUnPause.Name = "cmdUnPause"
        Me.cmdUnPause.Size = New System.Drawing.Size(75, 23)
        Me.cmdUnPause.TabIndex = 127
        Me.cmdUnPause.Text = "UnPause"
        Me.cmdUnPause.UseVisualStyleBackColor = True
        '
        'cmdOpen
        '
        Me.cmdOpen.Location = New System.Drawing.Point(31, 579)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Size = New System.Drawing.Size(157, 23)
        Me.cmdOpen.TabIndex = 125
        Me.cmdOpen.Text = "Open Media File"
        Me.cmdOpen.UseVisualStyleBackColor = True
        '
        'videoPlayer
        '
        Me.videoPlayer.BackColor = System.Drawing.Color.Black
        Me.videoPlayer.FFmpegLibsPath = ""
        Me.videoPlayer.Location = New System.Drawing.Point(12, 12)
        Me.videoPlayer.Name = "videoPlayer"
        Me.videoPlayer.Size = New System.Drawing.Size(1024, 494)
        Me.videoPlayer.TabIndex = 141
        Me.videoPlayer.UserKey = "Your registration key"
        Me.videoPlayer.UserName = "Your email"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1048, 753)
        Me.Controls.Add(Me.videoPlayer)
        Me.Controls.Add(Me.cmdOrderLicense)
        Me.Controls.Add(Me.cmdFlip)
        Me.Controls.Add(Me.cmdRotate90Minus)
        Me.Controls.Add(Me.cmdRotate90)
        Me.Controls.Add(Me.cmdMediaProperties)
        Me.Controls.Add(Me.lblSpeed)
        Me.Controls.Add(Me.lblVolume)
        Me.Controls.Add(Me.speedRatioSlider)
        Me.Controls.Add(Me.volumeSlider)
        Me.Controls.Add(Me.timelineSlider)
        Me.Controls.Add(Me.cmdFullScreen)
        Me.Controls.Add(Me.cmdStop)
        Me.Controls.Add(Me.cmdPause)
        Me.Controls.Add(Me.cmdPlay)
        Me.Controls.Add(Me.cmdUnPause)
        Me.Controls.Add(Me.cmdOpen)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CSVideoPlayer VB Example"
        CType(Me.speedRatioSlider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.volumeSlider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.timelineSlider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents cmdOrderLicense As Button
    Private WithEvents cmdFlip As Button
    Private WithEvents cmdRotate90Minus As Button
    Private WithEvents cmdRotate90 As Button
    Private WithEvents cmdMediaProperties As Button
    Private WithEvents lblSpeed As Label
    Private WithEvents lblVolume As Label
    Private WithEvents speedRatioSlider As TrackBar
    Private WithEvents volumeSlider As TrackBar
    Private WithEvents timelineSlider As TrackBar
    Private WithEvents cmdFullScreen As Button
    Private WithEvents cmdStop As Button
    Private WithEvents cmdPause As Button
    Private WithEvents cmdPlay As Button
    Private WithEvents cmdUnPause As Button
    Private WithEvents cmdOpen As Button
    Friend WithEvents videoPlayer As CSVideoPlayer.VideoPlayerWinForm
End Class
