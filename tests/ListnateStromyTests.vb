''' <summary>
''' Exercises the broadleaf tree valuation form Listnate_stromy_bobr. Species, age and stock set the
''' basic price and the genetic regeneration class. KB grade, deduction and origin give the price
''' before damage, and damage class, deduction and real regeneration give the final damage and the
''' price left after it. Cena and Cena_pred_poskozenim set the combo boxes in the order the form
''' fills them, and Cely_vypocet completes the chain for the protocol and table tests. Dialogy
''' answers and collects message boxes, and Testy supplies saving, table work and the inflation
''' helper.
''' </summary>
Public Class ListnateStromyTests
    Implements IDisposable

    ''' <summary>
    ''' A new form is built for each test, because xUnit constructs the class per test; Dispose
    ''' releases it.
    ''' </summary>
    ReadOnly Okno As New Listnate_stromy.Listnate_stromy_bobr()

    Sub New()
        Okno.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Okno.Dispose()
    End Sub

    ''' <summary>
    ''' Each selection fills the next list, so the order must be kept. An index past an unfilled
    ''' list would throw.
    ''' </summary>
    Private Sub Cena(drevina As Integer, vek As Integer, sazenice As Integer)
        Okno.Drevina_volba.SelectedIndex = drevina
        Okno.Vek_dreviny_volba.SelectedIndex = vek
        Okno.Sazenice_volba.SelectedIndex = sazenice
    End Sub

    ''' <summary>Chooses species, age, stock, KB grade, its first deduction and the origin.</summary>
    Private Sub Cena_pred_poskozenim(drevina As Integer, vek As Integer, sazenice As Integer, kb As Integer, puvod As Integer)
        ' The KB deduction is always the first one in the grade's list, so the grade index alone
        ' decides the deduction.
        Cena(drevina, vek, sazenice)
        Okno.Stupen_KB_volba.SelectedIndex = kb
        Okno.Srazka_KB_volba.SelectedIndex = 0
        Okno.Puvod_dreviny_volba.SelectedIndex = puvod
    End Sub

    ''' <summary>Dub letní, age 7, stock B (920 Kč), KB 3 with 30 %, spontaneous, damage 3 with
    ''' 40 %, real regeneration 50 %.</summary>
    Private Sub Cely_vypocet()
        ' Species 0, age index 2 and stock B give 920 Kč. Grade index 2's 30 % gives 644, and
        ' spontaneous origin keeps a fifth of it, 128.8, shown as 129. Damage of 40 % gives 51.6,
        ' shown as 52. Real regeneration of 50 % halves that to 26, leaving 129 − 26 = 103.
        Cena_pred_poskozenim(0, 2, 1, 2, 0)
        Okno.Klasifikace_poskozeni_volba.SelectedIndex = 2
        Okno.Srazka_poskozeni_volba.SelectedIndex = 1
        Okno.MR_realna_volba.SelectedIndex = 2
    End Sub

    <Fact>
    Sub Start_lists_the_species()
        Assert.Equal(24, Okno.Drevina_volba.Items.Count)
        Assert.Equal("Dub letní (Quercus robur)", Okno.Drevina_volba.Items(0))
    End Sub

    <Fact>
    Sub Valuation_runs_the_whole_chain()
        Using d As New Dialogy()
            Cena(0, 2, 1)
            Assert.Equal("920", Okno.Zakladni_cena.Text)
            Assert.Equal("střední", Okno.MR_druhu.Text)
            Okno.Stupen_KB_volba.SelectedIndex = 2
            ' Grade index 2 offers deductions of 30, 40 and 50 %.
            Assert.Equal({30, 40, 50}, Okno.Srazka_KB_volba.Items.Cast(Of Integer))
            Okno.Srazka_KB_volba.SelectedIndex = 0
            Okno.Puvod_dreviny_volba.SelectedIndex = 0
            Assert.Equal("129", Okno.Aktualni_cena_pred_poskozenim.Text)
            Okno.Klasifikace_poskozeni_volba.SelectedIndex = 2
            Okno.Srazka_poskozeni_volba.SelectedIndex = 1
            Assert.Equal("52", Okno.Zakladni_cena_poskozeni.Text)
            ' The middle genetic class, střední, offers real regeneration of 30 to 50 %.
            Assert.Equal({30, 40, 50}, Okno.MR_realna_volba.Items.Cast(Of Integer))
            Okno.MR_realna_volba.SelectedIndex = 2
            Assert.Equal("26", Okno.Vysledna_cena_poskozeni.Text)
            Assert.Equal("103", Okno.Aktualni_cena_po_poskozeni.Text)
            Assert.Empty(d.Zpravy)
        End Using
    End Sub

    <Fact>
    Sub Protocol_holds_every_value_and_cancel_says_so()
        ' Unlike the stand chain, this chain raises no message, so it runs without a Dialogy.
        Cely_vypocet()
        Dim html As String = Testy.Protokol(Okno)
        For Each radek In {"Dřevina: <strong>Dub letní  <i>(Quercus robur)</i>", "Věk / věková kategorie: <strong>7<",
                           "Sazenice: <strong>B<", "(Kč): <strong>920<", "(KB): <strong>3 - průměrná<", "KB (%): <strong>30<",
                           "dřeviny: <strong>spontánní<", "deflace: <strong>1<", "před poškozením (Kč): <strong>129<",
                           "poškození: <strong>3 - středně těžké<", "poškození (%): <strong>40<", "Primární cena poškození (Kč): <strong>52<",
                           "genetická: <strong>střední<", "reálná (%): <strong>50<", "Výsledná cena poškození (Kč): <strong>26<",
                           "po poškození (Kč): <strong>103<"}
            Assert.Contains(radek, html)
        Next
    End Sub

    <Fact>
    Sub Table_inserts_deletes_and_saves_rows()
        Cely_vypocet()
        ' The tree table has no area column, so each line has 16 fields, one fewer than in the
        ' shrub and fruit forms.
        Assert.Equal({"Dřevina;Věk / Věková kategorie;Sazenice;Základní cena dřeviny (Kč);Krajinářská bonita (KB);Srážka dle KB (%);Způsob vzniku dřeviny;Koef. inflace;Aktuální cena dřeviny před poškozením (Kč);Klasifikace poškození;Srážka dle poškození (%);Primární cena poškození (Kč);Míra regenerace genetická;Míra regenerace reálná (%);Výsledná cena poškození (Kč);Aktuální cena dřeviny po poškození (Kč);",
                      "Dub letní (Quercus robur);7;B;920;3 - průměrná;30;spontánní;1;129;3 - středně těžké;40;52;střední;50;26;103;"}, Testy.Tabulka(Okno))
    End Sub

    <Fact>
    Sub Inflation_coefficient_from_the_helper_scales_the_price_and_is_recorded()
        ' Grade index 0 with planted origin keeps 920, and 920 × 1.5 = 1,380. Without an area
        ' column, the coefficient and price are the eighth and ninth fields, hence Skip(7).
        Cena_pred_poskozenim(0, 2, 1, 0, 1)
        Assert.Equal({"1.5", "1380"}, Testy.Koeficient(Okno, 1.5).Skip(7).Take(2))
        Assert.Equal("1,380", Okno.Aktualni_cena_pred_poskozenim.Text)
        Assert.Contains("Koeficient inflace/deflace: <strong>1.5<", Testy.Protokol(Okno))
    End Sub

    <Fact>
    Sub Help_shows_the_stock_tooltip_on_hover()
        Testy.Najet_mysi(Okno.Help_Label)
        Assert.StartsWith("A - špičák nebo odrostek", Okno.Help_ToolTip.GetToolTip(Okno.Help_Label))
        Assert.Contains("A-zb, B-zb - sazenice se zemním balem", Okno.Help_ToolTip.GetToolTip(Okno.Help_Label))
    End Sub

    <Fact>
    Sub Planted_keeps_the_price_and_spontaneous_is_scaled_by_the_grade()
        Using d As New Dialogy()
            Cena(0, 2, 1)
            ' The planted price follows the grade's first deduction, for example 920 × 0.7 = 644
            ' at index 2. Spontaneous origin keeps 0.5 of it at index 0 (460) and 0.2 at index 2
            ' (129), rounded.
            For Each stupen In {(0, "920", "460"), (1, "828", "248"), (2, "644", "129"), (3, "368", "37"), (4, "92", "2")}
                Okno.Stupen_KB_volba.SelectedIndex = stupen.Item1
                Okno.Srazka_KB_volba.SelectedIndex = 0
                Okno.Puvod_dreviny_volba.SelectedIndex = 1
                Assert.Equal(stupen.Item2, Okno.Aktualni_cena_pred_poskozenim.Text)
                Okno.Puvod_dreviny_volba.SelectedIndex = 0
                Assert.Equal(stupen.Item3, Okno.Aktualni_cena_pred_poskozenim.Text)
            Next
            Assert.Empty(d.Zpravy)
        End Using
    End Sub

    <Fact>
    Sub Damage_classes_4_and_5_are_total_damage()
        Cena_pred_poskozenim(0, 2, 1, 0, 1)
        ' Class indexes 3 and 4 both mean total damage. The deduction becomes 100 with no list to
        ' choose from, primary and final damage equal the 920 price before damage, and 0 remains.
        For Each trida In {3, 4}
            Using d As New Dialogy()
                Okno.Klasifikace_poskozeni_volba.SelectedIndex = trida
                Assert.Equal({"Jde o totální poškození, jehož výše se rovná aktuální ceně dřeviny před poškozením!"}, d.Zpravy)
            End Using
            Assert.Equal("100", Okno.Srazka_poskozeni_volba.Text)
            Assert.Empty(Okno.Srazka_poskozeni_volba.Items)
            Assert.Equal("920", Okno.Zakladni_cena_poskozeni.Text)
            Assert.Equal("920", Okno.Vysledna_cena_poskozeni.Text)
            Assert.Equal("0", Okno.Aktualni_cena_po_poskozeni.Text)
        Next
    End Sub

    <Fact>
    Sub Zero_damage_deduction_leaves_the_price()
        Cena_pred_poskozenim(0, 2, 1, 0, 1)
        ' Class index 0 offers 0 and 5 %. Choosing 0 % gives exactly one informational message, no
        ' final damage and no real-regeneration choices, and the price stays 920.
        Okno.Klasifikace_poskozeni_volba.SelectedIndex = 0
        Assert.Equal({0, 5}, Okno.Srazka_poskozeni_volba.Items.Cast(Of Integer))
        Using d As New Dialogy()
            Okno.Srazka_poskozeni_volba.SelectedIndex = 0
            Assert.Single(d.Zpravy)
            Assert.StartsWith("Srážka dle poškození byla určena ve výši 0%", d.Zpravy(0))
        End Using
        Assert.Equal("0", Okno.Vysledna_cena_poskozeni.Text)
        Assert.Equal("920", Okno.Aktualni_cena_po_poskozeni.Text)
        Assert.Empty(Okno.MR_realna_volba.Items)
    End Sub

    <Fact>
    Sub Groups_up_to_9_offer_12_ages_and_higher_groups_14()
        ' Species index 12 offers 12 ages ending at 61-80, and index 13 offers 14. The last age
        ' with stock A is compared as a number, 14,550, rather than as formatted text.
        Okno.Drevina_volba.SelectedIndex = 12
        Assert.Equal(12, Okno.Vek_dreviny_volba.Items.Count)
        Assert.Equal("61-80", Okno.Vek_dreviny_volba.Items(11))
        Okno.Drevina_volba.SelectedIndex = 13
        Assert.Equal(14, Okno.Vek_dreviny_volba.Items.Count)
        Okno.Vek_dreviny_volba.SelectedIndex = 13
        Okno.Sazenice_volba.SelectedIndex = 0
        Assert.Equal(14550, CInt(Okno.Zakladni_cena.Text))
    End Sub

    <Fact>
    Sub Groups_8_and_19_override_the_regeneration_class_by_variant()
        ' The species pairs 10/11 and 22/23 get different regeneration classes. The last one
        ' chosen, 23, is nízká, and the rest of the chain shows this by offering real regeneration
        ' of only 0, 10 and 20 %.
        For Each drevina In {(10, "nízká"), (11, "střední"), (22, "vysoká"), (23, "nízká")}
            Okno.Drevina_volba.SelectedIndex = drevina.Item1
            Okno.Vek_dreviny_volba.SelectedIndex = 0
            Assert.Equal(drevina.Item2, Okno.MR_druhu.Text)
        Next
        Okno.Sazenice_volba.SelectedIndex = 0
        Okno.Stupen_KB_volba.SelectedIndex = 0
        Okno.Srazka_KB_volba.SelectedIndex = 0
        Okno.Puvod_dreviny_volba.SelectedIndex = 1
        Okno.Klasifikace_poskozeni_volba.SelectedIndex = 1
        Okno.Srazka_poskozeni_volba.SelectedIndex = 0
        Assert.Equal({0, 10, 20}, Okno.MR_realna_volba.Items.Cast(Of Integer))
    End Sub

    <Fact>
    Sub Origin_before_a_KB_deduction_shows_the_error_and_computes_nothing()
        ' The grade is set without its deduction, so choosing the origin shows the error and the
        ' price stays 0.
        Cena(0, 2, 1)
        Okno.Stupen_KB_volba.SelectedIndex = 2
        Using d As New Dialogy()
            Okno.Puvod_dreviny_volba.SelectedIndex = 1
            Assert.Equal({"Nelze vybírat, když nejsou definované hodnoty před touto volbou!"}, d.Zpravy)
        End Using
        Assert.Equal("0", Okno.Aktualni_cena_pred_poskozenim.Text)
    End Sub
End Class
