' Values damage to a tree through a chain of combo boxes, where each choice clears everything
' after it and fills the next list. Species rows come from Seznam1.csv, and their field 1 both
' limits the age list and picks a pair of price rows in Tab1.csv. The chosen age column and
' seedling row give the base price. The KB deduction, the origin factor and an optional
' coefficient turn it into the price before damage. A damage class and deduction give the base
' damage, the real regeneration rate reduces it to the final damage, and the price after damage is
' the difference. Results can be saved as an XHTML protocol or collected as list view rows and
' exported as semicolon-separated text.
Imports System.IO.File
Imports System.IO

Public Class Listnate_stromy_bobr

    ''' <summary>
    ''' Handle to the external program started for the coefficient, kept so it can be killed once
    ''' the user has answered.
    ''' </summary>
    Dim Program As Process
    ''' <summary>
    ''' cena_A and cena_B hold the prices from the two seedling rows for the chosen species and age;
    ''' akt_cena is whichever one Sazenice_volba picked, and it is reset to 0 whenever species or
    ''' age changes.
    ''' </summary>
    Dim cena_A As Integer, cena_B As Integer, akt_cena As Integer
    ''' <summary>
    ''' Multiplier on the price before damage; it starts at 1, is reset to 1 whenever the origin is
    ''' chosen again, and is written into both the protocol and table rows.
    ''' </summary>
    Dim koeficient As Double = 1

    Private Sub Listnate_stromy_bobr_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Relative path resolved against the current directory, which is why the save handlers
        ' restore that directory after their dialogs.
        Dim Soubor1 As New StreamReader("PODRB_temp\LS\Seznam1.csv")
        Dim SoubPrvek() As String

        ' Each line is kept whole in Vyber_dreviny_stinovy and only its first field goes to
        ' Drevina_volba, so both lists share indices and later handlers fetch the full row by
        ' Drevina_volba.SelectedIndex.
        While Not Soubor1.EndOfStream
            Dim SoubRadek1 As String = Soubor1.ReadLine
            Vyber_dreviny_stinovy.Items.Add(SoubRadek1)

            SoubPrvek = SoubRadek1.Split(";")
            Drevina_volba.Items.Add(SoubPrvek(0))
        End While

        Soubor1.Close()
    End Sub

    Private Sub Drevina_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Drevina_volba.SelectedIndexChanged
        ' Every later choice depends on the species, so all downstream selections and prices are
        ' cleared before the age list is rebuilt.
        Sazenice_volba.Items.Clear()
        Sazenice_volba.Text = ""

        MR_druhu.Text = ""

        Vek_dreviny_volba.Items.Clear()
        Vek_dreviny_volba.Text = ""

        Zakladni_cena.Text = 0
        akt_cena = 0

        Stupen_KB_volba.Text = ""
        Srazka_KB_volba.Items.Clear()
        Srazka_KB_volba.Text = ""

        Puvod_dreviny_volba.Text = ""

        Aktualni_cena_pred_poskozenim.Text = 0

        ' The position of an age label in this array later becomes the price column in Tab1.csv
        ' (index + 2).
        Dim Vek_pomocny() As String = New String() _
        {"5", "6", "7", "8", "9", "10", "11-15", "16-20", "21-30", "31-40", "41-60", "61-80", "81-100", "101-150"}
        Dim Vek_interval As Integer

        ' Field 1 of the species row is the number that also selects the price rows in Tab1.csv;
        ' here it decides how many age classes apply.
        Vek_interval = CInt(CType(Vyber_dreviny_stinovy.Items.Item(Drevina_volba.SelectedIndex).Split(";"), String())(1))

        ' Numbers up to 9 get the first 12 classes, ending at "61-80"; larger numbers get all 14,
        ' up to "101-150".
        If Vek_interval <= 9 Then
            For j As Byte = 0 To 11
                Vek_dreviny_volba.Items.Add(Vek_pomocny(j))
            Next
        End If

        If (Vek_interval > 9) Then
            For j As Byte = 0 To 13
                Vek_dreviny_volba.Items.Add(Vek_pomocny(j))
            Next
        End If

    End Sub 'select index changed

    Private Sub Vek_dreviny_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Vek_dreviny_volba.SelectedIndexChanged
        ' A new age changes both seedling prices, so the seedling choice and everything computed
        ' from it are cleared.
        Sazenice_volba.Items.Clear()
        Sazenice_volba.Text = ""

        Zakladni_cena.Text = 0
        akt_cena = 0
        Stupen_KB_volba.Text = ""
        Srazka_KB_volba.Items.Clear()
        Srazka_KB_volba.Text = ""
        Puvod_dreviny_volba.Text = ""
        Aktualni_cena_pred_poskozenim.Text = 0

        Dim SoubPrvek() As String = New String() {}
        Dim Soubor2 As New StreamReader("PODRB_temp\LS\Tab1.csv")
        Dim Vyber_polozek() As String = Vyber_dreviny_stinovy.Items.Item(Drevina_volba.SelectedIndex).Split(";") 'vybraná položka z Drevina_Volba

        ' For species number n the file is read through row 2n-1, and rows 2n-2 and 2n-1 are that
        ' species' two seedling rows. For example, n = 3 reads rows 0 to 5 and takes prices from
        ' rows 4 and 5.
        For i As Byte = 0 To 2 * CByte(Vyber_polozek(1)) - 1
            SoubPrvek = Soubor2.ReadLine.Split(";")

            If i = (2 * CByte(Vyber_polozek(1))) - 2 Then
                Sazenice_volba.Items.Add(SoubPrvek(1))
                ' Field 0 is a code and field 1 the seedling label, so age index 0 ("5") maps to
                ' field 2.
                cena_A = CInt(SoubPrvek(Vek_dreviny_volba.SelectedIndex + 2))
            End If

            If i = (2 * CByte(Vyber_polozek(1))) - 1 Then
                Sazenice_volba.Items.Add(SoubPrvek(1))
                cena_B = CInt(SoubPrvek(Vek_dreviny_volba.SelectedIndex + 2))
            End If

        Next

        Soubor2.Close()

        ' After the loop SoubPrvek still holds row 2n-1, so its code sets MR_druhu, which later
        ' fixes the range offered in MR_realna_volba.
        Select Case SoubPrvek(0)

            Case "V"
                MR_druhu.Text = "vysoká"

            Case "S"
                MR_druhu.Text = "střední"

            Case "N"
                MR_druhu.Text = "nízká"

        End Select

        ' Fields 1 and 2 of the species row are joined as text, so field 1 "8" with field 2 "1"
        ' gives "81"; any listed combination overrides the value just taken from Tab1.csv.
        Select Case Vyber_polozek(1) & Vyber_polozek(2)

            Case "81"
                MR_druhu.Text = "nízká"

            Case "82"
                MR_druhu.Text = "střední"

            Case "191"
                MR_druhu.Text = "vysoká"

            Case "192"
                MR_druhu.Text = "nízká"

        End Select


    End Sub 'select vek

    Private Sub Sazenice_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Sazenice_volba.SelectedIndexChanged
        Stupen_KB_volba.Text = ""
        Srazka_KB_volba.Items.Clear()
        Srazka_KB_volba.Text = ""

        Puvod_dreviny_volba.Text = ""

        Aktualni_cena_pred_poskozenim.Text = 0

        ' Index 0 is the row 2n-2 price and index 1 the row 2n-1 price, in the order the age
        ' handler added them.
        If Sazenice_volba.SelectedIndex = 0 Then akt_cena = cena_A
        If Sazenice_volba.SelectedIndex = 1 Then akt_cena = cena_B

        ' FormatNumber with 0 decimals and TriState.True groups digits; later handlers turn such
        ' texts back into numbers with CInt.
        Zakladni_cena.Text = FormatNumber(Math.Round(akt_cena), 0, , , TriState.True)

    End Sub 'select sazenice

    Private Sub Stupen_KB_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Stupen_KB_volba.SelectedIndexChanged
        Srazka_KB_volba.Items.Clear()
        Srazka_KB_volba.Text = ""

        Puvod_dreviny_volba.Text = ""

        Aktualni_cena_pred_poskozenim.Text = 0

        Dim i As Byte, j As Byte

        ' Each KB degree offers deductions in tens: 0 gives 0, 1 gives 10 and 20, 2 gives 30 to
        ' 50, 3 gives 60 to 80, 4 gives 90 and 100. With no selection, no case matches, i and j
        ' stay 0, and only 0 is offered.
        Select Case Stupen_KB_volba.SelectedIndex
            Case 0
                i = 0
                j = 0
            Case 1
                i = 1
                j = 2
            Case 2
                i = 3
                j = 5
            Case 3
                i = 6
                j = 8
            Case 4
                i = 9
                j = 10
        End Select

        For k As Byte = i To j
            Srazka_KB_volba.Items.Add(k * 10)
        Next

        ' Degree 0 also allows 5, appended after 0.
        If Stupen_KB_volba.SelectedIndex = 0 Then
            Srazka_KB_volba.Items.Add(5)
        End If

    End Sub 'srazka

    Private Sub Srazka_KB_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Srazka_KB_volba.SelectedIndexChanged
        ' The KB deduction feeds the price before damage, so the origin must be picked again to
        ' recompute it.
        Puvod_dreviny_volba.Text = ""
        Aktualni_cena_pred_poskozenim.Text = 0

    End Sub 'select puvod dreviny

    Private Sub Puvod_dreviny_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Puvod_dreviny_volba.SelectedIndexChanged
        ' A new origin recomputes the price before damage, so the whole damage section below is
        ' cleared.
        Klasifikace_poskozeni_volba.Text = "" 'select Klasifikace
        Srazka_poskozeni_volba.Items.Clear()
        Srazka_poskozeni_volba.Text = ""

        Zakladni_cena_poskozeni.Text = 0

        MR_realna_volba.Items.Clear()
        MR_realna_volba.Text = ""
        Vysledna_cena_poskozeni.Text = 0
        Aktualni_cena_po_poskozeni.Text = 0

        ' The price is computed anew, without the coefficient.
        koeficient = 1

        Try
            Dim sum1 As Integer

            ' Price after the KB deduction, rounded by CInt. For example, akt_cena 10 000 with a
            ' 20 deduction gives 8 000. An empty deduction makes CInt fail and lands in the Catch.
            sum1 = CInt(akt_cena * (1 - (CInt(Srazka_KB_volba.Text) / 100)))

            If Puvod_dreviny_volba.SelectedIndex = 1 Then 'výsadba
                Aktualni_cena_pred_poskozenim.Text = FormatNumber(Math.Round(sum1), 0, , , TriState.True)
            End If

            If Puvod_dreviny_volba.SelectedIndex = 0 Then 'spontánní
                ' For spontaneous origin the deducted price is scaled again by KB degree: 50, 30,
                ' 20, 10 or 2 %. For example, 8 000 at degree index 1 gives 2 400.
                Select Case Stupen_KB_volba.SelectedIndex

                    Case 0 '1 - velmi vysoká
                        sum1 = CInt(sum1 * 0.50)

                    Case 1 '2 - vysoká
                        sum1 = CInt(sum1 * 0.30)

                    Case 2 '3 - průměrná
                        sum1 = CInt(sum1 * 0.20)

                    Case 3 '4 - nízká
                        sum1 = CInt(sum1 * 0.10)

                    Case 4 '5 - velmi nízká
                        sum1 = CInt(sum1 * 0.02)
                End Select

                Aktualni_cena_pred_poskozenim.Text = FormatNumber(Math.Round(sum1), 0, , , TriState.True)
            End If

        Catch
            MsgBox("Nelze vybírat, když nejsou definované hodnoty před touto volbou!")
        End Try

    End Sub 'koncovka predchoziho select indexu

    Private Sub Klasifikace_poskozeni_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Klasifikace_poskozeni_volba.SelectedIndexChanged
        Srazka_poskozeni_volba.Items.Clear()
        Srazka_poskozeni_volba.Text = ""

        Zakladni_cena_poskozeni.Text = 0

        Dim i As Byte, j As Byte

        ' Classes 0 to 2 offer deduction ranges like the KB ones (0 and 5, 10 and 20, 30 to 50).
        ' Classes 3 and 4 are total damage: the whole price before damage becomes the damage and
        ' the price after is 0.
        Select Case Klasifikace_poskozeni_volba.SelectedIndex
            Case 0
                i = 0
                j = 0
            Case 1
                i = 1
                j = 2
            Case 2
                i = 3
                j = 5
            Case 3
                i = 0
                j = 0
                MsgBox("Jde o totální poškození, jehož výše se rovná aktuální ceně dřeviny před poškozením!")
                Srazka_poskozeni_volba.Text = 100
                MR_realna_volba.Items.Clear()
                MR_realna_volba.Text = 0
                ' Copies the already formatted text, so base and final damage equal the price
                ' before damage exactly.
                Zakladni_cena_poskozeni.Text = Aktualni_cena_pred_poskozenim.Text
                Vysledna_cena_poskozeni.Text = Zakladni_cena_poskozeni.Text
                Aktualni_cena_po_poskozeni.Text = 0
            Case 4
                i = 0
                j = 0
                MsgBox("Jde o totální poškození, jehož výše se rovná aktuální ceně dřeviny před poškozením!")
                Srazka_poskozeni_volba.Text = 100
                MR_realna_volba.Items.Clear()
                MR_realna_volba.Text = 0
                Zakladni_cena_poskozeni.Text = Aktualni_cena_pred_poskozenim.Text
                Vysledna_cena_poskozeni.Text = Zakladni_cena_poskozeni.Text
                Aktualni_cena_po_poskozeni.Text = 0
        End Select

        ' Comparing Text with 100 converts it to a number. For classes 0 to 2 the text was just
        ' cleared, so the conversion throws and the Catch adds the item instead; only the
        ' total-damage text "100" keeps the list empty.
        For k As Byte = i To j
            Try
                If Srazka_poskozeni_volba.Text <> 100 Then
                    Srazka_poskozeni_volba.Items.Add(k * 10)
                End If
            Catch
                Srazka_poskozeni_volba.Items.Add(k * 10)
            End Try
        Next

        ' Class 0 also allows 5 %, appended after 0.
        If Klasifikace_poskozeni_volba.SelectedIndex = 0 Then
            Srazka_poskozeni_volba.Items.Add(5)
        End If

    End Sub 'srazka

    Private Sub Srazka_poskozeni_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Srazka_poskozeni_volba.SelectedIndexChanged
        MR_realna_volba.Items.Clear()
        MR_realna_volba.Text = ""
        Vysledna_cena_poskozeni.Text = 0
        Aktualni_cena_po_poskozeni.Text = 0

        ' A zero deduction means no damage, so the price after equals the price before and the
        ' real rate is fixed at 0.
        If CDbl(Srazka_poskozeni_volba.Text) = 0 Then
            MsgBox("Srážka dle poškození byla určena ve výši 0%, poškození je tedy 0 Kč a aktuální cena dřeviny po poškození je rovna aktuální ceně dřeviny před poškozením!")
            Zakladni_cena_poskozeni.Text = 0
            Vysledna_cena_poskozeni.Text = 0
            MR_realna_volba.Text = "0"
            Aktualni_cena_po_poskozeni.Text = Aktualni_cena_pred_poskozenim.Text
        End If

        If CDbl(Srazka_poskozeni_volba.Text) > 0 Then
            ' Base damage is the price before damage times the deduction. For example, 2 400 at 30
            ' gives 720.
            Zakladni_cena_poskozeni.Text = FormatNumber(Math.Round(CInt(Aktualni_cena_pred_poskozenim.Text) * (CInt(Srazka_poskozeni_volba.Text) / 100)), 0, , , TriState.True)

            Dim i As Byte, j As Byte

            ' MR_druhu sets the real regeneration range in tens: vysoká gives 60 to 100, střední
            ' 30 to 50, nízká 0 to 20. An empty MR_druhu matches nothing and leaves only 0.
            Select Case MR_druhu.Text
                Case "vysoká"
                    i = 6
                    j = 10
                Case "střední"
                    i = 3
                    j = 5
                Case "nízká"
                    i = 0
                    j = 2
            End Select

            For k As Byte = i To j
                MR_realna_volba.Items.Add(k * 10)
            Next

        End If

    End Sub 'select MR reálná (%)

    Private Sub MR_realna_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MR_realna_volba.SelectedIndexChanged
        ' The real rate reduces the base damage, and the price after is the price before minus
        ' that result. For example, 720 with 40 gives 432, and 2 400 − 432 leaves 1 968.
        Vysledna_cena_poskozeni.Text = FormatNumber(Math.Round(CInt(Zakladni_cena_poskozeni.Text) * (1 - CInt(MR_realna_volba.Text) / 100)), 0, , , TriState.True)
        Aktualni_cena_po_poskozeni.Text = FormatNumber(Math.Round(CInt(Aktualni_cena_pred_poskozenim.Text) - CInt(Vysledna_cena_poskozeni.Text)), 0, , , TriState.True)
    End Sub 'koncovka predchoziho select indexu

    Private Sub Koef_vypocet_Click(sender As Object, e As EventArgs) Handles Koef_vypocet.Click
        ' Seeds the clipboard with "1", so if nothing replaces it while the external program runs,
        ' the parse below yields a neutral coefficient.
        My.Computer.Clipboard.SetText(1)

        Program = Process.Start("Koeficient inflace.exe")

        ' The modal box keeps this form waiting while the external program runs; the user answers
        ' once the coefficient is ready.
        If MsgBox("Máte vypočtený koeficient a chcete 'Aktuální cenu' opravit tímto koeficientem?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Dim novy_koeficient As Double

            If Double.TryParse(My.Computer.Clipboard.GetText, novy_koeficient) Then
                koeficient = novy_koeficient
                ' Multiplies the displayed price rather than a stored base, so applying a
                ' coefficient twice compounds it; choosing the origin again restores the
                ' unadjusted price. For example, 2 400 × 1.05 gives 2 520.
                Aktualni_cena_pred_poskozenim.Text = FormatNumber(Math.Round(CDbl(Aktualni_cena_pred_poskozenim.Text) * koeficient), 0, , , TriState.True)

                MsgBox("Cena byla upravena koeficientem: " & koeficient)
            Else
                MsgBox("Cena nebyla upravena!")
            End If

        Else
            MsgBox("Cena nebyla upravena!")
        End If

        ' The external process is ended whichever way the user answered.
        If Not Program.HasExited Then Program.Kill()
    End Sub

    Private Sub Ulozeni_protokolu_Click(sender As Object, e As EventArgs) Handles Ulozeni_protokolu.Click

        Dim Aktualni_adresar As String

        ' A save dialog can change the current directory; it is restored at the end so the
        ' relative CSV paths still resolve.
        Aktualni_adresar = My.Computer.FileSystem.CurrentDirectory

        If SaveFileDialog_Protokol.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            MsgBox("Protokol nebyl uložen!")
        Else

            Try 'zapis do souboru
                ' False overwrites an existing file, and Encoding.Default writes in the platform's
                ' default encoding.
                Dim Zalohovaci_soubor1 = New StreamWriter(SaveFileDialog_Protokol.FileName, False, System.Text.Encoding.Default)

                Zalohovaci_soubor1.WriteLine("<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.1//EN"" ""http://www.w3.org/TR/xhtml11/DTD/xhtml11.dtd"">") 'typ doc
                Zalohovaci_soubor1.WriteLine("<html xmlns=""http://www.w3.org/1999/xhtml"" >")

                Zalohovaci_soubor1.WriteLine("  <head>")
                Zalohovaci_soubor1.WriteLine("    <title> PROTOKOL O CENĚ POŠKOZENÍ STROMU </title>")
                Zalohovaci_soubor1.WriteLine("  </head>")

                Zalohovaci_soubor1.WriteLine("<body>")

                Zalohovaci_soubor1.WriteLine("<p> <strong> PROTOKOL O CENĚ POŠKOZENÍ STROMU </strong> </p>")

                ' Placeholders keep both name parts printable when no species is chosen.
                Dim Nazev() As String = New String() {"-", "-"}

                If Drevina_volba.Text <> "" Then
                    ' The name is split at "(", and the protocol line puts "(" back before the
                    ' second part in italics. A name without "(" gives one part, so Nazev(1)
                    ' throws and the Catch message is shown.
                    Nazev = Drevina_volba.Text.Split("(")
                End If

                Zalohovaci_soubor1.WriteLine("<p>" & Drevina.Text & ": <strong>" & Nazev(0) & " <i>(" & Nazev(1) & "</i> </strong> </p>")

                Zalohovaci_soubor1.WriteLine("<p>" & Vek_dreviny.Text & ": <strong>" & Vek_dreviny_volba.Text & "</strong> </p>")
                Zalohovaci_soubor1.WriteLine("<p>" & Sazenice.Text & ": <strong>" & Sazenice_volba.Text & "</strong> </p>")
                Zalohovaci_soubor1.WriteLine("<p>" & Zakladni_cena_Kc.Text & ": <strong>" & Zakladni_cena.Text & "</strong> </p>")
                Zalohovaci_soubor1.WriteLine("<p>" & Stupen_KB.Text & ": <strong>" & Stupen_KB_volba.Text & "</strong> </p>")
                Zalohovaci_soubor1.WriteLine("<p>" & Srazka_KB.Text & ": <strong>" & Srazka_KB_volba.Text & "</strong> </p>")
                Zalohovaci_soubor1.WriteLine("<p>" & Puvod_dreviny.Text & ": <strong>" & Puvod_dreviny_volba.Text & "</strong> </p>")
                ' Each paragraph pairs a form label's text with its chosen or computed value; the
                ' coefficient has no label control, so its caption is written here.
                Zalohovaci_soubor1.WriteLine("<p>Koeficient inflace/deflace: <strong>" & koeficient & "</strong> </p>")
                Zalohovaci_soubor1.WriteLine("<p>" & Aktualni_cena_Kc_pred_poskozenim.Text & ": <strong>" & Aktualni_cena_pred_poskozenim.Text & "</strong> </p>")
                Zalohovaci_soubor1.WriteLine("<p>" & Klasifikace_poskozeni.Text & ": <strong>" & Klasifikace_poskozeni_volba.Text & "</strong> </p>")
                Zalohovaci_soubor1.WriteLine("<p>" & Srazka_poskozeni.Text & ": <strong>" & Srazka_poskozeni_volba.Text & "</strong> </p>")
                Zalohovaci_soubor1.WriteLine("<p>" & Zakladni_cena_poskozeni_Kc.Text & ": <strong>" & Zakladni_cena_poskozeni.Text & "</strong> </p>")
                Zalohovaci_soubor1.WriteLine("<p>Míra regenerace genetická: <strong>" & MR_druhu.Text & "</strong> </p>")
                Zalohovaci_soubor1.WriteLine("<p>Míra regenerace reálná (%): <strong>" & MR_realna_volba.Text & "</strong> </p>")
                Zalohovaci_soubor1.WriteLine("<p> <span style=""background-color: silver; border: solid black 2px"">" & Vysledna_cena_poskozeni_Kc.Text & ": <strong>" & Vysledna_cena_poskozeni.Text & "</strong> </span> </p>")
                Zalohovaci_soubor1.WriteLine("<p>" & Aktualni_cena_Kc_po_poskozeni.Text & ": <strong>" & Aktualni_cena_po_poskozeni.Text & "</strong> </p>")

                Zalohovaci_soubor1.WriteLine("</body>")

                Zalohovaci_soubor1.WriteLine("</html>")
                Zalohovaci_soubor1.Close()

            Catch ex As Exception
                MsgBox("Některá z položek není vyplněná nebo soubor již existuje a je otevřen. Ověřte prosím položky nebo zkuste jiné jméno souboru resp. otevřený soubor uzavřete a zkuste ukládání znovu.")
            End Try

        End If

        My.Computer.FileSystem.CurrentDirectory = Aktualni_adresar

    End Sub 'uložení protokolu

    Private Sub Vlozeni_tabulka_Click(sender As Object, e As EventArgs) Handles Vlozeni_tabulka.Click
        Dim Vystup_tabulka_radek1 As New ListViewItem

        ' Values are added in the same order as the columns of Vystup_tabulka, which the CSV
        ' export reads by index. Prices go through CInt, so each of them must be filled before a
        ' row is inserted.
        Vystup_tabulka_radek1.Text = Drevina_volba.Text
        Vystup_tabulka_radek1.SubItems.Add(Vek_dreviny_volba.Text)
        Vystup_tabulka_radek1.SubItems.Add(Sazenice_volba.Text)
        Vystup_tabulka_radek1.SubItems.Add(CInt(Zakladni_cena.Text))
        Vystup_tabulka_radek1.SubItems.Add(Stupen_KB_volba.Text)
        Vystup_tabulka_radek1.SubItems.Add(Srazka_KB_volba.Text)
        Vystup_tabulka_radek1.SubItems.Add(Puvod_dreviny_volba.Text)
        Vystup_tabulka_radek1.SubItems.Add(koeficient)
        Vystup_tabulka_radek1.SubItems.Add(CInt(Aktualni_cena_pred_poskozenim.Text))
        Vystup_tabulka_radek1.SubItems.Add(Klasifikace_poskozeni_volba.Text)
        Vystup_tabulka_radek1.SubItems.Add(Srazka_poskozeni_volba.Text)
        Vystup_tabulka_radek1.SubItems.Add(CInt(Zakladni_cena_poskozeni.Text))
        Vystup_tabulka_radek1.SubItems.Add(MR_druhu.Text)
        Vystup_tabulka_radek1.SubItems.Add(MR_realna_volba.Text)
        Vystup_tabulka_radek1.SubItems.Add(CInt(Vysledna_cena_poskozeni.Text))
        Vystup_tabulka_radek1.SubItems.Add(CInt(Aktualni_cena_po_poskozeni.Text))

        Vystup_tabulka.Items.Add(Vystup_tabulka_radek1)

    End Sub 'vložení do tabulky

    Private Sub Vymazani_tabulka_Click(sender As Object, e As EventArgs) Handles Vymazani_tabulka.Click
        Dim Pocet_vymazaneho As Byte = 0

        ' Removes every selected row. An empty table shows its own message and sets the counter to
        ' 1, so the "no row selected" message does not follow.
        If Vystup_tabulka.Items.Count > 0 Then
            For Each item As ListViewItem In Vystup_tabulka.SelectedItems  'odstraní vybraný řádek
                item.Remove()
                Pocet_vymazaneho = Pocet_vymazaneho + 1
            Next
        Else
            MsgBox("V tabulce není žádný vložený řádek!")
            Pocet_vymazaneho = 1
        End If

        If Pocet_vymazaneho = 0 Then MsgBox("Nebyl vybrán žádný řádek (klikněte prosím do řádku, který chcete smazat).")

    End Sub 'vymazání vybraného záznamu

    Private Sub Ulozeni_tabulka_Click(sender As Object, e As EventArgs) Handles Ulozeni_tabulka.Click

        Dim Aktualni_adresar As String
        Aktualni_adresar = My.Computer.FileSystem.CurrentDirectory

        If Vystup_tabulka.Items.Count > 0 Then

            If SaveFileDialog_Tabulka.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                MsgBox("Tabulka nebyla uložena!")
            Else
                Dim Zalohovaci_soubor2 As StreamWriter = Nothing

                Try 'zapis do souboru
                    Zalohovaci_soubor2 = New StreamWriter(SaveFileDialog_Tabulka.FileName, False, System.Text.Encoding.Default)

                    ' Header line: every column caption followed by ";", including the last one.
                    For i As Byte = 0 To Vystup_tabulka.Columns.Count - 1
                        Zalohovaci_soubor2.Write(Vystup_tabulka.Columns(i).Text & ";")
                    Next

                    Zalohovaci_soubor2.WriteLine()

                    For j As Integer = 0 To Vystup_tabulka.Items.Count - 1

                        ' Each row is written up to the column count; a row with fewer subitems
                        ' than columns throws and ends in the Catch message.
                        For k As Byte = 0 To Vystup_tabulka.Columns.Count - 1
                            Zalohovaci_soubor2.Write(Vystup_tabulka.Items(j).SubItems(k).Text & ";")
                        Next

                        Zalohovaci_soubor2.WriteLine()

                    Next

                    Zalohovaci_soubor2.Close()
                Catch ex As Exception
                    ' Closes a writer that was opened before the failure.
                    If Zalohovaci_soubor2 IsNot Nothing Then Zalohovaci_soubor2.Close()
                    MsgBox("Soubor již existuje a je otevřen nebo v tabulce chybí hodnota v některém slopuci, zvolte jiné jméno resp. otevřený soubor uzavřete nebo smažte řádek kde chybí hodnota v některém sloupci a zkuste ukládání znovu.")
                End Try

            End If
        Else
            MsgBox("V tabulce není žádný záznam, není co ukládat!")
        End If

        My.Computer.FileSystem.CurrentDirectory = Aktualni_adresar

    End Sub 'uložení do CSV

    Private Sub Help_Label_MouseHover(sender As Object, e As EventArgs) Handles Help_Label.MouseHover
        ' Sets the tooltip on each hover; the text describes seedling classes A and B and the -zb
        ' root-ball variants.
        Help_ToolTip.SetToolTip(Me.Help_Label, "A - špičák nebo odrostek s tvarovanou korunkou, výška  140-180 cm, resp. vysokokmen s obvodem kmínku 6-8 cm, 1× přesazovaný, prostokořenný, věk 3-5 let" & vbLf &
            "B - vysokokmen s obvodem kmínku 8-10 cm nebo 10-12 cm, prostokořenný, 2× přesazovaný, věk 5-6 let" & vbLf &
            "A-zb, B-zb - sazenice se zemním balem")

    End Sub
End Class
