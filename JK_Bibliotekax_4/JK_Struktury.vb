''' <summary>Struktury danych importu: kontrahenci i zapisy KB wczytane z pliku.</summary>
Public Class JK_Struktury

    ''' <summary>Kontrahenci i zapisy wypełniane przy wczytaniu pliku i czytane przy zapisie.</summary>
    Public Shared Podmioty As New Podmioty_Class
    ''' <summary>
    ''' These are shared, so every form sees the same lists. Nothing here clears them, so a second
    ''' file load adds to the first.
    ''' </summary>
    Public Shared ZapisyKB As New ZapisyKB_Class

    Public Class Podmiot
        Public KntID As Integer
        Public Kod As String = ""
        Public Nazwa As String = ""
        Public Nip As String = ""
        ''' <summary>
        ''' Starts as 1 for every new entry, including the empty one that OddajPodmiot returns.
        ''' </summary>
        Public PodmiotTyp As Integer = 1
        Public Adres As New Adres_Class

        Public Class Adres_Class
            Public Miasto As String = ""
            Public Ulica As String = ""
            Public NrDomu As String = ""
            Public NrLokalu As String = ""
            Public KodPocztowy As String = ""
        End Class
    End Class

    Public Class Podmioty_Class
        ''' <summary>
        ''' Duplicates are kept, and OddajPodmiot returns the first match.
        ''' </summary>
        Private ReadOnly pom_Lista As New List(Of Podmiot)

        Public Sub AddNew(_Podmiot As Podmiot)
            pom_Lista.Add(_Podmiot)
        End Sub

        ''' <summary>Kontrahent dodany pod tym identyfikatorem, a gdy go nie ma - pusty.</summary>
        Public Function OddajPodmiot(_KntID As String) As Podmiot
            For Each pom_Podmiot As Podmiot In pom_Lista
                ' Compares the number's text with the trimmed argument, so " 5 " finds KntID 5 but
                ' "05" does not. A Nothing argument throws.
                If pom_Podmiot.KntID.ToString = _KntID.Trim Then Return pom_Podmiot
            Next
            ' Returns a fresh entry (KntID 0, empty texts) instead of Nothing, so callers can read
            ' its fields directly.
            Return New Podmiot
        End Function
    End Class

    Public Class ZapisyKB_Class
        Private ReadOnly pom_Lista As New List(Of ZapisKB)

        Public Sub AddNew(_ZapisKB As ZapisKB)
            pom_Lista.Add(_ZapisKB)
        End Sub

        Public ReadOnly Property ZapisyKB As ZapisKB()
            Get
                ' Returns a new array on each read, so changing the array does not change the
                ' list. The records themselves are the same objects.
                Return pom_Lista.ToArray
            End Get
        End Property

        Public Class ZapisKB
            Public Enum _Kierunek
                Przychod = 1
                Rozchod = -1
            End Enum

            Public NumerObcy As String = ""
            Public Kierunek As _Kierunek = _Kierunek.Przychod
            Public DataDok As Date
            Public Termin As Date
            ''' <summary>
            ''' Each record starts with its own empty entry, not one taken from Podmioty.
            ''' </summary>
            Public Podmiot As New Podmiot
            Public KwotaSys As Double
            Public Kwota As Double
            Public Waluta As String = ""
            Public FormaPlatnosci As String = ""
            Public Opis As String
            Public Kategoria As String
        End Class
    End Class

End Class
