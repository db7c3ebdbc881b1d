Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Ovocne_stromy_a_kere.Ovocne_stromy_kere_bobr
        End Sub
    End Class
End Namespace
