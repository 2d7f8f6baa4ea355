Public Class OutOfOrderFrm

    Private Sub OutOfOrderFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OutOfOrderMsg.Navigate("http://screenshots.example/api.php?action=inOperation")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Set before Exit so handlers that run while the application exits already see it.
        MainFrm.ClosingApp = True
        Application.Exit()
        ' Under Mono, Exit from this modal dialog ends only the dialog's message loop, so the
        ' program is ended here.
        End
    End Sub
End Class
