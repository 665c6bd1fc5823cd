' STAND-IN for Microsoft SQL Server holding the host ERP's company database (schema CDN), which
' can't be had on this machine. It listens on localhost (port 1433 unless given another), speaks
' as much TDS as System.Data.SqlClient needs (pre-login without encryption, login, SQL batches,
' sp_executesql RPCs, result sets, row counts, errors), turns the T-SQL it gets into SQLite
' (Tsql.vb) and runs it on an in-memory SQLite database built at start from schema.sql. The
' stored procedures the program calls are the stand-in's own (Procedury.vb).
' Usage: mono SqlServerStandIn.exe [port] [schema.sql]

Module Program

    Public Db As SqliteConnection

    Sub Main(args As String())
        Globalization.CultureInfo.DefaultThreadCurrentCulture = Globalization.CultureInfo.InvariantCulture
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 1433)
        Dim skrypt As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql"))
        Db = New SqliteConnection("Data Source=:memory:")
        Db.Open()
        Using cmd As New SqliteCommand("ATTACH ':memory:' AS CDN; " & File.ReadAllText(skrypt), Db)
            cmd.ExecuteNonQuery()
        End Using
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & port)
        Do
            Dim klient As TcpClient = listener.AcceptTcpClient()
            Dim t As New Threading.Thread(Sub() Obsluz(klient)) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    Private Sub Obsluz(klient As TcpClient)
        Try
            Using s As NetworkStream = klient.GetStream()
                Do
                    Dim typ As Integer
                    Dim dane As Byte() = CzytajKomunikat(s, typ)
                    If dane Is Nothing Then Exit Do
                    Select Case typ
                        Case &H12 : Wyslij(s, Prelogin())
                        ' Any login is acknowledged without checking the user, the password or the
                        ' requested database, unlike SQL Server, which authenticates and can
                        ' refuse the login.
                        Case &H10 : Wyslij(s, LoginAck())
                        Case &H1 : Wyslij(s, Wykonaj(Encoding.Unicode.GetString(dane, PominNaglowki(dane), dane.Length - PominNaglowki(dane)), Nothing))
                        Case &H3 : Wyslij(s, Rpc(dane))
                        ' An attention signal is only acknowledged: this thread has already run
                        ' the batch to its end, whereas SQL Server cancels a running batch.
                        Case &H6 : Wyslij(s, Done(&H20, 0, 0))
                        Case Else : Wyslij(s, Done(0, 0, 0))
                    End Select
                Loop
            End Using
        Catch ex As IOException
        Finally
            klient.Close()
        End Try
    End Sub

    Private Function CzytajKomunikat(s As Stream, ByRef typ As Integer) As Byte()
        Dim ms As New MemoryStream
        Do
            Dim nag As Byte() = CzytajDokladnie(s, 8)
            If nag Is Nothing Then Return Nothing
            typ = nag(0)
            Dim dlugosc As Integer = nag(2) * 256 + nag(3) - 8
            Dim tresc As Byte() = CzytajDokladnie(s, dlugosc)
            If tresc Is Nothing Then Return Nothing
            ms.Write(tresc, 0, dlugosc)
            If (nag(1) And 1) = 1 Then Return ms.ToArray()
        Loop
    End Function

    Private Function CzytajDokladnie(s As Stream, n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Dim p As Integer = 0
        While p < n
            Dim r As Integer = s.Read(b, p, n - p)
            If r <= 0 Then Return Nothing
            p += r
        End While
        Return b
    End Function

    Private Sub Wyslij(s As Stream, dane As Byte())
        Const Rozmiar As Integer = 4096 - 8
        Dim p As Integer = 0, id As Integer = 1
        Do
            Dim n As Integer = Math.Min(Rozmiar, dane.Length - p)
            Dim ostatni As Boolean = p + n >= dane.Length
            Dim pakiet(n + 7) As Byte
            pakiet(0) = 4 : pakiet(1) = If(ostatni, 1, 0)
            pakiet(2) = CByte((n + 8) >> 8) : pakiet(3) = CByte((n + 8) And 255)
            pakiet(6) = CByte(id And 255)
            Array.Copy(dane, p, pakiet, 8, n)
            s.Write(pakiet, 0, pakiet.Length)
            p += n : id += 1
            If ostatni Then Exit Do
        Loop
    End Sub

    Private Function PominNaglowki(dane As Byte()) As Integer
        Return BitConverter.ToInt32(dane, 0)
    End Function

    Private Function Prelogin() As Byte()
        Dim w As New BinaryWriter(New MemoryStream)
        Dim opcje = {(0, 6), (1, 1), (2, 1), (3, 0), (4, 1)}
        Dim offset As Integer = opcje.Length * 5 + 1
        For Each o In opcje
            w.Write(CByte(o.Item1)) : w.Write(CByte(offset >> 8)) : w.Write(CByte(offset And 255)) : w.Write(CByte(0)) : w.Write(CByte(o.Item2))
            offset += o.Item2
        Next
        w.Write(CByte(&HFF))
        w.Write(New Byte() {15, 0, 7, 208, 0, 0, 2, 0, 0})
        Return CType(w.BaseStream, MemoryStream).ToArray()
    End Function

    Private Function LoginAck() As Byte()
        Dim w As New BinaryWriter(New MemoryStream)
        Dim nazwa As Byte() = Encoding.Unicode.GetBytes("SQL Server stand-in")
        w.Write(CByte(&HAD)) : w.Write(CUShort(1 + 4 + 1 + nazwa.Length + 4))
        w.Write(CByte(1)) : w.Write(New Byte() {&H74, 0, 0, 4})
        w.Write(CByte(nazwa.Length \ 2)) : w.Write(nazwa) : w.Write(New Byte() {15, 0, 7, 208})
        Dim nowa As Byte() = Encoding.Unicode.GetBytes("4096")
        w.Write(CByte(&HE3)) : w.Write(CUShort(1 + 2 * (1 + nowa.Length)))
        w.Write(CByte(4)) : w.Write(CByte(4)) : w.Write(nowa) : w.Write(CByte(4)) : w.Write(nowa)
        w.Write(New Byte() {&HE3, 8, 0, 7, 5, &H15, &H4, &HD0, 0, 0, 0})
        w.Write(Done(0, 0, 0))
        Return CType(w.BaseStream, MemoryStream).ToArray()
    End Function

    Private Function Done(status As Integer, polecenie As Integer, wiersze As Long) As Byte()
        Dim b(12) As Byte
        b(0) = &HFD
        BitConverter.GetBytes(CUShort(status)).CopyTo(b, 1)
        BitConverter.GetBytes(CUShort(polecenie)).CopyTo(b, 3)
        BitConverter.GetBytes(wiersze).CopyTo(b, 5)
        Return b
    End Function

    ''' <summary>sp_executesql: the statement, its parameter definitions, then the parameters.</summary>
    Private Function Rpc(dane As Byte()) As Byte()
        Dim r As New BinaryReader(New MemoryStream(dane))
        r.BaseStream.Position = PominNaglowki(dane)
        Dim dl As Integer = r.ReadUInt16()
        ' Every RPC is run as sp_executesql. The procedure name or id is read past and never
        ' checked, unlike SQL Server, which runs the procedure the request names.
        If dl = &HFFFF Then r.ReadUInt16() Else r.ReadBytes(dl * 2)
        r.ReadUInt16()
        Dim wartosci As New List(Of KeyValuePair(Of String, Object))
        While r.BaseStream.Position < dane.Length
            Dim nazwa As String = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
            r.ReadByte()
            wartosci.Add(New KeyValuePair(Of String, Object)(nazwa, CzytajWartosc(r)))
        End While
        ' The parameter definitions (the second value) are skipped, so declared types are never
        ' applied and each value keeps the TDS type it arrived with.
        Return Wykonaj(CStr(wartosci(0).Value), wartosci.Skip(2).ToList())
    End Function

    Private Function CzytajWartosc(r As BinaryReader) As Object
        Dim typ As Byte = r.ReadByte()
        Select Case typ
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                r.ReadByte()
                Dim n As Integer = r.ReadByte()
                If n = 0 Then Return DBNull.Value
                Dim b As Byte() = r.ReadBytes(n)
                Select Case typ
                    Case &H26 : Return If(n = 8, BitConverter.ToInt64(b, 0), If(n = 4, BitConverter.ToInt32(b, 0), If(n = 2, CLng(BitConverter.ToInt16(b, 0)), CLng(b(0)))))
                    Case &H68 : Return b(0) <> 0
                    Case &H6D : Return If(n = 8, BitConverter.ToDouble(b, 0), CDbl(BitConverter.ToSingle(b, 0)))
                    Case &H6E : Return If(n = 8, (CLng(BitConverter.ToInt32(b, 0)) << 32 Or BitConverter.ToUInt32(b, 4)) / 10000D, BitConverter.ToInt32(b, 0) / 10000D)
                    Case &H6F : Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(If(n = 8, BitConverter.ToUInt32(b, 4), 0) * 10 / 3)
                    Case Else : Return New Guid(b)
                End Select
            Case &H6A, &H6C
                r.ReadByte() : r.ReadByte()
                Dim skala As Integer = r.ReadByte()
                Dim n As Integer = r.ReadByte()
                If n = 0 Then Return DBNull.Value
                Dim znak As Byte = r.ReadByte()
                Dim mag As New BigInteger(r.ReadBytes(n - 1).Concat({CByte(0)}).ToArray())
                Dim d As Decimal = CDec(mag.ToString()) / CDec(Math.Pow(10, skala))
                Return If(znak = 1, d, -d)
            Case &H28, &H29, &H2A
                Dim skala As Integer = If(typ = &H28, 0, r.ReadByte())
                Dim n As Integer = r.ReadByte()
                If n = 0 Then Return DBNull.Value
                Dim b As Byte() = r.ReadBytes(n)
                Dim czasDl As Integer = n - If(typ = &H29, 0, 3)
                Dim czas As Long = 0
                For i As Integer = czasDl - 1 To 0 Step -1 : czas = czas * 256 + b(i) : Next
                Dim dni As Integer = If(typ = &H29, 0, b(czasDl) Or b(czasDl + 1) << 8 Or b(czasDl + 2) << 16)
                Return New Date(1, 1, 1).AddDays(dni).AddTicks(czas * CLng(10 ^ (7 - skala)))
            Case &HE7, &HA7, &HEF, &HAF, &HA5, &HAD
                Dim max As Integer = r.ReadUInt16()
                If typ <> &HA5 And typ <> &HAD Then r.ReadBytes(5)
                Dim b As Byte()
                If max = &HFFFF Then
                    If r.ReadUInt64() = UInt64.MaxValue Then Return DBNull.Value
                    Dim ms As New MemoryStream
                    Do
                        Dim k As Integer = r.ReadInt32()
                        If k = 0 Then Exit Do
                        ms.Write(r.ReadBytes(k), 0, k)
                    Loop
                    b = ms.ToArray()
                Else
                    Dim n As Integer = r.ReadUInt16()
                    If n = &HFFFF Then Return DBNull.Value
                    b = r.ReadBytes(n)
                End If
                If typ = &HA5 Or typ = &HAD Then Return b
                Return If(typ = &HE7 Or typ = &HEF, Encoding.Unicode.GetString(b), Encoding.Default.GetString(b))
            Case &H63, &H23
                r.ReadInt32() : r.ReadBytes(5)
                Dim n As Integer = r.ReadInt32()
                If n = -1 Then Return DBNull.Value
                Return If(typ = &H63, Encoding.Unicode.GetString(r.ReadBytes(n)), Encoding.Default.GetString(r.ReadBytes(n)))
        End Select
        Throw New NotSupportedException("TDS type 0x" & Hex(typ))
    End Function

    ''' <summary>Runs a batch and returns its tokens: result sets, row counts, or an error.</summary>
    Private Function Wykonaj(sql As String, parametry As List(Of KeyValuePair(Of String, Object))) As Byte()
        Dim wyniki As New List(Of Wynik)
        Dim blad As String = Nothing
        ' Batches from every connection run one at a time under a single lock on one in-memory
        ' database, whereas SQL Server runs sessions concurrently.
        SyncLock Db
            Try
                For Each polecenie In Tsql.Podziel(sql)
                    If polecenie.Procedura IsNot Nothing Then
                        Procedury.Uruchom(polecenie.Procedura, polecenie.Argumenty, wyniki)
                    Else
                        Uruchom(polecenie.Tekst, parametry, wyniki)
                    End If
                Next
            Catch ex As Exception
                blad = ex.Message
            End Try
        End SyncLock
        Dim ms As New MemoryStream
        For i As Integer = 0 To wyniki.Count - 1
            Dim wiecej As Boolean = i < wyniki.Count - 1 Or blad IsNot Nothing
            Dim b As Byte() = wyniki(i).Tokeny(wiecej)
            ms.Write(b, 0, b.Length)
        Next
        If blad IsNot Nothing Then
            Dim b As Byte() = BladToken(blad)
            ms.Write(b, 0, b.Length)
            ms.Write(Done(2, 0, 0), 0, 13)
        ElseIf wyniki.Count = 0 Then
            ms.Write(Done(0, 0, 0), 0, 13)
        End If
        Return ms.ToArray()
    End Function

    ''' <summary>Runs SQLite text (already translated or not) with named parameters.</summary>
    Public Sub Uruchom(tekst As String, parametry As IEnumerable(Of KeyValuePair(Of String, Object)), wyniki As List(Of Wynik))
        Using cmd As New SqliteCommand(tekst, Db)
            If parametry IsNot Nothing Then
                For Each p In parametry
                    ' Decimals reach SQLite as Double, so digits beyond what a Double holds are
                    ' lost, unlike SQL Server, which keeps decimal parameters exact.
                    cmd.Parameters.AddWithValue(p.Key, If(TypeOf p.Value Is Decimal, CDbl(p.Value), p.Value))
                Next
            End If
            Using r As SqliteDataReader = cmd.ExecuteReader()
                Do
                    If r.FieldCount > 0 Then
                        Dim w As New Wynik With {.Nazwy = Enumerable.Range(0, r.FieldCount).Select(Function(i) r.GetName(i)).ToArray()}
                        While r.Read()
                            Dim wiersz(r.FieldCount - 1) As Object
                            r.GetValues(wiersz)
                            w.Wiersze.Add(wiersz)
                        End While
                        wyniki.Add(w)
                    End If
                Loop While r.NextResult()
                If r.RecordsAffected >= 0 Then wyniki.Add(New Wynik With {.Zmienione = r.RecordsAffected})
            End Using
        End Using
    End Sub

    Private Function BladToken(tekst As String) As Byte()
        Dim w As New BinaryWriter(New MemoryStream)
        Dim msg As Byte() = Encoding.Unicode.GetBytes(tekst)
        Dim serwer As Byte() = Encoding.Unicode.GetBytes("localhost")
        w.Write(CByte(&HAA)) : w.Write(CUShort(4 + 1 + 1 + 2 + msg.Length + 1 + serwer.Length + 1 + 4))
        w.Write(50000) : w.Write(CByte(1)) : w.Write(CByte(16))
        w.Write(CUShort(tekst.Length)) : w.Write(msg)
        w.Write(CByte(serwer.Length \ 2)) : w.Write(serwer) : w.Write(CByte(0)) : w.Write(1)
        Return CType(w.BaseStream, MemoryStream).ToArray()
    End Function

End Module

''' <summary>One result: a set of rows, or the number of rows a statement changed.</summary>
Public Class Wynik
    Public Nazwy As String()
    Public Wiersze As New List(Of Object())
    Public Zmienione As Integer = -1

    Public Function Tokeny(wiecej As Boolean) As Byte()
        Dim w As New BinaryWriter(New MemoryStream)
        Dim status As Integer = If(wiecej, 1, 0) Or &H10
        If Nazwy Is Nothing Then
            w.Write(CByte(&HFD)) : w.Write(CUShort(status)) : w.Write(CUShort(&HC5)) : w.Write(CLng(Zmienione))
            Return CType(w.BaseStream, MemoryStream).ToArray()
        End If
        ' Column types come from the row values, not from the schema. A column that is all NULL,
        ' an empty result or mixed kinds go out as nvarchar, whereas SQL Server reports declared
        ' types.
        Dim typy(Nazwy.Length - 1) As Char, skale(Nazwy.Length - 1) As Integer
        For k As Integer = 0 To Nazwy.Length - 1
            typy(k) = Typ(k, skale(k))
        Next
        w.Write(CByte(&H81)) : w.Write(CUShort(Nazwy.Length))
        For k As Integer = 0 To Nazwy.Length - 1
            w.Write(0) : w.Write(CUShort(9))
            Select Case typy(k)
                Case "I"c : w.Write(New Byte() {&H26, 8})
                Case "B"c : w.Write(New Byte() {&H68, 1})
                Case "F"c : w.Write(New Byte() {&H6D, 8})
                Case "D"c : w.Write(New Byte() {&H6A, 17, 38, CByte(skale(k))})
                Case "T"c : w.Write(New Byte() {&H6F, 8})
                Case Else : w.Write(New Byte() {&HE7, &H40, &H1F, &H15, &H4, &HD0, 0, 0})
            End Select
            w.Write(CByte(Nazwy(k).Length)) : w.Write(Encoding.Unicode.GetBytes(Nazwy(k)))
        Next
        For Each wiersz In Wiersze
            w.Write(CByte(&HD1))
            For k As Integer = 0 To Nazwy.Length - 1
                Dim v As Object = wiersz(k)
                Dim pusty As Boolean = v Is Nothing OrElse TypeOf v Is DBNull
                Select Case typy(k)
                    Case "S"c
                        If pusty Then
                            w.Write(CUShort(&HFFFF))
                        Else
                            Dim s As String = If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd HH:mm:ss"), Convert.ToString(v))
                            ' Text over 4000 characters is cut because every text column is
                            ' declared nvarchar(4000), while SQL Server returns nvarchar(max)
                            ' values whole.
                            If s.Length > 4000 Then s = s.Substring(0, 4000)
                            w.Write(CUShort(s.Length * 2)) : w.Write(Encoding.Unicode.GetBytes(s))
                        End If
                    Case Else
                        If pusty Then
                            w.Write(CByte(0))
                        ElseIf typy(k) = "I"c Then
                            w.Write(CByte(8)) : w.Write(Convert.ToInt64(v))
                        ElseIf typy(k) = "B"c Then
                            w.Write(CByte(1)) : w.Write(CByte(If(CBool(v), 1, 0)))
                        ElseIf typy(k) = "F"c Then
                            w.Write(CByte(8)) : w.Write(Convert.ToDouble(v))
                        ElseIf typy(k) = "T"c Then
                            Dim d As Date = CDate(v)
                            w.Write(CByte(8)) : w.Write(CInt((d.Date - New Date(1900, 1, 1)).TotalDays)) : w.Write(CUInt(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3)))
                        Else
                            Dim d As Decimal = Convert.ToDecimal(v)
                            Dim mag As BigInteger = BigInteger.Parse(Decimal.Round(Math.Abs(d) * CDec(Math.Pow(10, skale(k))), 0).ToString("0"))
                            Dim b(15) As Byte
                            Dim mb As Byte() = mag.ToByteArray()
                            Array.Copy(mb, b, Math.Min(16, mb.Length))
                            w.Write(CByte(17)) : w.Write(CByte(If(d < 0, 0, 1))) : w.Write(b)
                        End If
                End Select
            Next
        Next
        w.Write(CByte(&HFD)) : w.Write(CUShort(status)) : w.Write(CUShort(&HC1)) : w.Write(CLng(Wiersze.Count))
        Return CType(w.BaseStream, MemoryStream).ToArray()
    End Function

    ''' <summary>The column's TDS type from its values: I(nt), B(it), F(loat), D(ecimal), T(ime), S(tring).</summary>
    Private Function Typ(k As Integer, ByRef skala As Integer) As Char
        Dim wynik As Char = " "c
        For Each wiersz In Wiersze
            Dim v As Object = wiersz(k)
            If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
            Dim t As Char
            If TypeOf v Is Long Or TypeOf v Is Integer Or TypeOf v Is Short Or TypeOf v Is Byte Then
                t = "I"c
            ElseIf TypeOf v Is Boolean Then
                t = "B"c
            ElseIf TypeOf v Is Double Or TypeOf v Is Single Then
                t = "F"c
            ElseIf TypeOf v Is Decimal Then
                t = "D"c
                skala = Math.Max(skala, (Decimal.GetBits(CDec(v))(3) >> 16) And 255)
            ElseIf TypeOf v Is Date Then
                t = "T"c
            Else
                t = "S"c
            End If
            If wynik = " "c Or wynik = t Then
                wynik = t
            ElseIf "IFD".Contains(wynik) And "IFD".Contains(t) Then
                wynik = If(wynik = "F"c Or t = "F"c, "F"c, "D"c)
            Else
                wynik = "S"c
            End If
        Next
        ' The scale is forced into 2 to 10 whatever the column declares. For example, whole-number
        ' decimals go out with scale 2.
        If wynik = "D"c Then skala = Math.Max(2, Math.Min(skala, 10))
        Return If(wynik = " "c, "S"c, wynik)
    End Function
End Class
