Imports System.IO
Imports System.Net
Imports System.Threading.Tasks
Imports QSU_Lite

' Each thing the program does, through its own forms as it joins them, then the branches those
' rest on.
Public Class ProgramTests
    ''' <summary>
    ''' Runs once, before the first test of the class. Every test therefore shares one AppData: a
    ''' temp folder named for this process's id, created before the variable points at it.
    ''' </summary>
    Shared Sub New()
        Dim appData As String = Path.Combine(Path.GetTempPath(), "qsu-tests-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(appData)
        Environment.SetEnvironmentVariable("AppData", appData)
    End Sub

    ''' <summary>
    ''' Points every WebRequest at a proxy port that FreePort found unused. The program's server
    ''' calls then get no answer, as when the connection is lost.
    ''' </summary>
    Private Shared Sub NoServer()
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", StubServer.FreePort())
    End Sub

    ' The program as the start command runs it, in a process of its own, pointed at the stub.
    Private Shared Function StartProgram(stub As StubServer) As Process
        ' A program in its own process does not see the DefaultWebProxy that StubServer sets in
        ' this process. The stub is named through the http_proxy variable instead, and the working
        ' directory is the test folder, where QSULite.exe lies.
        Dim info As New ProcessStartInfo("mono", "QSULite.exe") With {.UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        info.EnvironmentVariables("http_proxy") = "http://127.0.0.1:" & stub.Port
        Return Process.Start(info)
    End Function

    ' Runs xdotool on the program's visible windows that match, until one is found.
    Private Shared Sub OnWindow(program As Process, search As String)
        ' Polls about every half second for up to about 20 s. The first sleep gives the window
        ' time to appear before the first search.
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Do
            Threading.Thread.Sleep(500)
            Dim xdotool As Process = Process.Start("xdotool", "search --onlyvisible --pid " & program.Id & " " & search)
            xdotool.WaitForExit()
            ' xdotool's search exits non-zero when no window matches, and the chained commands act
            ' only on a match. Once the deadline passes, the loop ends without an error, so a
            ' window that never showed is caught by the caller's WaitForExit instead.
            If xdotool.ExitCode = 0 Then Return
        Loop Until clock.ElapsedMilliseconds > 20000
    End Sub

    ''' <summary>
    ''' Counts the stub's "METHOD URL" lines whose query ends with the action. The "action=" prefix
    ''' keeps "load" from also counting "...api.php?action=upload". A URL with another parameter
    ''' after action would not count.
    ''' </summary>
    Private Shared Function Asked(stub As StubServer, action As String) As Integer
        Return stub.Requests().Where(Function(line) line.EndsWith("action=" & action)).Count()
    End Function

    ''' <summary>
    ''' RunProgram returns only once the program has ended, so the steps read the window first and
    ''' then end it with Button4. The asserts run after the program has ended.
    ''' </summary>
    <Fact>
    Public Sub StartOpensTheMainWindowAndAsksTheServer()
        Using stub As New StubServer()
            ' Globals is shared by every test in this process, and an earlier test may have set
            ' this flag.
            Globals.HasAppInit = False
            Dim title As String = Nothing, shown As Boolean, logo As Image = Nothing
            Ui.RunProgram({}, Sub()
                                  Dim main As MainFrm = Ui.Forms.MainFrm
                                  title = main.Text
                                  shown = main.Visible
                                  logo = main.PictureBox1.BackgroundImage
                                  main.Button4.PerformClick()
                              End Sub)
            Assert.Equal("QSU Lite (v2.0)", title)
            Assert.True(shown)
            Assert.NotNull(logo)
            Assert.True(Directory.Exists(Globals.Dir & "\images"))
            ' One start must ask the stub exactly once for "load" and once for "inOperation".
            Assert.Equal(1, Asked(stub, "load"))
            Assert.Equal(1, Asked(stub, "inOperation"))
            ' Ui.Seen notes every dialog and balloon, so an empty list means the start showed
            ' none.
            Assert.Empty(Ui.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub HideArgumentHidesTheWindowAndKeepsRunning()
        Using stub As New StubServer()
            Dim hidden As Boolean
            Ui.RunProgram({"-hide"}, Sub()
                                         Dim main As MainFrm = Ui.Forms.MainFrm
                                         ' Passes only if the window is hidden but not disposed
                                         ' within WaitFor's 20 s. The tray's Exit then ends the
                                         ' program, as RunProgram needs.
                                         hidden = Ui.WaitFor(Function() Not main.Visible) AndAlso Not main.IsDisposed
                                         main.ExitToolStripMenuItem.PerformClick()
                                     End Sub)
            Assert.True(hidden)
        End Using
    End Sub

    <Fact>
    Public Sub CloseGoesToTheTrayAndOpenShowsTheWindowAgain()
        Using stub As New StubServer()
            Dim hidden, balloon, reopened As Boolean
            ' Ui.Run without RunProgram: the default MainFrm instance is shown directly and no
            ' Application.Run is started.
            Ui.Run(Sub()
                       Dim main As MainFrm = Ui.Forms.MainFrm
                       main.Show()
                       main.Close()
                       ' Not IsDisposed matters here, because a Close that destroyed the form
                       ' would also leave it invisible.
                       hidden = Not main.Visible AndAlso Not main.IsDisposed
                       ' The balloon is noted by Ui's watcher on a later tick, so it is waited for
                       ' rather than read at once.
                       balloon = Ui.WaitFor(Function() Ui.Seen.Contains("QSU will continue to run in the background."))
                       main.OpenQSUToolStripMenuItem.PerformClick()
                       reopened = main.Visible
                   End Sub)
            Assert.True(hidden)
            Assert.True(balloon)
            Assert.True(reopened)
        End Using
    End Sub

    <Fact>
    Public Sub ExitFromTheTrayMenuEndsTheProgram()
        Using stub As New StubServer()
            Dim main As MainFrm = Nothing
            ' Held outside the steps so the asserts can check the form and tray icon after the
            ' program has ended.
            Dim icon As NotifyIcon = Nothing
            Ui.RunProgram({}, Sub()
                                  main = Ui.Forms.MainFrm
                                  icon = main.QsuIcon
                                  main.ExitToolStripMenuItem.PerformClick()
                              End Sub)
            Assert.True(main.ClosingApp)
            ' A tray icon left visible after exit would stay in the tray, so Exit must hide it.
            Assert.False(icon.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ScreenshotIsSavedUploadedAndItsLinkShown()
        Using stub As New StubServer()
            Dim saved As String = Nothing, link As String = Nothing
            Ui.Run(Sub()
                       ' Yes answers the confirm dialog, which Ui.Seen records under the form name
                       ' UploadedNotificationFrm.
                       Ui.Answer = Function(text, form) DialogResult.Yes
                       Dim main As MainFrm = Ui.Forms.MainFrm
                       main.Show()
                       ' Read before the capture: the capture should be saved under this lowest
                       ' unused name.
                       saved = main.GetFreeScreenshotName()
                       main.Button1.PerformClick()
                       Assert.True(Ui.WaitFor(Function() Ui.Forms.UploadedFrm.Visible))
                       ' By the time the link form is up, the uploading form must be hidden again.
                       Assert.False(Ui.Forms.UploadingFrm.Visible)
                       link = Ui.Forms.UploadedFrm.TextBox1.Text
                   End Sub)
            Assert.Contains("UploadedNotificationFrm", Ui.Seen)
            ' The stub echoes the Host of the request, so this prefix shows the program posted to
            ' snapupload.example.
            Assert.StartsWith("http://snapupload.example/", link)
            ' The download goes through the stub proxy as well. Equal bytes show that the
            ' multipart body arrived intact and was stored under the returned name.
            Assert.Equal(File.ReadAllBytes(saved), New WebClient().DownloadData(link))
            ' The history file gains the link followed by "||".
            Assert.Contains(link & "||", File.ReadAllText(Globals.Dir & "\history.txt"))
        End Using
    End Sub

    <Fact>
    Public Sub AnsweringNoSavesAndSendsNothing()
        Using stub As New StubServer()
            Ui.Run(Sub()
                       Ui.Answer = Function(text, form) DialogResult.No
                       Dim main As MainFrm = Ui.Forms.MainFrm
                       main.Show()
                       Dim free As String = main.GetFreeScreenshotName()
                       main.TakeScreenshotToolStripMenuItem.PerformClick()
                       ' The condition never holds, so this pumps the UI thread for a full second,
                       ' giving any save or upload time to start.
                       Ui.WaitFor(Function() False, 1000)
                       ' An unchanged lowest free name means no screenshot file was written.
                       Assert.Equal(free, main.GetFreeScreenshotName())
                   End Sub)
            Assert.Equal({"UploadedNotificationFrm"}, Ui.Seen)
            ' No "upload" line appears in the stub's log, so nothing was sent.
            Assert.Equal(0, Asked(stub, "upload"))
        End Using
    End Sub

    ' Short presses, as a user's, each seen by one KeyStateChecker tick at most.
    <Fact>
    Public Sub PrintScreenKeyTakesAScreenshot()
        ' No answers the confirm dialog, so seeing that dialog proves the key was caught without
        ' starting an upload.
        Using stub As New StubServer()
            Ui.Run(Sub()
                       Ui.Answer = Function(text, form) DialogResult.No
                       Ui.Forms.MainFrm.Show()
                       ' Shared with the pressing task; setting it stops further presses.
                       Dim seen As Boolean
                       Dim presses As Task = Task.Run(Sub()
                                                          For press As Integer = 1 To 20
                                                              If seen Then Exit For
                                                              ' At most 20 presses, each about 0.06 s down with a
                                                              ' 0.4 s gap, which is roughly 9 s plus xdotool's
                                                              ' start-up, within WaitFor's 20 s.
                                                              Process.Start("xdotool", "keydown Print sleep 0.06 keyup Print").WaitForExit()
                                                              Threading.Thread.Sleep(400)
                                                          Next
                                                      End Sub)
                       seen = Ui.WaitFor(Function() Ui.Seen.Contains("UploadedNotificationFrm"))
                       ' Waits for the presses to stop before Ui.Run disposes the forms, so no
                       ' press from this test reaches the next one.
                       Ui.WaitFor(Function() presses.IsCompleted)
                       Assert.True(seen)
                   End Sub)
        End Using
    End Sub

    ' Print pressed while the confirm dialog is open starts no second capture and dialog.
    <Fact>
    Public Sub PrintScreenKeyInTheOpenDialogStartsNoSecondCapture()
        Using stub As New StubServer()
            Ui.Run(Sub()
                       Ui.Answer = Function(text, form)
                                       ' The Print key is held for 0.7 s while the dialog stays
                                       ' open.
                                       Task.Run(Sub() Process.Start("xdotool", "keydown Print sleep 0.7 keyup Print").WaitForExit())
                                       ' After 1.5 s, once the key is released, the dialog is
                                       ' closed with No. BeginInvoke is needed because the
                                       ' continuation runs on a pool thread, not the UI thread.
                                       Task.Delay(1500).ContinueWith(Sub() form.BeginInvoke(Sub() form.DialogResult = DialogResult.No))
                                       ' None leaves the dialog open for now. Watch answers each
                                       ' showing of a dialog only once.
                                       Return DialogResult.None
                                   End Function
                       Ui.Forms.MainFrm.Show()
                       Ui.Forms.MainFrm.Button1.PerformClick()
                   End Sub)
            ' A second capture would open a second confirm dialog and add a second entry here.
            Assert.Equal({"UploadedNotificationFrm"}, Ui.Seen)
        End Using
    End Sub

    ' While an upload runs, another is kept back with a balloon and only the first is sent.
    <Fact>
    Public Sub SecondUploadWhileOneRunsIsKeptBack()
        Using stub As New StubServer()
            Ui.Run(Sub()
                       Dim main As MainFrm = Ui.Forms.MainFrm
                       main.Show()
                       ' Two posts in a row, with no confirm dialog: the second arrives while the
                       ' first is still running.
                       main.PostScreenshot(New Bitmap(8, 8))
                       main.PostScreenshot(New Bitmap(8, 8))
                       ' Waits both for the first upload's link form and for the balloon that
                       ' holds back the second.
                       Assert.True(Ui.WaitFor(Function() Ui.Forms.UploadedFrm.Visible AndAlso Ui.Seen.Any(Function(text) text.Contains("still uploading"))))
                   End Sub)
            Assert.Equal(1, Asked(stub, "upload"))
        End Using
    End Sub

    ' A save that fails (the data folder gone) ends in the "Failed" balloon.
    <Fact>
    Public Sub FailedSaveShowsTheFailedBalloon()
        Dim folder As String = Globals.Dir
        Using stub As New StubServer()
            Ui.Run(Sub()
                       Ui.Answer = Function(text, form) DialogResult.Yes
                       Dim main As MainFrm = Ui.Forms.MainFrm
                       main.Show()
                       ' The "gone" parent folder does not exist, so saving into this folder
                       ' fails.
                       Globals.Dir = Path.Combine(stub.Folder, "gone", "qsu_lite")
                       Try
                           main.Button1.PerformClick()
                           Assert.True(Ui.WaitFor(Function() Ui.Seen.Any(Function(text) text.Contains("Failed to upload your screenshot"))))
                       Finally
                           ' Restored on the UI thread even when the wait fails, since every later
                           ' test reads Globals.Dir.
                           Globals.Dir = folder
                       End Try
                   End Sub)
            ' The confirm dialog still comes first; the failure follows the Yes.
            Assert.Equal("UploadedNotificationFrm", Ui.Seen.First())
            ' A failed save must not reach the server.
            Assert.Equal(0, Asked(stub, "upload"))
        End Using
    End Sub

    ' Version above 2: nothing saved, "out of date" balloon; no link in the answer: "Failed" balloon.
    <Theory>
    <InlineData("2.1", "out of date")>
    <InlineData("2.0", "Failed to upload your screenshot")>
    Public Sub RefusedOrFailedUploadShowsAnErrorBalloon(version As String, balloon As String)
        Using stub As New StubServer(version)
            Ui.Run(Sub()
                       Ui.Answer = Function(text, form) DialogResult.Yes
                       Dim main As MainFrm = Ui.Forms.MainFrm
                       main.Show()
                       Dim free As String = main.GetFreeScreenshotName()
                       ' Removing the stub's folder makes its write of an upload throw. The stub
                       ' catches the exception and closes the response without a body, so the
                       ' answer holds no link. The changelog is gone as well.
                       Directory.Delete(stub.Folder, True)
                       main.Button1.PerformClick()
                       Assert.True(Ui.WaitFor(Function() Ui.Seen.Any(Function(text) text.Contains(balloon))))
                       Assert.False(Ui.Forms.UploadedFrm.Visible)
                       ' With "2.1" nothing may be saved, so the free name stays the same. With
                       ' "2.0" the screenshot is saved first, so the free name must change.
                       Assert.Equal(version = "2.1", free = main.GetFreeScreenshotName())
                   End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' The stub reports itself down, so the program opens its out-of-order window. xdotool finds
    ''' the program's visible window named exactly "Close QSU" (^ and $ anchor the pattern) and
    ''' clicks 5 px in from its corner. The program must then exit within 20 s.
    ''' </summary>
    <Fact>
    Public Sub OutOfOrderServerOpensOutOfOrderFrmWhoseCloseEndsTheProgram()
        Using stub As New StubServer(down:=True), program As Process = StartProgram(stub)
            Try
                OnWindow(program, "--name ""^Close QSU$"" mousemove --window %1 5 5 click 1")
                Assert.True(program.WaitForExit(20000))
            Finally
                ' Kills a program still running after a failure, so it cannot outlive the test.
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    ' Answered with Cancel, OutOfOrderFrm lets the start and the upload go on. Each shows on the
    ' windows' thread, where its Close QSU reaches MainFrm.
    <Fact>
    Public Sub EachUploadRunsTheInOperationCheckOnTheWindowsThread()
        Using stub As New StubServer(down:=True)
            Dim elsewhere As Boolean
            Ui.Run(Sub()
                       Ui.Answer = Function(text, form)
                                       ' OrElse keeps a true once any dialog was made on another
                                       ' thread. InvokeRequired is checked from Watch, which runs
                                       ' on the UI thread.
                                       elsewhere = elsewhere OrElse form.InvokeRequired
                                       ' Cancel on the out-of-order form lets the flow go on. Yes
                                       ' confirms the upload.
                                       Return If(text = "OutOfOrderFrm", DialogResult.Cancel, DialogResult.Yes)
                                   End Function
                       Dim main As MainFrm = Ui.Forms.MainFrm
                       main.Show()
                       main.Button1.PerformClick()
                       Assert.True(Ui.WaitFor(Function() Ui.Forms.UploadedFrm.Visible))
                   End Sub)
            ' Each showing is noted once, so the two OutOfOrderFrm entries are two separate
            ' checks: one when the window is shown and one for the upload.
            Assert.Equal({"OutOfOrderFrm", "UploadedNotificationFrm", "OutOfOrderFrm"}, Ui.Seen)
            Assert.False(elsewhere)
        End Using
    End Sub

    <Fact>
    Public Sub InOperationCheckAnswers()
        Using stub As New StubServer()
            ' With the stub up, the check answers true and shows nothing.
            Ui.Run(Sub() Assert.True(Ui.Forms.MainFrm.InOperationCheck()))
            Assert.Empty(Ui.Seen)
        End Using
        ' The stub is already disposed here; NoServer makes sure no server answers.
        NoServer()
        Ui.Run(Sub() Assert.False(Ui.Forms.MainFrm.InOperationCheck()))
        ' Without a server, the check answers false and tells the user with a message box.
        Assert.Equal({"Lost connection the QSU server!"}, Ui.Seen)
        ' Each Ui.Run clears Ui.Seen, so the empty list belongs to this silent call alone.
        Ui.Run(Sub() Assert.False(Ui.Forms.MainFrm.InOperationCheck(Silent:=True)))
        Assert.Empty(Ui.Seen)
    End Sub

    ' Above 2: UpdateFrm; 2 or below: "up to date"; no answer: "failed to check".
    <Theory>
    <InlineData("2.1", "UpdateFrm")>
    <InlineData("2", "QSU is completely up to date!")>
    <InlineData(Nothing, "QSU failed to check for an update!")>
    Public Sub UpdateCheckButton(version As String, dialog As String)
        ' A Nothing version means no stub at all, so the check must fail to reach a server.
        Dim stub As StubServer = If(version Is Nothing, Nothing, New StubServer(version))
        If stub Is Nothing Then NoServer()
        Try
            Ui.Run(Sub()
                       Ui.Forms.MainFrm.Show()
                       Ui.Forms.MainFrm.Button2.PerformClick()
                   End Sub)
            ' StartsWith allows text after the expected start. Last takes the dialog from the
            ' button, after any shown earlier. A version of "2" counts as not above 2, the
            ' program's 2.0, so the case expects "up to date".
            Assert.StartsWith(dialog, Ui.Seen.Last())
        Finally
            ' There is no Using here, because there may be no stub to dispose.
            stub?.Dispose()
        End Try
    End Sub

    ' A dotted version reads the same under a culture with a decimal comma.
    <Fact>
    Public Sub UpdateCheckReadsTheVersionWhateverTheCulture()
        Using stub As New StubServer("2.0")
            Ui.Run(Sub()
                       Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
                       ' Under de-DE the dot is a group separator, so a culture-bound parse would
                       ' read "2.0" as 20, above 2, and open UpdateFrm instead.
                       Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                       Try
                           Ui.Forms.MainFrm.Show()
                           Ui.Forms.MainFrm.Button2.PerformClick()
                       Finally
                           ' Restored because all tests share this UI thread.
                           Threading.Thread.CurrentThread.CurrentCulture = culture
                       End Try
                   End Sub)
            Assert.Equal("QSU is completely up to date!", Ui.Seen.Last())
        End Using
    End Sub

    <Fact>
    Public Sub UpdateFrmShowsVersionsAndChangelogAndCancelAsks()
        Using stub As New StubServer("2.1")
            Ui.Run(Sub()
                       Dim update As UpdateFrm = Ui.Forms.UpdateFrm
                       update.Show()
                       ' The stub serves "2.1" and the changelog text that StubServer wrote.
                       Assert.Equal("2.0", update.YourVersionLabel.Text)
                       Assert.Equal("2.1", update.LatestVersionLabel.Text)
                       Assert.Equal("Faster uploads.", update.Changelog.Text)
                       Ui.Answer = Function(text, form) DialogResult.No
                       update.CancelBtn.PerformClick()
                       ' Answered No, the cancel question leaves the form open; answered Yes, it
                       ' hides it.
                       Assert.True(update.Visible)
                       Ui.Answer = Function(text, form) DialogResult.Yes
                       update.CancelBtn.PerformClick()
                       Assert.False(update.Visible)
                   End Sub)
            Assert.Equal(2, Ui.Seen.Where(Function(text) text.StartsWith("Are you sure you want to cancel updating!")).Count())
        End Using
    End Sub

    <Fact>
    Public Sub UpdateFrmChangelogOrMetaFailure()
        Using stub As New StubServer("2.1")
            ' Without changelog.txt the stub answers 404, while versionmeta still gives 2.1.
            File.Delete(Path.Combine(stub.Folder, "changelog.txt"))
            Ui.Run(Sub()
                       Dim update As UpdateFrm = Ui.Forms.UpdateFrm
                       update.Show()
                       Assert.Equal("2.1", update.LatestVersionLabel.Text)
                       Assert.Equal("Failed to load changelog!", update.Changelog.Text)
                       Assert.Equal(Color.Red, update.Changelog.ForeColor)
                   End Sub)
        End Using
        NoServer()
        Ui.Run(Sub()
                   ' Modal, so the error box is answered by Ui's watcher with its default OK.
                   Ui.Forms.UpdateFrm.ShowDialog()
                   Assert.True(Ui.Forms.UpdateFrm.LatestVersionLabel.Text = "x.x")
               End Sub)
        ' Single fails if any other dialog showed during ShowDialog, UpdateFrm itself included.
        Assert.StartsWith("Failed to load update data!", Ui.Seen.Single())
    End Sub

    ' The update as a user runs it: the program started, its notification's Update, then
    ' UpdateFrm's Update, each taken with the Return key.
    <Fact>
    Public Sub UpdateNotificationLeadsToTheDownloadedUpdateAndTheProgramEnds()
        ' The program runs in this folder, so the update lands here. The file is deleted first so
        ' a leftover from an earlier run cannot make the test pass.
        Dim download As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "QsuLite_update.tmp")
        File.Delete(download)
        Using stub As New StubServer("2.1")
            ' The stub serves any file under its folder by path, so these three bytes become the
            ' update's content.
            File.WriteAllBytes(Path.Combine(stub.Folder, "builds", "updates", "2.1.exe"), {81, 83, 85})
            Using program As Process = StartProgram(stub)
                Try
                    ' Each window is focused and waited for, then sent Return.
                    OnWindow(program, "--name UpdateNotificationFrm windowfocus --sync key Return")
                    OnWindow(program, "--name ""QSU Update"" windowfocus --sync key Return")
                    Assert.True(program.WaitForExit(20000))
                Finally
                    If Not program.HasExited Then program.Kill()
                End Try
            End Using
        End Using
        ' The downloaded file must hold exactly the bytes the stub served.
        Assert.Equal({81, 83, 85}, File.ReadAllBytes(download))
        File.Delete(download)
    End Sub

    <Fact>
    Public Sub UpdateNotificationShowsOnlyAboveVersion2()
        For Each version As String In {"2.1", "2.0"}
            Using stub As New StubServer(version)
                Ui.Run(Sub()
                           Dim main As MainFrm = Ui.Forms.MainFrm
                           main.Show()
                           ' Waits for both conditions, because IsBusy is also false before the
                           ' check has started.
                           Ui.WaitFor(Function() Asked(stub, "versioncheck") > 0 AndAlso Not main.UpdateChecker.IsBusy)
                           ' Allows up to one more second for the notification to show. With "2.0"
                           ' this wait simply times out.
                           Ui.WaitFor(Function() Ui.Forms.UpdateNotificationFrm.Visible, 1000)
                           Assert.Equal(version = "2.1", Ui.Forms.UpdateNotificationFrm.Visible)
                       End Sub)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub UpdateNotificationButtons()
        Using stub As New StubServer("2.1")
            Ui.Run(Sub()
                       Dim notification As UpdateNotificationFrm = Ui.Forms.UpdateNotificationFrm
                       notification.Show()
                       ' Button2 closes the notification without opening any dialog.
                       notification.Button2.PerformClick()
                       Assert.True(notification.IsDisposed)
                       Ui.Answer = Function(text, form) DialogResult.Cancel
                       ' The disposed default instance is replaced by a new one when My.Forms is
                       ' read again.
                       notification = Ui.Forms.UpdateNotificationFrm
                       notification.Show()
                       ' Button1 opens UpdateFrm modally; Cancel closes it, and the notification
                       ' is disposed.
                       notification.Button1.PerformClick()
                       Assert.True(notification.IsDisposed)
                   End Sub)
            ' Only UpdateFrm appears, so Button2 opened nothing.
            Assert.Equal({"UpdateFrm"}, Ui.Seen)
        End Using
    End Sub

    ' The host's browser is not rebuilt: a stand-in on PATH, which Mono finds under the URL's
    ' own path, notes that it was asked.
    <Fact>
    Public Sub WebsiteButtonAsksTheBrowserToOpenTheSite()
        Dim bin As String = Path.Combine(Path.GetTempPath(), "qsu-browser-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(bin, "http:"))
        Dim browser As String = Path.Combine(bin, "http:", "snapupload.example")
        ' The script writes the path it was run under ($0) into the file "asked".
        File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$0"" > """ & bin & "/asked""" & vbLf)
        Process.Start("chmod", "+x """ & browser & """").WaitForExit()
        Dim searchPath As String = Environment.GetEnvironmentVariable("PATH")
        ' Put first on PATH so it is found before any real program.
        Environment.SetEnvironmentVariable("PATH", bin & ":" & searchPath)
        Try
            Using stub As New StubServer()
                Ui.Run(Sub()
                           Ui.Forms.MainFrm.Show()
                           Ui.Forms.MainFrm.Button3.PerformClick()
                           ' Waits up to 5 s for the script to run.
                           Ui.WaitFor(Function() File.Exists(bin & "/asked"), 5000)
                       End Sub)
            End Using
            ' $0 keeps the URL's double slash, as Mono formed the path.
            Assert.Equal(bin & "/http://snapupload.example", File.ReadAllText(bin & "/asked").Trim())
        Finally
            ' Restores PATH and removes the folder even when the test fails.
            Environment.SetEnvironmentVariable("PATH", searchPath)
            Directory.Delete(bin, True)
        End Try
    End Sub

    <Fact>
    Public Sub FreeScreenshotNameIsTheLowestUnused()
        ' A fresh MainFrm of its own, disposed at the end, rather than the default instance.
        Using main As New MainFrm()
            Dim first As String = main.GetFreeScreenshotName()
            ' Takes the number after "screenshot". For example, "...\images\screenshot3.png" gives
            ' "3.png" and then 3.
            Dim number As Integer = CInt(first.Substring(first.LastIndexOf("screenshot") + "screenshot".Length).Replace(".png", ""))
            Dim name As Func(Of Integer, String) = Function(n) Globals.Dir & "\images\screenshot" & n & ".png"
            File.WriteAllText(name(number), "")
            ' Taking n and n+2 leaves n+1 as the lowest gap. For example, with 3 and 5 taken,
            ' screenshot4 is expected.
            File.WriteAllText(name(number + 2), "")
            Try
                Assert.Equal(name(number + 1), main.GetFreeScreenshotName())
            Finally
                ' Removes both files so later tests get the same free name as before.
                File.Delete(name(number))
                File.Delete(name(number + 2))
            End Try
        End Using
    End Sub
End Class
