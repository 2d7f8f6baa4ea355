Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs the program's forms on one STA thread, as its UI thread, and answers the modal dialogs
' and notes the balloons that open there.
Friend Class Ui
    ' The text of each modal dialog (a message box's message, else the form's name) and balloon.
    Public Shared ReadOnly Seen As New List(Of String)
    ' What a modal dialog is answered with; it may click in the dialog and answer None.
    Public Shared Answer As Func(Of String, Form, DialogResult)

    ' Windows Forms under Mono marshals to the first thread that made a control, so all tests
    ' share one UI thread.
    Private Shared ReadOnly Work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private Shared UiThread As Thread

    Public Shared Sub Run(steps As Action)
        If UiThread Is Nothing Then
            UiThread = New Thread(Sub()
                                      For Each item As Action In Work.GetConsumingEnumerable()
                                          item()
                                      Next
                                  End Sub) With {.IsBackground = True}
            UiThread.SetApartmentState(ApartmentState.STA)
            UiThread.Start()
        End If
        Seen.Clear()
        Answered.Clear()
        Answer = Function(text, form) DialogResult.OK
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        Work.Add(Sub()
                     Dim watcher As New Windows.Forms.Timer With {.Interval = 50, .Enabled = True}
                     AddHandler watcher.Tick, AddressOf Watch
                     Try
                         steps()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         watcher.Dispose()
                         For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                             f.Dispose()
                         Next
                         Application.DoEvents()
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(120000) Then Throw New TimeoutException("The UI thread hangs.")
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub

    ' Starts the program as its start command does, runs the steps once its window is up, and
    ' returns when the program has ended; the steps must end it.
    Public Shared Sub RunProgram(args As String(), steps As Action)
        Run(Sub()
                Dim starter As New Windows.Forms.Timer With {.Interval = 300, .Enabled = True}
                AddHandler starter.Tick, Sub()
                                             starter.Stop()
                                             steps()
                                         End Sub
                QSU_Lite.My.MyProject.Application.Run(args)
            End Sub)
    End Sub

    Public Shared Function Forms() As QSU_Lite.My.MyProject.MyForms
        Return QSU_Lite.My.MyProject.Forms
    End Function

    ' Pumps the UI thread until the condition holds; False after the timeout.
    Public Shared Function WaitFor(condition As Func(Of Boolean), Optional milliseconds As Integer = 20000) As Boolean
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Do Until condition()
            If clock.ElapsedMilliseconds > milliseconds Then Return False
            Application.DoEvents()
            Watch(Nothing, Nothing)
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    Private Shared ReadOnly Answered As New HashSet(Of Form)

    Private Shared Sub Watch(sender As Object, e As EventArgs)
        Dim open As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        For Each balloon As Form In open.Where(Function(f) f.GetType().Name = "BalloonWindow" AndAlso f.Visible)
            If Not Seen.Contains(balloon.Text) Then Seen.Add(balloon.Text)
        Next
        ' A dialog is answered each time it shows; only the one opened last, as one that opened
        ' it waits below it.
        Answered.RemoveWhere(Function(f) Not f.Visible)
        Dim dialog As Form = open.LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If dialog Is Nothing OrElse Not Answered.Add(dialog) Then Return
        Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim text As String = If(message Is Nothing, dialog.Name, CStr(message.GetValue(dialog)))
        Seen.Add(text)
        dialog.DialogResult = Answer(text, dialog)
    End Sub
End Class

' The stub QSU server from stubs/QsuServer, started for one test; the program reaches it as its
' proxy.
Friend Class StubServer
    Implements IDisposable
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "qsu-stub-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Port As Integer
    Private ReadOnly Server As Process
    Private ReadOnly Lines As New List(Of String)

    Sub New(Optional version As String = "2.0", Optional down As Boolean = False)
        Directory.CreateDirectory(Path.Combine(Folder, "builds", "updates"))
        File.WriteAllText(Path.Combine(Folder, "changelog.txt"), "Faster uploads.")
        Port = FreePort()
        Dim info As New ProcessStartInfo("mono", String.Join(" ", "QsuServer.exe", Port, """" & Folder & """", version, If(down, "down", ""))) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        Server = Process.Start(info)
        AddHandler Server.OutputDataReceived, Sub(s, e)
                                                  SyncLock Lines
                                                      If e.Data IsNot Nothing Then Lines.Add(e.Data)
                                                  End SyncLock
                                              End Sub
        Server.BeginOutputReadLine()
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Do Until Requests().Count > 0 OrElse clock.ElapsedMilliseconds > 20000
            Thread.Sleep(50)
        Loop
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", Port)
    End Sub

    ' A port of this machine that nothing listens on.
    Public Shared Function FreePort() As Integer
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    ' Each line the server printed: its start line, then "METHOD URL" for each request.
    Public Function Requests() As List(Of String)
        SyncLock Lines
            Return Lines.ToList()
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill()
        Server.WaitForExit()
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
    End Sub
End Class
