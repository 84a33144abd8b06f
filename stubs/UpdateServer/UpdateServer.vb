' Stand-in for the program's two web servers, which cannot be had here: the update server (setting UpdateURL, the
' page checkver.aspx asked by 006 CheckForUpdate) and the error-report server (setting ErrorReportURL, the page
' ErrorReport.aspx asked by 011 SendReportDialog). It listens on 127.0.0.1 only.
'
' Usage: UpdateServer.exe <port> <newest version> <download address> <report file>
Imports System.IO
Imports System.Net
Imports System.Text

Module UpdateServer

    Sub Main(ByVal args As String())
        Dim newest As New Version(args(1))
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("Listening on http://127.0.0.1:" & args(0) & "/")
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim query As Specialized.NameValueCollection = context.Request.QueryString
            Dim page As String = context.Request.Url.AbsolutePath.ToLowerInvariant()
            Dim reply As String
            If page.EndsWith("checkver.aspx") Then
                reply = CheckVersion(query("currentversion"), query("silent") = "true", newest, args(2))
            ElseIf page.EndsWith("errorreport.aspx") Then
                reply = StoreReport(query("a"), query("v"), query("e"), args(3))
            Else
                context.Response.StatusCode = 404
                reply = "Not found"
            End If
            Dim body As Byte() = Encoding.UTF8.GetBytes(reply)
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        Loop
    End Sub

    ''' <summary>The silent check gets "NewVersion address" when an update exists; the dialog gets a page.</summary>
    Private Function CheckVersion(ByVal current As String, ByVal silent As Boolean, ByVal newest As Version, ByVal download As String) As String
        Dim asked As Version = Nothing
        Dim isOld As Boolean = Version.TryParse(current, asked) AndAlso asked < newest
        If silent Then Return CStr(IIf(isOld, "NewVersion " & download, "Current"))
        If isOld Then Return "<html><body><p>Version " & newest.ToString() & " is available.</p><p><a href=""" & download & """>Download it</a></p></body></html>"
        Return "<html><body><p>You have the newest version.</p></body></html>"
    End Function

    ''' <summary>Appends the decoded report to the report file.</summary>
    Private Function StoreReport(ByVal app As String, ByVal version As String, ByVal report As String, ByVal file As String) As String
        If String.IsNullOrEmpty(report) Then Return "FAILURE|No report was sent."
        IO.File.AppendAllText(file, "Application: " & app & vbCrLf & "Version: " & version & vbCrLf & report & vbCrLf & New String("-"c, 40) & vbCrLf)
        Return "SUCCESS|Report stored."
    End Function

End Module
