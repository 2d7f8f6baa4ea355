''' <summary>
''' One button opens UpdateFrm modally and closes this notice once it returns; the other only closes
''' the notice.
''' </summary>
Public Class UpdateNotificationFrm

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        UpdateFrm.ShowDialog()
        Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub
End Class
