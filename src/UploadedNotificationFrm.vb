Public Class UploadedNotificationFrm

    Private Sub UploadedNotificationFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PositionNotification()
    End Sub

    Public Sub PositionNotification()
        ' This will position the form in the lower right corner
        'of the working area of your screen.

        Dim x As Integer = My.Computer.Screen.WorkingArea.Right - Me.Size.Width
        ' With a 1920x1040 working area at the origin and a 419x135 form, the location is (1501, 905).
        Dim y As Integer = My.Computer.Screen.WorkingArea.Bottom - Me.Size.Height
        Me.Location = New Point(x, y)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    End Sub
End Class
