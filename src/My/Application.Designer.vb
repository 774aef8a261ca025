Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.txtScreenShooter.frmMain
        End Sub
    End Class
End Namespace
