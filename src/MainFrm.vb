' A tray screenshot tool that captures the primary screen, uploads it and shows the returned link.
' Capture starts from a timer polling the Print Screen key, or from a button or tray menu item,
' and goes through PrintScreenAction. PrintScreenAction asks for confirmation and hands the bitmap
' to the ImageUploader worker, which saves it as the next free numbered PNG under Dir\images and
' uploads it. The worker's Result string then picks what RunWorkerCompleted shows. Closing the
' window hides it unless ClosingApp is set. At load, the UpdateChecker worker runs a background
' version check.
Imports System.Net.Sockets
Imports System.Runtime.InteropServices

Public Class MainFrm
    Public Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Short

    ''' <summary>
    ''' Any nonzero value from GetAsyncKeyState counts as pressed, so a key that is held down or was
    ''' pressed since the last poll both return True.
    ''' </summary>
    Public Function GetKeyState(ByVal vKey As Integer) As Boolean
        If GetAsyncKeyState(vKey) = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Private History As New List(Of String)
    ''' <summary>
    ''' Set by the Exit menu item and Button4 just before Application.Exit, so FormClosing lets the
    ''' close through instead of hiding to the tray.
    ''' </summary>
    Public ClosingApp As Boolean = False
    Private Startedup As Boolean = False

    Private KeyPushed As Short = 0

    Private Sub MainFrm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        'Misc
        If My.Application.CommandLineArgs.Count >= 1 Then
            If My.Application.CommandLineArgs(0) = "-hide" Then
                InstaHide.Start()
            End If
        End If

        'Ensure directory exists!
        If FileIO.FileSystem.DirectoryExists(Dir + "\images") = False Then
            FileIO.FileSystem.CreateDirectory(Dir)
            FileIO.FileSystem.CreateDirectory(Dir + "\images")
        End If

        ' Assigning ProgramVersion to a String gives "2", so ".0" is appended and the title shows "(v2.0)".
        Dim BuiltVersion As String = ProgramVersion
        If BuiltVersion.Contains(".") = False Then BuiltVersion = BuiltVersion + ".0"
        Text = Text + " (v" + BuiltVersion + ")"
        ' The returned value is ignored here, so the form finishes loading even when the service
        ' reports it is not in operation.
        InOperationCheck()
        ' This request runs only while HasAppInit is False, and any failure is swallowed.
        ' HasAppInit is set to True either way.
        If HasAppInit = False Then
            Try
                Dim wClient As New Net.WebClient
                wClient.DownloadString("http://snapupload.example/api.php?action=load")
            Catch
            End Try
        End If
        HasAppInit = True
        ' The version check runs on a worker thread, so loading does not wait on the network.
        UpdateChecker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Returns True only for the exact reply "yes". Any other reply shows OutOfOrderFrm modally and
    ''' returns False. A network failure returns False, with a message box unless Silent.
    ''' </summary>
    Function InOperationCheck(Optional Silent As Boolean = False)
        Try
            Dim wClient As New Net.WebClient
            Dim Reply As String = wClient.DownloadString("http://snapupload.example/api.php?action=inOperation")
            If Reply = "yes" Then
                Return True
            Else
                OutOfOrderFrm.ShowDialog()
                Return False
            End If
        Catch ex As Exception
            If Silent = False Then
                MsgBox("Lost connection the QSU server!", MsgBoxStyle.Critical)
            End If
            Return False
        End Try
    End Function

    Private Sub MainFrm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A close only really closes after an Exit item has set ClosingApp, or when Windows shuts
        ' down or logs off. Otherwise the close is cancelled and the app stays in the tray.
        If ClosingApp = False AndAlso e.CloseReason <> CloseReason.WindowsShutDown Then
            Me.Hide()
            QsuIcon.ShowBalloonTip(3000, "Running...", "QSU will continue to run in the background.", ToolTipIcon.Info)
            e.Cancel = True
        Else
            ' The tray icon is hidden so it does not linger after the process exits.
            QsuIcon.Visible = False
        End If
    End Sub

    Private Sub InstaHide_Tick(sender As Object, e As System.EventArgs) Handles InstaHide.Tick
        Me.Hide()
        ' Stopping here makes the timer fire only once per start.
        InstaHide.Stop()
    End Sub

    Function GrabScreenshot() As Bitmap
        ' Opacity 0 keeps this form out of the capture. The capture covers only the primary
        ' screen, from its top-left corner.
        Me.Opacity = 0

        Dim bmpScreen As New Bitmap(Screen.PrimaryScreen.Bounds.Width, _
                                    Screen.PrimaryScreen.Bounds.Height)
        Dim g As Graphics = Graphics.FromImage(bmpScreen)
        g.CopyFromScreen(0, 0, 0, 0, bmpScreen.Size)
        g.Dispose()

        Me.Opacity = 100
        Return bmpScreen
    End Function

    Function GetFreeScreenshotName() As String
        ' Searches upward from 1. With screenshot1 and screenshot2 present, the result is
        ' screenshot3. If only screenshot2 exists, the gap is reused and screenshot1 is returned.
        Dim Freeint As Integer = 1
        While FileIO.FileSystem.FileExists(Dir + "\images\screenshot" & Freeint & ".png")
            Freeint += 1
        End While
        Return Dir + "\images\screenshot" & Freeint & ".png"
    End Function

    Sub PostScreenshot(ByVal Screenshot As Bitmap)
        ' An upload that is still running keeps this one back, as RunWorkerAsync would throw.
        ' UploadingFrm stays open until RunWorkerCompleted hides it.
        If ImageUploader.IsBusy Then
            QsuIcon.ShowBalloonTip(4000, "Error", "Your screenshot wasn't uploaded because QSU is still uploading the last one!", ToolTipIcon.Error)
            Exit Sub
        End If
        UploadingFrm.Show()
        ImageUploader.RunWorkerAsync(Screenshot)
    End Sub

    Private Sub ImageUploader_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles ImageUploader.DoWork
        ' The check opens its dialogs on the UI thread, where MainFrm and its forms live.
        Invoke(Sub() InOperationCheck())
        ' Its result is ignored, so the upload continues even after OutOfOrderFrm has been shown.
        Try
            Dim wClient As New Net.WebClient
            Dim VersionCheckString As String = wClient.DownloadString("http://snapupload.example/api.php?action=versioncheck")
            ' Invariant culture makes a reply such as "2.1" parse the same on every locale.
            Dim VersionCheckDouble As Double = Double.Parse(VersionCheckString, Globalization.CultureInfo.InvariantCulture)

            ' A newer version stops the upload before anything is saved.
            If VersionCheckDouble > ProgramVersion Then e.Result = "out_of_date" : Exit Sub
        Catch ex As Exception
            ' This message does not stop the method: saving and uploading still run and overwrite
            ' e.Result.
            e.Result = "QSU Update Connection Error!"
        End Try
        ' The bitmap is disposed once saved, as the upload path owns it after PrintScreenAction
        ' hands it over. The PNG stays on disk after the upload.
        Dim ScreenshotBitmap As Bitmap = e.Argument
        Dim ScreenshotName As String = GetFreeScreenshotName()
        ScreenshotBitmap.Save(ScreenshotName, System.Drawing.Imaging.ImageFormat.Png)
        ScreenshotBitmap.Dispose()
        Try
            'I don't like grabbing information from sites, so I've coded QSU to grab the image! :)
            Dim wc As New Net.WebClient
            ' The server's reply bytes, decoded as ASCII, become the Result. On failure, the
            ' exception message takes its place.
            e.Result = System.Text.Encoding.ASCII.GetString(wc.UploadFile("http://snapupload.example/api.php?action=upload", ScreenshotName))
        Catch ex As Exception
            e.Result = ex.Message
        End Try
    End Sub

    Private Sub ImageUploader_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ImageUploader.RunWorkerCompleted
        UploadingFrm.Hide()
        ' e.Error is set only when DoWork threw an exception it did not catch, such as a failed
        ' Save.
        Dim ServerResponse As String = If(e.Error Is Nothing, e.Result, e.Error.Message)
        If ServerResponse.Length > "http://".Length AndAlso ServerResponse.Substring(0, "http://".Length) = "http://" Then
            UploadedFrm.TextBox1.Text = e.Result
            UploadedFrm.Show()
            ' Appends one line per upload in the form link||local time.
            FileIO.FileSystem.WriteAllText(Dir + "\history.txt", ServerResponse + "||" + Now.ToString + vbNewLine, True)
        ElseIf ServerResponse = "out_of_date" Then
            QsuIcon.ShowBalloonTip(10000, "Error", "Your screenshot wasn't uploaded to QSU because your client is out of date." + vbNewLine + _
                                   "Double click on the QSU icon in your system tray and click Update Check to update QSU!", ToolTipIcon.Error)
        Else
            QsuIcon.ShowBalloonTip(4000, "Error", "Failed to upload your screenshot to the QSU server!" + vbNewLine + _
                                   "QSU might be experiencing downtime - or your internet is down.", ToolTipIcon.Error)
        End If
    End Sub

    Private Sub KeyStateChecker_Tick(sender As Object, e As System.EventArgs) Handles KeyStateChecker.Tick
        If GetKeyState(&H2C) Then 'Print Screen key
            PrintScreenAction()
        End If
    End Sub

    Sub PrintScreenAction()
        ' KeyStateChecker waits while the dialog is open, so the key starts no capture in it.
        KeyStateChecker.Stop()
        Dim ScreenshotBitmap As Bitmap = GrabScreenshot()
        ' On Yes, ownership of the bitmap passes to PostScreenshot. Any other answer disposes it
        ' here.
        If UploadedNotificationFrm.ShowDialog() = Windows.Forms.DialogResult.Yes Then
            PostScreenshot(ScreenshotBitmap)
        Else
            ScreenshotBitmap.Dispose()
        End If
        KeyStateChecker.Start()
    End Sub

    Private Sub QsuIcon_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles QsuIcon.MouseDoubleClick
        Me.Show()
    End Sub

    Private Sub OpenQSUToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles OpenQSUToolStripMenuItem.Click
        Me.Show()
    End Sub

    Private Sub TakeScreenshotToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles TakeScreenshotToolStripMenuItem.Click
        PrintScreenAction()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ClosingApp = True
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Only "Update" triggers anything in RunWorkerCompleted. "No" and "Error" end silently.
    ''' </summary>
    Private Sub UpdateChecker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles UpdateChecker.DoWork
        Try
            Dim wClient As New Net.WebClient
            Dim VersionCheckString As String = wClient.DownloadString("http://snapupload.example/api.php?action=versioncheck")
            Dim VersionCheckDouble As Double = Double.Parse(VersionCheckString, Globalization.CultureInfo.InvariantCulture)

            If VersionCheckDouble > ProgramVersion Then
                e.Result = "Update"
            Else
                e.Result = "No"
            End If
        Catch
            e.Result = "Error"
        End Try
    End Sub

    Private Sub UpdateChecker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles UpdateChecker.RunWorkerCompleted
        If e.Result = "Update" Then UpdateNotificationFrm.Show()
    End Sub

    ''' <summary>
    ''' A manual version check, run synchronously on the UI thread, so the form waits for the
    ''' request.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As System.EventArgs) Handles Button2.Click
        'I know this isn't too great, but I don't want to bother the user everytime they start the app with a notification!
        Try
            Dim wClient As New Net.WebClient
            Dim VersionCheckString As String = wClient.DownloadString("http://snapupload.example/api.php?action=versioncheck")
            Dim VersionCheckDouble As Double = Double.Parse(VersionCheckString, Globalization.CultureInfo.InvariantCulture)

            If VersionCheckDouble > ProgramVersion Then
                ' The update dialog is modal, so the form waits until it is closed.
                UpdateFrm.ShowDialog()
            Else
                MsgBox("QSU is completely up to date!", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox("QSU failed to check for an update! If  you know there is an update, you might have to download it manually from snapupload.example!", MsgBoxStyle.Exclamation)
        End Try


    End Sub

    Private Sub Button1_Click(sender As Object, e As System.EventArgs) Handles Button1.Click
        PrintScreenAction()
    End Sub

    Private Sub Button3_Click(sender As Object, e As System.EventArgs) Handles Button3.Click
        ' Opens the site in the default handler for http links.
        System.Diagnostics.Process.Start("http://snapupload.example")
    End Sub

    Private Sub Button4_Click(sender As Object, e As System.EventArgs) Handles Button4.Click
        ' Same exit path as the tray Exit item: ClosingApp must be set first, or FormClosing would
        ' cancel the close.
        ClosingApp = True
        Application.Exit()
    End Sub

End Class
