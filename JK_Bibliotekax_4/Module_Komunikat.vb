''' <summary>
''' Builds a message window at run time. A top-down flow panel holds an optional system icon, the
''' text label and a row of up to three buttons. Modal use shows the window over the parent,
''' disposes it and returns the clicked button's result. Non-modal use shows it and returns the
''' default result at once. Every call in these modules passes OK as the first button and -1 for
''' both sizes.
''' </summary>
Public Module Module_Komunikat

    ''' <summary>
    ''' Okno komunikatu: tytuł, tekst ("|" łamie wiersz), ikona i do trzech przycisków (przycisk z
    ''' ikoną Brak i bez tekstu nie jest pokazywany). Zwraca wynik wybranego przycisku.
    ''' </summary>
    Public Function JK_Komunikat(_Tlo As JK_Funkcje_Graficzne._Tlo, _Ikona As JK_Funkcje_Graficzne._Ikona,
                                 _Tytul As String, _Tekst As String,
                                 _Tekst_Przycisku1 As String, _Ikona_Przycisku1 As JK_Funkcje_Graficzne._Button_Ikona,
                                 _Tekst_Przycisku2 As String, _Ikona_Przycisku2 As JK_Funkcje_Graficzne._Button_Ikona,
                                 _Modalnie As Boolean, _Szerokosc As Integer, _Wynik_Domyslny As DialogResult,
                                 _Wysokosc As Integer, _Tekst_Przycisku3 As String, _Ikona_Przycisku3 As JK_Funkcje_Graficzne._Button_Ikona,
                                 _Forma_Rodzic As Form) As DialogResult
        Dim pom_Forma As New Form With {.Text = _Tytul, .Name = "JK_Komunikat", .FormBorderStyle = FormBorderStyle.FixedDialog,
                                        .StartPosition = FormStartPosition.CenterScreen, .MinimizeBox = False, .MaximizeBox = False,
                                        .AutoSize = (_Szerokosc < 0 Or _Wysokosc < 0), .AutoSizeMode = AutoSizeMode.GrowAndShrink,
                                        .Padding = New Padding(10)}
        If _Szerokosc > 0 Then pom_Forma.Width = _Szerokosc
        If _Wysokosc > 0 Then pom_Forma.Height = _Wysokosc
        ' Any value other than Deniebieski gives the white background.
        If _Tlo = JK_Funkcje_Graficzne._Tlo.Deniebieski Then
            pom_Forma.BackColor = Color.LightSteelBlue
        Else
            pom_Forma.BackColor = Color.White
            pom_Forma.ForeColor = Color.Black
        End If

        Dim pom_Uklad As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .Dock = DockStyle.Fill}
        Dim pom_Ikona As Icon = Nothing
        Select Case _Ikona
            Case JK_Funkcje_Graficzne._Ikona.Informacja : pom_Ikona = SystemIcons.Information
            Case JK_Funkcje_Graficzne._Ikona.Ostrzeżenie : pom_Ikona = SystemIcons.Warning
            Case JK_Funkcje_Graficzne._Ikona.Blad : pom_Ikona = SystemIcons.Error
        End Select
        If pom_Ikona IsNot Nothing Then pom_Uklad.Controls.Add(New PictureBox With {.Image = pom_Ikona.ToBitmap, .Size = New Size(32, 32)})
        ' The width cap makes long text wrap: at _Szerokosc - 30 when a width is given, else at
        ' 600. For example, width 400 wraps at 370. Height 0 leaves the label's height unbounded.
        pom_Uklad.Controls.Add(New Label With {.Name = "Label_Tekst", .Text = _Tekst.Replace("|", vbNewLine), .AutoSize = True,
                                               .MaximumSize = New Size(If(_Szerokosc > 0, _Szerokosc - 30, 600), 0)})

        Dim pom_Przyciski As New FlowLayoutPanel With {.AutoSize = True}
        ' The buttons map by position: button 1 returns _Wynik_Domyslny, button 2 Cancel and
        ' button 3 Ignore, whatever their texts.
        Dim pom_Wyniki() As DialogResult = {_Wynik_Domyslny, DialogResult.Cancel, DialogResult.Ignore}
        Dim pom_Teksty() As String = {_Tekst_Przycisku1, _Tekst_Przycisku2, _Tekst_Przycisku3}
        Dim pom_Ikony() As JK_Funkcje_Graficzne._Button_Ikona = {_Ikona_Przycisku1, _Ikona_Przycisku2, _Ikona_Przycisku3}
        For i As Integer = 0 To 2
            ' A button is skipped only when it has neither an icon nor a text. An icon OK with
            ' empty text is labelled with the enum name, "OK".
            If pom_Ikony(i) = JK_Funkcje_Graficzne._Button_Ikona.Brak And pom_Teksty(i) = "" Then Continue For
            Dim pom_Button As New Button With {.Text = If(pom_Teksty(i) <> "", pom_Teksty(i), pom_Ikony(i).ToString), .DialogResult = pom_Wyniki(i),
                                               .Name = "Button" & (i + 1), .UseVisualStyleBackColor = True}
            pom_Przyciski.Controls.Add(pom_Button)
            ' The first button shown becomes the form's Enter-key button.
            If pom_Forma.AcceptButton Is Nothing Then pom_Forma.AcceptButton = pom_Button
        Next
        pom_Uklad.Controls.Add(pom_Przyciski)
        pom_Forma.Controls.Add(pom_Uklad)

        If _Modalnie Then
            Dim pom_Wynik As DialogResult = pom_Forma.ShowDialog(_Forma_Rodzic)
            ' ShowDialog does not dispose the form when it closes, so it is disposed here after
            ' the result is read.
            pom_Forma.Dispose()
            Return pom_Wynik
        End If
        ' The window stays open after this returns, and its close does not change the value
        ' returned.
        pom_Forma.Show(_Forma_Rodzic)
        Return _Wynik_Domyslny
    End Function

End Module
