''' <summary>
''' Holds the enums used to choose a message window's background, icon and buttons, plus a helper
''' that recurses through a control and all its children. It gives every Button it finds a
''' light-blue hover colour, and undoes that colour when the pointer leaves.
''' </summary>
Public Module JK_Funkcje_Graficzne

    Public Enum _Tlo
        Deniebieski
        CzarnyNaBial
    End Enum

    Public Enum _Ikona
        Brak
        Informacja
        Ostrzeżenie
        Blad
    End Enum

    Public Enum _Button_Ikona
        Brak
        OK
    End Enum

    ''' <summary>Podświetla przyciski formy (także w kontenerach), gdy wskaźnik myszy jest nad nimi.</summary>
    Public Sub JK_Dodaj_Handler_MouseEnter_Leave(_Kontrolka As Control)
        For Each pom_Kontrolka As Control In _Kontrolka.Controls
            If TypeOf pom_Kontrolka Is Button Then
                Dim pom_Button As Button = pom_Kontrolka
                ' These values are captured when the handlers are added, so MouseLeave restores
                ' the state of that moment and not any later change. Calling the helper twice on
                ' the same form attaches a second pair of handlers.
                Dim pom_Tlo As Color = pom_Button.BackColor, pom_Styl As Boolean = pom_Button.UseVisualStyleBackColor
                AddHandler pom_Button.MouseEnter, Sub() pom_Button.BackColor = Color.LightSkyBlue
                AddHandler pom_Button.MouseLeave, Sub()
                                                      pom_Button.BackColor = pom_Tlo
                                                      pom_Button.UseVisualStyleBackColor = pom_Styl
                                                  End Sub
            End If
            JK_Dodaj_Handler_MouseEnter_Leave(pom_Kontrolka)
        Next
    End Sub

End Module
