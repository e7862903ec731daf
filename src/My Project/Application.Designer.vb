Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.jalvilor.FrmMdi
        End Sub
    End Class
End Namespace
