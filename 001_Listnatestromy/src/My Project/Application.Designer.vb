Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Listnate_stromy.Listnate_stromy_bobr
        End Sub
    End Class
End Namespace
