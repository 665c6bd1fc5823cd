Public Module JK_Form_Mapowanie_Module

    ''' <summary>
    ''' Forma płatności, na którą mapowanie zamienia _Wartosc. Mapowanie to pary "źródło^cel"
    ''' złączone "#", trzymane w ustawieniach pod nazwą _Nazwa_Ustawienia (domyślnie
    ''' _Mapowanie_Domyslne). Wartość spoza mapowania daje _Domyslna.
    ''' </summary>
    Public Function Oddaj_Mapowanie_Formy_Platnosci(_Wartosc As String, _Domyslna As String, _Nazwa_Ustawienia As String,
                                                    _Mapowanie_Domyslne As String, _Rozrozniaj_Wielkosc_Liter As Boolean) As String
        Dim pom_Mapowanie As String = JK_Rejestry.Rejestr_Odczytaj_DopiszJakNieMa(_Nazwa_Ustawienia, _Mapowanie_Domyslne)
        For Each pom_Para As String In pom_Mapowanie.Split("#"c)
            Dim pom_Czesci() As String = pom_Para.Split("^"c)
            If pom_Czesci.Length = 2 AndAlso String.Compare(pom_Czesci(0).Trim, _Wartosc.Trim, Not _Rozrozniaj_Wielkosc_Liter) = 0 Then Return pom_Czesci(1).Trim
        Next
        Return _Domyslna
    End Function

End Module
