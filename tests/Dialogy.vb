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

    Private Sub Skryto(okno As Form, e As EventArgs)
        RemoveHandler okno.VisibleChanged, AddressOf Skryto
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

    ''' <summary>
    ''' Answers the question of the "koef. inflace" button once the helper program runs: leaves
    ''' the coefficient on the clipboard as the helper does, in the current culture, and says Yes.
    ''' </summary>
    Function Koeficient_z_pomocnika(koeficient As Double) As Func(Of String)
        Return Function()
                   Assert.Contains(Directory.GetDirectories("/proc"), Function(proces) File.Exists(proces & "/cmdline") AndAlso File.ReadAllText(proces & "/cmdline").Contains("Koeficient inflace.exe"))
                   Clipboard.SetText(koeficient.ToString())
                   Return "Yes"
               End Function
    End Function
End Module
