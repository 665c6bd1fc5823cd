Public Module Module_JK_Licencja
    ''' <summary>Bez licencji program działa jako wersja DEMO; program sam tego nie zmienia.</summary>
    Public _Czy_Wersja_Demo As Boolean = True
End Module
