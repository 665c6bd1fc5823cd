''' <summary>
''' Checks the form's start-up against the database and connection set-up when no server answers.
''' The first test adds one employee with status 2 and one with status 4, then checks the employee
''' grid, the hover colours and a registry marker. The second points "Serwer" at an unreachable
''' address, expects a message and Tag False, then restores the key and reconnects so later tests
''' have a working connection.
''' </summary>
Public Class StartTests

    <Fact> Sub Start_ListujePracownikowZOtwartymiDelegacjami()
        Dim kod = Unikalny()
        NowyPracownik(kod, "Otwarty" & kod)
        NowyPracownik("Z" & kod, "Zamkniety" & kod, 4)
        Using f = Otworz()
            Assert.Equal(True, f.Tag)
            Dim nazwy = Kolumna(f.DGV_Podmioty, "DGV_Podmioty_Podmiot")
            Assert.Contains("Test Otwarty" & kod, nazwy)
            Assert.DoesNotContain("Test Zamkniety" & kod, nazwy)
            Assert.Contains("Jan Kowalski", nazwy)
            Assert.True(f.SS_Dolny.Visible)
            Dim tlo = f.Button_Odswiez.BackColor
            ' The protected mouse handlers are invoked through reflection; the colour must change
            ' on enter and return on leave.
            GetType(Control).GetMethod("OnMouseEnter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Button_Odswiez, {EventArgs.Empty})
            Assert.NotEqual(tlo, f.Button_Odswiez.BackColor)
            GetType(Control).GetMethod("OnMouseLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Button_Odswiez, {EventArgs.Empty})
            Assert.Equal(tlo, f.Button_Odswiez.BackColor)
            Dim znacznik = JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("Parametry2", "")
            Assert.NotEqual("", znacznik)
            ' The stored marker must not contain the current year as text.
            Assert.DoesNotContain(Now.Year.ToString, znacznik)
        End Using
    End Sub

    <Fact> Sub UstalConnection_BezSerwera_KomunikatITagFalse()
        JK_Rejestry.Rejestr_Zapisz("Serwer", "localhost,1", False)
        Dim forma As New Form
        Try
            Dim okna = ZOknami(Sub() Module_JK_Tabele.Ustal_Connection(forma, True, "KB;KP", True))
            Assert.Equal(False, forma.Tag)
            Assert.Contains(okna, Function(o) o.StartsWith("JK_Komunikat:") And o.Contains("Nie można połączyć"))
        Finally
            JK_Rejestry.Rejestr_Zapisz("Serwer", "localhost", False)
            Module_JK_Tabele.Ustal_Connection(forma, False, "KB;KP", False)
        End Try
    End Sub

End Class
