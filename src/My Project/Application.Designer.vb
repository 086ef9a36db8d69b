Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.adhs.adhs
        End Sub
    End Class
End Namespace
