Namespace My
    ' The program starts through My.Application, which shows MainForm and ends when it closes.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.FenreNo.MainForm
        End Sub
    End Class
End Namespace
