''' <summary>
''' Pusta forma bazowa programów: górny i dolny pasek stanu, etykieta stanu w dolnym pasku
''' oraz miejsce na opcje formy.
''' </summary>
Public Class Form_Pusta
    Inherits Form

    Public WithEvents SS_Gorny As New StatusStrip
    Public WithEvents SS_Dolny As New StatusStrip
    Public WithEvents TSL_Status As New ToolStripStatusLabel
    Public WithEvents _Form_Opcje As New Panel

    Public Sub New()
        SS_Gorny.Dock = DockStyle.Top
        SS_Gorny.Name = "SS_Gorny"
        SS_Gorny.Visible = False
        SS_Dolny.Dock = DockStyle.Bottom
        SS_Dolny.Name = "SS_Dolny"
        SS_Dolny.Visible = False
        TSL_Status.Name = "TSL_Status"
        TSL_Status.Spring = True
        TSL_Status.TextAlign = ContentAlignment.MiddleLeft
        SS_Dolny.Items.Add(TSL_Status)
        _Form_Opcje.Name = "_Form_Opcje"
        _Form_Opcje.Size = New Size(0, 0)
        Controls.Add(_Form_Opcje)
        Controls.Add(SS_Gorny)
        Controls.Add(SS_Dolny)
    End Sub
End Class
