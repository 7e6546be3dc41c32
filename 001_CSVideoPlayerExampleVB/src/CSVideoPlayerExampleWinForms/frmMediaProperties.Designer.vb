Imports System.Windows.Forms

Namespace CSVideoPlayerExampleWinForms
Partial Class frmMediaProperties
	''' <summary>
	''' Required designer variable.
	''' </summary>
	Private components As System.ComponentModel.IContainer = Nothing

	''' <summary>
	''' Clean up any resources being used.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	Protected Overrides Sub Dispose(disposing As Boolean)
		If disposing AndAlso (components IsNot Nothing) Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	#Region "Windows Form Designer generated code"

	''' <summary>
	''' Required method for Designer support - do not modify
	''' the contents of this method with the code editor.
	''' </summary>
	Private Sub InitializeComponent()
   Me.propertyGrid1 = New System.Windows.Forms.PropertyGrid
   Me.SuspendLayout()
   '
   'propertyGrid1
   '
   Me.propertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
   Me.propertyGrid1.Location = New System.Drawing.Point(0, 0)
   Me.propertyGrid1.Name = "propertyGrid1"
   Me.propertyGrid1.Size = New System.Drawing.Size(800, 450)
   Me.propertyGrid1.TabIndex = 87
   '
   'frmMediaProperties
   '
   Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
   Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
   Me.ClientSize = New System.Drawing.Size(800, 450)
   Me.Controls.Add(Me.propertyGrid1)
   Me.Name = "frmMediaProperties"
   Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
   Me.Text = "Media File Properties"
   Me.ResumeLayout(False)

	End Sub

	#End Region

   Private propertyGrid1 As System.Windows.Forms.PropertyGrid
End Class
End Namespace
