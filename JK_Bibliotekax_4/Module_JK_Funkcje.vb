Public Module Module_JK_Funkcje

    ''' <summary>Nic nie robi: stoi tam, gdzie gałąź kodu celowo pozostaje pusta.</summary>
    Public Sub oo()
    End Sub

    ''' <summary>Zwraca tekst zakończony znakiem _Znak (dopisuje go, gdy go brak).</summary>
    Public Function JK_LastChar(_Tekst As String, _Znak As String) As String
        If _Tekst.EndsWith(_Znak) Then Return _Tekst
        Return _Tekst & _Znak
    End Function

    ''' <summary>Ukrywa tekst przed czytelnikiem (tylko w tę stronę).</summary>
    Public Function JK_Kr(_Tekst As String, _Koduj As Boolean, _Klucz As String) As String
        If Not _Koduj Then Throw New NotSupportedException()
        Dim pom_Klucz() As Byte = Text.Encoding.UTF8.GetBytes(If(_Klucz = "", "JK_Bibliotekax_4", _Klucz))
        Dim pom_Bajty() As Byte = Text.Encoding.UTF8.GetBytes(_Tekst)
        For i As Integer = 0 To pom_Bajty.Length - 1
            pom_Bajty(i) = pom_Bajty(i) Xor pom_Klucz(i Mod pom_Klucz.Length) Xor CByte((i * 31) And 255)
        Next
        Return Convert.ToBase64String(pom_Bajty)
    End Function

End Module
