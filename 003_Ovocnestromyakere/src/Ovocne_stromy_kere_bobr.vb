' Computes the value of damage to a fruit tree or shrub as the user fills a chain of combo boxes
' on the form. Species come from Seznam0.csv, and the chosen planting form sets vyber, which picks
' the Seznam and Tab files that give the species row, its regeneration rate and a price per age
' group. Each handler clears every field after its own step, so choices must be made top to
' bottom: species, form, age, area, quality level, quality deduction, origin, damage class, damage
' deduction and real regeneration rate. An optional inflation coefficient is read from the
' clipboard after an external program runs. The finished results can be saved as an XHTML
' protocol, or collected as rows in a list view that can be saved as semicolon-separated text.
Imports System.IO

Public Class Ovocne_stromy_kere_bobr
    ''' <summary>
    ''' Handle of the external coefficient program, kept so it can be killed once the user has
    ''' answered.
    ''' </summary>
    Dim Program As System.Diagnostics.Process
    ''' <summary>
    ''' Working price: first the table price for the chosen age, then reloaded from the displayed
    ''' base price when a quality level is picked, and used by the origin step.
    ''' </summary>
    Dim akt_cena As Integer
    ''' <summary>
    ''' jednotkova_cena is the price read from the table, per 1 m2 for raspberry, which the area
    ''' multiplies.
    ''' </summary>
    Dim jednotkova_cena As Integer
    ''' <summary>
    ''' koeficient is the last inflation coefficient, 1 again once the price before damage is
    ''' computed anew. It is written into the protocol and the table.
    ''' </summary>
    Dim koeficient As Double = 1
    ''' <summary>
    ''' Suffix of the Seznam and Tab files for the chosen planting form, set in
    ''' Sazenice_volba_SelectedIndexChanged and read in Vek_dreviny_volba_SelectedIndexChanged.
    ''' </summary>
    Dim vyber As Char

    Private Sub Ovocne_stromy_kere_bobr_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The path is relative to the current directory, which is why both save handlers put the
        ' directory back after their dialogs.
        Dim sr As StreamReader = New StreamReader("PODRB_temp\OSK\Seznam0.csv")
        Dim line As String
        Dim radek() As String
        Do While sr.EndOfStream = False
            line = sr.ReadLine()
            ' The whole line is kept in the hidden list so that the species handler can reach the
            ' other fields by the same index as in Drevina_volba.
            Vyber_dreviny_stinovy.Items.Add(line)
            radek = line.Split(";")
            Drevina_volba.Items.Add(radek(0))
        Loop
        sr.Close()
    End Sub

    Private Sub Drevina_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Drevina_volba.SelectedIndexChanged
        Sazenice_volba.Items.Clear()
        Sazenice_volba.Text = ""
        MR_druhu.Text = ""
        Vek_dreviny_volba.Items.Clear()
        Vek_dreviny_volba.Text = ""
        Vymera.Enabled = False
        Vymera_hodnota.Enabled = False
        Vymera_hodnota.Text = 0
        Zakladni_cena.Text = 0
        akt_cena = 0
        Stupen_KB_volba.Text = ""
        Srazka_KB_volba.Items.Clear()
        Srazka_KB_volba.Text = ""
        Puvod_dreviny_volba.Text = ""
        Aktualni_cena_pred_poskozenim.Text = 0

        Dim slova() As String
        ' Both lists were filled in the same loop, so the selected index of Drevina_volba is also
        ' the row of this species in the hidden list.
        slova = Vyber_dreviny_stinovy.Items.Item(Drevina_volba.SelectedIndex).Split(";")


        ' Fields 1 to 4 hold the planting forms offered for the species, and "0" marks a form that
        ' is not available.
        Dim pole As Byte = 1
        Do
            If slova(pole) <> "0" Then Sazenice_volba.Items.Add(slova(pole))
            pole += 1
        Loop Until pole > 4


        Help_Label.Visible = True
        ' The tooltip only explains tree forms, so the label is hidden for the two shrub entries.
        If Drevina_volba.Text = "Maliník (Rubus) - 1 m2" Or Drevina_volba.Text = "Rybíz, angrešt (Ribes)" Then
            Help_Label.Visible = False
        End If
    End Sub

    Private Sub Sazenice_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Sazenice_volba.SelectedIndexChanged
        Dim posledni As Byte
        Vek_dreviny_volba.Items.Clear()
        Vek_dreviny_volba.Text = "" 'smazani hodnot v dalsich volbach a nastaveni
        ' Only raspberry is priced per square metre, so only here are the area controls enabled;
        ' every other species keeps an area of 0 and is priced per piece.
        If Drevina_volba.Text = "Maliník (Rubus) - 1 m2" Then
            MsgBox("Pozor, u tohoto keře je cena za 1 m2, nikoliv za 1 ks (jako u ostatních) !")
            Vymera.Enabled = True
            Vymera_hodnota.Enabled = True
        End If
        ' posledni is the last index offered from skupina. PK gives all 12 groups, "4" to "61-80".
        ' keř gives "2", "3", "4", "5+", and with posledni 1 only "2" and "3+". vyber picks the
        ' Seznam and Tab files, and PK and VK share table 1.
        Dim skupina() As String = {"4", "5", "6", "7", "8", "9", "10-15", "16-20", "21-30", "31-40", "41-60", "61-80"}
        ' There is no Case Else, so an unknown form text leaves posledni at 0 and vyber as it was,
        ' and only one age group is offered.
        Select Case Sazenice_volba.Text
            Case "PK"
                posledni = 11
                vyber = "1"
            Case "VK"
                posledni = 11
                vyber = "1"
            Case "ČK"
                posledni = 10
                vyber = "2"
                ' The hard-coded SelectedIndex values depend on the row order in Seznam0.csv. Here
                ' posledni 9 offers ten age groups instead of eleven.
                If Drevina_volba.SelectedIndex = 4 Or Drevina_volba.SelectedIndex = 8 Then
                    posledni = 9
                End If
                ' For ČK and Z the first six groups get shifted labels, while the later groups
                ' keep the defaults from the array.
                skupina(0) = "3(4)"
                skupina(1) = "4(5)"
                skupina(2) = "5(6)"
                skupina(3) = "6(7)"
                skupina(4) = "7(8)"
                skupina(5) = "8(9)"
            Case "Z"
                posledni = 9
                vyber = "3"
                If Drevina_volba.SelectedIndex = 1 Or Drevina_volba.SelectedIndex = 4 Or Drevina_volba.SelectedIndex = 8 Then
                    posledni = 8
                End If
                skupina(0) = "2(3)"
                skupina(1) = "3(4)"
                skupina(2) = "4(5)"
                skupina(3) = "5(6)"
                skupina(4) = "6(7)"
                skupina(5) = "7(8)"
            Case "keř"
                posledni = 3
                vyber = "4"
                skupina(0) = "2"
                skupina(1) = "3"
                skupina(2) = "4"
                skupina(3) = "5+"
                If Drevina_volba.SelectedIndex = 3 Then
                    posledni = 1
                    skupina(1) = "3+"
                End If
            Case "stromek"
                posledni = 3
                vyber = "4"
                skupina(0) = "2"
                skupina(1) = "3"
                skupina(2) = "4"
                skupina(3) = "5+"
        End Select

        'naplneni:
        Dim vek As Byte = 0
        ' Adds skupina(0) up to skupina(posledni): PK with posledni 11 gives all twelve groups,
        ' keř with 3 gives four.
        Do
            Vek_dreviny_volba.Items.Add(skupina(vek))
            vek += 1
        Loop Until vek > posledni

    End Sub

    Private Sub Vek_dreviny_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Vek_dreviny_volba.SelectedIndexChanged
        ' cislo_radku is used first as a line counter in the Seznam file and then again as the
        ' loop variable over the Tab file.
        Dim radek_dreviny, cislo_radku As Byte
        Zakladni_cena.Text = 0
        Stupen_KB_volba.Text = ""
        Srazka_KB_volba.Items.Clear()
        Srazka_KB_volba.Text = ""
        Puvod_dreviny_volba.Text = ""
        Aktualni_cena_pred_poskozenim.Text = 0
        'Výběr z věkový skupin podle řádku:
        Dim polozky() As String = {}
        ' radek_dreviny ends as the 1-based line number of the last line whose first field equals
        ' the species name. cislo_radku is a Byte, so a file longer than 255 lines overflows.
        Dim Reader_Seznam As StreamReader = New StreamReader("PODRB_temp\OSK\Seznam" & vyber & ".csv")
        Do While Reader_Seznam.EndOfStream = False
            polozky = Reader_Seznam.ReadLine().Split(";")
            cislo_radku += 1
            If polozky(0) = Drevina_volba.Text Then
                radek_dreviny = cislo_radku
            End If
            ' Currant has one Seznam line but two table rows, so its row is chosen by planting
            ' form: 1 for keř and 2 for stromek.
            If polozky(0) = Drevina_volba.Text And polozky(0) = "Rybíz, angrešt (Ribes)" Then
                If Sazenice_volba.Text = "keř" Then radek_dreviny = 1
                If Sazenice_volba.Text = "stromek" Then radek_dreviny = 2
            End If
        Loop  'tohle končí cyklus a ukládá cislo_radku
        Reader_Seznam.Close()


        Dim Reader_Tab As StreamReader = New StreamReader("PODRB_temp\OSK\Tab" & vyber & ".csv")
        Dim hodnoty(), radek As String
        hodnoty = {}

        For cislo_radku = 1 To radek_dreviny * 2
            radek = Reader_Tab.ReadLine()
            hodnoty = radek.Split(";")

            If cislo_radku = radek_dreviny * 2 Then
                ' Field 0 holds the genetic regeneration rate as one letter; CChar takes its first
                ' character.
                Select Case CChar(hodnoty(0))
                    Case "S"c
                        MR_druhu.Text = "střední"
                    Case "N"c
                        MR_druhu.Text = "nízká"
                    Case "V"c
                        MR_druhu.Text = "vysoká"
                End Select

                ' Field 1 holds an alternative rate, and "0" there means the species has only one,
                ' so no question is asked.
                If hodnoty(1) <> "0" Then
                    Dim alt_mr As String = hodnoty(1)
                    Select Case hodnoty(1)
                        Case "V"
                            alt_mr = "vysoká"
                        Case "S"
                            alt_mr = "střední"
                        Case "N"
                            alt_mr = "nízká"
                    End Select
                    If (MsgBox("U této dřeviny jsou dvě úrovně MR (míry regenerace), výchozí je: " & MR_druhu.Text & ", alternativní je: " & alt_mr & ". Chcete ponechat výchozí?", vbYesNo)) = vbYes Then
                        MsgBox("Použije se výchozí MR (míra rgenerace): " & MR_druhu.Text)
                    Else
                        MR_druhu.Text = alt_mr
                        MsgBox("Použije se alternativní MR (míra rgenerace): " & MR_druhu.Text)
                    End If
                End If
                ' Prices start at field 3, so the third age group (index 2) reads hodnoty(5). A
                ' non-numeric field throws when converted to Integer.
                akt_cena = hodnoty(Vek_dreviny_volba.SelectedIndex + 3)
            End If
        Next
        Reader_Tab.Close()
        ' The unit price is kept apart so that a later change of area can multiply it again
        ' without reading the files.
        jednotkova_cena = akt_cena

        ' Zero decimals with digit grouping, the same format used for every price on the form.
        Zakladni_cena.Text = FormatNumber(akt_cena, 0, , , TriState.True) 'nastavi cenu
    End Sub

    ''' <summary>
    ''' Runs whenever the text changes, including when the species handler resets it to 0, and
    ''' clears the quality and price steps because the base price changes.
    ''' </summary>
    Private Sub Vymera_hodnota_TextChanged(sender As Object, e As EventArgs) Handles Vymera_hodnota.TextChanged
        Stupen_KB_volba.Text = ""
        Srazka_KB_volba.Items.Clear()
        Srazka_KB_volba.Text = ""
        Puvod_dreviny_volba.Text = ""
        Aktualni_cena_pred_poskozenim.Text = 0
        Dim platna_vymera As Integer
        If Integer.TryParse(Vymera_hodnota.Text, platna_vymera) AndAlso platna_vymera >= 0 Then
            ' The table price is per m2 here: 120 × 15 m2 gives 1 800. Zero is the value the form
            ' itself resets the area to.
            Zakladni_cena.Text = FormatNumber(jednotkova_cena * platna_vymera, 0, , , TriState.True)
        Else
            MsgBox("Smíte zadávat pouze kladná celá čísla !")
        End If
    End Sub

    Private Sub Stupen_KB_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Stupen_KB_volba.SelectedIndexChanged
        Srazka_KB_volba.Items.Clear() 'vymaz predchozi zmeny
        Srazka_KB_volba.Text = "" 'vymaz predchozi zmeny
        Puvod_dreviny_volba.Text = "" 'vymaz predchozi zmeny
        Aktualni_cena_pred_poskozenim.Text = 0 'vymaz predchozi zmeny
        ' akt_cena is reloaded from the displayed base price, which already includes the area
        ' multiplication for raspberry. A later change of the area resets this step.
        akt_cena = Zakladni_cena.Text
        Dim zacatek, konec As Byte
        ' Maps the quality level to a range of deductions in tens: level 0 gives 0 (plus the extra
        ' 5), 1 gives 10 and 20, 2 gives 30 to 50, 3 gives 60 to 80, and 4 gives 90 and 100.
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

        'naplneni:
        Dim desitka As Byte
        desitka = zacatek
        Do
            Srazka_KB_volba.Items.Add(desitka * 10)
            desitka += 1
        Loop Until desitka > konec
        If Stupen_KB_volba.SelectedIndex = 0 Then
            Srazka_KB_volba.Items.Add(5) '5% srazka navic, jde o velmi vysokou bonitu
        End If
    End Sub

    ''' <summary>
    ''' Changing the deduction only clears the origin and the price; the price is computed again
    ''' once an origin is chosen.
    ''' </summary>
    Private Sub Srazka_KB_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Srazka_KB_volba.SelectedIndexChanged
        Puvod_dreviny_volba.Text = "" 'vymaz predchozi zmeny
        Aktualni_cena_pred_poskozenim.Text = 0 'vymaz predchozi zmeny

    End Sub

    Private Sub Puvod_dreviny_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Puvod_dreviny_volba.SelectedIndexChanged
        Klasifikace_poskozeni_volba.Text = "" 'vymaz predchozi zmeny
        Srazka_poskozeni_volba.Items.Clear() 'vymaz predchozi zmeny
        Srazka_poskozeni_volba.Text = "" 'vymaz predchozi zmeny
        Zakladni_cena_poskozeni.Text = 0
        MR_realna_volba.Items.Clear() 'smazani predchozi volby
        MR_realna_volba.Text = "" 'smazani predchozi volby
        Vysledna_cena_poskozeni.Text = 0 'vymazani vysledne ceny
        Aktualni_cena_po_poskozeni.Text = 0 'vymazani vysledne ceny
        ' Every new origin choice starts from the price without inflation, so an earlier
        ' coefficient is dropped and must be applied again.
        koeficient = 1 'cena se pocita znovu bez koeficientu
        Try
            Dim vyslednacena As Integer
            ' Applies the quality deduction to the working price: 2 000 with a 20 % deduction
            ' gives 1 600. Assigning the Double to an Integer rounds it. An empty deduction makes
            ' CInt throw, which ends in the Catch message.
            vyslednacena = akt_cena * (1 - (CInt(Srazka_KB_volba.Text) / 100))

            If Puvod_dreviny_volba.SelectedIndex = 1 Then 'ano, průběžná - tj. aktuální cena tj. ta po aplikaci bonitní srážky
                Aktualni_cena_pred_poskozenim.Text = FormatNumber(vyslednacena, 0, , , TriState.True)
            End If

            ' Origin index 0 multiplies again by a factor that falls with the quality level: level
            ' 1 turns 1 600 into 480.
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
                Aktualni_cena_pred_poskozenim.Text = FormatNumber(vyslednacena, 0, , , TriState.True)
            End If

        Catch
            MsgBox("Nelze vybírat, když nejsou definované hodnoty před touto volbou!")
        End Try

    End Sub

    Private Sub Klasifikace_poskozeni_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Klasifikace_poskozeni_volba.SelectedIndexChanged
        Srazka_poskozeni_volba.Items.Clear() 'vymaz predchozi zmeny
        Srazka_poskozeni_volba.Text = "" 'vymaz predchozi zmeny
        Zakladni_cena_poskozeni.Text = 0

        Dim zacatek, konec As Byte
        ' Same mapping of class to deductions in tens as the quality level, with 5 % added for
        ' class 0.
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
                ' Classes 3 and 4 count as total damage, except for currant as a shrub and for
                ' raspberry; the damage then equals the whole price before damage, and nothing
                ' remains after it.
                If Not ((Drevina_volba.Text = "Rybíz, angrešt (Ribes)" And Sazenice_volba.Text = "keř") Or (Drevina_volba.Text = "Maliník (Rubus) - 1 m2")) Then
                    MsgBox("Jde o totální poškození, jehož výše se rovná aktuální ceně dřeviny před poškozením!")
                    Srazka_poskozeni_volba.Text = 100 'poskozeni 100 %
                    MR_realna_volba.Items.Clear()
                    MR_realna_volba.Text = 0 'smazani predchozi volby
                    Zakladni_cena_poskozeni.Text = Aktualni_cena_pred_poskozenim.Text 'nastaveni ceny
                    Vysledna_cena_poskozeni.Text = Zakladni_cena_poskozeni.Text 'aktualni cena je je rozdil, ve vsech pripadech nula
                    Aktualni_cena_po_poskozeni.Text = 0 'vynulovani vysledhe ceny
                End If
            Case 4

                zacatek = 9
                konec = 10
                If Not ((Drevina_volba.Text = "Rybíz, angrešt (Ribes)" And Sazenice_volba.Text = "keř") Or (Drevina_volba.Text = "Maliník (Rubus) - 1 m2")) Then
                    MsgBox("Jde o totální poškození, jehož výše se rovná aktuální ceně dřeviny před poškozením!")
                    Srazka_poskozeni_volba.Text = 100 'poskozeni 100 %
                    MR_realna_volba.Items.Clear()
                    MR_realna_volba.Text = 0 'smazani predchozi volby
                    Zakladni_cena_poskozeni.Text = Aktualni_cena_pred_poskozenim.Text 'nastaveni ceny
                    Vysledna_cena_poskozeni.Text = Zakladni_cena_poskozeni.Text 'aktualni cena je je rozdil, ve vsech pripadech nula
                    Aktualni_cena_po_poskozeni.Text = 0 'vynulovani vysledhe ceny
                End If
        End Select
        ' For currant as a tree with damage class 0 to 2, the genetic regeneration rate is forced
        ' to low, which narrows the real rate options offered later.
        If Drevina_volba.Text = "Rybíz, angrešt (Ribes)" And Sazenice_volba.Text = "stromek" And (Klasifikace_poskozeni_volba.SelectedIndex = 0 Or Klasifikace_poskozeni_volba.SelectedIndex = 1 Or Klasifikace_poskozeni_volba.SelectedIndex = 2) Then MR_druhu.Text = "nízká"
        'naplneni:
        Dim desitka As Byte
        desitka = zacatek
        Do
            Try
                ' When the text is empty it cannot be converted to a number, so the comparison
                ' throws and the Catch adds the option. When total damage has set the text to 100,
                ' no options are added.
                If Srazka_poskozeni_volba.Text <> 100 Then 'pokud to je totalni vyrubu tak uz se nezobrazi ani jako moznost ale if na tohle jsem nenasel
                    Srazka_poskozeni_volba.Items.Add(desitka * 10)
                End If
            Catch
                Srazka_poskozeni_volba.Items.Add(desitka * 10)
            End Try
            desitka += 1
        Loop Until desitka > konec
        If Klasifikace_poskozeni_volba.SelectedIndex = 0 Then
            Srazka_poskozeni_volba.Items.Add(5)
        End If

    End Sub

    Private Sub Srazka_poskozeni_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Srazka_poskozeni_volba.SelectedIndexChanged
        MR_realna_volba.Items.Clear() 'smazani predchozi volby
        MR_realna_volba.Text = "" 'smazani predchozi volby
        Vysledna_cena_poskozeni.Text = 0 'vymazani vysledne ceny
        Aktualni_cena_po_poskozeni.Text = 0 'vymazani vysledne ceny
        ' A 0 % deduction means no damage: the price after damage equals the price before, and no
        ' real regeneration rate is offered.
        If Srazka_poskozeni_volba.Text = 0 Then
            MsgBox("Srážka dle poškození byla určena ve výši 0%, poškození je tedy 0 Kč a aktuální cena dřeviny po poškození je rovna aktuální ceně dřeviny před poškozením!")
            Zakladni_cena_poskozeni.Text = 0
            Vysledna_cena_poskozeni.Text = 0
            MR_realna_volba.Text = "0"
            Aktualni_cena_po_poskozeni.Text = Aktualni_cena_pred_poskozenim.Text
        End If

        If Srazka_poskozeni_volba.Text > 0 Then
            ' Base damage is the price before damage times the deduction: 1 600 at 30 % gives 480.
            Zakladni_cena_poskozeni.Text = FormatNumber(Math.Round(CInt(Aktualni_cena_pred_poskozenim.Text) * (CInt(Srazka_poskozeni_volba.Text) / 100)), 0, , , TriState.True)
            Dim desitka As Byte
            Dim zacatek, konec As Byte
            ' The real rate options depend on the genetic rate: high gives 60 to 100, medium gives
            ' 30 to 50, low gives 0 to 20. Any other text leaves both bounds at 0, so only 0 is
            ' offered.
            Select Case MR_druhu.Text
                Case "vysoká"
                    zacatek = 6
                    konec = 10
                Case "střední"
                    zacatek = 3
                    konec = 5
                Case "nízká"
                    zacatek = 0
                    konec = 2
            End Select
            desitka = zacatek
            Do
                MR_realna_volba.Items.Add(desitka * 10)
                desitka += 1
            Loop Until desitka > konec

        End If
    End Sub


    Private Sub MR_realna_volba_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MR_realna_volba.SelectedIndexChanged
        ' The real regeneration rate lowers the damage: 480 with 40 % gives 288. The price after
        ' damage is then 1 600 − 288 = 1 312.
        Vysledna_cena_poskozeni.Text = FormatNumber(Math.Round(CInt(Zakladni_cena_poskozeni.Text) * (1 - (CInt(MR_realna_volba.Text) / 100))), 0, , , TriState.True)
        Aktualni_cena_po_poskozeni.Text = FormatNumber(Math.Round(CInt(Aktualni_cena_pred_poskozenim.Text) - CInt(Vysledna_cena_poskozeni.Text)), 0, , , TriState.True)
    End Sub

    Private Sub Koef_vypocet_Click(sender As Object, e As EventArgs) Handles Koef_vypocet.Click
        My.Computer.Clipboard.SetText(1) 'vyprazdni clipboard a nastavi koeficient na 1 ve vsech pripadech kdy neni prekopirovano ze saxu - je test pro prenos hodnot)
        ' The file is started by a relative name from the current directory, and the coefficient
        ' is expected on the clipboard when the user answers Yes.
        Program = Process.Start("Koeficient inflace.exe")

        If (MsgBox("Máte vypočtený koeficient a chcete 'Aktuální cenu' opravit tímto koeficientem?", vbYesNo)) = vbYes Then
            ' A failed parse leaves koeficient and the price as they were.
            Dim novy_koeficient As Double
            If Double.TryParse(My.Computer.Clipboard.GetText, novy_koeficient) Then
                koeficient = novy_koeficient
                ' Only the price before damage is scaled, e.g. 1 600 × 1.12 = 1 792; the damage
                ' fields are left as they were and must be chosen again to use it.
                Aktualni_cena_pred_poskozenim.Text = FormatNumber(Math.Round(Aktualni_cena_pred_poskozenim.Text * koeficient, 0), 0, , , TriState.True)
                MsgBox("Cena byla upravena koeficientem: " & koeficient)
            Else
                MsgBox("Cena nebyla upravena!")
            End If
        Else
            MsgBox("Cena nebyla upravena!")
        End If
        'nasledne je treba zdroj ukoncit nebo vybrat volbu jine drveniny a aktualni hodnoty koeficientu a ceny se prenesou a znova nastavi
        If Not Program.HasExited Then Program.Kill()

    End Sub
    Private Sub Ulozeni_protokolu_Click(sender As Object, e As EventArgs) Handles Ulozeni_protokolu.Click
        ' The save dialog can change the current directory, which the relative data paths depend
        ' on, so it is saved here and put back at the end.
        Dim adresar_prace As String = My.Computer.FileSystem.CurrentDirectory
        If SaveFileDialog_Protokol.ShowDialog() = DialogResult.Cancel Then
            MsgBox("Protokol nebyl uložen!")
        Else
            Try
                ' False overwrites an existing file; Encoding.Default writes in the system's
                ' default code page.
                Dim outFile As New StreamWriter(SaveFileDialog_Protokol.FileName, False, System.Text.Encoding.Default)
                outFile.WriteLine("<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.1//EN"" ""http://www.w3.org/TR/xhtml11/DTD/xhtml11.dtd"">")
                outFile.WriteLine("<html xmlns=""http://www.w3.org/1999/xhtml"" >")
                outFile.WriteLine("  <head>")
                outFile.WriteLine("    <title> PROTOKOL O CENĚ POŠKOZENÍ STROMU / KEŘE </title>")
                outFile.WriteLine("  </head>")
                outFile.WriteLine("<body>")
                outFile.WriteLine("<p> <strong> PROTOKOL O CENĚ POŠKOZENÍ STROMU / KEŘE </strong> </p>")
                Dim slova() As String = {"-", "-"}
                ' Splits the species name into its common part and the part in brackets. With no
                ' species chosen, "-" fills both; a name without "(" has no second part, and the
                ' protocol ends in the Catch message.
                If Drevina_volba.Text <> "" Then slova = Drevina_volba.Text.Split("(")
                outFile.WriteLine("<p>" & Drevina.Text & ": <strong>" & slova(0) & " <i>(" & slova(1) & "</i> </strong> </p>")
                outFile.WriteLine("<p>" & Vek_dreviny.Text & ": <strong>" & Vek_dreviny_volba.Text & "</strong> </p>")
                outFile.WriteLine("<p>" & Sazenice.Text & ": <strong>" & Sazenice_volba.Text & "</strong> </p>")
                outFile.WriteLine("<p>" & Vymera.Text & ": <strong>" & Vymera_hodnota.Text & "</strong> </p>")
                outFile.WriteLine("<p>" & Zakladni_cena_Kc.Text & ": <strong>" & Zakladni_cena.Text & "</strong> </p>")
                outFile.WriteLine("<p>" & Stupen_KB.Text & ": <strong>" & Stupen_KB_volba.Text & "</strong> </p>")
                outFile.WriteLine("<p>" & Srazka_KB.Text & ": <strong>" & Srazka_KB_volba.Text & "</strong> </p>")
                outFile.WriteLine("<p>" & Puvod_dreviny.Text & ": <strong>" & Puvod_dreviny_volba.Text & "</strong> </p>")
                ' The coefficient is 1 unless the coefficient step changed it after the last
                ' origin choice.
                outFile.WriteLine("<p>Koeficient inflace/deflace: <strong>" & koeficient & "</strong> </p>")
                outFile.WriteLine("<p>" & Aktualni_cena_Kc_pred_poskozenim.Text & ": <strong>" & Aktualni_cena_pred_poskozenim.Text & "</strong> </p>")
                outFile.WriteLine("<p>" & Klasifikace_poskozeni.Text & ": <strong>" & Klasifikace_poskozeni_volba.Text & "</strong> </p>")
                outFile.WriteLine("<p>" & Srazka_poskozeni.Text & ": <strong>" & Srazka_poskozeni_volba.Text & "</strong> </p>")
                outFile.WriteLine("<p>" & Zakladni_cena_poskozeni_Kc.Text & ": <strong>" & Zakladni_cena_poskozeni.Text & "</strong> </p>")
                outFile.WriteLine("<p>Míra regenerace genetická: <strong>" & MR_druhu.Text & "</strong> </p>")
                outFile.WriteLine("<p>Míra regenerace reálná (%): <strong>" & MR_realna_volba.Text & "</strong> </p>")
                outFile.WriteLine("<p> <span style=""background-color: silver; border: solid black 2px"">" & Vysledna_cena_poskozeni_Kc.Text & ": <strong>" & Vysledna_cena_poskozeni.Text & "</strong> </span> </p>")
                outFile.WriteLine("<p>" & Aktualni_cena_Kc_po_poskozeni.Text & ": <strong>" & Aktualni_cena_po_poskozeni.Text & "</strong> </p>")
                outFile.WriteLine("</body>")
                outFile.WriteLine("</html>")
                outFile.Close()
            Catch ex As Exception
                MsgBox("Některá z položek není vyplněná nebo soubor již existuje a je otevřen. Ověřte prosím položky nebo zkuste jiné jméno souboru resp. otevřený soubor uzavřete a zkuste ukládání znovu.")
            End Try
        End If
        My.Computer.FileSystem.CurrentDirectory = adresar_prace
    End Sub

    Private Sub Vlozeni_tabulka_Click(sender As Object, e As EventArgs) Handles Vlozeni_tabulka.Click
        ' Builds one row with seventeen values, the species name plus sixteen subitems, in the
        ' order of the list view's columns.
        Dim Vystup_tabulka_radek As New ListViewItem

        Vystup_tabulka_radek.Text = Drevina_volba.Text
        Vystup_tabulka_radek.SubItems.Add(Vek_dreviny_volba.Text)
        Vystup_tabulka_radek.SubItems.Add(Sazenice_volba.Text)
        Vystup_tabulka_radek.SubItems.Add(Vymera_hodnota.Text)
        ' CInt needs the price texts to hold numbers, so the row can only be added after the
        ' prices have been computed.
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

    Private Sub Vymazani_tabulka_Click(sender As Object, e As EventArgs) Handles Vymazani_tabulka.Click
        ' Pocet_vymazaneho counts removed rows. Setting it to 1 on an empty list stops the second
        ' message.
        Dim Pocet_vymazaneho As Byte = 0
        If Vystup_tabulka.Items.Count > 0 Then
            ' Only the rows the user selected are removed; with rows present but none selected the
            ' count stays 0.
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
        Dim adresar_prace As String = My.Computer.FileSystem.CurrentDirectory 'při použití uložení souboru se změní aktuální adresář, a i když se to nastaví na začátku na home, tak je možné takto adresář uložit na začátku procedury a nastavit jej také na začátku a po ukládání
        If Vystup_tabulka.Items.Count > 0 Then
            If SaveFileDialog_Tabulka.ShowDialog() = DialogResult.Cancel Then
                MsgBox("Tabulka nebyla uložena!")
            Else
                Dim outFile As StreamWriter = Nothing
                Try
                    outFile = New StreamWriter(SaveFileDialog_Tabulka.FileName, False, System.Text.Encoding.Default)
                    Dim posledni_sloupec, posledni_radek, radek, sloupec As Integer

                    ' Saves a header line of column captions and then one line per row, each value
                    ' followed by ";", so every line ends with a separator.
                    posledni_sloupec = Vystup_tabulka.Columns.Count - 1
                    posledni_radek = Vystup_tabulka.Items.Count - 1
                    For sloupec = 0 To posledni_sloupec
                        outFile.Write(Vystup_tabulka.Columns(sloupec).Text + ";")
                    Next
                    outFile.WriteLine()
                    For radek = 0 To posledni_radek
                        For sloupec = 0 To posledni_sloupec
                            ' Each row must have a subitem for every column; a shorter row throws
                            ' and ends in the Catch message.
                            outFile.Write(Vystup_tabulka.Items(radek).SubItems(sloupec).Text + ";")
                        Next
                        outFile.WriteLine()
                    Next
                    outFile.Close()
                Catch ex As Exception
                    ' The writer is closed here as well, so a failed save does not leave the file
                    ' open.
                    If outFile IsNot Nothing Then outFile.Close()
                    MsgBox("Soubor již existuje a je otevřen nebo v tabulce chybí hodnota v některém slopuci, zvolte jiné jméno resp. otevřený soubor uzavřete nebo smažte řádek kde chybí hodnota v některém sloupci a zkuste ukládání znovu.")
                End Try
            End If
        Else
            MsgBox("V tabulce není žádný záznam, není co ukládat!")
        End If
        My.Computer.FileSystem.CurrentDirectory = adresar_prace

    End Sub

    Private Sub Help_Label_MouseHover(sender As Object, e As EventArgs) Handles Help_Label.MouseHover
        ' Chr(10) breaks the tooltip into one line per abbreviation of a tree form.
        Help_ToolTip.SetToolTip(Help_Label, "PK, VK - polokmen, vysokokmen" & Chr(10) & "ČK - čtvrtkmen" & Chr(10) & "Z - zákrsek")
    End Sub
End Class
