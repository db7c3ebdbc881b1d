Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Listnate_kere.Listnate_kere_bobr
        End Sub
    End Class
End Namespace
