''' <summary>
''' Drives the shrub valuation form Listnate_kere_bobr through its chain of choices and checks the
''' prices, messages, protocol and table it produces. The chain runs from species, age and seedling
''' to KB grade, deduction and origin, then to damage class, deduction and real regeneration. Cena,
''' Cena_kere and Cely_vypocet_porostu set the combo boxes in the order the form needs, because each
''' choice fills the list of the next. A Dialogy instance answers and records any message box a step
''' raises. Saving the protocol and table and reading the helper's coefficient come from the Testy
''' module.
''' </summary>
Public Class ListnateKereTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit constructs the class anew for each test, so every test works on its own form, which
    ''' Dispose releases afterwards.
    ''' </summary>
    ReadOnly Okno As New Listnate_kere.Listnate_kere_bobr()

    Sub New()
        Okno.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Okno.Dispose()
    End Sub

    ''' <summary>
    ''' The order matters because each selection fills the list the next one picks from. An index
    ''' past a list that is not yet filled would throw.
    ''' </summary>
    Private Sub Cena(drevina As Integer, vek As Integer, sazenice As Integer)
        Okno.Drevina_volba.SelectedIndex = drevina
        Okno.Vek_dreviny_volba.SelectedIndex = vek
        Okno.Sazenice_volba.SelectedIndex = sazenice
    End Sub

    ''' <summary>Keře středně rychle rostoucí, 5(6), seedling B (480 Kč), KB 2 with 20 %, planted.</summary>
    Private Sub Cena_kere()
        ' Seedling B costs 480 Kč. Grade index 1 with its second deduction, 20 %, and planted
        ' origin gives 480 × 0.8 = 384, the price before damage that
        ' Valuation_runs_the_whole_chain checks.
        Cena(1, 3, 1)
        Okno.Stupen_KB_volba.SelectedIndex = 1
        Okno.Srazka_KB_volba.SelectedIndex = 1
        Okno.Puvod_dreviny_volba.SelectedIndex = 1
    End Sub

    ''' <summary>A stand of age 5+, seedling B (110 Kč per m2) on 50 m2, KB 1 with 0 %,
    ''' spontaneous, damage 3 with 30 %, real regeneration 80 %.</summary>
    Private Sub Cely_vypocet_porostu()
        ' Porost is checked first, since it swaps the species list to stands and clears the later
        ' choices.
        Okno.Porost.Checked = True
        Cena(0, 3, 1)
        ' The area is typed once the age is 5+, because prices are then per m2: 50 × 110 gives the
        ' 5,500 basic price. Spontaneous origin at grade index 0 with 0 % then halves it to 2,750.
        Okno.Vymera_hodnota.Text = "50"
        Okno.Stupen_KB_volba.SelectedIndex = 0
        Okno.Srazka_KB_volba.SelectedIndex = 0
        Okno.Puvod_dreviny_volba.SelectedIndex = 0
        ' Class 3 with 30 % gives 2,750 × 0.3 = 825. Real regeneration of 80 % leaves 825 × 0.2 =
        ' 165 as the final damage, so 2,750 − 165 = 2,585 remains.
        Okno.Klasifikace_poskozeni_volba.SelectedIndex = 2
        Okno.Srazka_poskozeni_volba.SelectedIndex = 0
        Okno.MR_realna_volba.SelectedIndex = 2
    End Sub

    <Fact>
    Sub Start_lists_single_shrubs_and_Porost_switches_to_stands_and_back()
        Assert.Equal({"Keře pomalu rostoucí", "Keře středně rychle rostoucí", "Keře rychle rostoucí", "Keře trnité"}, Okno.Drevina_volba.Items.Cast(Of String))
        ' Single-shrub choices are made first, so the switch to stands can be seen to clear them.
        Cena(1, 7, 0)
        Okno.Porost.Checked = True
        Assert.Equal({"Keřový porost pomalu rostoucí", "Keřový porost středně rychle rostoucí", "Keřový porost rychle rostoucí"}, Okno.Drevina_volba.Items.Cast(Of String))
        For Each volba In {Okno.Drevina_volba, Okno.Vek_dreviny_volba, Okno.Sazenice_volba}
            Assert.Equal("", volba.Text)
        Next
        ' Ages stay empty until a stand category is chosen again.
        Assert.Empty(Okno.Vek_dreviny_volba.Items)
        Okno.Drevina_volba.SelectedIndex = 2
        Assert.Equal({"2(3)", "3(4)", "4(5)", "5+ (ceny jsou za 1 m2)"}, Okno.Vek_dreviny_volba.Items.Cast(Of String))
        Okno.Vek_dreviny_volba.SelectedIndex = 2
        Assert.Equal({"B", "C"}, Okno.Sazenice_volba.Items.Cast(Of String))
        Okno.Sazenice_volba.SelectedIndex = 1
        Assert.Equal("6,760", Okno.Zakladni_cena.Text)
        ' Unchecking restores the four single categories and empties the seedling list. Single
        ' shrubs then offer eight ages, against four for stands.
        Okno.Porost.Checked = False
        Assert.Equal(4, Okno.Drevina_volba.Items.Count)
        Assert.Empty(Okno.Sazenice_volba.Items)
        Okno.Drevina_volba.SelectedIndex = 2
        Assert.Equal({"2(3)", "3(4)", "4(5)", "5(6)", "6(7)", "7(8)", "8(9)", "9(10)+"}, Okno.Vek_dreviny_volba.Items.Cast(Of String))
    End Sub

    <Fact>
    Sub Valuation_runs_the_whole_chain()
        Using d As New Dialogy()
            Cena_kere()
            ' Each result appears as soon as its choice is made, so the values are checked in the
            ' order the chain fills them.
            Assert.Equal("480", Okno.Zakladni_cena.Text)
            Assert.Equal("vysoká", Okno.MR_druhu.Text)
            Assert.Equal("384", Okno.Aktualni_cena_pred_poskozenim.Text)
            ' 77 matches 384 × 20 % = 76.8, rounded.
            Okno.Klasifikace_poskozeni_volba.SelectedIndex = 1
            Okno.Srazka_poskozeni_volba.SelectedIndex = 1
            Assert.Equal("77", Okno.Zakladni_cena_poskozeni.Text)
            ' High genetic regeneration offers real regeneration from 60 to 100 %. With 60 % the
            ' final damage is 77 × 0.4 = 30.8, shown as 31, and 384 − 31 = 353 remains.
            Assert.Equal({60, 70, 80, 90, 100}, Okno.MR_realna_volba.Items.Cast(Of Integer))
            Okno.MR_realna_volba.SelectedIndex = 0
            Assert.Equal("31", Okno.Vysledna_cena_poskozeni.Text)
            Assert.Equal("353", Okno.Aktualni_cena_po_poskozeni.Text)
            ' Single shrubs raise no dialog and keep the area box disabled, because their price is
            ' per piece.
            Assert.Empty(d.Zpravy)
            Assert.False(Okno.Vymera_hodnota.Enabled)
        End Using
    End Sub

    <Fact>
    Sub Stand_of_age_5_plus_is_priced_by_area_and_the_area_must_be_a_number()
        ' No answers are queued, so only message boxes with a single OK button can be answered. A
        ' question would hit the empty queue and throw.
        Using d As New Dialogy()
            Cely_vypocet_porostu()
            Assert.Equal({"Jelikož jde o porost a věková kategorie je 5+, veškeré ceny jsou uvedeny v Kč za 1 m2 !"}, d.Zpravy)
            Assert.True(Okno.Vymera_hodnota.Enabled)
            Assert.Equal("5,500", Okno.Zakladni_cena.Text)
            Assert.Equal("2,750", Okno.Aktualni_cena_pred_poskozenim.Text)
            Assert.Equal("825", Okno.Zakladni_cena_poskozeni.Text)
            Assert.Equal("165", Okno.Vysledna_cena_poskozeni.Text)
            Assert.Equal("2,585", Okno.Aktualni_cena_po_poskozeni.Text)
            ' The basic price follows the area at once: 60 × 110 = 6,600.
            Okno.Vymera_hodnota.Text = "60"
            Assert.Equal("6,600", Okno.Zakladni_cena.Text)
            ' "5O" holds a letter O and is not a number, so the form warns and resets the price
            ' before damage to 0.
            Okno.Vymera_hodnota.Text = "5O"
            Assert.Equal("Smíte zadávat pouze kladná celá čísla !", d.Zpravy.Last())
            Assert.Equal("0", Okno.Aktualni_cena_pred_poskozenim.Text)
        End Using
    End Sub

    <Fact>
    Sub Protocol_holds_every_value_and_cancel_says_so()
        ' The stand's per-m2 message is answered while the chain is set, before Testy.Protokol
        ' queues its own answers.
        Using d As New Dialogy()
            Cely_vypocet_porostu()
        End Using
        Dim html As String = Testy.Protokol(Okno)
        For Each radek In {"veškeré ceny jsou uvedeny v Kč za 1 m2 !!!", "Kategorie keřů: <strong>Keřový porost pomalu rostoucí<",
                           "kategorie: <strong>5+ (ceny jsou za 1 m2)<", "Sazenice: <strong>B<", "Výměra (m2): <strong>50<",
                           "porostu (Kč): <strong>5,500<", "(KB): <strong>1 - velmi vysoká<", "KB (%): <strong>0<", "porostu: <strong>spontánní<",
                           "deflace: <strong>1<", "před poškozením (Kč): <strong>2,750<", "poškození: <strong>3 - středně těžké<",
                           "poškození (%): <strong>30<", "Primární cena poškození (Kč): <strong>825<", "genetická: <strong>vysoká<",
                           "reálná (%): <strong>80<", "Výsledná cena poškození (Kč): <strong>165<", "po poškození (Kč): <strong>2,585<"}
            Assert.Contains(radek, html)
        Next
    End Sub

    <Fact>
    Sub Table_inserts_deletes_and_saves_rows()
        Using d As New Dialogy()
            Cely_vypocet_porostu()
        End Using
        ' Only one data row is saved, because the second inserted copy is deleted. Every field
        ' ends with ';', and prices are written without the thousands separators the text boxes
        ' show.
        Assert.Equal({"Kategorie keřů;Věk / Věková kategorie;Sazenice;Výměra (m2);Základní cena keře / porostu (Kč);Krajinářská bonita (KB);Srážka dle KB (%);Způsob vzniku keře / porostu;Koef. inflace;Aktuální cena před poškozením (Kč);Klasifikace poškození;Srážka dle poškození (%);Primární cena poškození (Kč);Míra regenerace genetická;Míra regenerace reálná (%);Výsledná cena poškození (Kč);Aktuální cena keře / porostu po poškození (Kč);",
                      "Keřový porost pomalu rostoucí;5+ (ceny jsou za 1 m2);B;50;5500;1 - velmi vysoká;0;spontánní;1;2750;3 - středně těžké;30;825;vysoká;80;165;2585;"}, Testy.Tabulka(Okno))
    End Sub

    <Fact>
    Sub Help_shows_the_seedling_size_tooltip_on_hover()
        ' MouseHover is raised through reflection, and the three tooltip lines are joined by line
        ' feeds.
        Testy.Najet_mysi(Okno.Help_Label)
        Assert.Equal("A - velikost 30-40 cm, kontejner" & vbLf & "B - velikost 40-60 cm, kontejner" & vbLf & "C - velikost 60-80 cm, kontejner", Okno.Help_ToolTip.GetToolTip(Okno.Help_Label))
    End Sub

    <Fact>
    Sub Inflation_coefficient_from_the_helper_scales_the_price_and_is_recorded()
        Cena_kere()
        ' The coefficient scales the planted price of 384 to 384 × 1.25 = 480. Skip(8).Take(2)
        ' picks the coefficient and price-before-damage fields, the ninth and tenth in this form's
        ' table.
        Assert.Equal({"1.25", "480"}, Testy.Koeficient(Okno, 1.25).Skip(8).Take(2))
        Assert.Equal("480", Okno.Aktualni_cena_pred_poskozenim.Text)
        Assert.Contains("Koeficient inflace/deflace: <strong>1.25<", Testy.Protokol(Okno))
    End Sub

    <Fact>
    Sub Planted_keeps_the_price_and_spontaneous_is_scaled_by_the_grade()
        Cena(1, 3, 1)
        ' Each tuple holds a grade index, the planted price and the spontaneous price. The planted
        ' price follows the grade's first deduction. Spontaneous origin keeps a share that shrinks
        ' with the grade: half at index 0 (480 → 240) and 0.2 at index 2 (336 → 67).
        For Each stupen In {(0, "480", "240"), (1, "432", "130"), (2, "336", "67"), (3, "192", "19"), (4, "48", "1")}
            Okno.Stupen_KB_volba.SelectedIndex = stupen.Item1
            Okno.Srazka_KB_volba.SelectedIndex = 0
            Okno.Puvod_dreviny_volba.SelectedIndex = 1
            Assert.Equal(stupen.Item2, Okno.Aktualni_cena_pred_poskozenim.Text)
            Okno.Puvod_dreviny_volba.SelectedIndex = 0
            Assert.Equal(stupen.Item3, Okno.Aktualni_cena_pred_poskozenim.Text)
        Next
    End Sub

    <Fact>
    Sub Zero_damage_deduction_leaves_the_price()
        Cena_kere()
        ' Class index 0 offers only 0 and 5 %. Choosing 0 % raises one informational message,
        ' leaves real regeneration empty and keeps the 384 price.
        Okno.Klasifikace_poskozeni_volba.SelectedIndex = 0
        Assert.Equal({0, 5}, Okno.Srazka_poskozeni_volba.Items.Cast(Of Integer))
        Using d As New Dialogy()
            Okno.Srazka_poskozeni_volba.SelectedIndex = 0
            Assert.StartsWith("Srážka dle poškození byla určena ve výši 0%", d.Zpravy.Single())
        End Using
        Assert.Equal("0", Okno.Vysledna_cena_poskozeni.Text)
        Assert.Equal("384", Okno.Aktualni_cena_po_poskozeni.Text)
        Assert.Empty(Okno.MR_realna_volba.Items)
    End Sub

    <Fact>
    Sub Origin_before_a_KB_deduction_shows_the_error_and_computes_nothing()
        ' The grade is chosen but its deduction is not, so choosing the origin is refused and the
        ' price before damage stays 0.
        Cena(1, 3, 1)
        Okno.Stupen_KB_volba.SelectedIndex = 1
        Using d As New Dialogy()
            Okno.Puvod_dreviny_volba.SelectedIndex = 0
            Assert.Equal({"Nelze vybírat, když nejsou definované hodnoty před touto volbou!"}, d.Zpravy)
        End Using
        Assert.Equal("0", Okno.Aktualni_cena_pred_poskozenim.Text)
    End Sub
End Class
