<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the modal dialogs that a form shows, as a user would. A message box is answered by
''' clicking "OK" when that is its only button, else the button named by the next answer, and its
''' text is kept in Zpravy. A save dialog is answered by typing the next answer, a full path, into
''' the file name and clicking "Save", or by clicking "Cancel" when the answer is "Cancel". An
''' answer can also be a function, called when its dialog shows, that returns the answer.
''' </summary>
Public Class Dialogy
    Implements IDisposable

    Public ReadOnly Zpravy As New List(Of String)
    ReadOnly Odpovedi As New Queue(Of Func(Of String))
    ReadOnly Zodpovezene As New HashSet(Of Form)
    WithEvents Casovac As New Timer With {.Interval = 50}

    Sub New(ParamArray odpovedi() As Object)
        For Each odpoved In odpovedi
            If TypeOf odpoved Is String Then
                Dim text As String = odpoved
                Me.Odpovedi.Enqueue(Function() text)
            Else
                Me.Odpovedi.Enqueue(odpoved)
            End If
        Next
        Casovac.Start()
    End Sub

    Private Sub Casovac_Tick(sender As Object, e As EventArgs) Handles Casovac.Tick
        For Each okno As Form In Application.OpenForms.Cast(Of Form).ToArray()
            Dim druh As String = okno.GetType().Name
            If Zodpovezene.Contains(okno) Or (druh <> "MessageBoxForm" And druh <> "DialogForm") Then Continue For
            ' A save dialog keeps its window between showings, so once hidden it is answered again.
            Zodpovezene.Add(okno)
            AddHandler okno.VisibleChanged, AddressOf Skryto
            If druh = "MessageBoxForm" Then
                Zpravy.Add(okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno))
                Klikni(okno, If(Prvky(okno).OfType(Of Button).Count() = 1, "OK", Odpovedi.Dequeue()()))
            Else
                Dim odpoved As String = Odpovedi.Dequeue()()
                If odpoved <> "Cancel" Then Prvky(okno).OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) And c.DropDownStyle = ComboBoxStyle.DropDown).Text = odpoved
                Klikni(okno, If(odpoved = "Cancel", "Cancel", "Save"))
            End If
        Next
    End Sub

    Private Sub Skryto(okno As Object, e As EventArgs)
        RemoveHandler DirectCast(okno, Form).VisibleChanged, AddressOf Skryto
        Zodpovezene.Remove(okno)
    End Sub

    Private Shared Sub Klikni(okno As Form, tlacitko As String)
        ' Clicked after the tick, so that a dialog which the click opens is answered too.
        Dim prvek As Button = Prvky(okno).OfType(Of Button).First(Function(b) b.Text = tlacitko)
        okno.BeginInvoke(New Action(AddressOf prvek.PerformClick))
    End Sub

    Private Shared Iterator Function Prvky(rodic As Control) As IEnumerable(Of Control)
        For Each prvek As Control In rodic.Controls
            Yield prvek
            For Each vnoreny In Prvky(prvek)
                Yield vnoreny
            Next
        Next
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Casovac.Dispose()
        ' A dialog left open by a failed test would hold up the tests after it.
        For Each okno In Zodpovezene.ToArray()
            okno.Close()
        Next
    End Sub
End Class

Public Module Testy
    ''' <summary>Raises MouseHover on a control, as the mouse resting over it does.</summary>
    Sub Najet_mysi(prvek As Control)
        GetType(Control).GetMethod("OnMouseHover", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(prvek, {EventArgs.Empty})
    End Sub

    ''' <summary>Clicks the button of that name on a form.</summary>
    Sub Klikni(okno As Form, tlacitko As String)
        DirectCast(okno.Controls.Find(tlacitko, True).Single(), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Saves the protocol of a form, checks that a second, cancelled save says so, and returns the
    ''' saved HTML.
    ''' </summary>
    Function Protokol(okno As Form) As String
        Dim soubor As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".html")
        Using d As New Dialogy(soubor, "Cancel")
            Klikni(okno, "Ulozeni_protokolu")
            Klikni(okno, "Ulozeni_protokolu")
            Assert.Equal({"Protokol nebyl uložen!"}, d.Zpravy)
        End Using
        Protokol = File.ReadAllText(soubor, System.Text.Encoding.Default)
        File.Delete(soubor)
    End Function

    ''' <summary>
    ''' Works the table of a form whose valuation is done: both buttons while the table is empty,
    ''' two rows inserted, a delete with no row selected, a cancelled save, the second row deleted
    ''' and a save. Checks the messages and returns the saved lines.
    ''' </summary>
    Function Tabulka(okno As Form) As String()
        Dim soubor As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".csv")
        Using d As New Dialogy("Cancel", soubor)
            For Each tlacitko In {"Vymazani_tabulka", "Ulozeni_tabulka", "Vlozeni_tabulka", "Vlozeni_tabulka", "Vymazani_tabulka", "Ulozeni_tabulka"}
                Klikni(okno, tlacitko)
            Next
            DirectCast(okno.Controls.Find("Vystup_tabulka", True).Single(), ListView).Items(1).Selected = True
            Klikni(okno, "Vymazani_tabulka")
            Klikni(okno, "Ulozeni_tabulka")
            Assert.Equal({"V tabulce není žádný vložený řádek!", "V tabulce není žádný záznam, není co ukládat!",
                          "Nebyl vybrán žádný řádek (klikněte prosím do řádku, který chcete smazat).", "Tabulka nebyla uložena!"}, d.Zpravy)
        End Using
        Tabulka = File.ReadAllLines(soubor, System.Text.Encoding.Default)
        File.Delete(soubor)
    End Function

    ''' <summary>The running processes of the helper program "Koeficient inflace.exe".</summary>
    Function Procesy_pomocnika() As Process()
        Return Directory.GetDirectories("/proc").Where(Function(proces) File.Exists(proces & "/cmdline") AndAlso File.ReadAllText(proces & "/cmdline").Contains("Koeficient inflace.exe")).
            Select(Function(proces) Process.GetProcessById(CInt(Path.GetFileName(proces)))).ToArray()
    End Function

    ''' <summary>
    ''' Clicks "koef. inflace" twice. The first question is answered once the helper program runs:
    ''' the coefficient is left on the clipboard as the helper does, in the current culture, and the
    ''' answer is Yes. The second is answered No. Checks the messages, then inserts a table row and
    ''' returns its values.
    ''' </summary>
    Function Koeficient(okno As Form, koeficient_pomocnika As Double) As String()
        Dim otazka As String = "Máte vypočtený koeficient a chcete 'Aktuální cenu' opravit tímto koeficientem?"
        Dim pomocnik As Func(Of String) = Function()
                                              Assert.NotEmpty(Procesy_pomocnika())
                                              Clipboard.SetText(koeficient_pomocnika.ToString())
                                              Return "Yes"
                                          End Function
        Using d As New Dialogy(pomocnik, "No")
            Klikni(okno, "Koef_vypocet")
            Klikni(okno, "Koef_vypocet")
            Assert.Equal({otazka, "Cena byla upravena koeficientem: " & koeficient_pomocnika, otazka, "Cena nebyla upravena!"}, d.Zpravy)
        End Using
        Klikni(okno, "Vlozeni_tabulka")
        Return DirectCast(okno.Controls.Find("Vystup_tabulka", True).Single(), ListView).Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()
    End Function
End Module
