''' <summary>Połączenie z bazą firmy na SQL Server i wykonywanie poleceń na niej.</summary>
Public Module Module_JK_Tabele

    Public _Wspolpraca_Z_Optima As Boolean = False
    Public _Sprawdzac_Wersje As Boolean = True
    ''' <summary>
    ''' Built by Ustal_Connection. The query methods below read it, so Ustal_Connection must run
    ''' first.
    ''' </summary>
    Public _Connection_String As String = ""

    ''' <summary>
    ''' Ustala połączenie z bazą firmy z ustawień (serwer, baza, użytkownik, hasło). Gdy baza się
    ''' otwiera, _Form.Tag = True, inaczej komunikat z przyczyną i _Form.Tag = False.
    ''' </summary>
    Public Sub Ustal_Connection(_Form As Object, _Pokaz_Blad As Boolean, _Moduly As String, _Sprawdz_Polaczenie As Boolean)
        ' Uses SQL Server authentication from four settings. The 10-second connect timeout limits
        ' the wait when the server is unreachable.
        Dim pom_Builder As New SqlConnectionStringBuilder
        pom_Builder.DataSource = JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("Serwer", "localhost")
        pom_Builder.InitialCatalog = JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("Baza", "CDN_Firma")
        pom_Builder.UserID = JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("Użytkownik", "sa")
        pom_Builder.Password = JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("Hasło", "")
        pom_Builder.ConnectTimeout = 10
        _Connection_String = pom_Builder.ConnectionString
        ' Tag is set before the test, so with _Sprawdz_Polaczenie False it stays True untested.
        ' _Form is Object, so Tag is bound at run time.
        _Form.Tag = True
        If Not _Sprawdz_Polaczenie Then Exit Sub
        Try
            ' The connection is opened and closed at once, only to prove the server, database and
            ' credentials.
            Using pom_Polaczenie As New SqlConnection(_Connection_String)
                pom_Polaczenie.Open()
            End Using
        Catch ex As Exception
            _Form.Tag = False
            If _Pokaz_Blad Then Module_Komunikat.JK_Komunikat(_Tlo.CzarnyNaBial, _Ikona.Blad, "Błąd połączenia",
                "|Nie można połączyć się z bazą " & pom_Builder.InitialCatalog & " na serwerze " & pom_Builder.DataSource & "!||" & ex.Message,
                "", _Button_Ikona.OK, "", _Button_Ikona.Brak, True, -1, DialogResult.OK, -1, "", _Button_Ikona.Brak, Nothing)
        End Try
    End Sub

    ''' <summary>SELECT _Pola FROM _Tabela [WHERE _Warunek] [ORDER BY _Sortowanie].</summary>
    Public Function Tabela_Select(_Pola As String, _Tabela As String, _Warunek As String, _Sortowanie As String,
                                  _Pokaz_Blad As Boolean, _Timeout As Integer, ParamArray _Parametry() As SqlParameter) As DataTable
        ' The parts are joined as given, so they must be SQL text, and values go in _Parametry.
        ' For example, ("Knt_Kod", "CDN.Kontrahenci", "Knt_Nip = @nip", "") gives "SELECT Knt_Kod
        ' FROM CDN.Kontrahenci WHERE Knt_Nip = @nip".
        Dim pom_Query As String = "SELECT " & _Pola & " FROM " & _Tabela
        ' A blank condition or order is left out. A Nothing value throws on Trim.
        If _Warunek.Trim <> "" Then pom_Query &= " WHERE " & _Warunek
        If _Sortowanie.Trim <> "" Then pom_Query &= " ORDER BY " & _Sortowanie
        Return Tabela_WykonajPolecenie_ExecuteReader(pom_Query, _Pokaz_Blad, _Timeout, _Parametry)
    End Function

    ''' <summary>Wykonuje polecenie i zwraca jego pierwszy wynik jako tabelę (pustą przy błędzie).</summary>
    Public Function Tabela_WykonajPolecenie_ExecuteReader(_Query As String, _Pokaz_Blad As Boolean, _Timeout As Integer,
                                                          ParamArray _Parametry() As SqlParameter) As DataTable
        ' The table is created before the call, so an error returns it empty rather than Nothing.
        ' Load reads only the first result set.
        Dim pom_Tabela As New DataTable
        Wykonaj(_Query, _Pokaz_Blad, _Timeout, _Parametry, Sub(pom_Polecenie)
                                                               Using pom_Reader As SqlDataReader = pom_Polecenie.ExecuteReader()
                                                                   pom_Tabela.Load(pom_Reader)
                                                               End Using
                                                           End Sub)
        Return pom_Tabela
    End Function

    ''' <summary>Wykonuje polecenie; zwraca liczbę zmienionych wierszy, -1 przy błędzie.</summary>
    Public Function Tabela_WykonajPolecenie(_Query As String, _Pokaz_Blad As Boolean, _Timeout As Integer,
                                            ParamArray _Parametry() As SqlParameter) As Integer
        Dim pom_Wynik As Integer = -1
        ' Stays -1 when Wykonaj catches an error. ExecuteNonQuery itself also returns -1 for
        ' statements other than INSERT, UPDATE and DELETE.
        Wykonaj(_Query, _Pokaz_Blad, _Timeout, _Parametry, Sub(pom_Polecenie) pom_Wynik = pom_Polecenie.ExecuteNonQuery())
        Return pom_Wynik
    End Function

    ''' <summary>
    ''' Every command of the module runs here on its own connection, which is closed afterwards.
    ''' Errors are written to standard error and optionally shown, and do not reach the caller.
    ''' </summary>
    Private Sub Wykonaj(_Query As String, _Pokaz_Blad As Boolean, _Timeout As Integer, _Parametry() As SqlParameter, _Akcja As Action(Of SqlCommand))
        Try
            Using pom_Polaczenie As New SqlConnection(_Connection_String), pom_Polecenie As New SqlCommand(_Query, pom_Polaczenie)
                ' Zero or a negative value keeps the SqlCommand default of 30 seconds.
                If _Timeout > 0 Then pom_Polecenie.CommandTimeout = _Timeout
                ' An SqlParameter can belong to only one command's collection, so each call needs
                ' freshly created parameters.
                If _Parametry IsNot Nothing Then pom_Polecenie.Parameters.AddRange(_Parametry)
                pom_Polaczenie.Open()
                _Akcja(pom_Polecenie)
            End Using
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            If _Pokaz_Blad Then Module_Komunikat.JK_Komunikat(_Tlo.CzarnyNaBial, _Ikona.Blad, "Błąd", ex.Message, "", _Button_Ikona.OK,
                                                              "", _Button_Ikona.Brak, True, -1, DialogResult.OK, -1, "", _Button_Ikona.Brak, Nothing)
        End Try
    End Sub

End Module
