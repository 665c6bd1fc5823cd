''' <summary>Okienko postępu pokazywane podczas długich operacji.</summary>
Public Class JK_Progress
    Inherits Form

    ''' <summary>
    ''' Marquee style animates without a value, so callers never report progress.
    ''' </summary>
    Public ProgressBar1 As New ProgressBar With {.Style = ProgressBarStyle.Marquee, .Dock = DockStyle.Fill}

    Public Sub New()
        Name = "JK_Progress"
        FormBorderStyle = FormBorderStyle.None
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        Size = New Size(300, 30)
        Controls.Add(ProgressBar1)
    End Sub
End Class

Public Module module_jk_progres

    ''' <summary>Pokazuje okno postępu na środku formy.</summary>
    Public Sub JK_Progres_Pokaz_Center_Form(_Form As Form, _Progres As JK_Progress)
        ' Centres the window over the form in screen coordinates. For example, a form at Left 100
        ' and Width 800 gives 100 + (800 - 300) \ 2 = 350.
        _Progres.Location = New Point(_Form.Left + (_Form.Width - _Progres.Width) \ 2, _Form.Top + (_Form.Height - _Progres.Height) \ 2)
        _Progres.Show(_Form)
        ' Refresh paints the window at once, before the long work starts.
        _Progres.Refresh()
    End Sub

    Public Sub JK_Progres_Ukryj(_Progres As JK_Progress)
        _Progres.Hide()
    End Sub

End Module
