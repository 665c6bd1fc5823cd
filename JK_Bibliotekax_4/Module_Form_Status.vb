''' <summary>
''' Keeps one status window holding a read-only rich text box, and appends lines to it, each
''' coloured by an optional prefix and optionally bold. After each line the window is shown or
''' hidden. The window and box are created together on the first call, and again after the window
''' has been closed and disposed.
''' </summary>
Public Module Module_Form_Status

    Public Form_Status As Form
    Private RTB_Status As RichTextBox

    ''' <summary>
    ''' Dopisuje wiersz do okna stanu i pokazuje je. Początkowe "#C" (czerwony), "#Z" (zielony) lub
    ''' "#P" (pomarańczowy) koloruje wiersz i nie jest pokazywane.
    ''' </summary>
    Public Sub Form_Status_Dodaj_Opis(_Opis As String, _Wyczysc As Boolean, _Tytul As String, _Pogrubienie As Boolean, _Ukryj As Boolean)
        If Form_Status Is Nothing OrElse Form_Status.IsDisposed Then
            Form_Status = New Form With {.Name = "Form_Status", .Text = "Status", .Size = New Size(600, 400), .StartPosition = FormStartPosition.CenterScreen}
            RTB_Status = New RichTextBox With {.Name = "RTB_Status", .Dock = DockStyle.Fill, .ReadOnly = True}
            Form_Status.Controls.Add(RTB_Status)
        End If
        If _Wyczysc Then RTB_Status.Clear()
        If _Tytul <> "" Then Form_Status.Text = _Tytul

        Dim pom_Kolor As Color = Color.Black
        Select Case Left(_Opis, 2)
            Case "#C" : pom_Kolor = Color.Red
            Case "#Z" : pom_Kolor = Color.Green
            Case "#P" : pom_Kolor = Color.DarkOrange
        End Select
        ' The two characters are cut only when they chose a colour, so "#X..." stays whole. For
        ' example, "#Zgotowe" becomes "gotowe" in green.
        If pom_Kolor <> Color.Black Then _Opis = Mid(_Opis, 3)

        Dim pom_Start As Integer = RTB_Status.TextLength
        RTB_Status.AppendText(_Opis & vbNewLine)
        ' Selects only the new text, not the line break, so the colour and weight apply to this
        ' line alone.
        RTB_Status.Select(pom_Start, _Opis.Length)
        RTB_Status.SelectionColor = pom_Kolor
        RTB_Status.SelectionFont = New Font(RTB_Status.Font, If(_Pogrubienie, FontStyle.Bold, FontStyle.Regular))

        If _Ukryj Then
            Form_Status.Hide()
        Else
            Form_Status.Show()
        End If
    End Sub

End Module
