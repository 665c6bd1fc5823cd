''' <summary>Logowanie do API programu księgowego i sesja, w której tworzone są jego obiekty.</summary>
Public Module JK_Module_Optima

    ''' <summary>
    ''' Created on the first login and reused for later ones. It is typed Object, so calls on it are
    ''' bound at run time.
    ''' </summary>
    Public JK_OPT_Aplikacja As Object
    ''' <summary>
    ''' Set by a successful login and cleared on failure and by Wylogowanie. Wylogowanie calls
    ''' Wyloguj only when this is not Nothing.
    ''' </summary>
    Public JK_OPT_Login As Object
    Public JK_OPT_Sesja As Object

    ''' <summary>
    ''' Loguje do API operatorem, hasłem i firmą z ustawień i ustawia JK_OPT_Login. Zwraca True,
    ''' albo False po komunikacie z przyczyną.
    ''' </summary>
    Public Function JK_CDN_LogowanieAutomatyczne(_Moduly As String, _Form As Form) As Boolean
        Try
            ' Only the first call creates the COM object, so a failed login keeps it for the next
            ' attempt.
            If JK_OPT_Aplikacja Is Nothing Then JK_OPT_Aplikacja = CreateObject("HostApi.Aplikacja")
            ' The Firma setting falls back to the Baza setting, which itself defaults to
            ' CDN_Firma. Each read also stores a missing default in the registry.
            JK_OPT_Login = JK_OPT_Aplikacja.Login(JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("Operator", "ADMIN"),
                                                  JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("Hasło operatora", ""),
                                                  JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("Firma", JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("Baza", "CDN_Firma")),
                                                  JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa("Serwer", "localhost"))
            Return True
        Catch ex As Exception
            JK_OPT_Login = Nothing
            ' When an inner exception exists, its message is shown instead of the outer one.
            Module_Komunikat.JK_Komunikat(_Tlo.CzarnyNaBial, _Ikona.Blad, "Błąd logowania",
                "|Nie można zalogować się do programu!||" & If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message),
                "", _Button_Ikona.OK, "", _Button_Ikona.Brak, True, -1, DialogResult.OK, -1, "", _Button_Ikona.Brak, _Form)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works even when nobody is logged in, because the Wyloguj call is then skipped. The session
    ''' is always dropped along with the login.
    ''' </summary>
    Public Sub Wylogowanie(_Form As Form, _Pokaz_Komunikat As Boolean)
        If JK_OPT_Login IsNot Nothing Then JK_OPT_Login.Wyloguj()
        JK_OPT_Sesja = Nothing
        JK_OPT_Login = Nothing
        If _Pokaz_Komunikat Then Module_Komunikat.JK_Komunikat(_Tlo.Deniebieski, _Ikona.Informacja, "", "|Wylogowano.", "", _Button_Ikona.OK,
                                                               "", _Button_Ikona.Brak, True, -1, DialogResult.OK, -1, "", _Button_Ikona.Brak, _Form)
    End Sub

End Module

Public Module JK_NIP
    ''' <summary>NIP bez separatorów (myślników, spacji, kropek).</summary>
    Public Function JK_NIP_usun_znaki(_Nip As String) As String
        ' Nothing becomes "" through the concatenation. Only letters and digits are kept, so "PL
        ' 123-456" gives "PL123456".
        Return New String((_Nip & "").Where(Function(c) Char.IsLetterOrDigit(c)).ToArray)
    End Function
End Module
