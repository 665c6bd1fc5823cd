''' <summary>
''' Reads text export files, either one chosen file or every .txt file in a chosen folder, into two
''' shared collections: JK_Struktury.Podmioty for contractors and JK_Struktury.ZapisyKB for cash and
''' bank entries. Wczytaj_Plik_Symfonia_KB_TXT groups the lines of each file into blocks, each a
''' header line followed by tab-indented lines. It hands each block, by its header, to one parser,
''' and the parser pulls out values with Symfonia_KB_TXT_rozpoznaj_Dane1. Money-document blocks look
''' up their khid in Podmioty as it stands at that moment, so they only see contractors read before
''' them. OPT_Zapisz_ZapisyKB_Symfonia_KB_TXT later logs in and writes the collected entries through
''' a CDN session, and its helper logs out when it finishes.
''' </summary>
Public Module JK_Symfonia_KB_TXT

    Public Sub Wczytaj_Plik_Symfonia_KB_TXT(_form As Object)

        ' Both dialogs are created up front. The file dialog is shown when CheckBox1 is unticked,
        ' the folder dialog when it is ticked.
        Dim pom_OFD = New OpenFileDialog
        Dim pom_OFD_sciezka = New FolderBrowserDialog

        Dim _JK_Progres = New JK_Bibliotekax_4.JK_Progress
        JK_Bibliotekax_4.module_jk_progres.JK_Progres_Pokaz_Center_Form(_form, _JK_Progres)

        ' Podmioti is reset here and ZapisyKB further down. In folder mode all files therefore
        ' feed one pair of collections, and each new load discards what the previous one gathered.
        JK_Bibliotekax_4.JK_Struktury.Podmioty = New JK_Bibliotekax_4.JK_Struktury.Podmioty_Class

        _form.Button_Zapisz.Enabled = False
        _form.Button_Zapisz.Text = "Rozpocznij import"
        _form.Button_Zapisz.Enabled = False

        Dim pom_Pliki() As String = {}
        ' The last used folder is read back, and stored empty if absent, so either dialog opens
        ' there. It is rewritten below only after the user actually picks something.
        Dim pom_Sciezka As String = JK_Bibliotekax_4.JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("Ostatnio użyta ścieżka", "")
        pom_Sciezka = IIf(pom_Sciezka.Trim <> "", JK_Bibliotekax_4.Module_JK_Funkcje.JK_LastChar(pom_Sciezka.Trim, "\"), "")
        If _form.CheckBox1.Checked = False Then
            pom_OFD.InitialDirectory = pom_Sciezka
            pom_OFD.Filter = "Symfonia TXT|*.txt"
            pom_OFD.FileName = "*.txt"
            pom_OFD.ShowDialog()
            ' If the dialog is cancelled, FileName keeps the "*.txt" pattern set above, so this
            ' comparison is what tells a real choice from a cancel. After a cancel pom_Pliki stays
            ' empty and the file loop does nothing.
            If pom_OFD.FileName <> "*.txt" Then
                ' The folder is found by cutting the bare file name out of the full path. For
                ' example, "C:\exp\kb.txt" minus "kb.txt" leaves "C:\exp\".
                JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("Ostatnio użyta ścieżka", pom_OFD.FileName.Replace(pom_OFD.SafeFileName, ""), False)
                pom_Pliki = {pom_OFD.FileName}
            End If
        Else
            pom_OFD_sciezka.SelectedPath = pom_Sciezka
            If pom_OFD_sciezka.ShowDialog() = DialogResult.OK AndAlso pom_OFD_sciezka.SelectedPath.Trim <> "" Then
                JK_Bibliotekax_4.JK_Rejestry.Rejestr_Zapisz("Ostatnio użyta ścieżka", pom_OFD_sciezka.SelectedPath.Trim, False)
                ' GetFiles lists only the top level of the chosen folder and does not go into
                ' subfolders.
                pom_Pliki = IO.Directory.GetFiles(pom_OFD_sciezka.SelectedPath, "*.txt")
            End If
        End If

        _form.Refresh()

        ' Entries are reset after the dialog closes, so even a cancelled load clears the entries
        ' collected by a previous one.
        JK_Bibliotekax_4.JK_Struktury.ZapisyKB = New JK_Bibliotekax_4.JK_Struktury.ZapisyKB_Class

        For Each pom_Plik In pom_Pliki
            ' In single-file mode the button caption shows the bare file name, for example
            ' "Rozpocznij import (kb.txt)".
            If _form.CheckBox1.Checked = False Then _form.Button_Zapisz.Text = "Rozpocznij import (" & Mid(pom_Plik, InStrRev(pom_Plik, "\") + 1) & ")"

            Try
                ' The whole file is read at once with Encoding.Default, whose meaning depends on
                ' the runtime and the system settings.
                Dim nowStreamReader As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(pom_Plik, System.Text.Encoding.Default)
                Dim myStr As String = nowStreamReader.ReadToEnd()
                Try
                    My.Application.DoEvents()
                    ' The text is cut into pieces at line breaks. The code below removes any
                    ' Chr(10) from a piece before it stores the piece or tests it as an indented
                    ' line.
                    Dim pom_Znaki = myStr.Split(vbCrLf)
                    Dim i As Integer = 0
                    ' The loop stops at Length - 1, so the final piece, normally the empty text
                    ' after the last line break, never starts a block.
                    While i < pom_Znaki.Length - 1

                        Dim pom_Blok As String = ""

                        ' A piece that does not start with a tab is a block header such as
                        ' "Kontrahent{". The indented pieces after it are gathered, and then the
                        ' first non-indented piece after them is also added, which closes the
                        ' block.
                        If Mid(pom_Znaki(i), 1, 1) <> vbTab Then
                            pom_Blok += pom_Znaki(i).Replace(Chr(10), "") & vbCrLf

                            i += 1
                            While i <= pom_Znaki.Length - 1 And Mid(pom_Znaki(i).Replace(Chr(10), ""), 1, 1) = vbTab
                                pom_Blok += pom_Znaki(i).Replace(Chr(10), "") & vbCrLf
                                i += 1
                            End While

                            My.Application.DoEvents()
                            ' Near the end of the file this index can go past the last piece. The
                            ' resulting exception is caught below, shown, and stops parsing of that file.
                            pom_Blok += pom_Znaki(i).Replace(Chr(10), "") & vbCrLf
                            i += 1

                            ' Dispatch compares the exact start of the assembled block, so header
                            ' text and letter case must match. Blocks with any other header are
                            ' read and ignored.
                            If Mid(pom_Blok, 1, "Kontrahent{".Length) = "Kontrahent{" Then
                                Symfonia_KB_TXT_rozpoznaj_Dane_Kontrahent(pom_Blok)

                            ElseIf Mid(pom_Blok, 1, "Z oddziału. Dok. pieniężny{".Length) = "Z oddziału. Dok. pieniężny{" Then
                                Symfonia_KB_TXT_rozpoznaj_Dane_Dok_Pieniezny(pom_Blok)

                            ElseIf Mid(pom_Blok, 1, "Dokument{".Length) = "Dokument{" Then
                                ' Dokument blocks become entries only while
                                ' CheckBox_Importuj_Dokument_RK is ticked. Otherwise they are read
                                ' and dropped.
                                If _form.CheckBox_Importuj_Dokument_RK.checked Then Symfonia_KB_TXT_rozpoznaj_Dane_Dokument(pom_Blok)

                            ElseIf Mid(pom_Blok, 1, "INFO{".Length) = "INFO{" Then
                                Symfonia_KB_TXT_rozpoznaj_Dane_INFO(pom_Blok, pom_Plik)

                            Else
                                JK_Bibliotekax_4.Module_JK_Funkcje.oo()
                            End If

                        Else
                            JK_Bibliotekax_4.Module_JK_Funkcje.oo()
                        End If

                        My.Application.DoEvents()

                    End While
                Catch ex As Exception
                    ' A block that can't be read stops this file: the error is shown below and
                    ' this file does not enable saving.
                    nowStreamReader.Close()
                    Throw
                End Try
                nowStreamReader.Close()
                ' Saving is enabled once any file has been read to the end without an error. A
                ' later file that fails does not disable it again.
                _form.Button_Zapisz.Enabled = True

            Catch ex As Exception
                ' On this path the progress window is hidden, the exception text is shown, and the
                ' loop moves on to the next file. Entries already added from the failed file stay
                ' in the collections.
                JK_Bibliotekax_4.module_jk_progres.JK_Progres_Ukryj(_JK_Progres)
                JK_Bibliotekax_4.Module_Komunikat.JK_Komunikat(JK_Bibliotekax_4.JK_Funkcje_Graficzne._Tlo.CzarnyNaBial, _
                                               JK_Bibliotekax_4.JK_Funkcje_Graficzne._Ikona.Blad, _
                                               "Błąd", ex.Message, "", _
                                               JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.OK, _
                                               "", _
                                               JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.Brak, True, _
                                               -1, _
                                               DialogResult.OK, _
                                               -1, _
                                               "", _
                                               JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.Brak, _
                                               Nothing)
            End Try

            JK_Bibliotekax_4.module_jk_progres.JK_Progres_Ukryj(_JK_Progres)
        Next
        ' The progress window is hidden after every file and once more here, which also covers an
        ' empty file list.
        JK_Bibliotekax_4.module_jk_progres.JK_Progres_Ukryj(_JK_Progres)

    End Sub

    Public Sub OPT_Zapisz_ZapisyKB_Symfonia_KB_TXT(_form As Object)
        If JK_CDN_LogowanieAutomatyczne("KB", Nothing) = True Then
            ' The register acronym is the text between the first character and "]". For "[KASA]
            ' Kasa główna", InStr finds "]" at 6, so Mid takes 4 characters from position 2 and
            ' gives "KASA". The report ID comes from SelectedValue.
            JK_Symfonia_KB_TXT_Dodaj_ZapisKB(Mid(_form.ComboBox_Rejestr.Text, 2, InStr(_form.ComboBox_Rejestr.Text, "]") - 2), _form.ComboBox_Raport.SelectedValue)
            ' After a write the button is disabled, so the same collection is not sent twice until
            ' a new load enables the button again.
            _form.Button_Zapisz.Enabled = False
        End If
    End Sub

    Private Sub JK_Symfonia_KB_TXT_Dodaj_ZapisKB(_Bra_Akronim As String, _BRp_BRpID As Integer)
        ' With an empty collection nothing is written, and only the logout below runs.
        If JK_Bibliotekax_4.JK_Struktury.ZapisyKB.ZapisyKB.Length > 0 Then

            JK_Bibliotekax_4.Module_Form_Status.Form_Status_Dodaj_Opis(IIf(JK_Bibliotekax_4.Module_JK_Licencja._Czy_Wersja_Demo, "#C", "") & _
                                                                        "Liczba zapisów do przeniesienia: " & JK_Bibliotekax_4.JK_Struktury.ZapisyKB.ZapisyKB.Length & _
                                                                        IIf(JK_Bibliotekax_4.Module_JK_Licencja._Czy_Wersja_Demo, " - wersja DEMO przenosi max 10 zapisów.", ""), False, "", False, False)
            Dim pom_ileZapisow As Integer = 0
            For Each pom_ZapisKB In JK_Bibliotekax_4.JK_Struktury.ZapisyKB.ZapisyKB
                pom_ileZapisow += 1
                ' The counter is raised before the test, so demo mode writes entries 1 to 10 and
                ' leaves the loop at the 11th.
                If JK_Bibliotekax_4.Module_JK_Licencja._Czy_Wersja_Demo And pom_ileZapisow > 10 Then Exit For

                JK_Bibliotekax_4.Module_Form_Status.Form_Status_Dodaj_Opis("Generuję zapisy dla kontrahenta: " & pom_ZapisKB.Podmiot.Kod, False, "", False, False)
                Form1.TSL_Status.Text = "Generuję zapisy dla kontrahenta: " & pom_ZapisKB.Podmiot.Kod
                My.Application.DoEvents()

                Try
                    ' Each entry is built and saved in a session of its own, so an error in one
                    ' entry leaves the following entries to be processed.
                    JK_OPT_Sesja = JK_OPT_Login.CreateSession

                    Dim pom_OPT_ZapisyKB As Object = JK_OPT_Sesja.CreateObject("CDN.ZapisyKB")

                    Dim pom_OPT_ZapisKB As OP_KASBOLib.ZapisKB = pom_OPT_ZapisyKB.AddNew

                    Try
                        ' Lookups are done with filter strings. Text values have their single
                        ' quotes doubled so an apostrophe stays inside the quoted literal. The
                        ' report ID is an Integer and is inserted as it is.
                        pom_OPT_ZapisKB.Rachunek = JK_OPT_Sesja.CreateObject("CDN.Rachunki").Item(" Bra_Akronim = '" & Replace(_Bra_Akronim, "'", "''") & "' ")
                        pom_OPT_ZapisKB.RaportKB = JK_OPT_Sesja.CreateObject("cdn.RaportyKB").Item(" BRp_BRpID = " & _BRp_BRpID & " ")
                        Try
                            ' Direction decides the document definition: Przychod gives "KP" and
                            ' any other value gives "KW".
                            pom_OPT_ZapisKB.DefinicjaDokumentu = JK_OPT_Sesja.CreateObject("CDN.DefinicjeDokumentow").Item(" DDf_Symbol = '" & IIf(pom_ZapisKB.Kierunek = JK_Bibliotekax_4.JK_Struktury.ZapisyKB_Class.ZapisKB._Kierunek.Przychod, "KP", "KW") & "' ")
                            pom_OPT_ZapisKB.NumerObcy = pom_ZapisKB.NumerObcy

                            pom_OPT_ZapisKB.PodTypZrodla = pom_ZapisKB.Podmiot.PodmiotTyp

                            Try
                                ' The contractor is matched on the NIP after JK_NIP_usun_znaki has
                                ' processed it. If this lookup throws, the fallback below uses the
                                ' "!NIEOKREŚLONY!" contractor and copies the name from the file.
                                pom_OPT_ZapisKB.Podmiot = JK_OPT_Sesja.CreateObject("CDN.Kontrahenci").item(" Knt_NIPe = '" & Replace(JK_Bibliotekax_4.JK_NIP.JK_NIP_usun_znaki(pom_ZapisKB.Podmiot.Nip), "'", "''") & "' ")
                            Catch ex As Exception
                                JK_Bibliotekax_4.Module_Form_Status.Form_Status_Dodaj_Opis("#PBrak kontrahenta " & pom_ZapisKB.Podmiot.Kod & ", użyję kontrahenta !NIEOKREŚLONY!", False, "", False, False)
                                pom_OPT_ZapisKB.Podmiot = JK_OPT_Sesja.CreateObject("CDN.Kontrahenci").item("Knt_Kod = '!NIEOKREŚLONY!'")
                                ' The name is spread over three 50-character fields: characters
                                ' 1–50, 51–100 and 101–150. A 120-character name fills Nazwa1 and
                                ' Nazwa2 and puts 20 characters in Nazwa3. Anything past 150
                                ' characters is lost.
                                pom_OPT_ZapisKB.Nazwa1 = Mid(pom_ZapisKB.Podmiot.Nazwa, 1, 50)
                                pom_OPT_ZapisKB.Nazwa2 = Mid(pom_ZapisKB.Podmiot.Nazwa, 51, 50)
                                pom_OPT_ZapisKB.Nazwa3 = Mid(pom_ZapisKB.Podmiot.Nazwa, 101, 50)
                            End Try

                            Try
                                ' A category that cannot be found leaves the entry without one,
                                ' and the entry is still saved.
                                pom_OPT_ZapisKB.Kategoria = JK_OPT_Sesja.CreateObject("CDN.Kategorie").item(" Kat_KodOgolny = '" & Replace(pom_ZapisKB.Kategoria, "'", "''") & "' ")
                            Catch ex As Exception
                                JK_Bibliotekax_4.Module_JK_Funkcje.oo()
                            End Try
                            ' Appending "" turns a Nothing description into an empty string.
                            pom_OPT_ZapisKB.Opis = pom_ZapisKB.Opis & ""

                            Try
                                ' DataDok holds the date text parsed from the file. If the
                                ' assignment fails, the entry goes on without the date from the
                                ' file.
                                pom_OPT_ZapisKB.DataDok = pom_ZapisKB.DataDok
                            Catch ex As Exception
                                JK_Bibliotekax_4.Module_JK_Funkcje.oo()
                            End Try
                            pom_OPT_ZapisKB.KwotaSys = pom_ZapisKB.KwotaSys
                            pom_OPT_ZapisKB.Kwota = pom_ZapisKB.Kwota
                            pom_OPT_ZapisKB.Kierunek = pom_ZapisKB.Kierunek
                            ' Save comes only after every field is set, and the success line below
                            ' is written only if Save returns.
                            JK_OPT_Sesja.Save()
                            JK_Bibliotekax_4.Module_Form_Status.Form_Status_Dodaj_Opis("#ZDodano zapis KB (" & pom_OPT_ZapisKB.NumerObcy & ") na kwotę: " & pom_ZapisKB.KwotaSys, False, "", False, False)

                        Catch ex As Exception
                            ' Errors after the account and report are set skip this entry, Save is
                            ' not reached, and the error goes to the status lines below.
                            Throw
                        End Try

                    Catch ex As Exception
                        Throw

                    End Try
                Catch ex As Exception
                    ' When there is an inner exception, its message is shown under the outer one.
                    If IsNothing(ex.InnerException) = False Then
                        JK_Bibliotekax_4.Module_Form_Status.Form_Status_Dodaj_Opis("#CBłąd generowania zapisu!" &
                                                                                    vbNewLine & "proponuję sprawdzić czy zakres dat jest poprawny i czy raport jest otwarty." & _
                                                                                    vbNewLine & vbNewLine & ex.Message & vbNewLine & ex.InnerException.Message, False, "", False, False)
                    Else
                        JK_Bibliotekax_4.Module_Form_Status.Form_Status_Dodaj_Opis("#CBłąd generowania zapisu!" & _
                                                                                    vbNewLine & "proponuję sprawdzić czy zakres dat jest poprawny i czy raport jest otwarty." & _
                                                                                    vbNewLine & vbNewLine & ex.Message, False, "", False, False)

                    End If

                End Try
            Next
            My.Application.DoEvents()
        End If
        ' Logout happens once, after all entries are processed, also when there were none.
        JK_Bibliotekax_4.JK_Module_Optima.Wylogowanie(Nothing, False)
        ' The status bar text set for each contractor is cleared once the whole run ends.
        Form1.TSL_Status.Text = ""

    End Sub

    ''' <summary>
    ''' Returns the value that follows a tab-prefixed key and moves the ByRef text past it, so keys
    ''' must be asked for in the order they appear, and a key already passed gives "". For "\tkod =
    ''' K1\r\tnazwa = X\r", asking for "kod =" gives "K1" and leaves the text starting at the CR
    ''' before "\tnazwa". The tab prefix stops "id =" from matching inside "khid =", and "kod ="
    ''' from matching "kodpocz =".
    ''' </summary>
    Private Function Symfonia_KB_TXT_rozpoznaj_Dane1(ByRef _Tekst1 As String, _szukane As String) As String
        Dim pom_wynik As String = ""
        Try
            ' Text without the tab-prefixed key yields an empty string and is left unchanged.
            If InStr(_Tekst1, vbTab & _szukane) > 0 Then
                _Tekst1 = Mid(_Tekst1, InStr(_Tekst1, vbTab & _szukane) + (vbTab & _szukane).Length)
                ' The value runs up to and including the next CR, and Trim removes that CR and the
                ' surrounding spaces. If no CR follows, the value is "" and the next Mid call
                ' throws. That throw is caught below, so the result stays empty while the text has
                ' already moved past the key.
                pom_wynik = Mid(_Tekst1, 1, InStr(_Tekst1, vbCr)).Trim
                _Tekst1 = Mid(_Tekst1, InStr(_Tekst1, vbCr))
            Else
                JK_Bibliotekax_4.Module_JK_Funkcje.oo()
            End If
        Catch ex As Exception
            JK_Bibliotekax_4.Module_JK_Funkcje.oo()
        End Try
        Return pom_wynik
    End Function

    ''' <summary>
    ''' Builds one contractor from a Kontrahent block and appends it to Podmioty, where later money
    ''' documents find it by khid.
    ''' </summary>
    Private Sub Symfonia_KB_TXT_rozpoznaj_Dane_Kontrahent(_Tekst As String)

        If InStr(_Tekst, "id =-") > 0 Then         'niektóre są z <id>ujemnym, opis chyba niepoprawnych, więc je pomijam.
            JK_Bibliotekax_4.Module_JK_Funkcje.oo()
        Else

            Dim pom_Podmiot As New JK_Bibliotekax_4.JK_Struktury.Podmiot
            Dim pom_Tekst1 As String = _Tekst

            ' The fields are read in the fixed order id, kod, nazwa, miejscowosc, ulica, dom,
            ' lokal, kodpocz, nip. A key that appears earlier in the block than this order expects
            ' is passed over and comes back empty.
            pom_Podmiot.KntID = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "id =")
            pom_Podmiot.Kod = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "kod =")
            pom_Podmiot.Nazwa = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "nazwa =")
            pom_Podmiot.Adres.Miasto = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "miejscowosc =")
            pom_Podmiot.Adres.Ulica = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "ulica =")
            pom_Podmiot.Adres.NrDomu = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "dom =")
            pom_Podmiot.Adres.NrLokalu = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "lokal =")
            pom_Podmiot.Adres.KodPocztowy = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "kodpocz =")
            pom_Podmiot.Nip = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "nip =")

            JK_Bibliotekax_4.JK_Struktury.Podmioty.AddNew(pom_Podmiot)
        End If


    End Sub

    ''' <summary>
    ''' Builds an entry from a money-document block. The keys are read in this order: kod, typdk,
    ''' data, termin, khid, kwota, waluta, kwotawal, rejestr_platnosci.
    ''' </summary>
    Private Sub Symfonia_KB_TXT_rozpoznaj_Dane_Dok_Pieniezny(_Tekst As String)
        Dim pom_ZapisKB As New JK_Bibliotekax_4.JK_Struktury.ZapisyKB_Class.ZapisKB
        Dim pom_Tekst1 As String = _Tekst

        pom_ZapisKB.NumerObcy = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "kod =")
        ' Only "KW", ignoring case and surrounding spaces, gives Rozchod. Any other or missing
        ' typdk gives Przychod.
        pom_ZapisKB.Kierunek = IIf(Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "typdk =").Trim.ToUpper = "KW", JK_Bibliotekax_4.JK_Struktury.ZapisyKB_Class.ZapisKB._Kierunek.Rozchod, JK_Bibliotekax_4.JK_Struktury.ZapisyKB_Class.ZapisKB._Kierunek.Przychod)
        ' Spaces inside the date and due-date text are removed, and both stay strings at this
        ' point.
        pom_ZapisKB.DataDok = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "data =").Replace(" ", "")
        pom_ZapisKB.Termin = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "termin =").Replace(" ", "")
        ' The khid text is looked up in Podmioty as it was filled by Kontrahent blocks since the
        ' last reset.
        pom_ZapisKB.Podmiot = JK_Bibliotekax_4.JK_Struktury.Podmioty.OddajPodmiot(Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "khid ="))
        ' The amount has a dot (or a comma) as the decimal separator whatever the culture, e.g.
        ' "123.45" becomes 123.45. The sign is dropped because direction comes from typdk.
        pom_ZapisKB.KwotaSys = Math.Abs(Double.Parse(Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "kwota =").Replace(",", "."), Globalization.CultureInfo.InvariantCulture))
        pom_ZapisKB.Waluta = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "waluta =")
        ' An empty or missing kwota or kwotawal makes Double.Parse throw. The exception leaves
        ' this sub and ends the parsing of the current file through the reader's handlers.
        pom_ZapisKB.Kwota = Math.Abs(Double.Parse(Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "kwotawal =").Replace(",", "."), Globalization.CultureInfo.InvariantCulture))
        ' The payment form is mapped from the block's rejestr_platnosci text.
        pom_ZapisKB.FormaPlatnosci = JK_Bibliotekax_4.JK_Form_Mapowanie_Module.Oddaj_Mapowanie_Formy_Platnosci(Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "rejestr_platnosci ="), "KASA", "Mapowanie form platności <Kasa^gotówka#Bank^przelew>", "Kasa^gotówka#Bank^przelew", False)

        JK_Bibliotekax_4.Module_JK_Funkcje.oo()

        JK_Bibliotekax_4.JK_Struktury.ZapisyKB.AddNew(pom_ZapisKB)


    End Sub

    ''' <summary>
    ''' Builds an entry from a Dokument block, where the sign of kwota sets the direction. "-50.00"
    ''' gives Rozchod with Kwota and KwotaSys both 50, while "50.00" or "0" gives Przychod.
    ''' </summary>
    Private Sub Symfonia_KB_TXT_rozpoznaj_Dane_Dokument(_Tekst As String)
        Dim pom_ZapisKB As New JK_Bibliotekax_4.JK_Struktury.ZapisyKB_Class.ZapisKB
        Dim pom_Tekst1 As String = _Tekst

        pom_ZapisKB.NumerObcy = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "kod =")
        pom_ZapisKB.Opis = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "opis =")
        pom_ZapisKB.DataDok = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "data =").Replace(" ", "")
        Dim pom_Kwota As Double = Double.Parse(Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "kwota =").Replace(",", "."), Globalization.CultureInfo.InvariantCulture)
        pom_ZapisKB.Kwota = Math.Abs(pom_Kwota)
        pom_ZapisKB.KwotaSys = pom_ZapisKB.Kwota
        pom_ZapisKB.Kierunek = IIf(pom_Kwota < 0, JK_Bibliotekax_4.JK_Struktury.ZapisyKB_Class.ZapisKB._Kierunek.Rozchod, JK_Bibliotekax_4.JK_Struktury.ZapisyKB_Class.ZapisKB._Kierunek.Przychod)
        ' The payment form is always mapped from the fixed value "KASA", and the currency is fixed
        ' to PLN.
        pom_ZapisKB.FormaPlatnosci = JK_Bibliotekax_4.JK_Form_Mapowanie_Module.Oddaj_Mapowanie_Formy_Platnosci("KASA", "KASA", "Mapowanie form platności <Kasa^gotówka#Bank^przelew>", "Kasa^gotówka#Bank^przelew", False)
        pom_ZapisKB.Waluta = "PLN"

        'nie ma w TXT danych o kontrahencie w przypadku dok. pieniężnych, ustawiam więc kontrahenta: Nieokreślony
        pom_ZapisKB.Podmiot.KntID = 1

        'Ustawienie parametrów zapisu
        JK_Bibliotekax_4.JK_Struktury.ZapisyKB.AddNew(pom_ZapisKB)

    End Sub

    ''' <summary>
    ''' Reads the three header fields of an INFO block in order and only warns. Import of the file
    ''' goes on either way.
    ''' </summary>
    Private Sub Symfonia_KB_TXT_rozpoznaj_Dane_INFO(_Tekst As String, pom_Nazwa_Pliku As String)
        Dim pom_Tekst1 As String = _Tekst

        Dim pom_Nazwa_Programu As String = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "Nazwa programu =")
        Dim pom_Wersja_Programu As String = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "Wersja_programu =")
        Dim pom_Wersja_Szablonu As String = Symfonia_KB_TXT_rozpoznaj_Dane1(pom_Tekst1, "Wersja szablonu =")

        ' The warning is shown unless the program version is exactly "225" and the template
        ' version is exactly "3.2". A missing key reads as "" and so also triggers the warning.
        If pom_Wersja_Programu <> "225" Or pom_Wersja_Szablonu <> "3.2" Then
            JK_Bibliotekax_4.Module_Komunikat.JK_Komunikat(JK_Bibliotekax_4.JK_Funkcje_Graficzne._Tlo.CzarnyNaBial, _
                                                           JK_Bibliotekax_4.JK_Funkcje_Graficzne._Ikona.Ostrzeżenie,
                                                           "",
                                                           "|Importowany plik: " & pom_Nazwa_Pliku & "|     wersja programu: " & pom_Wersja_Programu & "|     wersja szablonu: " & pom_Wersja_Szablonu &
                                                           "||Aplikacja nie była testowana pod kątem takiego pliku!" &
                                                           "|Proszę dokładnie sprawdzić wynik importu!", "",
                                                       JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.OK, _
                                                       "", _
                                                       JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.Brak, True, _
                                                       -1, _
                                                       DialogResult.OK, _
                                                       -1, _
                                                       "", _
                                                       JK_Bibliotekax_4.JK_Funkcje_Graficzne._Button_Ikona.Brak, _
                                                       Nothing)
        End If

    End Sub

End Module
