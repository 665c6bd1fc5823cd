' Part of the SQL Server stand-in: the stored procedures of schema CDN that the program calls,
' written from their callers in src/Form1.vb. {Fields} and {Where} take the @Fields and @Where
' texts (translated), with the default columns when NULL; the other arguments are bound as parameters.

Public Module Procedury

    Private ReadOnly Lista As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
        {"epDelegacje", {"@Fields,@Where,@DelegacjaId,@PodmiotTyp,@PodmiotId", "DlgNag.*",
            "SELECT {Fields} FROM CDN.DlgNag WHERE ({Where}) AND (@DelegacjaId IS NULL OR DLN_DlnId = @DelegacjaId) " &
            "AND (@PodmiotTyp IS NULL OR DLN_PodmiotTyp = @PodmiotTyp) AND (@PodmiotId IS NULL OR DLN_PodmiotId = @PodmiotId) ORDER BY Dln_DataDok, DLN_DlnId"}},
        {"epDelegacjeZaliczki", {"@Fields,@Where,@DelegacjaId,@ElementId,@PodmiotTyp,@PodmiotId,@ZaliczkaId", "DlgZaliczki.*",
            "SELECT {Fields} FROM CDN.DlgZaliczki JOIN CDN.DlgElementy ON DLZ_DLEId = DLE_DLEId JOIN CDN.DlgNag ON DLE_DLNId = DLN_DlnId " &
            "WHERE ({Where}) AND (@DelegacjaId IS NULL OR DLN_DlnId = @DelegacjaId) AND (@ElementId IS NULL OR DLE_DLEId = @ElementId) " &
            "AND (@PodmiotTyp IS NULL OR DLN_PodmiotTyp = @PodmiotTyp) AND (@PodmiotId IS NULL OR DLN_PodmiotId = @PodmiotId) " &
            "AND (@ZaliczkaId IS NULL OR DLZ_DLZId = @ZaliczkaId) ORDER BY Dlz_Data, DLZ_DLZId"}},
        {"epDelegacjeElement_Add", {"@DelegacjaId,@IloscSniadan,@IloscObiadow,@IloscKolacji,@NumerRejestracyjny,@Opis", "",
            "INSERT INTO CDN.DlgElementy (DLE_DLNId, DLE_IloscSniadan, DLE_IloscObiadow, DLE_IloscKolacji, DLE_NumerRejestracyjny, DLE_Opis) " &
            "SELECT DLN_DlnId, @IloscSniadan, @IloscObiadow, @IloscKolacji, @NumerRejestracyjny, @Opis FROM CDN.DlgNag WHERE DLN_DlnId = @DelegacjaId; " &
            "SELECT DLE_DLEId AS DelagacjaElementId FROM CDN.DlgElementy WHERE changes() = 1 AND DLE_DLEId = last_insert_rowid()"}},
        {"epDelegacjeZaliczki_Add", {"@DelegacjaElementId,@KwotaSys,@KwotaWal,@Opis,@Data,@FormaPlatnosciId,@Waluta,@KursNumer,@KursL,@KursM", "",
            "INSERT INTO CDN.DlgZaliczki (DLZ_DLEId, Dlz_KwotaSys, Dlz_KwotaWal, Dlz_Dokument, Dlz_Data, DLZ_FPlId, Dlz_Waluta, DLZ_KursNumer, DLZ_KursL, DLZ_KursM, DLZ_Zrodlo) " &
            "SELECT DLE_DLEId, @KwotaSys, @KwotaWal, @Opis, COALESCE(@Data, date('now')), @FormaPlatnosciId, @Waluta, @KursNumer, @KursL, @KursM, 1 " &
            "FROM CDN.DlgElementy WHERE DLE_DLEId = @DelegacjaElementId; " &
            "SELECT DLZ_DLZId FROM CDN.DlgZaliczki WHERE changes() = 1 AND DLZ_DLZId = last_insert_rowid()"}},
        {"epDelegacjeZaliczki_Delete", {"@ZaliczkaId", "", "DELETE FROM CDN.DlgZaliczki WHERE DLZ_DLZId = @ZaliczkaId"}}}

    Public Sub Uruchom(nazwa As String, argumenty As List(Of Object), wyniki As List(Of Wynik))
        If Not Lista.ContainsKey(nazwa) Then Throw New Exception("Could not find stored procedure '" & nazwa & "'.")
        Dim nazwy As String() = Lista(nazwa)(0).Split(","c)
        If argumenty.Count > nazwy.Length Then Throw New Exception("Procedure or function " & nazwa & " has too many arguments specified.")
        Dim tekst As String = Lista(nazwa)(2)
        Dim parametry As New List(Of KeyValuePair(Of String, Object))
        For i As Integer = 0 To nazwy.Length - 1
            ' An argument that is not passed becomes NULL here. SQL Server instead raises an error
            ' for a parameter that is neither supplied nor given a default in the procedure.
            Dim v As Object = If(i < argumenty.Count, argumenty(i), DBNull.Value)
            If nazwy(i) = "@Fields" Or nazwy(i) = "@Where" Then
                tekst = tekst.Replace("{" & nazwy(i).Substring(1) & "}", If(TypeOf v Is DBNull, If(nazwy(i) = "@Fields", Lista(nazwa)(1), "1 = 1"), Tsql.Tlumacz(CStr(v))))
            ElseIf tekst.Contains(nazwy(i)) Then
                parametry.Add(New KeyValuePair(Of String, Object)(nazwy(i), v))
            End If
        Next
        Program.Uruchom(tekst, parametry, wyniki)
    End Sub

End Module
