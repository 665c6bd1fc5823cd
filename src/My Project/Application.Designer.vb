Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.JK_OPT_Delegacje.Form1
        End Sub
    End Class
End Namespace
