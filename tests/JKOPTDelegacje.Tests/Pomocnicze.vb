' Test helpers: SQL on the stand-in, modal windows answered from a timer, grids and controls.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Pomocnicze

    ''' <summary>
    ''' The shared constructor runs once, before any module member is first used, so every test
    ''' shares this connection; StartTests calls Ustal_Connection again to restore it.
    ''' </summary>
    Sub New()
        Module_JK_Tabele.Ustal_Connection(New Form, False, "KB;KP", False)
    End Sub

    Public Function Sql(zapytanie As String) As DataTable
        ' Every statement, including INSERT and DELETE, goes through this reader call and comes
        ' back as a DataTable.
        Return Module_JK_Tabele.Tabela_WykonajPolecenie_ExecuteReader(zapytanie, False, 0)
    End Function

    Public Function Unikalny() As String
        ' Eight upper-case hex characters, appended to codes and numbers so separate runs do not
        ' collide.
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>An employee with one delegation of the given status; returns the employee's id.</summary>
    Public Function NowyPracownik(kod As String, nazwisko As String, Optional status As Integer = 2) As Integer
        ' The next id is max plus one, so an empty view gives 1. Values are concatenated
        ' unescaped, so kod and nazwisko must not contain quotes.
        Dim id As Integer = Sql("SELECT COALESCE(MAX(Pod_PodId), 0) + 1 FROM CDN.PodmiotyView").Rows(0)(0)
        Sql("INSERT INTO CDN.PodmiotyView VALUES (" & id & ", 3, '" & kod & "', 'Test', '" & nazwisko & "')")
        NowaDelegacja(id, "DEL/" & kod, status)
        Return id
    End Function

    Public Sub NowaDelegacja(pracownik As Integer, numer As String, status As Integer)
        Sql("INSERT INTO CDN.DlgNag (DLN_PodmiotTyp, DLN_PodmiotId, DLN_Status, Dln_NumerPelny, Dln_DataDok, Dln_KwotaSys, Dln_Waluta, Dln_KwotaWal) " &
            "VALUES (3, " & pracownik & ", " & status & ", '" & numer & "', '2026-12-01', 100, 'PLN', 100)")
    End Sub

    ''' <summary>A cash/bank entry of the employee; returns its id.</summary>
    Public Function NowyZapis(pracownik As Integer, numer As String, ddf As Integer, kwota As Decimal, rozliczono As Decimal, Optional data As String = "2026-11-10") As Integer
        ' Str always uses a dot as the decimal separator, whatever the culture; for example
        ' Str(12.5D) gives " 12.5".
        Sql("INSERT INTO CDN.BnkZapisy (Bzp_DDfId, BzP_PodmiotTyp, Bzp_PodmiotID, Bzp_NumerPelny, Bzp_DataDok, BZp_KwotaSys, BZp_KwotaRozSys, Bzp_WalutaDok, Bzp_Kwota) " &
            "VALUES (" & ddf & ", 3, " & pracownik & ", '" & numer & "', '" & data & "', " & Str(kwota) & ", " & Str(rozliczono) & ", 'PLN', " & Str(kwota) & ")")
        ' Looks the row up by full number, so numbers must be unique per test; the first match is
        ' returned.
        Return Sql("SELECT Bzp_BzpId FROM CDN.BnkZapisy WHERE Bzp_NumerPelny = '" & numer & "'").Rows(0)(0)
    End Function

    Public Function Kontrolka(forma As Form, nazwa As String) As Object
        ' Searches nested children; if no control has that name, indexing the empty result throws.
        Return forma.Controls.Find(nazwa, True)(0)
    End Function

    Public Function Wszystkie(c As Control) As IEnumerable(Of Control)
        ' Depth-first: each control is followed by all its descendants.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Wszystkie(x)))
    End Function

    ''' <summary>Runs the action; each modal window that opens meanwhile is handed to obsluga (else closed). Returns "name:text" of each.</summary>
    Public Function ZOknami(akcja As Action, Optional obsluga As Action(Of Form) = Nothing) As List(Of String)
        Dim widziane As New List(Of String)
        ' The WinForms timer ticks through the message loop, which a modal dialog keeps pumping
        ' while akcja waits. Tick can therefore close or answer the dialog; without it the call
        ' would block.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   ' Copied to a list because closing a form changes OpenForms
                                   ' during the loop.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not f.Modal Then Continue For
                                       ' A form without Label_Tekst is recorded as "name:". A
                                       ' window still open at the next tick is recorded again.
                                       widziane.Add(f.Name & ":" & String.Join("|", f.Controls.Find("Label_Tekst", True).Select(Function(c) c.Text)))
                                       ' Message windows are always closed, so a handler only ever
                                       ' receives other dialogs.
                                       If obsluga Is Nothing Or f.Name = "JK_Komunikat" Then f.Close() Else obsluga(f)
                                   Next
                               End Sub
        timer.Start()
        Try
            akcja()
        Finally
            ' Stopped in Finally so no windows are closed after the action ends.
            timer.Stop()
        End Try
        Return widziane
    End Function

    ''' <summary>Answers the file dialog with the given path.</summary>
    Public Function WybierzPlik(sciezka As String) As Action(Of Form)
        Return Sub(d)
                   ' Finds the file-name box by its "*.txt" text and the button by its "Open"
                   ' caption, so the dialog must show those English texts.
                   Wszystkie(d).OfType(Of ComboBox).First(Function(c) c.Text = "*.txt").Text = sciezka
                   Wszystkie(d).OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
               End Sub
    End Function

    ''' <summary>Runs the action as the licensed version; the program itself stays DEMO.</summary>
    Public Sub BezDemo(akcja As Action)
        ' The shared flag is switched only for the action, and the Finally always sets it back to
        ' True.
        Module_JK_Licencja._Czy_Wersja_Demo = False
        Try
            akcja()
        Finally
            Module_JK_Licencja._Czy_Wersja_Demo = True
        End Try
    End Sub

    Public Function Otworz() As JK_OPT_Delegacje.Form1
        Dim f As New JK_OPT_Delegacje.Form1
        f.Show()
        ' DoEvents lets pending load and show messages run before the test touches the form.
        Application.DoEvents()
        Return f
    End Function

    Public Function Kolumna(dgv As DataGridView, nazwa As String) As List(Of String)
        Return dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(nazwa).Value)).ToList()
    End Function

    Public Sub Wybierz(dgv As DataGridView, kolumna As String, wartosc As String)
        dgv.ClearSelection()
        ' Clearing first leaves only the matching row selected; First throws if no row matches.
        dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(kolumna).Value) = wartosc).Selected = True
        Application.DoEvents()
    End Sub

    ''' <summary>A click on the check cell of the row, as the grid raises it.</summary>
    Public Sub Zaznacz(dgv As DataGridView, kolumna As String, wartosc As String)
        Dim wiersz = dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(kolumna).Value) = wartosc)
        Dim check = dgv.Columns.Cast(Of DataGridViewColumn).First(Function(c) TypeOf c Is DataGridViewCheckBoxColumn)
        ' Invoking the protected OnCellContentClick through reflection raises CellContentClick for
        ' the first check-box column, as a mouse click would, without setting the cell value here.
        GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(dgv, {New DataGridViewCellEventArgs(check.Index, wiersz.Index)})
    End Sub

End Module
