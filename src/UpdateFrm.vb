Imports System.Net

Public Class UpdateFrm

    ''' <summary>
    ''' When True, a failed download or a confirmed cancel exits the whole application, after
    ''' setting MainFrm.ClosingApp, rather than only closing this dialog.
    ''' </summary>
    Public CloseAppOnFail As Boolean = False

    Private Sub UpdateFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadUpdateData()
    End Sub

    ''' <summary>
    ''' Shows the running and newest versions and fetches the changelog; it runs on every Load and,
    ''' being public, can be called again.
    ''' </summary>
    Public Sub LoadUpdateData()
        YourVersionLabel.Text = ProgramVersion.ToString
        ' A version with no dot gets ".0" added, so "3" is shown as "3.0".
        If Not YourVersionLabel.Text.Contains(".") Then
            YourVersionLabel.Text = YourVersionLabel.Text & ".0"
        End If

        '============================================================
        'Downloading Data
        '============================================================
        Try

            Dim web As New WebClient
            Dim returned As String = web.DownloadString("http://update-server.example/api.php?action=versionmeta")
            ' The reply is split on "|": field 0 becomes the latest version label, and field 1 is
            ' the address the changelog is fetched from.
            Dim data As String() = Split(returned, "|")
            LatestVersionLabel.Text = data(0)
            Try
                ' Reset to black so that a red failure message from an earlier load does not carry
                ' over.
                Changelog.ForeColor = Color.Black
                Changelog.Text = web.DownloadString(data(1))
            Catch
                Changelog.Text = "Failed to load changelog!"
                Changelog.ForeColor = Color.Red
            End Try

        Catch
            MsgBox("Failed to load update data!" & vbNewLine & "You might need to update manually. Goto update-server.example for more info!", MsgBoxStyle.Exclamation)
            Me.Close()
        End Try
    End Sub

    Private Sub UpdateBtn_Click(sender As Object, e As EventArgs) Handles UpdateBtn.Click
        '=============================================================
        'Performs an update
        '=============================================================
        Try

            '====================================
            'Download the update
            '====================================
            If FileIO.FileSystem.FileExists("QsuLite_update.tmp") Then
                ' My.Computer.Network.DownloadFile without an overwrite flag throws when the
                ' target exists, so any older temp file is removed first.
                FileIO.FileSystem.DeleteFile("QsuLite_update.tmp")
            End If
            ' The file name comes from the latest version label, so LoadUpdateData must have
            ' filled it first; for example, "2.1" requests "2.1.exe".
            My.Computer.Network.DownloadFile("http://update-server.example/builds/updates/" & LatestVersionLabel.Text & ".exe", "QsuLite_update.tmp")

            Process.Start("update.bat")

            'Just closes the app for now
            MainFrm.ClosingApp = True
            Application.Exit()
            ' Under Mono, Exit from this modal dialog ends only the dialog's message loop, so the
            ' program is ended here.
            End

        Catch ex As Exception
            ' Errors from the delete, the download or starting update.bat all end here.
            MsgBox("Failed to download update! Try again or obtain the update manually from update-server.example!" & vbNewLine & "Exception msg: " & ex.Message, MsgBoxStyle.Exclamation)
            If CloseAppOnFail = True Then
                MainFrm.ClosingApp = True
                Application.Exit()
            End If
            Me.Close()
        End Try
    End Sub

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        ' Only a Yes answer acts; No leaves the dialog open.
        If MsgBox("Are you sure you want to cancel updating!" & vbNewLine & "You can't take screenshots until you update!", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If CloseAppOnFail = True Then
                MainFrm.ClosingApp = True
                Application.Exit()
            End If
            Me.Close()
        End If
    End Sub
End Class
