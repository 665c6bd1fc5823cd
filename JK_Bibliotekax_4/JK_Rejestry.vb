''' <summary>Ustawienia programu w rejestrze bieżącego użytkownika.</summary>
Public Module JK_Rejestry

    Private ReadOnly Property Klucz As String
        Get
            ' Each program gets its own subkey, named by its product name.
            Return "Software\JK_Bibliotekax_4\" & Application.ProductName
        End Get
    End Property

    ''' <summary>
    ''' Writes a string value, creating the key if needed. Errors are swallowed and shown only when
    ''' _Pokaz_Blad is set, with no owner form.
    ''' </summary>
    Public Sub Rejestr_Zapisz(_Nazwa As String, _Wartosc As String, _Pokaz_Blad As Boolean)
        Try
            Using pom_Klucz As RegistryKey = Registry.CurrentUser.CreateSubKey(Klucz)
                pom_Klucz.SetValue(_Nazwa, _Wartosc)
            End Using
        Catch ex As Exception
            If _Pokaz_Blad Then Module_Komunikat.JK_Komunikat(_Tlo.CzarnyNaBial, _Ikona.Blad, "Błąd", "|Nie można zapisać ustawienia " & _Nazwa & "||" & ex.Message, "", _Button_Ikona.OK, "", _Button_Ikona.Brak, True, -1, DialogResult.OK, -1, "", _Button_Ikona.Brak, Nothing)
        End Try
    End Sub

    ''' <summary>Odczytuje ustawienie; gdy go nie ma, zapisuje i zwraca wartość domyślną.</summary>
    Public Function Rejestr_Odczytaj_DopiszJakNieMa(_Nazwa As String, _Domyslna As String) As String
        ' CreateSubKey opens the key writable and creates it on first use. Unlike Rejestr_Zapisz,
        ' registry errors here reach the caller.
        Using pom_Klucz As RegistryKey = Registry.CurrentUser.CreateSubKey(Klucz)
            Dim pom_Wartosc As Object = pom_Klucz.GetValue(_Nazwa)
            If pom_Wartosc Is Nothing Then
                pom_Klucz.SetValue(_Nazwa, _Domyslna)
                Return _Domyslna
            End If
            ' A value of any stored type comes back as its ToString text.
            Return pom_Wartosc.ToString
        End Using
    End Function

End Module
