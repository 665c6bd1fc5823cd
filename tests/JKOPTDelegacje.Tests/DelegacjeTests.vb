''' <summary>
''' Drives the delegations form through its own controls and checks what its grids show and what is
''' stored in CDN.DlgZaliczki. Each test takes a fresh key from Unikalny and puts it into every
''' code, number and name it creates, so its assertions match only its own rows. Dane seeds one
''' employee with delegations and bank entries, Wybrana opens the form with that employee and
''' delegation DEL/key selected, and Przypiete reads back the attached advances. Tests that attach
''' or detach run inside BezDemo; the last test runs outside it and expects the demo notice instead.
''' </summary>
Public Class DelegacjeTests

    ''' <summary>
    ''' OnKeyDown is protected on Control, so reflection is used to raise the box's KeyDown event
    ''' with Enter as if it were typed.
    ''' </summary>
    Private Shared Sub Enter(t As TextBox)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t, {New KeyEventArgs(Keys.Enter)})
    End Sub

    <Fact> Sub Szukanie_EnterPrzyciskKasowanieIOdswiez()
        Dim a = Unikalny(), b = Unikalny(), c = Unikalny()
        NowyPracownik("A" & a, "Alfa" & a)
        NowyPracownik("B" & b, "Beta" & b)
        Using f = Otworz()
            Dim szukaj As TextBox = Kontrolka(f, "TextBox_Szukaj")
            szukaj.Text = "a" & a.ToLower
            ' The text matches the tail of "Alfa"+a, so Enter must leave A's row alone even though
            ' B exists.
            Enter(szukaj)
            Assert.Equal({"Test Alfa" & a}, Kolumna(f.DGV_Podmioty, "DGV_Podmioty_Podmiot"))
            szukaj.Text = "Beta" & b
            f.Button_Szukaj.PerformClick()
            Assert.Equal({"Test Beta" & b}, Kolumna(f.DGV_Podmioty, "DGV_Podmioty_Podmiot"))
            NowyPracownik("C" & c, "Gamma" & c)
            ' C is added after the form has loaded. Clearing must empty the box and re-read
            ' employees so that C appears beside A and B.
            f.Button_SzukajKasuj.PerformClick()
            Assert.Equal("", szukaj.Text)
            Assert.True({"Test Alfa" & a, "Test Beta" & b, "Test Gamma" & c}.All(Function(n) Kolumna(f.DGV_Podmioty, "DGV_Podmioty_Podmiot").Contains(n)))
        End Using
    End Sub

    ''' <summary>An employee with delegations in status 2, 3 and 4, entries to settle and one attached advance.</summary>
    Private Shared Function Dane(k As String) As Integer
        Dim id = NowyPracownik(k, "Nazwisko" & k)
        NowaDelegacja(id, "DEL3/" & k, 3)
        NowaDelegacja(id, "DEL4/" & k, 4)
        NowyZapis(id, "KW1/" & k, 5, 300, 0, "2026-11-01")
        NowyZapis(id, "KP2/" & k, 4, 40, 0, "2026-11-02")
        NowyZapis(id, "KW3/" & k, 5, 200, 200, "2026-11-03")
        NowyZapis(id, "BP4/" & k, 1, 70, 0, "2026-11-04")
        ' Adds an element to DEL/key, which this method does not create itself. The advance below
        ' takes the highest DLE_DLEId, so no other element may be inserted between these two
        ' statements.
        Sql("INSERT INTO CDN.DlgElementy (DLE_DLNId) SELECT DLN_DlnId FROM CDN.DlgNag WHERE Dln_NumerPelny = 'DEL/" & k & "'")
        Sql("INSERT INTO CDN.DlgZaliczki (DLZ_DLEId, Dlz_Dokument, Dlz_Data, Dlz_KwotaSys, Dlz_Waluta, Dlz_KwotaWal, DLZ_Zrodlo) " &
            "SELECT MAX(DLE_DLEId), 'ZAL/" & k & "', '2026-11-05', 10, 'PLN', 10, 1 FROM CDN.DlgElementy")
        Return id
    End Function

    Private Shared Function Wybrana(k As String) As JK_OPT_Delegacje.Form1
        Dim f = Otworz()
        Wybierz(f.DGV_Podmioty, "DGV_Podmioty_PodmiotKod", k)
        Wybierz(f.DGV_Delegacje, "DGV_Delegacje_Delegacja", "DEL/" & k)
        Return f
    End Function

    <Fact> Sub WyborPracownikaIDelegacji_ListujeDelegacjeIZaliczki()
        Dim k = Unikalny()
        Dane(k)
        Using f = Otworz()
            Wybierz(f.DGV_Podmioty, "DGV_Podmioty_PodmiotKod", k)
            ' The status 4 delegation is absent; DEL/key and DEL3 are shown, in that order.
            Assert.Equal({"DEL/" & k, "DEL3/" & k}, Kolumna(f.DGV_Delegacje, "DGV_Delegacje_Delegacja"))
            Wybierz(f.DGV_Delegacje, "DGV_Delegacje_Delegacja", "DEL/" & k)
            ' Only KW1 (300 against 0) and KP2 (40 against 0) are offered. KW3 (200 against 200)
            ' and BP4 (third argument 1) are left out.
            Assert.Equal({"KW1/" & k, "KP2/" & k}, Kolumna(f.DGV_ZaliczkiDoRozliczenia, "DGV_ZaliczkiDoRozliczenia_Zaliczka"))
            Assert.Equal({"ZAL/" & k}, Kolumna(f.DGV_Zaliczki, "DGV_Zaliczki_Zaliczka"))
            Assert.Equal(300D, CDec(f.DGV_ZaliczkiDoRozliczenia.Rows(0).Cells("DGV_ZaliczkiDoRozliczenia_Kwota").Value))
        End Using
    End Sub

    <Fact> Sub Filtr_PiecdziesiatNajnowszychIPracownika()
        Dim k = Unikalny()
        Dane(k)
        For i As Integer = 1 To 51
            NowyZapis(1, "N" & i & "/" & k, 5, 1, 0, "2030-01-01")
        Next
        Using f = Wybrana(k)
            Dim radio As RadioButton = Kontrolka(f, "RadioButton2")
            ' Employee 1's 51 entries dated 2030 must fill exactly 50 rows, with none of this
            ' test's 2026 entries among them.
            radio.Checked = True
            Dim numery = Kolumna(f.DGV_ZaliczkiDoRozliczenia, "DGV_ZaliczkiDoRozliczenia_Zaliczka")
            Assert.Equal(50, numery.Count)
            Assert.True(numery.All(Function(n) n.StartsWith("N")))
            CType(Kontrolka(f, "RadioButton_Pracownika"), RadioButton).Checked = True
            ' The employee filter brings back KP2 and KW1, in the reverse of the order the
            ' previous test sees.
            Assert.Equal({"KP2/" & k, "KW1/" & k}, Kolumna(f.DGV_ZaliczkiDoRozliczenia, "DGV_ZaliczkiDoRozliczenia_Zaliczka"))
        End Using
    End Sub

    <Fact> Sub KlikniecieWKolumneCheck_PrzelaczaZaznaczenie()
        Dim k = Unikalny()
        Dane(k)
        Using f = Wybrana(k)
            For Each dgv In {f.DGV_ZaliczkiDoRozliczenia, f.DGV_Zaliczki}
                ' Column 2 holds the number and column 1 the check box; two clicks on the number
                ' must set and then clear the check in both grids.
                Dim numer = CStr(dgv.Rows(0).Cells(2).Value)
                Zaznacz(dgv, dgv.Columns(2).Name, numer)
                Assert.Equal(True, dgv.Rows(0).Cells(1).Value)
                Zaznacz(dgv, dgv.Columns(2).Name, numer)
                Assert.Equal(False, dgv.Rows(0).Cells(1).Value)
            Next
        End Using
    End Sub

    Private Shared Function Przypiete(k As String) As List(Of String)
        ' Each advance is given as document:BZpId:source in insertion order, with COALESCE leaving
        ' the BZpId part empty for the seeded advance.
        Return Sql("SELECT Dlz_Dokument || ':' || COALESCE(DLZ_BZpId, '') || ':' || DLZ_Zrodlo AS x FROM CDN.DlgZaliczki JOIN CDN.DlgElementy ON DLZ_DLEId = DLE_DLEId " &
                   "JOIN CDN.DlgNag ON DLE_DLNId = DLN_DlnId WHERE Dln_NumerPelny = 'DEL/" & k & "' ORDER BY DLZ_DLZId").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToList()
    End Function

    <Fact> Sub Przypnij_ZaznaczoneAlboWybrana()
        Dim k = Unikalny()
        Dim przecinek = NowyZapis(Dane(k), "KW5, zwrot/" & k, 5, 55, 0, "2026-11-06")
        Dim kw1 = Sql("SELECT Bzp_BzpId FROM CDN.BnkZapisy WHERE Bzp_NumerPelny = 'KW1/" & k & "'").Rows(0)(0)
        Dim kp2 = Sql("SELECT Bzp_BzpId FROM CDN.BnkZapisy WHERE Bzp_NumerPelny = 'KP2/" & k & "'").Rows(0)(0)
        BezDemo(Sub()
            Using f = Wybrana(k)
                ' Two rows are checked and KP2 is only selected, so only the checked rows may be
                ' attached.
                Zaznacz(f.DGV_ZaliczkiDoRozliczenia, "DGV_ZaliczkiDoRozliczenia_Zaliczka", "KW1/" & k)
                Zaznacz(f.DGV_ZaliczkiDoRozliczenia, "DGV_ZaliczkiDoRozliczenia_Zaliczka", "KW5, zwrot/" & k)
                Wybierz(f.DGV_ZaliczkiDoRozliczenia, "DGV_ZaliczkiDoRozliczenia_Zaliczka", "KP2/" & k)
                f.Button_DodajZaliczke.PerformClick()
                ' Attached entries keep their BZpId and get source 0, and they stay listed for
                ' settling.
                Assert.Equal({"ZAL/" & k & "::1", "KW1/" & k & ":" & kw1 & ":0", "KW5, zwrot/" & k & ":" & przecinek & ":0"}, Przypiete(k))
                Assert.Equal({"ZAL/" & k, "KW1/" & k, "KW5, zwrot/" & k}, Kolumna(f.DGV_Zaliczki, "DGV_Zaliczki_Zaliczka"))
                Assert.Equal({"KW1/" & k, "KP2/" & k, "KW5, zwrot/" & k}, Kolumna(f.DGV_ZaliczkiDoRozliczenia, "DGV_ZaliczkiDoRozliczenia_Zaliczka"))
                Wybierz(f.DGV_ZaliczkiDoRozliczenia, "DGV_ZaliczkiDoRozliczenia_Zaliczka", "KP2/" & k)
                ' With no checks left, this click attaches the selected KP2 and copies its 40 into
                ' Dlz_KwotaSys.
                f.Button_DodajZaliczke.PerformClick()
                Assert.Equal("KP2/" & k & ":" & kp2 & ":0", Przypiete(k).Last)
                Assert.Equal(40D, CDec(Sql("SELECT Dlz_KwotaSys FROM CDN.DlgZaliczki WHERE Dlz_Dokument = 'KP2/" & k & "'").Rows(0)(0)))
            End Using
        End Sub)
    End Sub

    <Fact> Sub Odepnij_ZaznaczoneAlboWybrana()
        Dim k = Unikalny()
        Dane(k)
        Sql("INSERT INTO CDN.DlgZaliczki (DLZ_DLEId, Dlz_Dokument, Dlz_Data, Dlz_KwotaSys, Dlz_Waluta, Dlz_KwotaWal) " &
            "SELECT DLZ_DLEId, 'ZAL2/" & k & "', '2026-11-06', 20, 'PLN', 20 FROM CDN.DlgZaliczki WHERE Dlz_Dokument = 'ZAL/" & k & "'")
        BezDemo(Sub()
            Using f = Wybrana(k)
                ' ZAL2 is checked and ZAL is selected. The first removal must take only ZAL2; the
                ' second, with nothing checked, takes ZAL.
                Zaznacz(f.DGV_Zaliczki, "DGV_Zaliczki_Zaliczka", "ZAL2/" & k)
                Wybierz(f.DGV_Zaliczki, "DGV_Zaliczki_Zaliczka", "ZAL/" & k)
                f.Button_UsunZaliczke.PerformClick()
                Assert.Equal({"ZAL/" & k}, Kolumna(f.DGV_Zaliczki, "DGV_Zaliczki_Zaliczka"))
                Wybierz(f.DGV_Zaliczki, "DGV_Zaliczki_Zaliczka", "ZAL/" & k)
                f.Button_UsunZaliczke.PerformClick()
                Assert.Empty(Przypiete(k))
                Assert.Equal(0, f.DGV_Zaliczki.Rows.Count)
            End Using
        End Sub)
    End Sub

    <Fact> Sub WersjaDemo_PrzypnijIOdepnijPokazujaKomunikatINicNieZmieniaja()
        Dim k = Unikalny()
        Dane(k)
        Using f = Wybrana(k)
            Zaznacz(f.DGV_ZaliczkiDoRozliczenia, "DGV_ZaliczkiDoRozliczenia_Zaliczka", "KW1/" & k)
            Wybierz(f.DGV_ZaliczkiDoRozliczenia, "DGV_ZaliczkiDoRozliczenia_Zaliczka", "KW1/" & k)
            Wybierz(f.DGV_Zaliczki, "DGV_Zaliczki_Zaliczka", "ZAL/" & k)
            ' Outside BezDemo, each button must show the demo notice once and leave only the
            ' seeded advance.
            Dim okna = ZOknami(Sub()
                                   f.Button_DodajZaliczke.PerformClick()
                                   f.Button_UsunZaliczke.PerformClick()
                               End Sub)
            Assert.Equal(2, okna.Where(Function(o) o.Contains("Wersja DEMO nie dokonuje zmian")).Count)
            Assert.Equal({"ZAL/" & k & "::1"}, Przypiete(k))
        End Using
    End Sub

End Class
