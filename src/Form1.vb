Imports JK_Bibliotekax_4
Public Class Form1
    ''' <summary>
    ''' _load starts True so that every handler which checks it returns at once while the
    ''' constructor and designer code fill the controls. Form1_Load sets it to False once the form
    ''' is ready, and only after that do refreshes and grid selection changes query the database.
    ''' </summary>
    Public _load As Boolean = True
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        JK_Bibliotekax_4.JK_Funkcje_Graficzne.JK_Dodaj_Handler_MouseEnter_Leave(Me)

        JK_Bibliotekax_4.Module_JK_Tabele._Wspolpraca_Z_Optima = True
        JK_Bibliotekax_4.Module_JK_Tabele._Sprawdzac_Wersje = False
        ' Me.Tag is tested on the very next line, right after this call, so this connection setup
        ' is where the form's Tag gets the value that decides whether the program continues.
        JK_Bibliotekax_4.Module_JK_Tabele.Ustal_Connection(Me, True, "KB;KP", True)
        ' End terminates the whole process, not just this form, so when Tag compares equal to
        ' False the Load event never runs and no window is shown.
        If Me.Tag = False Then End
        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SS_Dolny.Visible = True
        SS_Gorny.Visible = True

        '-----------------------------------------------------------------------------
        JK_Rejestry.Rejestr_Zapisz("Parametry2", JK_Kr(JK_Kr(Now.ToString & 12345, True, ""), True, ""), False)
        ' _load must be cleared before Odswiez_Prac runs, because Odswiez_Prac exits immediately
        ' while _load is True. Moving this line below the call would leave the employee grid empty
        ' at startup.
        _load = False
        TSL_Status.Visible = True
        TSL_Status.Text = ""
        Odswiez_Prac()
        ' DisplayMember and ValueMember are set before DataSource so the binding uses these
        ' columns from the start. Assigning DataSource raises SelectedIndexChanged, which loads
        ' the report combo for the first account.
        ComboBox_Rejestr.DisplayMember = "Nazwa"
        ComboBox_Rejestr.ValueMember = "BRa_BRaID"
        ' Nazwa is built in SQL as the bracketed acronym followed by the name. For example,
        ' acronym PLN1 and name Main give "[PLN1] Main". Rows are sorted by acronym.
        ComboBox_Rejestr.DataSource = Module_JK_Tabele.Tabela_Select("BRa_BRaID, '[' + BRa_Akronim + '] ' + BRa_Nazwa as Nazwa", "CDN.BnkRachunki", "", "BRa_Akronim", False, 0)
    End Sub

    ''' <summary>
    ''' Refills the report list each time the account changes. It lists only reports with
    ''' BRp_Zamkniety = 0 for the chosen BRaID, with the most recently opened first. When
    ''' SelectedValue is Nothing, as it can be while the combo is still binding, -1 is sent as the
    ''' parameter instead of Nothing.
    ''' </summary>
    Private Sub ComboBox_Rejestr_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_Rejestr.SelectedIndexChanged
        ComboBox_Raport.DisplayMember = "BRp_NumerPelny"
        ComboBox_Raport.ValueMember = "BRp_BRpID"
        ComboBox_Raport.DataSource = Module_JK_Tabele.Tabela_Select("BRp_BRpID, BRp_NumerPelny", "CDN.BnkRaporty", "BRp_BRaID = @BRaID and BRp_Zamkniety = 0", "BRp_DataOtw desc", False, 0, New SqlClient.SqlParameter("@BRaID", If(ComboBox_Rejestr.SelectedValue, -1)))
    End Sub

    ''' <summary>
    ''' Both file buttons hand the whole form to module-level routines. Nothing on this form is
    ''' changed directly in these two handlers.
    ''' </summary>
    Private Sub Button_Wczytaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Wczytaj.Click
        Wczytaj_Plik_Symfonia_KB_TXT(Me)
    End Sub

    Private Sub Button_Zapisz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Zapisz.Click
        OPT_Zapisz_ZapisyKB_Symfonia_KB_TXT(Me)
    End Sub

    Private Sub Button_Odswiez_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Odswiez.Click
        Odswiez_Prac()
    End Sub
    ''' <summary>
    ''' Reloads the employee grid with subjects of type 3 that have at least one delegation header
    ''' with status 2 or 3. DISTINCT collapses a person with several such delegations into a single
    ''' row.
    ''' </summary>
    Private Sub Odswiez_Prac()
        If _load Then Exit Sub
        ' With auto-generation off, only the designer's columns are shown, so their
        ' DataPropertyName values must match the column names returned by the view.
        DGV_Podmioty.AutoGenerateColumns = False


        '-----------------------------------------------------------
        Dim _where As String = ""
        ' The search text is trimmed and its single quotes are doubled before being inlined into
        ' three LIKE patterns. For example, O'Neil becomes '%O''Neil%' and is matched against
        ' code, name1 and name2. The clause starts with "and" because it is appended after the
        ' fixed condition. Empty text adds no filter at all.
        If TextBox_Szukaj.Text.Trim <> "" Then _where = _where & " and ((pod_kod like '%" & TextBox_Szukaj.Text.Trim.Replace("'", "''") & "%') or (pod_nazwa1 like '%" & TextBox_Szukaj.Text.Trim.Replace("'", "''") & "%') or (Pod_nazwa2 like '%" & TextBox_Szukaj.Text.Trim.Replace("'", "''") & "%')) "


        ' Nazwa joins the two name columns with a single space. The join on subject type and ID is
        ' what limits the list to people who have delegations.
        Dim Tabela_temp As DataTable = Module_JK_Tabele.Tabela_Select(" DISTINCT  CDN.PodmiotyView.* ,  pod_nazwa1 + ' ' + Pod_nazwa2 as Nazwa ", "CDN.PodmiotyView INNER JOIN CDN.DlgNag ON CDN.PodmiotyView.Pod_PodmiotTyp = CDN.DlgNag.DLN_PodmiotTyp AND CDN.PodmiotyView.Pod_PodId = CDN.DlgNag.DLN_PodmiotId", "(CDN.DlgNag.DLN_Status IN (2, 3)) and Pod_PodmiotTyp = 3 " & _where, "", False, 0)

        DGV_Podmioty.DataSource = Tabela_temp
        ' Clearing the selection after binding means no person is preselected, so the delegations
        ' grid stays unfilled until the user picks a row.
        DGV_Podmioty.ClearSelection()

    End Sub


    ''' <summary>
    ''' For the first selected person, this calls epDelegacje with positional arguments in the order
    ''' the inline comments list. The same status filter 2,3 used by Odswiez_Prac is passed as a
    ''' literal Where string.
    ''' </summary>
    Private Sub DGV_Podmioty_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV_Podmioty.SelectionChanged
        If _load Then Exit Sub
        If DGV_Podmioty.SelectedRows.Count > 0 Then
            Dim _query As String
            '------------------------------------------------------------------------------------------------------------
            'pobranie nagłowka delegacji
            _query = " exec [CDN].[epDelegacje] --pobranie listy elegacji " & vbNewLine
            _query = _query & " null, --@Fields nvarchar(2048) = NULL, " & vbNewLine
            _query = _query & " 'Dln_Status in (2,3) ', --@Where nvarchar(2048) = NULL, " & vbNewLine
            _query = _query & " null, --@DelegacjaId int  = NULL, " & vbNewLine
            ' The type and ID cell values are concatenated as raw text, so they must hold numbers
            ' for the exec statement to parse.
            _query = _query & " " & DGV_Podmioty.SelectedRows(0).Cells("DGV_Podmioty_PodTyp").Value & ", --@PodmiotTyp int = NULL, " & vbNewLine
            _query = _query & " " & DGV_Podmioty.SelectedRows(0).Cells("DGV_Podmioty_ID").Value & " --@PodmiotId int = NULL " & vbNewLine


            ' The ExecuteReader variant is used here because a result set is needed back. Its
            ' table becomes the delegations grid source.
            Dim Tabela_temp As DataTable = Module_JK_Tabele.Tabela_WykonajPolecenie_ExecuteReader(_query, False, 0)
            DGV_Delegacje.AutoGenerateColumns = False
            DGV_Delegacje.DataSource = Tabela_temp
            DGV_Delegacje.ClearSelection()


        Else
            ' With no person selected, the delegations grid is unbound so it cannot show
            ' delegations of a previously chosen person.
            DGV_Delegacje.DataSource = Nothing
        End If

    End Sub

    ''' <summary>
    ''' For the selected delegation, this loads two lists. The first is bank entries of document
    ''' definitions 4 or 5 whose two amount columns still differ. The second is the advances already
    ''' attached to that delegation through epDelegacjeZaliczki.
    ''' </summary>
    Private Sub DGV_Delegacje_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV_Delegacje.SelectionChanged
        If _load Then Exit Sub
        If DGV_Delegacje.SelectedRows.Count > 0 Then
            Dim _query As String
            Dim _where As String = " Bzp_DDfId in (4,5) and BZp_KwotaRozSys <> BZp_KwotaSys "
            ' When RadioButton_Pracownika is checked, the bank entries are narrowed to the type
            ' and ID of the selected person. This query has no TOP and no ORDER BY, unlike the one
            ' built in RadioButton_Pracownika_CheckedChanged.
            If RadioButton_Pracownika.Checked Then _where = _where & " and  BzP_PodmiotTyp = " & DGV_Podmioty.SelectedRows(0).Cells("DGV_Podmioty_PodTyp").Value & " and Bzp_PodmiotID = " & DGV_Podmioty.SelectedRows(0).Cells("DGV_Podmioty_ID").Value
            '-------------------------------------------------------------------------------
            'wczystanie zaliczek do rozliczenia
            Dim Tabela_temp As DataTable = Module_JK_Tabele.Tabela_Select("*", "cdn.BnkZapisy", _where, "", False, 0)
            DGV_ZaliczkiDoRozliczenia.AutoGenerateColumns = False
            DGV_ZaliczkiDoRozliczenia.DataSource = Tabela_temp
            DGV_ZaliczkiDoRozliczenia.ClearSelection()
            '------------------------------------------------------------------------------------------------------------
            _query = " exec [CDN].[epDelegacjeZaliczki] -- pobranie listy zaliczek " & vbNewLine
            _query = _query & " null, --@Fields nvarchar(2048) = NULL, " & vbNewLine
            _query = _query & " null, --@Where nvarchar(2048) = NULL, " & vbNewLine
            ' Only the delegation ID is supplied; every other filter argument of the procedure is
            ' null.
            _query = _query & " " & DGV_Delegacje.SelectedRows(0).Cells("DGV_Delegacje_ID").Value & ", --@DelegacjaId int  = NULL, " & vbNewLine
            _query = _query & " null, --@ElementId int = NULL, " & vbNewLine
            _query = _query & " null, --@PodmiotTyp int = NULL, " & vbNewLine
            _query = _query & " null, --@PodmiotId int = NULL, " & vbNewLine
            _query = _query & " null --@ZaliczkaId int = NULL " & vbNewLine

            Dim Tabela_temp2 As DataTable = Module_JK_Tabele.Tabela_WykonajPolecenie_ExecuteReader(_query, False, 0)
            DGV_Zaliczki.AutoGenerateColumns = False
            DGV_Zaliczki.DataSource = Tabela_temp2
            DGV_Zaliczki.ClearSelection()


        Else
            DGV_ZaliczkiDoRozliczenia.DataSource = Nothing
            DGV_Zaliczki.DataSource = Nothing
        End If

    End Sub



    Private Sub DGV_ZaliczkiDoRozliczenia_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV_ZaliczkiDoRozliczenia.SelectionChanged
        If _load Then Exit Sub
        ' The Add button is enabled only while a bank-entry row is selected.
        ' DGV_Zaliczki_SelectionChanged applies the same rule to the Remove button.
        Button_DodajZaliczke.Enabled = (DGV_ZaliczkiDoRozliczenia.SelectedRows.Count > 0)

    End Sub

    Private Sub DGV_Zaliczki_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV_Zaliczki.SelectionChanged
        If _load Then Exit Sub
        Button_UsunZaliczke.Enabled = (DGV_Zaliczki.SelectedRows.Count > 0)

    End Sub

    ''' <summary>
    ''' The check column is toggled in code on every content click. An unset cell holds Nothing,
    ''' which compares as False, so the first click sets it to True.
    ''' </summary>
    Private Sub DGV_Zaliczki_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Zaliczki.CellContentClick
        If e.RowIndex > -1 Then

            ' Clicks on any other column's content are ignored, as are header clicks, because
            ' their RowIndex is -1.
            If DGV_Zaliczki.Columns.Item(e.ColumnIndex).Name = "DGV_Zaliczki_Check" Then
                If DGV_Zaliczki.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True Then
                    DGV_Zaliczki.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = False
                Else
                    DGV_Zaliczki.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True
                End If
            End If
        End If

    End Sub

    Private Sub DGV_ZaliczkiDoRozliczenia_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_ZaliczkiDoRozliczenia.CellContentClick
        If e.RowIndex > -1 Then

            If DGV_ZaliczkiDoRozliczenia.Columns.Item(e.ColumnIndex).Name = "DGV_ZaliczkiDoRozliczenia_Check" Then
                If DGV_ZaliczkiDoRozliczenia.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True Then
                    DGV_ZaliczkiDoRozliczenia.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = False
                Else
                    DGV_ZaliczkiDoRozliczenia.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' In demo mode a message is shown and the handler exits before anything is sent to the
    ''' database. Otherwise each checked row becomes a five-field record,
    ''' ID^Kwota^Zaliczka^Waluta^KwotaWal, and records are separated by vbNullChar to match the two
    ''' Split calls in DodajZaliczke.
    ''' </summary>
    Private Sub Button_DodajZaliczke_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_DodajZaliczke.Click
        If _Czy_Wersja_Demo Then JK_Bibliotekax_4.Module_Komunikat.JK_Komunikat(JK_Bibliotekax_4.JK_Funkcje_Graficzne._Tlo.Deniebieski, JK_Bibliotekax_4.JK_Funkcje_Graficzne._Ikona.Informacja, "", "|Wersja DEMO nie dokonuje zmian w Optimie!", "", JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.OK, "", JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.Brak, True, -1, DialogResult.OK, -1, "", JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.Brak, Nothing) : Exit Sub
        ' "-9999" is a starting marker, so every record can be appended with a leading separator.
        ' The marker is removed together with the first separator afterwards. For example, ticked
        ' IDs 15 and 22 give "-9999␀15^…␀22^…", which becomes "15^…␀22^…". If nothing is ticked,
        ' the string still equals the marker.
        Dim _zaliczki As String = "-9999"
        For Each red As DataGridViewRow In DGV_ZaliczkiDoRozliczenia.Rows

            If red.Cells("DGV_ZaliczkiDoRozliczenia_Check").Value = True Then
                ' Decimal commas are replaced by dots so the amounts can be inlined into the exec
                ' as SQL numeric literals. For example, 1234,50 becomes 1234.50.
                _zaliczki = _zaliczki & vbNullChar & red.Cells("DGV_ZaliczkiDoRozliczenia_ID").Value & "^" & red.Cells("DGV_ZaliczkiDoRozliczenia_Kwota").Value.ToString.Replace(",", ".") & "^" & _
                red.Cells("DGV_ZaliczkiDoRozliczenia_Zaliczka").Value & "^" & red.Cells("DGV_ZaliczkiDoRozliczenia_Waluta").Value & "^" & (red.Cells("DGV_ZaliczkiDoRozliczenia_KwotaWal").Value.ToString.Replace(",", "."))
            End If

        Next
        If _zaliczki.Trim <> "-9999" Then
            DodajZaliczke(_zaliczki.Replace("-9999" & vbNullChar, ""))
        Else
            ' When nothing is ticked, the first selected row is sent as a single record in the
            ' same five-field format. When there is neither a tick nor a selection, nothing
            ' happens.
            If DGV_ZaliczkiDoRozliczenia.SelectedRows.Count > 0 Then
                DodajZaliczke((DGV_ZaliczkiDoRozliczenia.SelectedRows(0).Cells("DGV_ZaliczkiDoRozliczenia_ID").Value & "^" & DGV_ZaliczkiDoRozliczenia.SelectedRows(0).Cells("DGV_ZaliczkiDoRozliczenia_Kwota").Value.ToString.Replace(",", ".") & "^" & DGV_ZaliczkiDoRozliczenia.SelectedRows(0).Cells("DGV_ZaliczkiDoRozliczenia_Zaliczka").Value & "^" & DGV_ZaliczkiDoRozliczenia.SelectedRows(0).Cells("DGV_ZaliczkiDoRozliczenia_Waluta").Value & "^" & DGV_ZaliczkiDoRozliczenia.SelectedRows(0).Cells("DGV_ZaliczkiDoRozliczenia_KwotaWal").Value.ToString.Replace(",", ".")))
            End If
        End If


    End Sub

    Private Sub Button_UsunZaliczke_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_UsunZaliczke.Click
        If _Czy_Wersja_Demo Then JK_Bibliotekax_4.Module_Komunikat.JK_Komunikat(JK_Bibliotekax_4.JK_Funkcje_Graficzne._Tlo.Deniebieski, JK_Bibliotekax_4.JK_Funkcje_Graficzne._Ikona.Informacja, "", "|Wersja DEMO nie dokonuje zmian w Optimie!", "", JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.OK, "", JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.Brak, True, -1, DialogResult.OK, -1, "", JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.Brak, Nothing) : Exit Sub
        ' The same marker technique is used with ", " as the separator. For example, IDs 7 and 9
        ' give "-9999, 7, 9", which becomes " 7, 9". KasujZaliczke then splits this on commas into
        ' " 7" and " 9"; the leading spaces do not affect the exec statement.
        Dim _zaliczki As String = "-9999"
        For Each red As DataGridViewRow In DGV_Zaliczki.Rows

            If red.Cells("DGV_Zaliczki_Check").Value = True Then
                _zaliczki = _zaliczki & ", " & red.Cells("DGV_Zaliczki_ID").Value

            End If

        Next
        If _zaliczki.Trim <> "-9999" Then
            KasujZaliczke(_zaliczki.Replace("-9999,", ""))
        Else
            If DGV_Zaliczki.SelectedRows.Count > 0 Then
                KasujZaliczke(DGV_Zaliczki.SelectedRows(0).Cells("DGV_Zaliczki_ID").Value)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Re-queries the bank entries when this radio's state changes in either direction. When it is
    ''' unchecked there is no person filter, and only the 50 newest entries by Bzp_DataDok are
    ''' loaded. When it is checked, all of the selected person's entries are loaded, newest first.
    ''' Nothing happens unless a delegation is selected.
    ''' </summary>
    Private Sub RadioButton_Pracownika_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Pracownika.CheckedChanged
        If _load Then Exit Sub
        If DGV_Delegacje.SelectedRows.Count > 0 Then
            Dim _where As String = " Bzp_DDfId in (4,5) and BZp_KwotaRozSys <> BZp_KwotaSys "
            If RadioButton_Pracownika.Checked Then
                _where = _where & " and  BzP_PodmiotTyp = " & DGV_Podmioty.SelectedRows(0).Cells("DGV_Podmioty_PodTyp").Value & " and Bzp_PodmiotID = " & DGV_Podmioty.SelectedRows(0).Cells("DGV_Podmioty_ID").Value
            End If
            Dim Tabela_temp As DataTable = Module_JK_Tabele.Tabela_Select(IIf(RadioButton_Pracownika.Checked = False, " Top(50) ", "") & " * ", "cdn.BnkZapisy", _where, " Bzp_DataDok desc", False, 0)
            DGV_ZaliczkiDoRozliczenia.AutoGenerateColumns = False
            DGV_ZaliczkiDoRozliczenia.DataSource = Tabela_temp
            DGV_ZaliczkiDoRozliczenia.ClearSelection()
        End If
    End Sub

    ''' <summary>
    ''' Builds one exec line per ID and sends them all as a single command batch. It then reloads
    ''' the advance list for the selected delegation, or unbinds it if no delegation is selected.
    ''' </summary>
    Private Sub KasujZaliczke(ByVal _Par As String)
        Dim _query As String = ""
        For Each doc As String In _Par.Split(",")
            _query = _query & " exec [CDN].[epDelegacjeZaliczki_Delete] " & doc & " " & vbNewLine
        Next

        Module_JK_Tabele.Tabela_WykonajPolecenie(_query, False, 0)

        If DGV_Delegacje.SelectedRows.Count > 0 Then
            '-------------------------------------------------------------------------------------------------------------
            Dim _query_1 As String = " exec [CDN].[epDelegacjeZaliczki] -- pobranie listy zaliczek " & vbNewLine
            _query_1 = _query_1 & " null, --@Fields nvarchar(2048) = NULL, " & vbNewLine
            _query_1 = _query_1 & " null, --@Where nvarchar(2048) = NULL, " & vbNewLine
            _query_1 = _query_1 & " " & DGV_Delegacje.SelectedRows(0).Cells("DGV_Delegacje_ID").Value & ", --@DelegacjaId int  = NULL, " & vbNewLine
            _query_1 = _query_1 & " null, --@ElementId int = NULL, " & vbNewLine
            _query_1 = _query_1 & " null, --@PodmiotTyp int = NULL, " & vbNewLine
            _query_1 = _query_1 & " null, --@PodmiotId int = NULL, " & vbNewLine
            _query_1 = _query_1 & " null --@ZaliczkaId int = NULL " & vbNewLine

            Dim Tabela_temp2 As DataTable = Module_JK_Tabele.Tabela_WykonajPolecenie_ExecuteReader(_query_1, False, 0)
            DGV_Zaliczki.AutoGenerateColumns = False
            DGV_Zaliczki.DataSource = Tabela_temp2
            DGV_Zaliczki.ClearSelection()
        Else
            DGV_Zaliczki.DataSource = Nothing
        End If

    End Sub
    ''' <summary>
    ''' A delegation row must be selected, because the first statement reads SelectedRows(0) without
    ''' checking. The method first adds one delegation element with zero meals and empty texts, then
    ''' reads the element's ID from column DelagacjaElementId. Every record in _Par is added as an
    ''' advance under that single element.
    ''' </summary>
    Private Sub DodajZaliczke(ByVal _Par As String)
        Dim _query1 As String = " exec [CDN].[epDelegacjeElement_Add] " & vbNewLine
        _query1 = _query1 & " " & DGV_Delegacje.SelectedRows(0).Cells("DGV_Delegacje_ID").Value & ", --@DelegacjaId  int, " & vbNewLine
        _query1 = _query1 & " 0, --@IloscSniadan  int, " & vbNewLine
        _query1 = _query1 & " 0, --@IloscObiadow  int, " & vbNewLine
        _query1 = _query1 & " 0, --@IloscKolacji  int, " & vbNewLine
        _query1 = _query1 & " '', --@NumerRejestracyjny nvarchar(20), " & vbNewLine
        _query1 = _query1 & " '' --@Opis    nvarchar(255) " & vbNewLine
        Dim Tabela_temp As DataTable = Module_JK_Tabele.Tabela_WykonajPolecenie_ExecuteReader(_query1, False, 0)
        ' If the element procedure returns no rows, no advances are added, but both grids below
        ' are still reloaded.
        If Tabela_temp.Rows.Count > 0 Then
            For Each doc As String In _Par.Split(vbNullChar)
                ' The field order follows Button_DodajZaliczke: 0 is the bank entry ID, 1 the
                ' system-currency amount, 2 the Zaliczka text used as the description, 3 the
                ' currency code, and 4 the foreign-currency amount.
                Dim _zaliczka() As String = doc.Split("^")

                Dim _query As String = " exec [CDN].[epDelegacjeZaliczki_Add] " & vbNewLine
                _query = _query & " " & Tabela_temp.Rows(0).Item("DelagacjaElementId") & ", --@DelegacjaElementId  int, " & vbNewLine
                _query = _query & " " & _zaliczka(1) & ", --@KwotaSys    decimal(15,2), " & vbNewLine
                _query = _query & " " & _zaliczka(4) & ", --@KwotaWal    decimal(15,2), " & vbNewLine
                ' Text arguments have their quotes doubled, while numeric fields 1 and 4 are
                ' inlined as they arrive.
                _query = _query & " '" & _zaliczka(2).Replace("'", "''") & "', --@Opis     nvarchar(255), " & vbNewLine
                _query = _query & " null, --@Data     DateTime, " & vbNewLine
                ' The payment form and the three rate arguments are fixed constants, so every
                ' advance gets KursL 1 and KursM 1 whatever currency field 3 holds.
                _query = _query & " 1, --@FormaPlatnosciId  int, " & vbNewLine
                _query = _query & " '" & _zaliczka(3).ToString.Trim.Replace("'", "''") & "', --@Waluta     nvarchar(3), " & vbNewLine
                _query = _query & " 3, --@KursNumer    int, " & vbNewLine
                _query = _query & " 1, --@KursL     decimal(15,4), " & vbNewLine
                _query = _query & " 1 --@KursM     decimal(5,0) " & vbNewLine
                Dim Tabela_temp2 As DataTable = Module_JK_Tabele.Tabela_WykonajPolecenie_ExecuteReader(_query, False, 0)
                If Tabela_temp2.Rows.Count > 0 Then
                    ' The first column of the procedure's result is used as the new DLZ_DLZId.
                    ' That advance row is linked to the bank entry from field 0, and its
                    ' DLZ_Zrodlo is set to 0.
                    _query = " update CDN.DlgZaliczki set DLZ_Zrodlo = 0 , DLZ_BZpId = " & _zaliczka(0) & "   where DLZ_DLZId = " & Tabela_temp2.Rows(0).Item(0) & vbNewLine
                    Module_JK_Tabele.Tabela_WykonajPolecenie(_query, False, 0)
                End If
            Next
        End If

        ' After all inserts, the advance list is reloaded for the selected delegation.
        If DGV_Delegacje.SelectedRows.Count > 0 Then
            '-------------------------------------------------------------------------------------------------------------
            Dim _query_1 As String = " exec [CDN].[epDelegacjeZaliczki] -- pobranie listy zaliczek " & vbNewLine
            _query_1 = _query_1 & " null, --@Fields nvarchar(2048) = NULL, " & vbNewLine
            _query_1 = _query_1 & " null, --@Where nvarchar(2048) = NULL, " & vbNewLine
            _query_1 = _query_1 & " " & DGV_Delegacje.SelectedRows(0).Cells("DGV_Delegacje_ID").Value & ", --@DelegacjaId int  = NULL, " & vbNewLine
            _query_1 = _query_1 & " null, --@ElementId int = NULL, " & vbNewLine
            _query_1 = _query_1 & " null, --@PodmiotTyp int = NULL, " & vbNewLine
            _query_1 = _query_1 & " null, --@PodmiotId int = NULL, " & vbNewLine
            _query_1 = _query_1 & " null --@ZaliczkaId int = NULL " & vbNewLine

            Dim Tabela_temp2 As DataTable = Module_JK_Tabele.Tabela_WykonajPolecenie_ExecuteReader(_query_1, False, 0)
            DGV_Zaliczki.AutoGenerateColumns = False
            DGV_Zaliczki.DataSource = Tabela_temp2
            DGV_Zaliczki.ClearSelection()
        Else
            DGV_Zaliczki.DataSource = Nothing
        End If

        ' The bank entries are reloaded so the grid shows their updated amounts. Like
        ' DGV_Delegacje_SelectionChanged, this query uses no TOP or sort, whatever state the radio
        ' is in.
        If DGV_Delegacje.SelectedRows.Count > 0 Then
            Dim _where As String = " Bzp_DDfId in (4,5) and BZp_KwotaRozSys <> BZp_KwotaSys "
            If RadioButton_Pracownika.Checked Then
                _where = _where & " and  BzP_PodmiotTyp = " & DGV_Podmioty.SelectedRows(0).Cells("DGV_Podmioty_PodTyp").Value & " and Bzp_PodmiotID = " & DGV_Podmioty.SelectedRows(0).Cells("DGV_Podmioty_ID").Value
            End If
            Dim Tabela_temp3 As DataTable = Module_JK_Tabele.Tabela_Select("*", "cdn.BnkZapisy", _where, "", False, 0)
            DGV_ZaliczkiDoRozliczenia.AutoGenerateColumns = False
            DGV_ZaliczkiDoRozliczenia.DataSource = Tabela_temp3
            DGV_ZaliczkiDoRozliczenia.ClearSelection()
        End If

    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged

    End Sub

    ''' <summary>
    ''' Pressing Enter in the search box goes through Button_Odswiez, the same path as clicking it.
    ''' </summary>
    Private Sub TextBox_Szukaj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Szukaj.KeyDown
        If e.KeyCode = Keys.Enter Then Button_Odswiez.PerformClick()
    End Sub

    Private Sub Button_Szukaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Szukaj.Click
        Button_Odswiez.PerformClick()
    End Sub

    ''' <summary>
    ''' Clearing the text before refreshing removes the search filter, so the full employee list is
    ''' shown again.
    ''' </summary>
    Private Sub Button_SzukajKasuj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SzukajKasuj.Click
        TextBox_Szukaj.Text = ""
        Button_Odswiez.PerformClick()
    End Sub
End Class
