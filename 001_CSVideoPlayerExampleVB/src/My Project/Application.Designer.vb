Namespace My

    Partial Friend Class MyApplication

        ' frmMain is the program's main form; the compiler's My template gives Sub Main.
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CSVideoPlayerExampleVB.frmMain
        End Sub

    End Class

End Namespace
