' Stand-in for the QSU servers (snapupload.example, update-server.example, screenshots.example),
' which can't be had here. The program reaches it through http_proxy, so requests come with the
' full URL and any host is served alike. Usage: QsuServer PORT FOLDER [LATEST_VERSION] [down]
Imports System.IO
Imports System.Net
Imports System.Text

''' <summary>
''' Serves each request in turn on one thread: a path other than /api.php returns that file from the
''' folder or 404, while /api.php answers by its action query value with fixed text, the latest
''' version, or the URL of an upload saved under a new GUID name. Each request is printed before it
''' is served, an exception prints only its message, and the response is always closed.
''' </summary>
Module QsuServer
    Private Folder As String
    Private LatestVersion As String = "2.0"
    Private InOperation As Boolean = True

    Sub Main(args As String())
        Folder = Path.GetFullPath(args(1))
        If args.Length > 2 Then LatestVersion = args(2)
        If args.Length > 3 Then InOperation = args(3) <> "down"
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://*:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("QSU stub server on port " & args(0) & ", version " & LatestVersion & If(InOperation, "", ", down"))
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Console.WriteLine(context.Request.HttpMethod & " " & context.Request.Url.ToString)
            Try
                Serve(context)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
            context.Response.Close()
        Loop
    End Sub

    Private Sub Serve(context As HttpListenerContext)
        Dim request As HttpListenerRequest = context.Request
        Dim site As String = "http://" & request.Url.Host & "/"
        If request.Url.AbsolutePath <> "/api.php" Then
            Dim file As String = Path.Combine(Folder, Uri.UnescapeDataString(request.Url.AbsolutePath.TrimStart("/"c)))
            If IO.File.Exists(file) Then Reply(context, IO.File.ReadAllBytes(file)) Else context.Response.StatusCode = 404
            Return
        End If
        Select Case request.QueryString("action")
            Case "load"
                Reply(context, "loaded")
            Case "inOperation"
                Reply(context, If(InOperation, "yes", "QSU is out of order for now. Please try again later."))
            Case "versioncheck"
                Reply(context, LatestVersion)
            Case "versionmeta"
                Reply(context, LatestVersion & "|" & site & "changelog.txt")
            Case "upload"
                Dim name As String = SaveUpload(request)
                Reply(context, If(name Is Nothing, "No file was uploaded.", site & name))
            Case Else
                context.Response.StatusCode = 404
        End Select
    End Sub

    ' Stores the file part of a multipart/form-data body under a new name, or returns Nothing.
    Private Function SaveUpload(request As HttpListenerRequest) As String
        Dim latin1 As Encoding = Encoding.GetEncoding(28591)
        Dim body As New MemoryStream
        request.InputStream.CopyTo(body)
        Dim text As String = latin1.GetString(body.ToArray)
        Dim boundary As String = "--" & request.ContentType.Substring(request.ContentType.IndexOf("boundary=") + 9).Trim(""""c)
        For Each part As String In text.Split(New String() {boundary}, StringSplitOptions.None)
            Dim headerEnd As Integer = part.IndexOf(vbCrLf & vbCrLf)
            Dim fileAt As Integer = part.IndexOf("filename=""")
            If headerEnd < 0 OrElse fileAt < 0 OrElse fileAt > headerEnd Then Continue For
            Dim fileName As String = part.Substring(fileAt + 10, part.IndexOf(""""c, fileAt + 10) - fileAt - 10)
            Dim data As String = part.Substring(headerEnd + 4, part.Length - headerEnd - 6)
            Dim name As String = Guid.NewGuid().ToString("N") & Path.GetExtension(fileName)
            File.WriteAllBytes(Path.Combine(Folder, name), latin1.GetBytes(data))
            Return name
        Next
        Return Nothing
    End Function

    Private Sub Reply(context As HttpListenerContext, text As String)
        Reply(context, Encoding.UTF8.GetBytes(text))
    End Sub

    Private Sub Reply(context As HttpListenerContext, data As Byte())
        context.Response.ContentLength64 = data.Length
        context.Response.OutputStream.Write(data, 0, data.Length)
    End Sub
End Module
