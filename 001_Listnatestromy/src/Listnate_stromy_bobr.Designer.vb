<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Listnate_stromy_bobr
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Vypocet_aktualni_ceny = New System.Windows.Forms.GroupBox()
        Me.Help_Label = New System.Windows.Forms.Label()
        Me.Koef_vypocet = New System.Windows.Forms.Button()
        Me.Aktualni_cena_Kc_po_poskozeni = New System.Windows.Forms.Label()
        Me.Uprava_zakladni_ceny_poskozeni = New System.Windows.Forms.Label()
        Me.Aktualni_cena_po_poskozeni = New System.Windows.Forms.TextBox()
        Me.Vysledna_cena_poskozeni = New System.Windows.Forms.TextBox()
        Me.Zakladni_cena_poskozeni = New System.Windows.Forms.TextBox()
        Me.MR_realna_volba = New System.Windows.Forms.ComboBox()
        Me.Srazka_poskozeni_volba = New System.Windows.Forms.ComboBox()
        Me.Srazka_poskozeni = New System.Windows.Forms.Label()
        Me.Klasifikace_poskozeni_volba = New System.Windows.Forms.ComboBox()
        Me.Klasifikace_poskozeni = New System.Windows.Forms.Label()
        Me.Vypocet_primeho_poskozeni = New System.Windows.Forms.Label()
        Me.Aktualni_cena_pred_poskozenim = New System.Windows.Forms.TextBox()
        Me.Puvod_dreviny_volba = New System.Windows.Forms.ComboBox()
        Me.Puvod_dreviny = New System.Windows.Forms.Label()
        Me.Srazka_KB_volba = New System.Windows.Forms.ComboBox()
        Me.Srazka_KB = New System.Windows.Forms.Label()
        Me.Stupen_KB = New System.Windows.Forms.Label()
        Me.Stupen_KB_volba = New System.Windows.Forms.ComboBox()
        Me.Uprava_zakladni_ceny = New System.Windows.Forms.Label()
        Me.Vek_dreviny_volba = New System.Windows.Forms.ComboBox()
        Me.Vek_dreviny = New System.Windows.Forms.Label()
        Me.Sazenice_volba = New System.Windows.Forms.ComboBox()
        Me.Vyber_dreviny_stinovy = New System.Windows.Forms.ComboBox()
        Me.Zakladni_cena = New System.Windows.Forms.TextBox()
        Me.Vysledna_cena_poskozeni_Kc = New System.Windows.Forms.Label()
        Me.Zakladni_cena_poskozeni_Kc = New System.Windows.Forms.Label()
        Me.Aktualni_cena_Kc_pred_poskozenim = New System.Windows.Forms.Label()
        Me.Zakladni_cena_Kc = New System.Windows.Forms.Label()
        Me.Sazenice = New System.Windows.Forms.Label()
        Me.MR_druhu = New System.Windows.Forms.TextBox()
        Me.Mira_regenerace = New System.Windows.Forms.Label()
        Me.Drevina = New System.Windows.Forms.Label()
        Me.Drevina_volba = New System.Windows.Forms.ComboBox()
        Me.Vystup_protokol_kalkulace = New System.Windows.Forms.GroupBox()
        Me.Ulozeni_tabulka = New System.Windows.Forms.Button()
        Me.Vymazani_tabulka = New System.Windows.Forms.Button()
        Me.Vlozeni_tabulka = New System.Windows.Forms.Button()
        Me.Ulozeni_protokolu = New System.Windows.Forms.Button()
        Me.SaveFileDialog_Protokol = New System.Windows.Forms.SaveFileDialog()
        Me.Vystup_tabulka = New System.Windows.Forms.ListView()
        Me.Drevina_tabulka = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Vek_tabulka = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Sazenice_tabulka = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Zakladni_cena__tabulka = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.KB_tabulka = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Srazka_KB_tabulka = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Puvod_dreviny_tabulka = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Koef_inflace_tabulka = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Aktualni_cena_tabulka = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Klasifikace_poskozeni_tabulka = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Srazka_poskozeni_tabulka = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Zakladni_cena_poskozeni_tabulka = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MRD_tabulka = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MRR_tabulka = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Vysledna_vyse_poskozeni_tabulka = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Aktualni_cena_po_poskozeni_tabulka = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SaveFileDialog_Tabulka = New System.Windows.Forms.SaveFileDialog()
        Me.Help_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Vypocet_aktualni_ceny.SuspendLayout()
        Me.Vystup_protokol_kalkulace.SuspendLayout()
        Me.SuspendLayout()
        '
        'Vypocet_aktualni_ceny
        '
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Help_Label)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Koef_vypocet)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Aktualni_cena_Kc_po_poskozeni)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Uprava_zakladni_ceny_poskozeni)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Aktualni_cena_po_poskozeni)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Vysledna_cena_poskozeni)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Zakladni_cena_poskozeni)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.MR_realna_volba)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Srazka_poskozeni_volba)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Srazka_poskozeni)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Klasifikace_poskozeni_volba)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Klasifikace_poskozeni)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Vypocet_primeho_poskozeni)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Aktualni_cena_pred_poskozenim)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Puvod_dreviny_volba)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Puvod_dreviny)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Srazka_KB_volba)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Srazka_KB)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Stupen_KB)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Stupen_KB_volba)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Uprava_zakladni_ceny)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Vek_dreviny_volba)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Vek_dreviny)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Sazenice_volba)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Vyber_dreviny_stinovy)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Zakladni_cena)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Vysledna_cena_poskozeni_Kc)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Zakladni_cena_poskozeni_Kc)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Aktualni_cena_Kc_pred_poskozenim)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Zakladni_cena_Kc)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Sazenice)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.MR_druhu)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Mira_regenerace)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Drevina)
        Me.Vypocet_aktualni_ceny.Controls.Add(Me.Drevina_volba)
        Me.Vypocet_aktualni_ceny.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Vypocet_aktualni_ceny.Location = New System.Drawing.Point(13, 4)
        Me.Vypocet_aktualni_ceny.Margin = New System.Windows.Forms.Padding(4)
        Me.Vypocet_aktualni_ceny.Name = "Vypocet_aktualni_ceny"
        Me.Vypocet_aktualni_ceny.Padding = New System.Windows.Forms.Padding(4)
        Me.Vypocet_aktualni_ceny.Size = New System.Drawing.Size(601, 792)
        Me.Vypocet_aktualni_ceny.TabIndex = 0
        Me.Vypocet_aktualni_ceny.TabStop = False
        Me.Vypocet_aktualni_ceny.Text = "Listnaté stromy"
        '
        'Help_Label
        '
        Me.Help_Label.AutoSize = True
        Me.Help_Label.BackColor = System.Drawing.Color.LightYellow
        Me.Help_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Help_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Help_Label.Location = New System.Drawing.Point(242, 122)
        Me.Help_Label.Name = "Help_Label"
        Me.Help_Label.Size = New System.Drawing.Size(19, 19)
        Me.Help_Label.TabIndex = 32
        Me.Help_Label.Text = "?"
        '
        'Koef_vypocet
        '
        Me.Koef_vypocet.BackColor = System.Drawing.Color.LightGray
        Me.Koef_vypocet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Koef_vypocet.Location = New System.Drawing.Point(318, 342)
        Me.Koef_vypocet.Name = "Koef_vypocet"
        Me.Koef_vypocet.Size = New System.Drawing.Size(113, 27)
        Me.Koef_vypocet.TabIndex = 30
        Me.Koef_vypocet.Text = "koef. inflace"
        Me.Koef_vypocet.UseVisualStyleBackColor = False
        '
        'Aktualni_cena_Kc_po_poskozeni
        '
        Me.Aktualni_cena_Kc_po_poskozeni.AutoSize = True
        Me.Aktualni_cena_Kc_po_poskozeni.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Aktualni_cena_Kc_po_poskozeni.Location = New System.Drawing.Point(24, 747)
        Me.Aktualni_cena_Kc_po_poskozeni.Name = "Aktualni_cena_Kc_po_poskozeni"
        Me.Aktualni_cena_Kc_po_poskozeni.Size = New System.Drawing.Size(261, 17)
        Me.Aktualni_cena_Kc_po_poskozeni.TabIndex = 29
        Me.Aktualni_cena_Kc_po_poskozeni.Text = "Aktuální cena dřeviny po poškození (Kč)"
        '
        'Uprava_zakladni_ceny_poskozeni
        '
        Me.Uprava_zakladni_ceny_poskozeni.AutoSize = True
        Me.Uprava_zakladni_ceny_poskozeni.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Uprava_zakladni_ceny_poskozeni.Location = New System.Drawing.Point(7, 554)
        Me.Uprava_zakladni_ceny_poskozeni.Name = "Uprava_zakladni_ceny_poskozeni"
        Me.Uprava_zakladni_ceny_poskozeni.Size = New System.Drawing.Size(162, 13)
        Me.Uprava_zakladni_ceny_poskozeni.TabIndex = 28
        Me.Uprava_zakladni_ceny_poskozeni.Text = "Úprava primární ceny poškození"
        '
        'Aktualni_cena_po_poskozeni
        '
        Me.Aktualni_cena_po_poskozeni.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Aktualni_cena_po_poskozeni.Location = New System.Drawing.Point(441, 744)
        Me.Aktualni_cena_po_poskozeni.Name = "Aktualni_cena_po_poskozeni"
        Me.Aktualni_cena_po_poskozeni.Size = New System.Drawing.Size(120, 23)
        Me.Aktualni_cena_po_poskozeni.TabIndex = 27
        Me.Aktualni_cena_po_poskozeni.Text = "0"
        Me.Aktualni_cena_po_poskozeni.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Vysledna_cena_poskozeni
        '
        Me.Vysledna_cena_poskozeni.BackColor = System.Drawing.Color.Gold
        Me.Vysledna_cena_poskozeni.Location = New System.Drawing.Point(441, 659)
        Me.Vysledna_cena_poskozeni.Name = "Vysledna_cena_poskozeni"
        Me.Vysledna_cena_poskozeni.Size = New System.Drawing.Size(120, 23)
        Me.Vysledna_cena_poskozeni.TabIndex = 27
        Me.Vysledna_cena_poskozeni.Text = "0"
        Me.Vysledna_cena_poskozeni.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Zakladni_cena_poskozeni
        '
        Me.Zakladni_cena_poskozeni.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Zakladni_cena_poskozeni.Location = New System.Drawing.Point(441, 496)
        Me.Zakladni_cena_poskozeni.Name = "Zakladni_cena_poskozeni"
        Me.Zakladni_cena_poskozeni.Size = New System.Drawing.Size(120, 23)
        Me.Zakladni_cena_poskozeni.TabIndex = 27
        Me.Zakladni_cena_poskozeni.Text = "0"
        Me.Zakladni_cena_poskozeni.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MR_realna_volba
        '
        Me.MR_realna_volba.BackColor = System.Drawing.Color.NavajoWhite
        Me.MR_realna_volba.FormattingEnabled = True
        Me.MR_realna_volba.Location = New System.Drawing.Point(441, 582)
        Me.MR_realna_volba.Name = "MR_realna_volba"
        Me.MR_realna_volba.Size = New System.Drawing.Size(121, 24)
        Me.MR_realna_volba.TabIndex = 26
        '
        'Srazka_poskozeni_volba
        '
        Me.Srazka_poskozeni_volba.BackColor = System.Drawing.Color.NavajoWhite
        Me.Srazka_poskozeni_volba.FormattingEnabled = True
        Me.Srazka_poskozeni_volba.Location = New System.Drawing.Point(273, 452)
        Me.Srazka_poskozeni_volba.Name = "Srazka_poskozeni_volba"
        Me.Srazka_poskozeni_volba.Size = New System.Drawing.Size(289, 24)
        Me.Srazka_poskozeni_volba.TabIndex = 26
        '
        'Srazka_poskozeni
        '
        Me.Srazka_poskozeni.AutoSize = True
        Me.Srazka_poskozeni.Location = New System.Drawing.Point(24, 455)
        Me.Srazka_poskozeni.Name = "Srazka_poskozeni"
        Me.Srazka_poskozeni.Size = New System.Drawing.Size(169, 17)
        Me.Srazka_poskozeni.TabIndex = 25
        Me.Srazka_poskozeni.Text = "Srážka dle poškození (%)"
        '
        'Klasifikace_poskozeni_volba
        '
        Me.Klasifikace_poskozeni_volba.BackColor = System.Drawing.Color.NavajoWhite
        Me.Klasifikace_poskozeni_volba.FormattingEnabled = True
        Me.Klasifikace_poskozeni_volba.Items.AddRange(New Object() {"1 - žádné", "2 - lehké", "3 - středně těžké", "4 - těžké", "5 - velmi těžké"})
        Me.Klasifikace_poskozeni_volba.Location = New System.Drawing.Point(273, 418)
        Me.Klasifikace_poskozeni_volba.Name = "Klasifikace_poskozeni_volba"
        Me.Klasifikace_poskozeni_volba.Size = New System.Drawing.Size(289, 24)
        Me.Klasifikace_poskozeni_volba.TabIndex = 24
        '
        'Klasifikace_poskozeni
        '
        Me.Klasifikace_poskozeni.AutoSize = True
        Me.Klasifikace_poskozeni.Location = New System.Drawing.Point(24, 421)
        Me.Klasifikace_poskozeni.Name = "Klasifikace_poskozeni"
        Me.Klasifikace_poskozeni.Size = New System.Drawing.Size(143, 17)
        Me.Klasifikace_poskozeni.TabIndex = 23
        Me.Klasifikace_poskozeni.Text = "Klasifikace poškození"
        '
        'Vypocet_primeho_poskozeni
        '
        Me.Vypocet_primeho_poskozeni.AutoSize = True
        Me.Vypocet_primeho_poskozeni.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Vypocet_primeho_poskozeni.Location = New System.Drawing.Point(7, 398)
        Me.Vypocet_primeho_poskozeni.Name = "Vypocet_primeho_poskozeni"
        Me.Vypocet_primeho_poskozeni.Size = New System.Drawing.Size(231, 13)
        Me.Vypocet_primeho_poskozeni.TabIndex = 22
        Me.Vypocet_primeho_poskozeni.Text = "Výpočet ceny přímého / nepřímého poškození"
        '
        'Aktualni_cena_pred_poskozenim
        '
        Me.Aktualni_cena_pred_poskozenim.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Aktualni_cena_pred_poskozenim.Location = New System.Drawing.Point(441, 344)
        Me.Aktualni_cena_pred_poskozenim.Name = "Aktualni_cena_pred_poskozenim"
        Me.Aktualni_cena_pred_poskozenim.Size = New System.Drawing.Size(120, 23)
        Me.Aktualni_cena_pred_poskozenim.TabIndex = 21
        Me.Aktualni_cena_pred_poskozenim.Text = "0"
        Me.Aktualni_cena_pred_poskozenim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Puvod_dreviny_volba
        '
        Me.Puvod_dreviny_volba.BackColor = System.Drawing.Color.NavajoWhite
        Me.Puvod_dreviny_volba.FormattingEnabled = True
        Me.Puvod_dreviny_volba.Items.AddRange(New Object() {"spontánní", "výsadba"})
        Me.Puvod_dreviny_volba.Location = New System.Drawing.Point(273, 301)
        Me.Puvod_dreviny_volba.Name = "Puvod_dreviny_volba"
        Me.Puvod_dreviny_volba.Size = New System.Drawing.Size(289, 24)
        Me.Puvod_dreviny_volba.TabIndex = 20
        '
        'Puvod_dreviny
        '
        Me.Puvod_dreviny.AutoSize = True
        Me.Puvod_dreviny.Location = New System.Drawing.Point(24, 304)
        Me.Puvod_dreviny.Name = "Puvod_dreviny"
        Me.Puvod_dreviny.Size = New System.Drawing.Size(150, 17)
        Me.Puvod_dreviny.TabIndex = 19
        Me.Puvod_dreviny.Text = "Způsob vzniku dřeviny"
        '
        'Srazka_KB_volba
        '
        Me.Srazka_KB_volba.BackColor = System.Drawing.Color.NavajoWhite
        Me.Srazka_KB_volba.FormattingEnabled = True
        Me.Srazka_KB_volba.Location = New System.Drawing.Point(273, 267)
        Me.Srazka_KB_volba.Name = "Srazka_KB_volba"
        Me.Srazka_KB_volba.Size = New System.Drawing.Size(289, 24)
        Me.Srazka_KB_volba.TabIndex = 18
        '
        'Srazka_KB
        '
        Me.Srazka_KB.AutoSize = True
        Me.Srazka_KB.Location = New System.Drawing.Point(24, 270)
        Me.Srazka_KB.Name = "Srazka_KB"
        Me.Srazka_KB.Size = New System.Drawing.Size(123, 17)
        Me.Srazka_KB.TabIndex = 17
        Me.Srazka_KB.Text = "Srážka dle KB (%)"
        '
        'Stupen_KB
        '
        Me.Stupen_KB.AutoSize = True
        Me.Stupen_KB.Location = New System.Drawing.Point(24, 236)
        Me.Stupen_KB.Name = "Stupen_KB"
        Me.Stupen_KB.Size = New System.Drawing.Size(154, 17)
        Me.Stupen_KB.TabIndex = 16
        Me.Stupen_KB.Text = "Krajinářská bonita (KB)"
        '
        'Stupen_KB_volba
        '
        Me.Stupen_KB_volba.BackColor = System.Drawing.Color.NavajoWhite
        Me.Stupen_KB_volba.FormattingEnabled = True
        Me.Stupen_KB_volba.Items.AddRange(New Object() {"1 - velmi vysoká", "2 - vysoká", "3 - průměrná", "4 - nízká", "5 - velmi nízká"})
        Me.Stupen_KB_volba.Location = New System.Drawing.Point(273, 233)
        Me.Stupen_KB_volba.Name = "Stupen_KB_volba"
        Me.Stupen_KB_volba.Size = New System.Drawing.Size(289, 24)
        Me.Stupen_KB_volba.TabIndex = 15
        '
        'Uprava_zakladni_ceny
        '
        Me.Uprava_zakladni_ceny.AutoSize = True
        Me.Uprava_zakladni_ceny.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Uprava_zakladni_ceny.Location = New System.Drawing.Point(7, 213)
        Me.Uprava_zakladni_ceny.Name = "Uprava_zakladni_ceny"
        Me.Uprava_zakladni_ceny.Size = New System.Drawing.Size(112, 13)
        Me.Uprava_zakladni_ceny.TabIndex = 14
        Me.Uprava_zakladni_ceny.Text = "Úprava základní ceny"
        '
        'Vek_dreviny_volba
        '
        Me.Vek_dreviny_volba.BackColor = System.Drawing.Color.NavajoWhite
        Me.Vek_dreviny_volba.FormattingEnabled = True
        Me.Vek_dreviny_volba.Location = New System.Drawing.Point(277, 85)
        Me.Vek_dreviny_volba.Name = "Vek_dreviny_volba"
        Me.Vek_dreviny_volba.Size = New System.Drawing.Size(285, 24)
        Me.Vek_dreviny_volba.TabIndex = 13
        '
        'Vek_dreviny
        '
        Me.Vek_dreviny.AutoSize = True
        Me.Vek_dreviny.Location = New System.Drawing.Point(24, 88)
        Me.Vek_dreviny.Name = "Vek_dreviny"
        Me.Vek_dreviny.Size = New System.Drawing.Size(152, 17)
        Me.Vek_dreviny.TabIndex = 12
        Me.Vek_dreviny.Text = "Věk / věková kategorie"
        '
        'Sazenice_volba
        '
        Me.Sazenice_volba.BackColor = System.Drawing.Color.NavajoWhite
        Me.Sazenice_volba.FormattingEnabled = True
        Me.Sazenice_volba.Location = New System.Drawing.Point(277, 119)
        Me.Sazenice_volba.Name = "Sazenice_volba"
        Me.Sazenice_volba.Size = New System.Drawing.Size(285, 24)
        Me.Sazenice_volba.TabIndex = 11
        '
        'Vyber_dreviny_stinovy
        '
        Me.Vyber_dreviny_stinovy.FormattingEnabled = True
        Me.Vyber_dreviny_stinovy.Location = New System.Drawing.Point(277, 15)
        Me.Vyber_dreviny_stinovy.Name = "Vyber_dreviny_stinovy"
        Me.Vyber_dreviny_stinovy.Size = New System.Drawing.Size(285, 24)
        Me.Vyber_dreviny_stinovy.TabIndex = 10
        Me.Vyber_dreviny_stinovy.Text = "... stínový seznam"
        Me.Vyber_dreviny_stinovy.Visible = False
        '
        'Zakladni_cena
        '
        Me.Zakladni_cena.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Zakladni_cena.Location = New System.Drawing.Point(441, 160)
        Me.Zakladni_cena.Name = "Zakladni_cena"
        Me.Zakladni_cena.Size = New System.Drawing.Size(120, 23)
        Me.Zakladni_cena.TabIndex = 9
        Me.Zakladni_cena.Text = "0"
        Me.Zakladni_cena.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Vysledna_cena_poskozeni_Kc
        '
        Me.Vysledna_cena_poskozeni_Kc.AutoSize = True
        Me.Vysledna_cena_poskozeni_Kc.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Vysledna_cena_poskozeni_Kc.Location = New System.Drawing.Point(24, 662)
        Me.Vysledna_cena_poskozeni_Kc.Name = "Vysledna_cena_poskozeni_Kc"
        Me.Vysledna_cena_poskozeni_Kc.Size = New System.Drawing.Size(227, 17)
        Me.Vysledna_cena_poskozeni_Kc.TabIndex = 7
        Me.Vysledna_cena_poskozeni_Kc.Text = "Výsledná cena poškození (Kč)"
        '
        'Zakladni_cena_poskozeni_Kc
        '
        Me.Zakladni_cena_poskozeni_Kc.AutoSize = True
        Me.Zakladni_cena_poskozeni_Kc.Location = New System.Drawing.Point(24, 499)
        Me.Zakladni_cena_poskozeni_Kc.Name = "Zakladni_cena_poskozeni_Kc"
        Me.Zakladni_cena_poskozeni_Kc.Size = New System.Drawing.Size(193, 17)
        Me.Zakladni_cena_poskozeni_Kc.TabIndex = 7
        Me.Zakladni_cena_poskozeni_Kc.Text = "Primární cena poškození (Kč)"
        '
        'Aktualni_cena_Kc_pred_poskozenim
        '
        Me.Aktualni_cena_Kc_pred_poskozenim.AutoSize = True
        Me.Aktualni_cena_Kc_pred_poskozenim.Location = New System.Drawing.Point(24, 347)
        Me.Aktualni_cena_Kc_pred_poskozenim.Name = "Aktualni_cena_Kc_pred_poskozenim"
        Me.Aktualni_cena_Kc_pred_poskozenim.Size = New System.Drawing.Size(285, 17)
        Me.Aktualni_cena_Kc_pred_poskozenim.TabIndex = 7
        Me.Aktualni_cena_Kc_pred_poskozenim.Text = "Aktuální cena dřeviny před poškozením (Kč)"
        '
        'Zakladni_cena_Kc
        '
        Me.Zakladni_cena_Kc.AutoSize = True
        Me.Zakladni_cena_Kc.Location = New System.Drawing.Point(24, 163)
        Me.Zakladni_cena_Kc.Name = "Zakladni_cena_Kc"
        Me.Zakladni_cena_Kc.Size = New System.Drawing.Size(177, 17)
        Me.Zakladni_cena_Kc.TabIndex = 7
        Me.Zakladni_cena_Kc.Text = "Základní cena dřeviny (Kč)"
        '
        'Sazenice
        '
        Me.Sazenice.AutoSize = True
        Me.Sazenice.Location = New System.Drawing.Point(24, 122)
        Me.Sazenice.Name = "Sazenice"
        Me.Sazenice.Size = New System.Drawing.Size(66, 17)
        Me.Sazenice.TabIndex = 5
        Me.Sazenice.Text = "Sazenice"
        '
        'MR_druhu
        '
        Me.MR_druhu.BackColor = System.Drawing.Color.LightGreen
        Me.MR_druhu.Location = New System.Drawing.Point(318, 582)
        Me.MR_druhu.Name = "MR_druhu"
        Me.MR_druhu.Size = New System.Drawing.Size(113, 23)
        Me.MR_druhu.TabIndex = 4
        '
        'Mira_regenerace
        '
        Me.Mira_regenerace.AutoSize = True
        Me.Mira_regenerace.Location = New System.Drawing.Point(24, 585)
        Me.Mira_regenerace.Name = "Mira_regenerace"
        Me.Mira_regenerace.Size = New System.Drawing.Size(255, 17)
        Me.Mira_regenerace.TabIndex = 3
        Me.Mira_regenerace.Text = "Míra regenerace genetická / reálná (%)"
        '
        'Drevina
        '
        Me.Drevina.AutoSize = True
        Me.Drevina.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Drevina.Location = New System.Drawing.Point(24, 54)
        Me.Drevina.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Drevina.Name = "Drevina"
        Me.Drevina.Size = New System.Drawing.Size(57, 17)
        Me.Drevina.TabIndex = 2
        Me.Drevina.Text = "Dřevina"
        '
        'Drevina_volba
        '
        Me.Drevina_volba.BackColor = System.Drawing.Color.NavajoWhite
        Me.Drevina_volba.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Drevina_volba.FormattingEnabled = True
        Me.Drevina_volba.Location = New System.Drawing.Point(277, 50)
        Me.Drevina_volba.Margin = New System.Windows.Forms.Padding(4)
        Me.Drevina_volba.Name = "Drevina_volba"
        Me.Drevina_volba.Size = New System.Drawing.Size(285, 24)
        Me.Drevina_volba.TabIndex = 1
        '
        'Vystup_protokol_kalkulace
        '
        Me.Vystup_protokol_kalkulace.Controls.Add(Me.Ulozeni_tabulka)
        Me.Vystup_protokol_kalkulace.Controls.Add(Me.Vymazani_tabulka)
        Me.Vystup_protokol_kalkulace.Controls.Add(Me.Vlozeni_tabulka)
        Me.Vystup_protokol_kalkulace.Controls.Add(Me.Ulozeni_protokolu)
        Me.Vystup_protokol_kalkulace.Location = New System.Drawing.Point(633, 620)
        Me.Vystup_protokol_kalkulace.Name = "Vystup_protokol_kalkulace"
        Me.Vystup_protokol_kalkulace.Size = New System.Drawing.Size(764, 176)
        Me.Vystup_protokol_kalkulace.TabIndex = 1
        Me.Vystup_protokol_kalkulace.TabStop = False
        Me.Vystup_protokol_kalkulace.Text = "Výstup do protokolu nebo kalkulace"
        '
        'Ulozeni_tabulka
        '
        Me.Ulozeni_tabulka.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Ulozeni_tabulka.Location = New System.Drawing.Point(438, 39)
        Me.Ulozeni_tabulka.Name = "Ulozeni_tabulka"
        Me.Ulozeni_tabulka.Size = New System.Drawing.Size(128, 27)
        Me.Ulozeni_tabulka.TabIndex = 2
        Me.Ulozeni_tabulka.Text = "Uložit do souboru"
        Me.Ulozeni_tabulka.UseVisualStyleBackColor = False
        '
        'Vymazani_tabulka
        '
        Me.Vymazani_tabulka.BackColor = System.Drawing.Color.Lavender
        Me.Vymazani_tabulka.Location = New System.Drawing.Point(288, 39)
        Me.Vymazani_tabulka.Name = "Vymazani_tabulka"
        Me.Vymazani_tabulka.Size = New System.Drawing.Size(128, 27)
        Me.Vymazani_tabulka.TabIndex = 1
        Me.Vymazani_tabulka.Text = "Vymazat řádek"
        Me.Vymazani_tabulka.UseVisualStyleBackColor = False
        '
        'Vlozeni_tabulka
        '
        Me.Vlozeni_tabulka.BackColor = System.Drawing.Color.LavenderBlush
        Me.Vlozeni_tabulka.Location = New System.Drawing.Point(138, 39)
        Me.Vlozeni_tabulka.Name = "Vlozeni_tabulka"
        Me.Vlozeni_tabulka.Size = New System.Drawing.Size(128, 27)
        Me.Vlozeni_tabulka.TabIndex = 1
        Me.Vlozeni_tabulka.Text = "Vložit do tabulky"
        Me.Vlozeni_tabulka.UseVisualStyleBackColor = False
        '
        'Ulozeni_protokolu
        '
        Me.Ulozeni_protokolu.BackColor = System.Drawing.Color.MistyRose
        Me.Ulozeni_protokolu.Location = New System.Drawing.Point(138, 124)
        Me.Ulozeni_protokolu.Name = "Ulozeni_protokolu"
        Me.Ulozeni_protokolu.Size = New System.Drawing.Size(128, 27)
        Me.Ulozeni_protokolu.TabIndex = 0
        Me.Ulozeni_protokolu.Text = "Uložit protokol"
        Me.Ulozeni_protokolu.UseVisualStyleBackColor = False
        '
        'SaveFileDialog_Protokol
        '
        Me.SaveFileDialog_Protokol.DefaultExt = "html"
        Me.SaveFileDialog_Protokol.FileName = "Protokol"
        Me.SaveFileDialog_Protokol.Filter = "Hypertextové soubory (*.html)|*.html"
        '
        'Vystup_tabulka
        '
        Me.Vystup_tabulka.BackColor = System.Drawing.Color.Gainsboro
        Me.Vystup_tabulka.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Drevina_tabulka, Me.Vek_tabulka, Me.Sazenice_tabulka, Me.Zakladni_cena__tabulka, Me.KB_tabulka, Me.Srazka_KB_tabulka, Me.Puvod_dreviny_tabulka, Me.Koef_inflace_tabulka, Me.Aktualni_cena_tabulka, Me.Klasifikace_poskozeni_tabulka, Me.Srazka_poskozeni_tabulka, Me.Zakladni_cena_poskozeni_tabulka, Me.MRD_tabulka, Me.MRR_tabulka, Me.Vysledna_vyse_poskozeni_tabulka, Me.Aktualni_cena_po_poskozeni_tabulka})
        Me.Vystup_tabulka.FullRowSelect = True
        Me.Vystup_tabulka.GridLines = True
        Me.Vystup_tabulka.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.Vystup_tabulka.HideSelection = False
        Me.Vystup_tabulka.Location = New System.Drawing.Point(633, 12)
        Me.Vystup_tabulka.MultiSelect = False
        Me.Vystup_tabulka.Name = "Vystup_tabulka"
        Me.Vystup_tabulka.Size = New System.Drawing.Size(764, 597)
        Me.Vystup_tabulka.TabIndex = 2
        Me.Vystup_tabulka.UseCompatibleStateImageBehavior = False
        Me.Vystup_tabulka.View = System.Windows.Forms.View.Details
        '
        'Drevina_tabulka
        '
        Me.Drevina_tabulka.Text = "Dřevina"
        Me.Drevina_tabulka.Width = 220
        '
        'Vek_tabulka
        '
        Me.Vek_tabulka.Text = "Věk / Věková kategorie"
        Me.Vek_tabulka.Width = 155
        '
        'Sazenice_tabulka
        '
        Me.Sazenice_tabulka.Text = "Sazenice"
        Me.Sazenice_tabulka.Width = 70
        '
        'Zakladni_cena__tabulka
        '
        Me.Zakladni_cena__tabulka.Text = "Základní cena dřeviny (Kč)"
        Me.Zakladni_cena__tabulka.Width = 170
        '
        'KB_tabulka
        '
        Me.KB_tabulka.Text = "Krajinářská bonita (KB)"
        Me.KB_tabulka.Width = 150
        '
        'Srazka_KB_tabulka
        '
        Me.Srazka_KB_tabulka.Text = "Srážka dle KB (%)"
        Me.Srazka_KB_tabulka.Width = 120
        '
        'Puvod_dreviny_tabulka
        '
        Me.Puvod_dreviny_tabulka.Text = "Způsob vzniku dřeviny"
        Me.Puvod_dreviny_tabulka.Width = 145
        '
        'Koef_inflace_tabulka
        '
        Me.Koef_inflace_tabulka.Text = "Koef. inflace"
        Me.Koef_inflace_tabulka.Width = 85
        '
        'Aktualni_cena_tabulka
        '
        Me.Aktualni_cena_tabulka.Text = "Aktuální cena dřeviny před poškozením (Kč)"
        Me.Aktualni_cena_tabulka.Width = 275
        '
        'Klasifikace_poskozeni_tabulka
        '
        Me.Klasifikace_poskozeni_tabulka.Text = "Klasifikace poškození"
        Me.Klasifikace_poskozeni_tabulka.Width = 145
        '
        'Srazka_poskozeni_tabulka
        '
        Me.Srazka_poskozeni_tabulka.Text = "Srážka dle poškození (%)"
        Me.Srazka_poskozeni_tabulka.Width = 165
        '
        'Zakladni_cena_poskozeni_tabulka
        '
        Me.Zakladni_cena_poskozeni_tabulka.Text = "Primární cena poškození (Kč)"
        Me.Zakladni_cena_poskozeni_tabulka.Width = 190
        '
        'MRD_tabulka
        '
        Me.MRD_tabulka.Text = "Míra regenerace genetická"
        Me.MRD_tabulka.Width = 175
        '
        'MRR_tabulka
        '
        Me.MRR_tabulka.Text = "Míra regenerace reálná (%)"
        Me.MRR_tabulka.Width = 175
        '
        'Vysledna_vyse_poskozeni_tabulka
        '
        Me.Vysledna_vyse_poskozeni_tabulka.Text = "Výsledná cena poškození (Kč)"
        Me.Vysledna_vyse_poskozeni_tabulka.Width = 195
        '
        'Aktualni_cena_po_poskozeni_tabulka
        '
        Me.Aktualni_cena_po_poskozeni_tabulka.Text = "Aktuální cena dřeviny po poškození (Kč)"
        Me.Aktualni_cena_po_poskozeni_tabulka.Width = 255
        '
        'SaveFileDialog_Tabulka
        '
        Me.SaveFileDialog_Tabulka.DefaultExt = "csv"
        Me.SaveFileDialog_Tabulka.FileName = "Kalkulace"
        Me.SaveFileDialog_Tabulka.Filter = "CSV soubory oddělené středníkem (*.csv)|*.csv"
        '
        'Help_ToolTip
        '
        Me.Help_ToolTip.AutoPopDelay = 15000
        Me.Help_ToolTip.InitialDelay = 500
        Me.Help_ToolTip.ReshowDelay = 100
        Me.Help_ToolTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Listnate_stromy_bobr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1409, 809)
        Me.Controls.Add(Me.Vystup_tabulka)
        Me.Controls.Add(Me.Vystup_protokol_kalkulace)
        Me.Controls.Add(Me.Vypocet_aktualni_ceny)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Listnate_stromy_bobr"
        Me.Text = "PODRB - Poškození dřevin bobrem"
        Me.Vypocet_aktualni_ceny.ResumeLayout(False)
        Me.Vypocet_aktualni_ceny.PerformLayout()
        Me.Vystup_protokol_kalkulace.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Vypocet_aktualni_ceny As GroupBox
    Friend WithEvents Drevina As Label
    Friend WithEvents Drevina_volba As ComboBox
    Friend WithEvents Sazenice As Label
    Friend WithEvents MR_druhu As TextBox
    Friend WithEvents Mira_regenerace As Label
    Friend WithEvents Zakladni_cena_Kc As Label
    Friend WithEvents Zakladni_cena As TextBox
    Friend WithEvents Vyber_dreviny_stinovy As ComboBox
    Friend WithEvents Sazenice_volba As ComboBox
    Friend WithEvents Vek_dreviny_volba As ComboBox
    Friend WithEvents Vek_dreviny As Label
    Friend WithEvents Stupen_KB As Label
    Friend WithEvents Stupen_KB_volba As ComboBox
    Friend WithEvents Uprava_zakladni_ceny As Label
    Friend WithEvents Srazka_KB As Label
    Friend WithEvents Srazka_KB_volba As ComboBox
    Friend WithEvents Puvod_dreviny As Label
    Friend WithEvents Puvod_dreviny_volba As ComboBox
    Friend WithEvents Aktualni_cena_Kc_pred_poskozenim As Label
    Friend WithEvents Aktualni_cena_pred_poskozenim As TextBox
    Friend WithEvents Vypocet_primeho_poskozeni As Label
    Friend WithEvents Klasifikace_poskozeni_volba As ComboBox
    Friend WithEvents Klasifikace_poskozeni As Label
    Friend WithEvents Srazka_poskozeni_volba As ComboBox
    Friend WithEvents Srazka_poskozeni As Label
    Friend WithEvents Zakladni_cena_poskozeni As TextBox
    Friend WithEvents Zakladni_cena_poskozeni_Kc As Label
    Friend WithEvents Uprava_zakladni_ceny_poskozeni As Label
    Friend WithEvents Vysledna_cena_poskozeni As TextBox
    Friend WithEvents Vysledna_cena_poskozeni_Kc As Label
    Friend WithEvents Aktualni_cena_Kc_po_poskozeni As Label
    Friend WithEvents Aktualni_cena_po_poskozeni As TextBox
    Friend WithEvents MR_realna_volba As ComboBox
    Friend WithEvents Koef_vypocet As Button
    Friend WithEvents Vystup_protokol_kalkulace As GroupBox
    Friend WithEvents Ulozeni_protokolu As Button
    Friend WithEvents SaveFileDialog_Protokol As SaveFileDialog
    Friend WithEvents Vystup_tabulka As ListView
    Friend WithEvents Drevina_tabulka As ColumnHeader
    Friend WithEvents Vek_tabulka As ColumnHeader
    Friend WithEvents Sazenice_tabulka As ColumnHeader
    Friend WithEvents Zakladni_cena__tabulka As ColumnHeader
    Friend WithEvents KB_tabulka As ColumnHeader
    Friend WithEvents Srazka_KB_tabulka As ColumnHeader
    Friend WithEvents Puvod_dreviny_tabulka As ColumnHeader
    Friend WithEvents Koef_inflace_tabulka As ColumnHeader
    Friend WithEvents Aktualni_cena_tabulka As ColumnHeader
    Friend WithEvents Klasifikace_poskozeni_tabulka As ColumnHeader
    Friend WithEvents Srazka_poskozeni_tabulka As ColumnHeader
    Friend WithEvents Zakladni_cena_poskozeni_tabulka As ColumnHeader
    Friend WithEvents MRD_tabulka As ColumnHeader
    Friend WithEvents MRR_tabulka As ColumnHeader
    Friend WithEvents Vysledna_vyse_poskozeni_tabulka As ColumnHeader
    Friend WithEvents Aktualni_cena_po_poskozeni_tabulka As ColumnHeader
    Friend WithEvents Vlozeni_tabulka As Button
    Friend WithEvents Ulozeni_tabulka As Button
    Friend WithEvents SaveFileDialog_Tabulka As SaveFileDialog
    Friend WithEvents Vymazani_tabulka As Button
    Friend WithEvents Help_Label As Label
    Friend WithEvents Help_ToolTip As ToolTip
End Class
