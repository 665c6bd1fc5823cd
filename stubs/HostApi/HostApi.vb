' STAND-IN for the host ERP's API (which can't be had here): a login that creates sessions, a
' session whose CreateObject gives the collections the program uses, and OP_KASBOLib.ZapisKB.
' Records are read from, and new cash/bank entries written to, the company database through
' System.Data.SqlClient (on this machine: the SQL Server stand-in in stubs/SqlServerStandIn).

Namespace HostApi

    <ProgId("HostApi.Aplikacja")>
    Public Class Aplikacja
        ''' <summary>Logs the operator in to the company (database) on the server.</summary>
        Public Function Login(Operator_Kod As String, Haslo As String, Firma As String, Serwer As String) As Login
            Dim cs As New SqlConnectionStringBuilder With {.DataSource = Serwer, .InitialCatalog = Firma, .UserID = "sa", .ConnectTimeout = 10}
            Dim t = Wykonaj(cs.ConnectionString, "SELECT Ope_Kod FROM CDN.Operatorzy WHERE Ope_Kod = @kod AND Ope_Haslo = @haslo", Nothing,
                            New SqlParameter("@kod", Operator_Kod), New SqlParameter("@haslo", Haslo))
            If t.Rows.Count = 0 Then Throw New UnauthorizedAccessException("Nieprawidłowy operator lub hasło.")
            Return New Login(cs.ConnectionString)
        End Function

        Friend Shared Function Wykonaj(cs As String, sql As String, akcja As Action(Of SqlCommand), ParamArray p() As SqlParameter) As DataTable
            Using con As New SqlConnection(cs), cmd As New SqlCommand(sql, con)
                cmd.Parameters.AddRange(p)
                con.Open()
                Dim t As New DataTable
                If akcja Is Nothing Then
                    Using r = cmd.ExecuteReader() : t.Load(r) : End Using
                Else
                    akcja(cmd)
                End If
                Return t
            End Using
        End Function
    End Class

    Public Class Login
        Friend ConnectionString As String
        Friend Sub New(cs As String)
            ConnectionString = cs
        End Sub
        Public Function CreateSession() As Sesja
            If ConnectionString Is Nothing Then Throw New InvalidOperationException("Operator jest wylogowany.")
            Return New Sesja(Me)
        End Function
        Public Sub Wyloguj()
            ConnectionString = Nothing
        End Sub
    End Class

    Public Class Sesja
        Friend ReadOnly Login As Login
        Friend ReadOnly Nowe As New List(Of OP_KASBOLib.ZapisKB)
        Private Shared ReadOnly Tabele As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
            {"CDN.ZapisyKB", {"CDN.BnkZapisy", "BZp_BZpID"}}, {"CDN.Rachunki", {"CDN.BnkRachunki", "BRa_BRaID"}},
            {"CDN.RaportyKB", {"CDN.BnkRaporty", "BRp_BRpID"}}, {"CDN.DefinicjeDokumentow", {"CDN.DefDokumenty", "DDf_DDfID"}},
            {"CDN.Kontrahenci", {"CDN.Kontrahenci", "Knt_KntId"}}, {"CDN.Kategorie", {"CDN.Kategorie", "Kat_KatID"}}}

        Friend Sub New(login As Login)
            Me.Login = login
        End Sub

        Public Function CreateObject(nazwa As String) As Kolekcja
            If Not Tabele.ContainsKey(nazwa) Then Throw New ArgumentException("Nieznany obiekt: " & nazwa)
            Return New Kolekcja(Me, Tabele(nazwa)(0), Tabele(nazwa)(1))
        End Function

        ''' <summary>Writes every new entry of the session as a row of CDN.BnkZapisy.</summary>
        Public Sub Save()
            For Each z In Nowe.ToArray
                If z.Rachunek Is Nothing Or z.RaportKB Is Nothing Or z.DefinicjaDokumentu Is Nothing Then Throw New InvalidOperationException("Zapis bez rachunku, raportu lub definicji dokumentu.")
                Dim data As Date = If(z.DataDok = Date.MinValue, Date.Today, z.DataDok)
                If z.RaportKB("BRp_BRaID") <> z.Rachunek.ID Or z.RaportKB("BRp_Zamkniety") <> 0 Then Throw New InvalidOperationException("Raport jest zamknięty lub należy do innego rachunku.")
                If data < z.RaportKB("BRp_DataOtw") Or data > z.RaportKB("BRp_DataZam") Then Throw New InvalidOperationException("Data zapisu spoza zakresu dat raportu.")
                Dim numer As String = z.DefinicjaDokumentu("DDf_Symbol") & "/" & (Aplikacja.Wykonaj(Login.ConnectionString,
                    "SELECT COUNT(*) FROM CDN.BnkZapisy WHERE Bzp_DDfId = @ddf AND Bzp_BRpID = @brp", Nothing,
                    P("@ddf", z.DefinicjaDokumentu.ID), P("@brp", z.RaportKB.ID)).Rows(0)(0) + 1) & "/" & z.RaportKB("BRp_NumerPelny")
                Aplikacja.Wykonaj(Login.ConnectionString,
                    "INSERT INTO CDN.BnkZapisy (Bzp_BRaID, Bzp_BRpID, Bzp_DDfId, Bzp_NumerPelny, Bzp_NumerObcy, BzP_PodmiotTyp, Bzp_PodmiotID, " &
                    "Bzp_Nazwa1, Bzp_Nazwa2, Bzp_Nazwa3, Bzp_KatID, Bzp_Opis, Bzp_DataDok, BZp_KwotaSys, BZp_KwotaRozSys, Bzp_WalutaDok, Bzp_Kwota, Bzp_Kierunek) " &
                    "VALUES (@bra, @brp, @ddf, @numer, @obcy, @typ, @pod, @n1, @n2, @n3, @kat, @opis, @data, @kwotasys, 0, 'PLN', @kwota, @kierunek)",
                    Sub(c) c.ExecuteNonQuery(),
                    P("@bra", z.Rachunek.ID), P("@brp", z.RaportKB.ID), P("@ddf", z.DefinicjaDokumentu.ID), P("@numer", numer), P("@obcy", z.NumerObcy),
                    P("@typ", z.PodTypZrodla), P("@pod", If(z.Podmiot Is Nothing, Nothing, CObj(z.Podmiot.ID))),
                    P("@n1", If(z.Nazwa1, If(z.Podmiot Is Nothing, Nothing, z.Podmiot("Knt_Nazwa1")))), P("@n2", z.Nazwa2), P("@n3", z.Nazwa3),
                    P("@kat", If(z.Kategoria Is Nothing, Nothing, CObj(z.Kategoria.ID))), P("@opis", z.Opis), P("@data", data),
                    P("@kwotasys", z.KwotaSys), P("@kwota", z.Kwota), P("@kierunek", z.Kierunek))
                Nowe.Remove(z)
            Next
        End Sub

        Private Shared Function P(nazwa As String, wartosc As Object) As SqlParameter
            Return New SqlParameter(nazwa, If(wartosc, DBNull.Value))
        End Function
    End Class

    Public Class Kolekcja
        Private ReadOnly Sesja As Sesja, Tabela As String, Klucz As String
        Friend Sub New(sesja As Sesja, tabela As String, klucz As String)
            Me.Sesja = sesja : Me.Tabela = tabela : Me.Klucz = klucz
        End Sub

        Public Function AddNew() As OP_KASBOLib.ZapisKB
            If Tabela <> "CDN.BnkZapisy" Then Throw New NotSupportedException("AddNew: " & Tabela)
            Dim z As New OP_KASBOLib.ZapisKB
            Sesja.Nowe.Add(z)
            Return z
        End Function

        ''' <summary>The one record of the table that matches the SQL condition.</summary>
        Public Function Item(warunek As String) As Rekord
            Dim t = Aplikacja.Wykonaj(Sesja.Login.ConnectionString, "SELECT * FROM " & Tabela & " WHERE " & warunek, Nothing)
            If t.Rows.Count = 0 Then Throw New KeyNotFoundException("Brak rekordu " & Tabela & ": " & warunek)
            Return New Rekord(t.Rows(0), Klucz)
        End Function
    End Class

    Public Class Rekord
        Private ReadOnly Wiersz As DataRow
        Public ReadOnly ID As Integer
        Friend Sub New(wiersz As DataRow, klucz As String)
            Me.Wiersz = wiersz
            ID = wiersz(klucz)
        End Sub
        Default Public ReadOnly Property Pole(nazwa As String) As Object
            Get
                Return Wiersz(nazwa)
            End Get
        End Property
    End Class

End Namespace

Namespace OP_KASBOLib
    Public Class ZapisKB
        Public Rachunek, RaportKB, DefinicjaDokumentu, Podmiot, Kategoria As HostApi.Rekord
        Public NumerObcy, Nazwa1, Nazwa2, Nazwa3, Opis As String
        Public PodTypZrodla, Kierunek As Integer
        Public DataDok As Date
        Public KwotaSys, Kwota As Decimal
    End Class
End Namespace
