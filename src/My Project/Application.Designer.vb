Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.FAmort.Famort
        End Sub
    End Class
End Namespace
