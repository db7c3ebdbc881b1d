' Prices damage to a shrub or a stand through a chain of dependent pickers on a Windows form.
' Species lists and price tables come from CSV files under PODRB_temp\LK, with file 1 or 2 chosen
' by the Porost check box. Each picker clears every field below it, so values must be filled top
' to bottom: species, age, seedling and optional area give a base price; the KB degree, its
' deduction and the origin give the price before damage; the damage class, its deduction and the
' real regeneration rate give the damage and the price after it. The fields cena_A, cena_B,
' akt_cena and koeficient carry numbers between handlers. An external program can supply an
' inflation coefficient through the clipboard, and each result can be saved as an XHTML protocol
' or added as a row to a list that is saved as semicolon-separated text.
Imports System.IO
Public Class Listnate_kere_bobr
    ''' <summary>
    ''' Handle of the external coefficient program, started and, if still running, killed in
    ''' Koef_vypocet_Click.
    ''' </summary>
    Dim Program As Process
    ''' <summary>
    ''' cena_A and cena_B hold the prices of the two seedling rows for the chosen species and age,
    ''' read from the price table; akt_cena is the working price that the later handlers scale.
    ''' </summary>
    Dim cena_A, cena_B, akt_cena As Integer
    ''' <summary>
    ''' Stays 1 until the inflation program is used, then keeps the last value for every later
    ''' protocol and table row until the price before damage is computed again.
    ''' </summary>
    Dim koeficient As Double = 1

    'pri zapnuti programu
    Private Sub Listnate_kere_bobr_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'nacteni informaci ze seznamu v csv
        Dim Reader_Seznam As New StreamReader("PODRB_temp\LK\Seznam1.csv")
        Dim radka As String

        ' Each line of Seznam1.csv becomes one species entry, and its position in the list is the
        ' species index used to find its rows in the price table.
        Do While Reader_Seznam.EndOfStream = False
            radka = Reader_Seznam.ReadLine
            Drevina_volba.Items.Add(radka)
        Loop
        Reader_Seznam.Close()

    End Sub
    'nastaveni zmeny kategori dilu podle porostu
    Private Sub Porost_CheckedChanged(sender As Object, e As EventArgs) Handles Porost.CheckedChanged
        ' Switching between shrub and stand invalidates every choice, because the species list and
        ' the price table are then read from the other file pair.
        Drevina_volba.Items.Clear()
        Drevina_volba.Text = ""
        Vek_dreviny_volba.Items.Clear()
        Vek_dreviny_volba.Text = ""
        Sazenice_volba.Items.Clear()
        Sazenice_volba.Text = ""

        ' vstup picks the file suffix: 1 for shrubs, 2 when Porost is checked.
        Dim vstup As Char = "1"
        If Porost.Checked Then vstup = "2"
        'nacteni informaci ze seznamu v csv
        Dim Reader_Seznam As New StreamReader("PODRB_temp\LK\Seznam" & vstup & ".csv")
        Dim radka As String

        Do While Reader_Seznam.EndOfStream = False
            radka = Reader_Seznam.ReadLine
            Drevina_volba.Items.Add(radka)
        Loop
        Reader_Seznam.Close()
    End Sub
    'Volba dreviny vymaz polozku ktera by nejspis nebila
    Private Sub Drevina_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Drevina_volba.SelectedIndexChanged
        ' Everything down to the price before damage is cleared, so no price from the previous
        ' species survives.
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

        ' veky is the last index added: 7 gives all eight age classes, while a stand gets 3, i.e.
        ' four classes, the last relabelled as 5+ priced per m2.
        Dim veky As Byte = 7
        Dim vstupy(7) As String

        vstupy(0) = "2(3)"
        vstupy(1) = "3(4)"
        vstupy(2) = "4(5)"
        vstupy(3) = "5(6)"
        vstupy(4) = "6(7)"
        vstupy(5) = "7(8)"
        vstupy(6) = "8(9)"
        vstupy(7) = "9(10)+"

        If Porost.Checked Then
            vstupy(3) = "5+ (ceny jsou za 1 m2)"
            veky = 3
        End If

        For i As Byte = 0 To veky
            Vek_dreviny_volba.Items.Add(vstupy(i))
        Next
    End Sub
    'Volba veku dreviny nacteni zakladni ceny
    Private Sub Vek_dreviny_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Vek_dreviny_volba.SelectedIndexChanged
        Sazenice_volba.Items.Clear()
        Sazenice_volba.Text = ""
        Zakladni_cena.Text = 0
        akt_cena = 0
        Stupen_KB_volba.Text = ""
        Srazka_KB_volba.Items.Clear()
        Srazka_KB_volba.Text = ""
        Puvod_dreviny_volba.Text = ""
        Aktualni_cena_pred_poskozenim.Text = 0

        ' The area is reset and locked here; only the seedling handler unlocks it, and only for a
        ' 5+ stand.
        Vymera.Enabled = False
        Vymera_hodnota.Enabled = False
        Vymera_hodnota.Text = 0

        'nacteni informaci z tabulky cen v csv
        Dim vstup As Char = "1"
        If Porost.Checked Then vstup = "2"
        Dim Reader_Tab As New StreamReader("PODRB_temp\LK\Tab" & vstup & ".csv")
        Dim Vstupy() As String = {}

        ' The table holds two rows per species, A then B, and reading stops after the chosen
        ' species' pair. Example: species index 2 reads rows 0 to 5; row 4 gives A and row 5 gives
        ' B. Each takes its price from column age index + 2, because column 1 holds the seedling
        ' label.
        For i As Byte = 0 To ((Drevina_volba.SelectedIndex + 1) * 2) - 1
            Vstupy = Reader_Tab.ReadLine.Split(";")
            If i = Drevina_volba.SelectedIndex * 2 Then
                Sazenice_volba.Items.Add(Vstupy(1))
                cena_A = Vstupy(Vek_dreviny_volba.SelectedIndex + 2)
            End If
            If i = (Drevina_volba.SelectedIndex * 2) + 1 Then
                Sazenice_volba.Items.Add(Vstupy(1))
                cena_B = Vstupy(Vek_dreviny_volba.SelectedIndex + 2)
            End If
        Next
        Reader_Tab.Close()
        ' The genetic regeneration rate gets the same text for every species and age; it is only
        ' carried into the protocol and table.
        MR_druhu.Text = "vysoká"
    End Sub
    'volba sazenice a nastaveni zakladni ceny
    Private Sub Sazenice_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Sazenice_volba.SelectedIndexChanged
        Stupen_KB_volba.Text = ""
        Srazka_KB_volba.Items.Clear()
        Srazka_KB_volba.Text = ""
        Puvod_dreviny_volba.Text = ""
        Aktualni_cena_pred_poskozenim.Text = 0

        ' Index 0 and 1 match the A and B rows added by the age handler.
        If Sazenice_volba.SelectedIndex = 0 Then akt_cena = cena_A
        If Sazenice_volba.SelectedIndex = 1 Then akt_cena = cena_B

        ' Math.Round leaves an Integer unchanged; FormatNumber shows it with no decimals and
        ' grouped digits.
        Zakladni_cena.Text = FormatNumber(Math.Round(akt_cena), 0, , , TriState.True)
        ' Only a stand in the 5+ class is priced per m2, so only then is area input enabled.
        If Porost.Checked And Vek_dreviny_volba.SelectedIndex = 3 Then
            MsgBox("Jelikož jde o porost a věková kategorie je 5+, veškeré ceny jsou uvedeny v Kč za 1 m2 !")
            Vymera.Enabled = True
            Vymera_hodnota.Enabled = True
        End If
    End Sub

    Private Sub Vymera_hodnota_TextChanged(sender As Object, e As EventArgs) Handles Vymera_hodnota.TextChanged
        Stupen_KB_volba.Text = ""
        Srazka_KB_volba.Items.Clear()
        Srazka_KB_volba.Text = ""
        Puvod_dreviny_volba.Text = ""
        Aktualni_cena_pred_poskozenim.Text = 0

        Dim vymera As Integer

        If Integer.TryParse(Vymera_hodnota.Text, vymera) AndAlso vymera >= 0 Then
            ' Base price = per-unit price of the seedling times the area, e.g. 120 per m2 on 50 m2
            ' gives 6,000. Zero is the value the form itself resets the area to.
            If Sazenice_volba.SelectedIndex = 0 Then akt_cena = cena_A
            If Sazenice_volba.SelectedIndex = 1 Then akt_cena = cena_B
            Zakladni_cena.Text = FormatNumber(Math.Round(akt_cena * vymera), 0, , , TriState.True)
        Else
            ' Negative or non-numeric text keeps the previous base price and only shows a warning.
            MsgBox("Smíte zadávat pouze kladná celá čísla !")
        End If
    End Sub
    'volba stupne KB
    Private Sub Stupen_KB_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Stupen_KB_volba.SelectedIndexChanged
        Srazka_KB_volba.Items.Clear()
        Srazka_KB_volba.Text = ""
        Puvod_dreviny_volba.Text = ""
        Aktualni_cena_pred_poskozenim.Text = 0
        ' akt_cena is re-read from the displayed base price, so an area-scaled price carries into
        ' the later steps; the formatted text is converted implicitly.
        akt_cena = Zakladni_cena.Text

        Dim zacatek, konec As Byte
        ' Each KB degree offers its own band of deduction percentages in steps of 10: degree 0
        ' gives 0, 1 gives 10-20, 2 gives 30-50, 3 gives 60-80 and 4 gives 90-100.
        Select Case Stupen_KB_volba.SelectedIndex
            Case 0
                zacatek = 0
                konec = 0
            Case 1
                zacatek = 1
                konec = 2
            Case 2
                zacatek = 3
                konec = 5
            Case 3
                zacatek = 6
                konec = 8
            Case 4
                zacatek = 9
                konec = 10
        End Select
        For i As Byte = zacatek To konec
            Srazka_KB_volba.Items.Add(i * 10)
        Next
        ' Degree 0 also allows 5 %, which is added after 0 and so becomes the second entry.
        If Stupen_KB_volba.SelectedIndex = 0 Then
            Srazka_KB_volba.Items.Add(5)
        End If
    End Sub
    'volba srazky KB
    Private Sub Srazka_KB_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Srazka_KB_volba.SelectedIndexChanged
        ' A changed deduction clears only the origin and the price before damage; the damage
        ' fields are cleared once an origin is picked again.
        Puvod_dreviny_volba.Text = ""
        Aktualni_cena_pred_poskozenim.Text = 0
    End Sub
    'volba puvodu dreviny a nastaveni aktualni ceny
    Private Sub Puvod_dreviny_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Puvod_dreviny_volba.SelectedIndexChanged
        Klasifikace_poskozeni_volba.Text = ""
        Srazka_poskozeni_volba.Items.Clear()
        Srazka_poskozeni_volba.Text = ""
        Zakladni_cena_poskozeni.Text = 0
        MR_realna_volba.Items.Clear()
        MR_realna_volba.Text = ""
        Vysledna_cena_poskozeni.Text = 0
        Aktualni_cena_po_poskozeni.Text = 0
        ' The price before damage is recomputed here from akt_cena, so any earlier inflation
        ' coefficient no longer applies and is reset to 1.
        koeficient = 1
        'kontrola zda existuje akt cena
        Try
            ' CInt throws on an empty deduction, which sends control to the Catch. Example:
            ' akt_cena 1000 with 20 % gives 800.
            Dim vyslednacena As Integer = akt_cena * (1 - (CInt(Srazka_KB_volba.Text) / 100))

            If Puvod_dreviny_volba.SelectedIndex = 1 Then
                Aktualni_cena_pred_poskozenim.Text = FormatNumber(Math.Round(vyslednacena), 0, , , TriState.True)
            End If
            ' Origin 0 scales the deducted price further by a factor that falls as the KB degree
            ' rises; for example, 800 at degree 1 becomes 240. Because vyslednacena is an Integer,
            ' each product is rounded back to a whole number.
            If Puvod_dreviny_volba.SelectedIndex = 0 Then
                Select Case Stupen_KB_volba.SelectedIndex
                    Case 0
                        vyslednacena = vyslednacena * 0.5
                    Case 1
                        vyslednacena = vyslednacena * 0.3
                    Case 2
                        vyslednacena = vyslednacena * 0.2
                    Case 3
                        vyslednacena = vyslednacena * 0.1
                    Case 4
                        vyslednacena = vyslednacena * 0.02
                End Select
                Aktualni_cena_pred_poskozenim.Text = FormatNumber(Math.Round(vyslednacena), 0, , , TriState.True)
            End If
        Catch

            MsgBox("Nelze vybírat, když nejsou definované hodnoty před touto volbou!")
        End Try

    End Sub
    'volba klasifikace poskozeni
    Private Sub Klasifikace_poskozeni_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Klasifikace_poskozeni_volba.SelectedIndexChanged
        Srazka_poskozeni_volba.Items.Clear()
        Srazka_poskozeni_volba.Text = ""
        Zakladni_cena_poskozeni.Text = 0

        Dim zacatek, konec As Byte
        ' The same percentage bands as the KB degree, applied here to the damage classification.
        Select Case Klasifikace_poskozeni_volba.SelectedIndex
            Case 0
                zacatek = 0
                konec = 0
            Case 1
                zacatek = 1
                konec = 2
            Case 2
                zacatek = 3
                konec = 5
            Case 3
                zacatek = 6
                konec = 8
            Case 4
                zacatek = 9
                konec = 10
        End Select
        For i As Byte = zacatek To konec

            Try
                ' Text was cleared above, so the comparison cannot convert and the Catch adds the
                ' same value. Either way each step from zacatek to konec is added.
                If Srazka_poskozeni_volba.Text <> 100 Then
                    Srazka_poskozeni_volba.Items.Add(i * 10)
                End If
            Catch
                Srazka_poskozeni_volba.Items.Add(i * 10)
            End Try

        Next
        ' Class 0 also offers 5 %, appended after 0.
        If Klasifikace_poskozeni_volba.SelectedIndex = 0 Then
            Srazka_poskozeni_volba.Items.Add(5)
        End If
    End Sub
    'srazka klasifikace
    Private Sub Srazka_poskozeni_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Srazka_poskozeni_volba.SelectedIndexChanged
        MR_realna_volba.Items.Clear()
        MR_realna_volba.Text = ""
        Vysledna_cena_poskozeni.Text = 0
        Aktualni_cena_po_poskozeni.Text = 0
        'kontrola srazek zda vubec nasdtala srazka
        If Srazka_poskozeni_volba.Text = 0 Then
            MsgBox("Srážka dle poškození byla určena ve výši 0%, poškození je tedy 0 Kč a aktuální cena dřeviny po poškození je rovna aktuální ceně dřeviny před poškozením!")
            Zakladni_cena_poskozeni.Text = 0
            Vysledna_cena_poskozeni.Text = 0
            MR_realna_volba.Text = "0"
            Aktualni_cena_po_poskozeni.Text = Aktualni_cena_pred_poskozenim.Text

        End If
        ' Base damage is the price before damage times the deduction; for example, 800 with 30 %
        ' gives 240. The real regeneration choices run from 60 to 100 %.
        If Srazka_poskozeni_volba.Text > 0 Then
            'kalkulace zakdni ceny poskozeni
            Zakladni_cena_poskozeni.Text = FormatNumber(Math.Round(CInt(Aktualni_cena_pred_poskozenim.Text) * (CInt(Srazka_poskozeni_volba.Text) / 100)), 0, , , TriState.True)

            For j As Byte = 6 To 10
                MR_realna_volba.Items.Add(j * 10)
            Next
        End If
    End Sub
    'srazka MR Volba
    Private Sub MR_realna_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MR_realna_volba.SelectedIndexChanged
        ' Regeneration lowers the damage: 240 with 60 % becomes 96, and the price after damage is
        ' 800 - 96 = 704. CInt needs both formatted values to convert back to numbers.
        Vysledna_cena_poskozeni.Text = FormatNumber(Math.Round(CInt(Zakladni_cena_poskozeni.Text) * (1 - (CInt(MR_realna_volba.Text) / 100))), 0, , , TriState.True)
        Aktualni_cena_po_poskozeni.Text = FormatNumber(Math.Round(CInt(Aktualni_cena_pred_poskozenim.Text) - CInt(Vysledna_cena_poskozeni.Text)), 0, , , TriState.True)
    End Sub
    'Proces nacteni aktualni ceny
    Private Sub Koef_vypocet_Click(sender As Object, e As EventArgs) Handles Koef_vypocet.Click
        ' The clipboard is seeded with 1, so if the external program leaves nothing there, a Yes
        ' parses 1 and the price stays as it is.
        My.Computer.Clipboard.SetText(1)
        ' Process.Start returns at once; the Yes/No box below lets the user wait while the program
        ' runs.
        Program = Process.Start("Koeficient inflace.exe")
        If MsgBox("Máte vypočtený koeficient a chcete 'Aktuální cenu' opravit tímto koeficientem?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            Dim novykoeficient As Double
            If Double.TryParse(My.Computer.Clipboard.GetText(), novykoeficient) Then
                ' -- Pasted text can be converted to double
                koeficient = novykoeficient
                ' The coefficient multiplies the price currently shown, so a second Yes scales an
                ' already scaled price; koeficient keeps the latest value for the protocol and the
                ' table.
                Aktualni_cena_pred_poskozenim.Text = FormatNumber(Math.Round(Aktualni_cena_pred_poskozenim.Text * koeficient), 0, , , TriState.True)
                MsgBox("Cena byla upravena koeficientem: " & koeficient)
            Else
                MsgBox("Cena nebyla upravena!")
            End If
        Else
            MsgBox("Cena nebyla upravena!")
        End If
        ' The program is closed after the answer, whether or not the coefficient was used.
        If Program IsNot Nothing AndAlso Not Program.HasExited Then
            Program.Kill()
        End If
    End Sub

    'nastaveni tlacitko pro ulozeni dat do protokolu
    Private Sub Ulozeni_protokolu_Click(sender As Object, e As EventArgs) Handles Ulozeni_protokolu.Click
        ' The dialog can change the working directory, so it is restored at the end to keep the
        ' relative CSV and program paths resolving.
        Dim puvodnicesta As String = My.Computer.FileSystem.CurrentDirectory
        If SaveFileDialog_Protokol.ShowDialog = DialogResult.Cancel Then
            MsgBox("Protokol nebyl uložen!")
        Else
            Try
                ' False overwrites an existing file, and the text is written in the system default
                ' encoding.
                Dim Writer As New StreamWriter(SaveFileDialog_Protokol.FileName, False, System.Text.Encoding.Default)

                Writer.WriteLine("<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.1//EN"" ""http://www.w3.org/TR/xhtml11/DTD/xhtml11.dtd"">")
                Writer.WriteLine("<html xmlns=""http://www.w3.org/1999/xhtml"" >")
                Writer.WriteLine("  <head>")
                Writer.WriteLine("    <title> PROTOKOL O CENĚ POŠKOZENÍ KEŘE / POROSTU </title>")
                Writer.WriteLine("  </head>")
                Writer.WriteLine("<body>")
                Writer.WriteLine("<p> <strong> PROTOKOL O CENĚ POŠKOZENÍ KEŘE / POROSTU </strong> </p>")
                ' The per-m2 note is written under the same condition that enables area input.
                If Porost.Checked And Vek_dreviny_volba.SelectedIndex = 3 Then
                    Writer.WriteLine("<p> <strong> Jelikož jde o porost  a věková katergorie je 5+, veškeré ceny jsou uvedeny v Kč za 1 m2 !!! </strong> </p>")
                End If
                Writer.WriteLine("<p>" & Drevina.Text & ": <strong>" & Drevina_volba.Text & "</strong> </p>")
                Writer.WriteLine("<p>" & Vek_dreviny.Text & ": <strong>" & Vek_dreviny_volba.Text & "</strong> </p>")
                Writer.WriteLine("<p>" & Sazenice.Text & ": <strong>" & Sazenice_volba.Text & "</strong> </p>")
                Writer.WriteLine("<p>" & Vymera.Text & ": <strong>" & Vymera_hodnota.Text & "</strong> </p>")
                Writer.WriteLine("<p>" & Zakladni_cena_Kc.Text & ": <strong>" & Zakladni_cena.Text & "</strong> </p>")
                Writer.WriteLine("<p>" & Stupen_KB.Text & ": <strong>" & Stupen_KB_volba.Text & "</strong> </p>")
                Writer.WriteLine("<p>" & Srazka_KB.Text & ": <strong>" & Srazka_KB_volba.Text & "</strong> </p>")
                Writer.WriteLine("<p>" & Puvod_dreviny.Text & ": <strong>" & Puvod_dreviny_volba.Text & "</strong> </p>")
                ' The coefficient and the two regeneration rates get fixed captions here; the
                ' other rows pair a label's text with its field.
                Writer.WriteLine("<p>" & "Koeficient inflace/deflace: <strong>" & koeficient & "</strong> </p>")
                Writer.WriteLine("<p>" & Aktualni_cena_Kc_pred_poskozenim.Text & ": <strong>" & Aktualni_cena_pred_poskozenim.Text & "</strong> </p>")
                Writer.WriteLine("<p>" & Klasifikace_poskozeni.Text & ": <strong>" & Klasifikace_poskozeni_volba.Text & "</strong> </p>")
                Writer.WriteLine("<p>" & Srazka_poskozeni.Text & ": <strong>" & Srazka_poskozeni_volba.Text & "</strong> </p>")
                Writer.WriteLine("<p>" & Zakladni_cena_poskozeni_Kc.Text & ": <strong>" & Zakladni_cena_poskozeni.Text & "</strong> </p>")
                Writer.WriteLine("<p>" & "Míra regenerace genetická: <strong>" & MR_druhu.Text & "</strong> </p>")
                Writer.WriteLine("<p>" & "Míra regenerace reálná (%): <strong>" & MR_realna_volba.Text & "</strong> </p>")
                Writer.WriteLine("<p> <span style=""background-color: silver; border: solid black 2px"">" & Vysledna_cena_poskozeni_Kc.Text & ": <strong>" & Vysledna_cena_poskozeni.Text & "</strong> </span> </p>")
                Writer.WriteLine("<p>" & Aktualni_cena_Kc_po_poskozeni.Text & ": <strong>" & Aktualni_cena_po_poskozeni.Text & "</strong> </p>")
                Writer.WriteLine("</body>")
                Writer.WriteLine("</html>")

                Writer.Close()
            Catch ex As Exception
                MsgBox("Některá z položek není vyplněná nebo soubor již existuje a je otevřen. Ověřte prosím položky nebo zkuste jiné jméno souboru resp. otevřený soubor uzavřete a zkuste ukládání znovu.")
            End Try
        End If

        My.Computer.FileSystem.CurrentDirectory = puvodnicesta
    End Sub
    'tlacitko pro vlozeni jednotlivych priprvu do tabulky
    Private Sub Vlozeni_tabulka_Click(sender As Object, e As EventArgs) Handles Vlozeni_tabulka.Click
        ' One row holds 17 values, in the order the protocol lists them; Ulozeni_tabulka_Click
        ' reads as many sub-items as the list has columns.
        Dim Vystup_tabulka_radek As New ListViewItem()

        Vystup_tabulka_radek.Text = Drevina_volba.Text
        Vystup_tabulka_radek.SubItems.Add(Vek_dreviny_volba.Text)
        Vystup_tabulka_radek.SubItems.Add(Sazenice_volba.Text)
        Vystup_tabulka_radek.SubItems.Add(Vymera_hodnota.Text)
        ' CInt turns the formatted prices back into numbers, so these fields must hold numeric
        ' text.
        Vystup_tabulka_radek.SubItems.Add(CInt(Zakladni_cena.Text))
        Vystup_tabulka_radek.SubItems.Add(Stupen_KB_volba.Text)
        Vystup_tabulka_radek.SubItems.Add(Srazka_KB_volba.Text)
        Vystup_tabulka_radek.SubItems.Add(Puvod_dreviny_volba.Text)
        Vystup_tabulka_radek.SubItems.Add(koeficient)
        Vystup_tabulka_radek.SubItems.Add(CInt(Aktualni_cena_pred_poskozenim.Text))
        Vystup_tabulka_radek.SubItems.Add(Klasifikace_poskozeni_volba.Text)
        Vystup_tabulka_radek.SubItems.Add(Srazka_poskozeni_volba.Text)
        Vystup_tabulka_radek.SubItems.Add(CInt(Zakladni_cena_poskozeni.Text))
        Vystup_tabulka_radek.SubItems.Add(MR_druhu.Text)
        Vystup_tabulka_radek.SubItems.Add(MR_realna_volba.Text)
        Vystup_tabulka_radek.SubItems.Add(CInt(Vysledna_cena_poskozeni.Text))
        Vystup_tabulka_radek.SubItems.Add(CInt(Aktualni_cena_po_poskozeni.Text))

        Vystup_tabulka.Items.Add(Vystup_tabulka_radek)

    End Sub
    'metoda k vymazani radku tabulky
    Private Sub Vymazani_tabulka_Click(sender As Object, e As EventArgs) Handles Vymazani_tabulka.Click
        ' Pocet_vymazaneho counts removed rows; setting it to 1 for an empty table only suppresses
        ' the second message.
        Dim Pocet_vymazaneho As Byte = 0
        If Vystup_tabulka.Items.Count > 0 Then
            For Each item As ListViewItem In Vystup_tabulka.SelectedItems
                item.Remove()
                Pocet_vymazaneho += 1
            Next
        Else
            MsgBox("V tabulce není žádný vložený řádek!")
            Pocet_vymazaneho = 1
        End If
        If Pocet_vymazaneho = 0 Then
            MsgBox("Nebyl vybrán žádný řádek (klikněte prosím do řádku, který chcete smazat).")
        End If
    End Sub

    Private Sub Ulozeni_tabulka_Click(sender As Object, e As EventArgs) Handles Ulozeni_tabulka.Click
        ' Restored at the end for the same reason as in the protocol save.
        Dim puvodnicesta As String = My.Computer.FileSystem.CurrentDirectory
        If Vystup_tabulka.Items.Count > 0 Then
            If SaveFileDialog_Tabulka.ShowDialog = DialogResult.Cancel Then
                MsgBox("Tabulka nebyla uložena!")
            Else
                Dim Writer As StreamWriter = Nothing
                Try
                    Writer = New StreamWriter(SaveFileDialog_Tabulka.FileName, False, System.Text.Encoding.Default)

                    ' Header row: each column caption is followed by a semicolon, the last one
                    ' included.
                    For i As Byte = 0 To Vystup_tabulka.Columns.Count - 1
                        Writer.Write(Vystup_tabulka.Columns(i).Text & ";")
                    Next
                    Writer.WriteLine()

                    For i As Integer = 0 To Vystup_tabulka.Items.Count - 1
                        ' A row with fewer sub-items than columns throws and lands in the Catch,
                        ' which closes the writer so the file is released.
                        For j As Byte = 0 To Vystup_tabulka.Columns.Count - 1
                            Writer.Write(Vystup_tabulka.Items(i).SubItems(j).Text & ";")
                        Next
                        Writer.WriteLine()
                    Next
                    Writer.Close()
                Catch ex As Exception
                    If Writer IsNot Nothing Then Writer.Close()
                    MsgBox("Soubor již existuje a je otevřen nebo v tabulce chybí hodnota v některém slopuci, zvolte jiné jméno resp. otevřený soubor uzavřete nebo smažte řádek kde chybí hodnota v některém sloupci a zkuste ukládání znovu.")
                End Try
            End If
        Else
            MsgBox("V tabulce není žádný záznam, není co ukládat!")
        End If

        My.Computer.FileSystem.CurrentDirectory = puvodnicesta
    End Sub

    Private Sub Help_Label_MouseHover(sender As Object, e As EventArgs) Handles Help_Label.MouseHover
        ' Explains the A, B and C seedling codes; the tooltip text is set again on every hover.
        Help_ToolTip.SetToolTip(Help_Label, "A - velikost 30-40 cm, kontejner" & vbLf & "B - velikost 40-60 cm, kontejner" & vbLf & "C - velikost 60-80 cm, kontejner")
    End Sub
End Class
