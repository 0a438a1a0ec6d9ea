Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Canteen_System.MainForm
        End Sub
    End Class
End Namespace
