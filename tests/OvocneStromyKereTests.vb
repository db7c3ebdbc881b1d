''' <summary>
''' Tests the fruit tree and shrub valuation form Ovocne_stromy_kere_bobr, where the stock form (PK,
''' VK, ČK, Z) is chosen before the age, because species and form together decide which ages and
''' price table apply. Cena sets species, form and age in that order. Cena_pred_poskozenim sets KB
''' grade, deduction and origin, and Cely_vypocet completes a planted Jabloň chain for the protocol
''' and table tests. Message boxes are answered and recorded by Dialogy, while Testy saves the
''' protocol and table and plays the inflation helper. The special cases are raspberry priced per m2
''' by area, Ribes with its own damage and regeneration rules, and a species whose regeneration
''' level depends on a Yes/No answer.
''' </summary>
Public Class OvocneStromyKereTests
    Implements IDisposable

    ReadOnly Okno As New Ovocne_stromy_a_kere.Ovocne_stromy_kere_bobr()

    Sub New()
        Okno.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Okno.Dispose()
    End Sub

    ''' <summary>
    ''' Form comes before age, because the length of the age list depends on the form; an age index
    ''' chosen too early could be out of range.
    ''' </summary>
    Private Sub Cena(drevina As Integer, sazenice As Integer, vek As Integer)
        Okno.Drevina_volba.SelectedIndex = drevina
        Okno.Sazenice_volba.SelectedIndex = sazenice
        Okno.Vek_dreviny_volba.SelectedIndex = vek
    End Sub

    Private Sub Cena_pred_poskozenim(kb As Integer, srazka As Integer, puvod As Integer)
        Okno.Stupen_KB_volba.SelectedIndex = kb
        Okno.Srazka_KB_volba.SelectedIndex = srazka
        Okno.Puvod_dreviny_volba.SelectedIndex = puvod
    End Sub

    ''' <summary>Jabloň, PK, age 7 (1 560 Kč), KB 3 with 30 %, planted, damage 3 with 40 %,
    ''' real regeneration 30 %.</summary>
    Private Sub Cely_vypocet()
        ' Jabloň PK at age 7 costs 1,560 Kč. Grade index 2's 30 % with planted origin gives 1,092.
        ' Damage of 40 % gives 436.8, shown as 437. Real regeneration of 30 % leaves 437 × 0.7 =
        ' 305.9, shown as 306, and 1,092 − 306 = 786 remains.
        Cena(0, 0, 3)
        Cena_pred_poskozenim(2, 0, 1)
        Okno.Klasifikace_poskozeni_volba.SelectedIndex = 2
        Okno.Srazka_poskozeni_volba.SelectedIndex = 1
        Okno.MR_realna_volba.SelectedIndex = 0
    End Sub

    <Fact>
    Sub Start_lists_the_species()
        Assert.Equal(11, Okno.Drevina_volba.Items.Count)
        Assert.Equal("Maliník (Rubus) - 1 m2", Okno.Drevina_volba.Items(3))
    End Sub

    <Fact>
    Sub Valuation_runs_the_whole_chain()
        Using d As New Dialogy()
            Okno.Drevina_volba.SelectedIndex = 0
            ' Choosing the species fills the form list, and the ages appear only after a form is
            ' chosen.
            Assert.Equal({"PK", "VK", "ČK", "Z"}, Okno.Sazenice_volba.Items.Cast(Of String))
            Okno.Sazenice_volba.SelectedIndex = 0
            Okno.Vek_dreviny_volba.SelectedIndex = 3
            Assert.Equal("1,560", Okno.Zakladni_cena.Text)
            Assert.Equal("střední", Okno.MR_druhu.Text)
            Cena_pred_poskozenim(2, 0, 1)
            Assert.Equal("1,092", Okno.Aktualni_cena_pred_poskozenim.Text)
            Okno.Klasifikace_poskozeni_volba.SelectedIndex = 2
            Okno.Srazka_poskozeni_volba.SelectedIndex = 1
            Assert.Equal("437", Okno.Zakladni_cena_poskozeni.Text)
            ' The middle genetic class offers real regeneration of 30 to 50 %.
            Assert.Equal({30, 40, 50}, Okno.MR_realna_volba.Items.Cast(Of Integer))
            Okno.MR_realna_volba.SelectedIndex = 0
            Assert.Equal("306", Okno.Vysledna_cena_poskozeni.Text)
            Assert.Equal("786", Okno.Aktualni_cena_po_poskozeni.Text)
            Assert.Empty(d.Zpravy)
        End Using
    End Sub

    <Fact>
    Sub Protocol_holds_every_value_and_cancel_says_so()
        Cely_vypocet()
        Dim html As String = Testy.Protokol(Okno)
        ' Species priced per piece record an area of 0, both in the protocol and in the table row.
        For Each radek In {"Dřevina: <strong>Jabloň  <i>(Malus domestica)</i>", "kategorie: <strong>7<", "Sazenice / tvar: <strong>PK<",
                           "Výměra (m2): <strong>0<", "porostu (Kč): <strong>1,560<", "(KB): <strong>3 - průměrná<", "KB (%): <strong>30<",
                           "porostu: <strong>výsadba<", "deflace: <strong>1<", "před poškozením (Kč): <strong>1,092<",
                           "poškození: <strong>3 - středně těžké<", "poškození (%): <strong>40<", "Primární cena poškození (Kč): <strong>437<",
                           "genetická: <strong>střední<", "reálná (%): <strong>30<", "Výsledná cena poškození (Kč): <strong>306<",
                           "po poškození (Kč): <strong>786<"}
            Assert.Contains(radek, html)
        Next
    End Sub

    <Fact>
    Sub Table_inserts_deletes_and_saves_rows()
        Cely_vypocet()
        ' This table keeps the area column, so each line has 17 fields.
        Assert.Equal({"Dřevina;Věk / Věková kategorie;Sazenice / tvar;Výměra (m2);Základní cena dřeviny / porostu (Kč);Krajinářská bonita (KB);Srážka dle KB (%);Způsob vzniku dřeviny / porostu;Koef. inflace;Aktuální cena před poškozením (Kč);Klasifikace poškození;Srážka dle poškození (%);Primární cena poškození (Kč);Míra regenerace genetická;Míra regenerace reálná (%);Výsledná cena poškození (Kč);Aktuální cena dřeviny / porostu po poškození (Kč);",
                      "Jabloň (Malus domestica);7;PK;0;1560;3 - průměrná;30;výsadba;1;1092;3 - středně těžké;40;437;střední;30;306;786;"}, Testy.Tabulka(Okno))
    End Sub

    <Fact>
    Sub Help_shows_the_forms_tooltip_and_is_hidden_for_raspberry_and_Ribes()
        Okno.Drevina_volba.SelectedIndex = 0
        ' The help label is visible for species that have forms and hidden for indexes 3 and 5.
        Assert.True(Okno.Help_Label.Visible)
        Testy.Najet_mysi(Okno.Help_Label)
        Assert.Equal("PK, VK - polokmen, vysokokmen" & vbLf & "ČK - čtvrtkmen" & vbLf & "Z - zákrsek", Okno.Help_ToolTip.GetToolTip(Okno.Help_Label))
        For Each drevina In {3, 5}
            Okno.Drevina_volba.SelectedIndex = drevina
            Assert.False(Okno.Help_Label.Visible)
        Next
    End Sub

    <Fact>
    Sub Inflation_coefficient_from_the_helper_scales_the_price_and_is_recorded()
        Cena(0, 0, 3)
        Cena_pred_poskozenim(2, 0, 1)
        ' 1,092 × 0.5 = 546. With the area column, the coefficient and price are the ninth and
        ' tenth fields, hence Skip(8).
        Assert.Equal({"0.5", "546"}, Testy.Koeficient(Okno, 0.5).Skip(8).Take(2))
        Assert.Equal("546", Okno.Aktualni_cena_pred_poskozenim.Text)
        Assert.Contains("Koeficient inflace/deflace: <strong>0.5<", Testy.Protokol(Okno))
        ' The user closes the helper, and the clipboard holds no number when Yes is answered.
        Dim zavreny_pomocnik As Func(Of String) = Function()
                                                      For Each pomocnik In Testy.Procesy_pomocnika()
                                                          pomocnik.Kill()
                                                          pomocnik.WaitForExit()
                                                      Next
                                                      Clipboard.SetText("koeficient")
                                                      Return "Yes"
                                                  End Function
        ' Only the question needs an answer; the follow-up message has a single OK button.
        Using d As New Dialogy(zavreny_pomocnik)
            Testy.Klikni(Okno, "Koef_vypocet")
            Assert.Equal("Cena nebyla upravena!", d.Zpravy.Last())
        End Using
        ' When the read fails, both the price and the coefficient recorded in the protocol keep
        ' their earlier values.
        Assert.Equal("546", Okno.Aktualni_cena_pred_poskozenim.Text)
        Assert.Contains("Koeficient inflace/deflace: <strong>0.5<", Testy.Protokol(Okno))
    End Sub

    <Fact>
    Sub Each_form_offers_its_ages_and_reads_its_own_table()
        ' Each tuple holds species, form, expected number of ages, the chosen age (always the
        ' last) and its price. Jabloň alone gives 12, 12, 11 and 10 ages for its four forms, so
        ' each form reads its own table.
        For Each volba In {(0, 0, 12, 0, "900"), (0, 1, 12, 11, "6,690"), (0, 2, 11, 10, "4,330"), (0, 3, 10, 9, "2,580"), (1, 2, 9, 8, "2,060"),
                           (4, 1, 10, 9, "3,350"), (4, 2, 9, 8, "1,980"), (8, 0, 10, 9, "3,300"), (8, 1, 9, 8, "1,930")}
            Okno.Drevina_volba.SelectedIndex = volba.Item1
            Okno.Sazenice_volba.SelectedIndex = volba.Item2
            Assert.Equal(volba.Item3, Okno.Vek_dreviny_volba.Items.Count)
            Okno.Vek_dreviny_volba.SelectedIndex = volba.Item4
            Assert.Equal(volba.Item5, Okno.Zakladni_cena.Text)
        Next
        ' The last tuple, species 8 with form 1, leaves nine ages, the last three of which are
        ' ranges.
        Assert.Equal({"2(3)", "3(4)", "4(5)", "5(6)", "6(7)", "7(8)", "10-15", "16-20", "21-30"}, Okno.Vek_dreviny_volba.Items.Cast(Of String))
    End Sub

    <Fact>
    Sub Alternative_regeneration_is_kept_or_taken_by_the_answer()
        ' The answers are taken in order: Yes for the first regeneration question, No for the
        ' second.
        Using d As New Dialogy("Yes", "No")
            ' At its first age, species 7 asks which regeneration level to keep, and Yes keeps the
            ' default vysoká. Changing the age asks again, and No switches to the alternative
            ' střední.
            Cena(7, 0, 0)
            Assert.Equal("vysoká", Okno.MR_druhu.Text)
            Okno.Vek_dreviny_volba.SelectedIndex = 1
            Assert.Equal("střední", Okno.MR_druhu.Text)
            Assert.Equal({"U této dřeviny jsou dvě úrovně MR (míry regenerace), výchozí je: vysoká, alternativní je: střední. Chcete ponechat výchozí?",
                          "Použije se výchozí MR (míra rgenerace): vysoká",
                          "U této dřeviny jsou dvě úrovně MR (míry regenerace), výchozí je: vysoká, alternativní je: střední. Chcete ponechat výchozí?",
                          "Použije se alternativní MR (míra rgenerace): střední"}, d.Zpravy)
        End Using
        Assert.Equal("1,800", Okno.Zakladni_cena.Text)
    End Sub

    <Fact>
    Sub Raspberry_is_priced_per_m2_by_area_and_the_area_must_be_a_number()
        Using d As New Dialogy()
            ' Raspberry offers only ages 2 and 3+, warns that its price is per m2 and enables the
            ' area box. 20 m2 gives 2,200, that is 110 Kč per m2, which spontaneous origin at
            ' grade index 0 halves to 1,100.
            Cena(3, 0, 1)
            Assert.Equal({"2", "3+"}, Okno.Vek_dreviny_volba.Items.Cast(Of String))
            Assert.Equal({"Pozor, u tohoto keře je cena za 1 m2, nikoliv za 1 ks (jako u ostatních) !"}, d.Zpravy)
            Assert.True(Okno.Vymera_hodnota.Enabled)
            Okno.Vymera_hodnota.Text = "20"
            Assert.Equal("2,200", Okno.Zakladni_cena.Text)
            Cena_pred_poskozenim(0, 0, 0)
            Assert.Equal("1,100", Okno.Aktualni_cena_pred_poskozenim.Text)
            Okno.Vymera_hodnota.Text = "30"
            Assert.Equal("3,300", Okno.Zakladni_cena.Text)
            ' A word instead of a number triggers the warning and resets the price before damage
            ' to 0.
            Okno.Vymera_hodnota.Text = "dvacet"
            Assert.Equal("Smíte zadávat pouze kladná celá čísla !", d.Zpravy.Last())
            Assert.Equal("0", Okno.Aktualni_cena_pred_poskozenim.Text)
        End Using
    End Sub

    <Fact>
    Sub Ribes_shrub_escapes_total_damage_and_Ribes_tree_gets_low_regeneration()
        Using d As New Dialogy()
            ' Species 5 with form 0 at age index 3 costs 210. Here class indexes 3 and 4 offer
            ' 60-80 % and 90-100 % instead of total damage, and its high class offers 60-100 %
            ' real regeneration.
            Cena(5, 0, 3)
            Assert.Equal("210", Okno.Zakladni_cena.Text)
            Cena_pred_poskozenim(0, 0, 1)
            Okno.Klasifikace_poskozeni_volba.SelectedIndex = 3
            Assert.Equal({60, 70, 80}, Okno.Srazka_poskozeni_volba.Items.Cast(Of Integer))
            Okno.Klasifikace_poskozeni_volba.SelectedIndex = 4
            Assert.Equal({90, 100}, Okno.Srazka_poskozeni_volba.Items.Cast(Of Integer))
            Okno.Srazka_poskozeni_volba.SelectedIndex = 0
            Assert.Equal({60, 70, 80, 90, 100}, Okno.MR_realna_volba.Items.Cast(Of Integer))
            Assert.Empty(d.Zpravy)
            ' With form 1 at its first age the price is 300 and the class is střední. Once damage
            ' is chosen, the class reads nízká with real regeneration of 0-20 %, and class index 3
            ' again means total damage.
            Okno.Sazenice_volba.SelectedIndex = 1
            Okno.Vek_dreviny_volba.SelectedIndex = 0
            Assert.Equal({"300", "střední"}, {Okno.Zakladni_cena.Text, Okno.MR_druhu.Text})
            Cena_pred_poskozenim(1, 0, 1)
            Okno.Klasifikace_poskozeni_volba.SelectedIndex = 1
            Okno.Srazka_poskozeni_volba.SelectedIndex = 0
            Assert.Equal("nízká", Okno.MR_druhu.Text)
            Assert.Equal({0, 10, 20}, Okno.MR_realna_volba.Items.Cast(Of Integer))
            Okno.Klasifikace_poskozeni_volba.SelectedIndex = 3
            Assert.Equal({"Jde o totální poškození, jehož výše se rovná aktuální ceně dřeviny před poškozením!"}, d.Zpravy)
        End Using
    End Sub

    <Fact>
    Sub Damage_classes_4_and_5_are_total_and_0_percent_leaves_the_price()
        Cena(0, 0, 3)
        Cena_pred_poskozenim(2, 0, 1)
        ' Both total classes leave no deduction list and set primary and final damage to the full
        ' 1,092, leaving 0.
        For Each trida In {3, 4}
            Using d As New Dialogy()
                Okno.Klasifikace_poskozeni_volba.SelectedIndex = trida
                Assert.Equal({"Jde o totální poškození, jehož výše se rovná aktuální ceně dřeviny před poškozením!"}, d.Zpravy)
            End Using
            Assert.Empty(Okno.Srazka_poskozeni_volba.Items)
            Assert.Equal({"100", "1,092", "1,092", "0"}, {Okno.Srazka_poskozeni_volba.Text, Okno.Zakladni_cena_poskozeni.Text, Okno.Vysledna_cena_poskozeni.Text, Okno.Aktualni_cena_po_poskozeni.Text})
        Next
        ' Class index 0 with 0 % raises one informational message, gives no final damage and keeps
        ' 1,092.
        Okno.Klasifikace_poskozeni_volba.SelectedIndex = 0
        Using d As New Dialogy()
            Okno.Srazka_poskozeni_volba.SelectedIndex = 0
            Assert.StartsWith("Srážka dle poškození byla určena ve výši 0%", d.Zpravy.Single())
        End Using
        Assert.Equal({"0", "1,092"}, {Okno.Vysledna_cena_poskozeni.Text, Okno.Aktualni_cena_po_poskozeni.Text})
    End Sub

    <Fact>
    Sub Origin_before_a_KB_deduction_shows_the_error_and_computes_nothing()
        ' Only the grade is chosen, so selecting planted origin is refused and nothing is
        ' computed.
        Cena(0, 0, 3)
        Okno.Stupen_KB_volba.SelectedIndex = 2
        Using d As New Dialogy()
            Okno.Puvod_dreviny_volba.SelectedIndex = 1
            Assert.Equal({"Nelze vybírat, když nejsou definované hodnoty před touto volbou!"}, d.Zpravy)
        End Using
        Assert.Equal("0", Okno.Aktualni_cena_pred_poskozenim.Text)
    End Sub
End Class
