''' <summary>
''' Exercises loading a text export of cash and bank documents into Form1 and saving the loaded
''' entries to the database. Blok, Info, Kontrahent, Dok and Standardowy build brace-delimited
''' blocks of "key =value" lines, Plik writes them to a temp file, and Wczytaj clicks the load
''' button while WybierzPlik types the path into the file dialog. Load tests inspect
''' ZapisyKB.ZapisyKB and the modal windows seen. Save tests first create and select a report with
''' WybierzRaport, then read rows back through Zapisane and the status window text through Status.
''' The registry, the database and the static entry list are shared between tests.
''' </summary>
Public Class ImportKBTests

    Private Shared Function Blok(naglowek As String, ParamArray pola() As String) As String
        ' Each field becomes a tab-indented CRLF line placed straight after the header and its
        ' brace; for example Blok("INFO", "a =1") gives "INFO{", TAB "a =1" and "}", each ending
        ' in CRLF.
        Return naglowek & "{" & vbCrLf & String.Join("", pola.Select(Function(p) vbTab & p & vbCrLf)) & "}" & vbCrLf
    End Function

    Private Shared Function Info(wersja As String) As String
        ' Only the program version varies: Standardowy passes "225", which loads without any
        ' JK_Komunikat, while the folder test passes "224" to get the untested-version warning.
        Return Blok("INFO", "Nazwa programu =Finanse", "Wersja_programu =" & wersja, "Wersja szablonu =3.2")
    End Function

    Private Shared Function Kontrahent(id As String, kod As String, nazwa As String, nip As String) As String
        ' Address fields are fixed so tests can assert the city, and documents point at a
        ' contractor through khid, which matches this id.
        Return Blok("Kontrahent", "id =" & id, "kod =" & kod, "nazwa =" & nazwa, "miejscowosc =Łódź", "ulica =Prosta", "dom =5", "lokal =2", "kodpocz =90-001", "nip =" & nip)
    End Function

    Private Shared Function Dok(kod As String, typ As String, data As String, khid As String, kwota As String) As String
        ' termin repeats data and kwotawal repeats kwota, and the amount string goes in unchanged,
        ' so an empty one exercises the bad-amount path.
        Return Blok("Z oddziału. Dok. pieniężny", "kod =" & kod, "typdk =" & typ, "data =" & data, "termin =" & data, "khid =" & khid,
                    "kwota =" & kwota, "waluta =PLN", "kwotawal =" & kwota, "rejestr_platnosci =Bank")
    End Function

    ''' <summary>Writes the file (UTF-8, CRLF) into a new folder; returns its path.</summary>
    Private Shared Function Plik(tresc As String, Optional folder As String = Nothing) As String
        ' Without a folder each call creates its own directory under temp, so a folder load sees
        ' only the files that were put there explicitly.
        folder = If(folder, Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "kb" & Unikalny())).FullName)
        Dim sciezka = Path.Combine(folder, Unikalny() & ".txt")
        ' UTF8Encoding(False) writes no byte order mark.
        File.WriteAllText(sciezka, tresc, New Text.UTF8Encoding(False))
        Return sciezka
    End Function

    Private Shared Function Wczytaj(f As JK_OPT_Delegacje.Form1, sciezka As String) As List(Of String)
        ' The returned list holds "name:text" for every modal window seen during the click,
        ' including message windows closed automatically.
        Return ZOknami(Sub() f.Button_Wczytaj.PerformClick(), WybierzPlik(sciezka))
    End Function

    Private Shared Function Standardowy(k As String) As String
        ' The suffix k keeps codes unique per test, so Zapisane's LIKE filter finds only this
        ' test's rows. GAMMA's name is 60 G's plus " Handel" to exercise splitting on save, the -3
        ' contractor has no NIP, the KW amount is negative, and the Dokument block is imported
        ' only when the RK check box is on.
        Return Info("225") & Kontrahent("12", "ALFA" & k, "Alfa Sp. z o.o.", "526-104-08-28") & Kontrahent("-3", "ZLY" & k, "Błędny", "") &
               Kontrahent("14", "GAMMA" & k, New String("G"c, 60) & " Handel", "111-222-33-44") &
               Dok("KP 1/" & k, "KP", "2026-12-03", "12", "123.45") & Dok("KW 2/" & k, "KW", "2026-12-04", "14", "-250.10") &
               Blok("Dokument", "kod =RK " & k, "opis =Raport kasowy", "data =2026-12-05", "kwota =99.99")
    End Function

    <Fact> Sub Wczytanie_PrzyciskiemFormy_BlokiKontrahentDokPienieznyIDokument()
        Dim k = Unikalny()
        Dim sciezka = Plik(Standardowy(k))
        Using f = Otworz()
            Assert.Empty(Wczytaj(f, sciezka).Where(Function(o) o.StartsWith("JK_Komunikat")))
            Dim zapisy = ZapisyKB.ZapisyKB
            Assert.Equal({"KP 1/" & k, "KW 2/" & k}, zapisy.Select(Function(z) z.NumerObcy))
            ' The negative KW amount of -250.10 is expected as Rozchod with a positive KwotaSys of
            ' 250.1.
            Assert.Equal({ZapisyKB_Class.ZapisKB._Kierunek.Przychod, ZapisyKB_Class.ZapisKB._Kierunek.Rozchod}, zapisy.Select(Function(z) z.Kierunek).ToArray)
            Assert.Equal({123.45, 250.1}, zapisy.Select(Function(z) z.KwotaSys))
            Assert.Equal(#12/4/2026#, zapisy(1).DataDok)
            Assert.Equal("ALFA" & k, zapisy(0).Podmiot.Kod)
            Assert.Equal("526-104-08-28", zapisy(0).Podmiot.Nip)
            Assert.Equal("Łódź", zapisy(0).Podmiot.Adres.Miasto)
            ' A rejestr_platnosci of "Bank" is expected to become the payment form "przelew".
            Assert.Equal("przelew", zapisy(0).FormaPlatnosci)
            ' The contractor with id -3 is expected to be kept with KntID 0.
            Assert.Equal(0, Podmioty.OddajPodmiot("-3").KntID)
            Assert.True(f.Button_Zapisz.Enabled)
            ' After a load, the file's folder with a trailing "/" is expected under the registry
            ' key "Ostatnio użyta ścieżka".
            Assert.Equal(Path.GetDirectoryName(sciezka) & "/", JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("Ostatnio użyta ścieżka", ""))

            f.CheckBox_Importuj_Dokument_RK.Checked = True
            ' Reloading the same file replaces the list, giving three entries and not five; the
            ' Dokument block comes last and gets KntID 1.
            Wczytaj(f, sciezka)
            Dim dokument = ZapisyKB.ZapisyKB.Last
            Assert.Equal(3, ZapisyKB.ZapisyKB.Length)
            Assert.Equal("RK " & k, dokument.NumerObcy)
            Assert.Equal("Raport kasowy", dokument.Opis)
            Assert.Equal(99.99, dokument.KwotaSys)
            Assert.Equal(1, dokument.Podmiot.KntID)

            ' A Kontrahent without some keys, a Dokument paying out, and a dot as the decimal separator.
            Dim kultura = Threading.Thread.CurrentThread.CurrentCulture
            ' The amounts were parsed under the default culture above; en-US here checks the dot
            ' separator under a second culture, and the Finally restores the culture for later
            ' tests.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
            Try
                Wczytaj(f, Plik(Blok("Kontrahent", "id =15", "kod =DELTA" & k, "nazwa =Delta", "dom =1", "kodpocz =00-950", "nip =1112223344") &
                                Dok("KW 5/" & k, "KW", "2026-12-07", "15", "1234.5") & Blok("Dokument", "kod =RW " & k, "opis =Wypłata", "data =2026-12-06", "kwota =-15.50")))
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = kultura
            End Try
            zapisy = ZapisyKB.ZapisyKB
            ' The Dokument block with -15.50 gives 15.5, and its direction is checked next as
            ' Rozchod.
            Assert.Equal({1234.5, 15.5}, zapisy.Select(Function(z) z.KwotaSys))
            Assert.Equal(ZapisyKB_Class.ZapisKB._Kierunek.Rozchod, zapisy(1).Kierunek)
            ' Missing miejscowosc and lokal are expected as empty strings, while the keys present
            ' are still read.
            Assert.Equal({"", "", "00-950", "1112223344"}, {zapisy(0).Podmiot.Adres.Miasto, zapisy(0).Podmiot.Adres.NrLokalu, zapisy(0).Podmiot.Adres.KodPocztowy, zapisy(0).Podmiot.Nip})
        End Using
    End Sub

    <Fact> Sub Wczytanie_AnulowanieOkna_NicNieWczytuje()
        Using f = Otworz()
            ' With no handler the file dialog is just closed, so nothing is loaded and saving
            ' stays disabled.
            ZOknami(Sub() f.Button_Wczytaj.PerformClick())
            Assert.Empty(ZapisyKB.ZapisyKB)
            Assert.False(f.Button_Zapisz.Enabled)
        End Using
    End Sub

    <Fact> Sub Wczytanie_BlednaKwota_KomunikatIZapisWylaczony()
        Dim k = Unikalny()
        Using f = Otworz()
            ' Only the first block has an empty amount, yet the save button must stay off, so one
            ' bad block blocks the whole file.
            Dim okna = Wczytaj(f, Plik(Dok("KP 1/" & k, "KP", "2026-12-03", "12", "") & Dok("KP 2/" & k, "KP", "2026-12-03", "12", "1.00")))
            Assert.Contains(okna, Function(o) o.StartsWith("JK_Komunikat"))
            Assert.False(f.Button_Zapisz.Enabled)
        End Using
    End Sub

    <Fact> Sub Wczytanie_CalegoFolderu_IOstrzezenieOWersji()
        Dim k = Unikalny()
        Dim pierwszy = Plik(Info("224") & Kontrahent("1", "A" & k, "A", "1") & Dok("KP A/" & k, "KP", "2026-12-01", "1", "10.00"))
        ' The second file goes into the first file's folder, has no INFO block and uses contractor
        ' id 1 from the first file.
        Plik(Dok("KW B/" & k, "KW", "2026-12-02", "1", "20.00"), Path.GetDirectoryName(pierwszy))
        ' The folder dialog answered by OK below takes this stored folder.
        JK_Rejestry.Rejestr_Zapisz("Ostatnio użyta ścieżka", Path.GetDirectoryName(pierwszy), False)
        Using f = Otworz()
            f.CheckBox1.Checked = True
            ' The first click's dialog is closed without an answer, so the list stays empty.
            ZOknami(Sub() f.Button_Wczytaj.PerformClick())
            Assert.Empty(ZapisyKB.ZapisyKB)
            Dim okna = ZOknami(Sub() f.Button_Wczytaj.PerformClick(), Sub(d) Wszystkie(d).OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick())
            ' Both phrases must appear in the same window text.
            Assert.Contains(okna, Function(o) o.Contains("wersja programu: 224") And o.Contains("nie była testowana"))
            ' Sorted because the order in which the folder's files are read is not asserted.
            Assert.Equal({"KP A/" & k, "KW B/" & k}, ZapisyKB.ZapisyKB.Select(Function(z) z.NumerObcy).OrderBy(Function(n) n))
            Assert.True(f.Button_Zapisz.Enabled)
        End Using
    End Sub

    Private Shared Function Zapisane(k As String) As DataTable
        ' LIKE '%k' matches numbers ending in this test's suffix, and ordering by id gives
        ' insertion order. The asserts use column indexes: 0 number, 1 account, 2 report, 3
        ' document symbol, 4 subject id, 5 and 6 name parts, 7 amount, 8 date, 9 direction.
        Return Sql("SELECT Bzp_NumerObcy, Bzp_BRaID, Bzp_BRpID, DDf_Symbol, Bzp_PodmiotID, Bzp_Nazwa1, Bzp_Nazwa2, BZp_KwotaSys, Bzp_DataDok, Bzp_Kierunek " &
                   "FROM CDN.BnkZapisy JOIN CDN.DefDokumenty ON Bzp_DDfId = DDf_DDfID WHERE Bzp_NumerObcy LIKE '%" & k & "' ORDER BY Bzp_BzpId")
    End Function

    ''' <summary>A report of its own on account KASA, chosen on the form.</summary>
    Private Shared Function WybierzRaport(f As JK_OPT_Delegacje.Form1, k As String) As Integer
        ' The report's date range covers the test documents' month, so a document dated in the
        ' next year falls outside it.
        Sql("INSERT INTO CDN.BnkRaporty (BRp_BRaID, BRp_NumerPelny, BRp_DataOtw, BRp_DataZam, BRp_Zamkniety) VALUES (1, 'RKS/" & k & "', '2026-12-01', '2026-12-31', 0)")
        f.ComboBox_Rejestr.SelectedIndex = f.ComboBox_Rejestr.FindStringExact("[KASA] Kasa główna")
        f.ComboBox_Raport.SelectedIndex = f.ComboBox_Raport.FindStringExact("RKS/" & k)
        ' SelectedValue is the report id, later compared with Bzp_BRpID and used to delete the
        ' report.
        Return f.ComboBox_Raport.SelectedValue
    End Function

    <Fact> Sub Zapis_PrzyciskiemZapisz_KontrahentPoNipIeNieokreslony()
        Dim k = Unikalny()
        Using f = Otworz()
            Wczytaj(f, Plik(Standardowy(k)))
            Dim raport = WybierzRaport(f, k)
            BezDemo(Sub() f.Button_Zapisz.PerformClick())
            Dim t = Zapisane(k)
            Assert.Equal(2, t.Rows.Count)
            ' ALFA is matched to subject 2, the amount is written with a comma, and KP gives
            ' direction 1.
            Assert.Equal({"KP 1/" & k, "1", raport.ToString, "KP", "2", "Alfa Sp. z o.o.", "123,45", "03.12.2026 00:00:00", "1"},
                         {t.Rows(0)(0), t.Rows(0)(1), t.Rows(0)(2), t.Rows(0)(3), t.Rows(0)(4), t.Rows(0)(5), t.Rows(0)(7), t.Rows(0)(8), t.Rows(0)(9)}.Select(Function(v) v.ToString))
            ' GAMMA has no match and falls back to subject 1. Its 67-character name is split into
            ' 50 G's and the rest, "GGGGGGGGGG Handel". KW gives -1, and the -3 contractor and the
            ' Dokument block produce no rows.
            Assert.Equal({"KW 2/" & k, "KW", "1", New String("G"c, 50), "GGGGGGGGGG Handel", "250,10", "-1"},
                         {t.Rows(1)(0), t.Rows(1)(3), t.Rows(1)(4), t.Rows(1)(5), t.Rows(1)(6), t.Rows(1)(7), t.Rows(1)(9)}.Select(Function(v) v.ToString))
            Assert.Contains("Brak kontrahenta GAMMA" & k & ", użyję kontrahenta !NIEOKREŚLONY!", Status())
            Assert.Contains("Dodano zapis KB (KW 2/" & k & ") na kwotę: 250,1", Status())
            Assert.False(f.Button_Zapisz.Enabled)
        End Using
    End Sub

    <Fact> Sub Zapis_WersjaDemoZapisujeNajwyzej10()
        Dim k = Unikalny()
        Dim tresc = Kontrahent("12", "ALFA" & k, "Alfa", "5261040828") &
                    String.Join("", Enumerable.Range(1, 12).Select(Function(i) Dok("KP " & i & "/" & k, "KP", "2026-12-03", "12", "1.00")))
        Using f = Otworz()
            Wczytaj(f, Plik(tresc))
            WybierzRaport(f, k)
            ' Without BezDemo the demo limit applies, so only 10 of the 12 documents are saved.
            f.Button_Zapisz.PerformClick()
            Assert.Equal(10, Zapisane(k).Rows.Count)
        End Using
    End Sub

    <Fact> Sub Zapis_NieudaneLogowanie_KomunikatINicNieZapisuje()
        Dim k = Unikalny()
        ' An unknown operator makes the login fail; the Finally puts ADMIN back so other tests can
        ' save.
        JK_Rejestry.Rejestr_Zapisz("Operator", "NIKT", False)
        Try
            Using f = Otworz()
                Wczytaj(f, Plik(Standardowy(k)))
                WybierzRaport(f, k)
                Dim okna = ZOknami(Sub() f.Button_Zapisz.PerformClick())
                Assert.Contains(okna, Function(o) o.Contains("Nie można zalogować") And o.Contains("Nieprawidłowy operator"))
                Assert.Equal(0, Zapisane(k).Rows.Count)
                ' After a failed login the button stays enabled so the save can be retried.
                Assert.True(f.Button_Zapisz.Enabled)
            End Using
        Finally
            JK_Rejestry.Rejestr_Zapisz("Operator", "ADMIN", False)
        End Try
    End Sub

    Private Shared Function Status() As String
        ' Returns an empty string until the status form exists, so Contains checks fail instead of
        ' throwing.
        Return If(Module_Form_Status.Form_Status Is Nothing, "", CType(Kontrolka(Module_Form_Status.Form_Status, "RTB_Status"), RichTextBox).Text)
    End Function

    <Fact> Sub Zapis_RaportuNieMaAlboDataSpozaRaportu_BladWOknieStanu()
        Dim k = Unikalny()
        Using f = Otworz()
            Dim raport = WybierzRaport(f, k)
            Wczytaj(f, Plik(Dok("KP 3/" & k, "KP", "2027-01-05", "12", "5.00")))
            ' Later checks look only at status text added after this point.
            Dim przed = Status().Length
            f.Button_Zapisz.PerformClick()
            Assert.Equal(0, Zapisane(k).Rows.Count)
            Assert.Contains("Data zapisu spoza zakresu dat raportu", Status().Substring(przed))

            Wczytaj(f, Plik(Standardowy(k)))
            ' Deleting the chosen report makes the save fail, and the status text is expected to
            ' show the SQL filter with the report id followed by a space.
            Sql("DELETE FROM CDN.BnkRaporty WHERE BRp_BRpID = " & raport)
            f.Button_Zapisz.PerformClick()
            Assert.Equal(0, Zapisane(k).Rows.Count)
            Assert.Contains("Błąd generowania zapisu!", Status().Substring(przed))
            Assert.Contains("BRp_BRpID = " & raport & " ", Status())
        End Using
    End Sub

End Class
