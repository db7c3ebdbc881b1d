''' <summary>
''' Stand-in for the helper program "Koeficient inflace.exe", which this repository does not hold.
''' The user enters the price index that the price lists are based on and the index at the
''' valuation date; the coefficient is their ratio, and it is left on the clipboard as text in
''' the current culture's format, where the PODRB forms read it back.
''' </summary>
Public Class Koeficient_inflace
    Inherits Form

    Dim Index_zakladni As New TextBox With {.Left = 230, .Top = 15, .Width = 100}
    Dim Index_ocenovaci As New TextBox With {.Left = 230, .Top = 45, .Width = 100}
    Dim Vypocet As New Button With {.Text = "Vypočítat", .Left = 230, .Top = 75, .Width = 100}
    Dim Koeficient As New TextBox With {.Left = 230, .Top = 105, .Width = 100, .ReadOnly = True}

    <STAThread>
    Shared Sub Main()
        Application.Run(New Koeficient_inflace())
    End Sub

    Sub New()
        Text = "Koeficient inflace"
        ClientSize = New Drawing.Size(350, 140)
        Controls.Add(New Label With {.Text = "Index cen výchozího ceníku", .Left = 10, .Top = 18, .Width = 215})
        Controls.Add(New Label With {.Text = "Index cen ke dni ocenění", .Left = 10, .Top = 48, .Width = 215})
        Controls.Add(New Label With {.Text = "Koeficient", .Left = 10, .Top = 108, .Width = 215})
        Controls.AddRange({Index_zakladni, Index_ocenovaci, Vypocet, Koeficient})
        AddHandler Vypocet.Click, AddressOf Vypocet_Click
    End Sub

    Private Sub Vypocet_Click(sender As Object, e As EventArgs)
        Dim zakladni, ocenovaci As Double
        Koeficient.Text = ""
        If Not (Double.TryParse(Index_zakladni.Text, zakladni) And Double.TryParse(Index_ocenovaci.Text, ocenovaci)) Then
            MsgBox("Zadejte oba indexy jako čísla!")
            Exit Sub
        End If
        Koeficient.Text = (ocenovaci / zakladni).ToString()
        Clipboard.SetText(Koeficient.Text)
    End Sub
End Class
