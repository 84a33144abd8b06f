Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports NorveTec.ErrorReporter
Imports RDTabsUpdate

''' <summary>The update check and the error report, each against the local stand-in of its server.</summary>
Public Class ServerTests
    Implements IDisposable

    ''' <summary>
    ''' Chosen once in the constructor; Url builds every request address from it.
    ''' </summary>
    Private ReadOnly _port As Integer
    ''' <summary>
    ''' GetTempFileName creates an empty file; its path is handed to the server process, and the
    ''' test reads the received report back from it.
    ''' </summary>
    Private ReadOnly _reportFile As String = Path.GetTempFileName()
    Private ReadOnly _server As Process

    Public Sub New()
        ' Binding to port 0 lets the OS pick a free loopback port; the listener is stopped at once
        ' so the server process can bind that port.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        _port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim exe As String = Path.Combine(Path.GetDirectoryName(GetType(ServerTests).Assembly.Location), "UpdateServer.exe")
        ' Arguments in order: the quoted executable path, the port, the version the server offers,
        ' the download address and the quoted report file.
        _server = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & _port & " 2.2.0 http://127.0.0.1/setup.exe """ & _reportFile & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Blocks until the server prints its first output line, so no test sends a request before
        ' the server has started.
        _server.StandardOutput.ReadLine()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kills only a running server; on a second call the process has already exited, so
        ' WaitForExit returns at once, which matters because one test calls Dispose itself.
        If Not _server.HasExited Then _server.Kill()
        _server.WaitForExit()
    End Sub

    Private ReadOnly Property Url(ByVal page As String) As String
        Get
            Return "http://127.0.0.1:" & _port & "/tech/" & page
        End Get
    End Property

    <Fact>
    Public Sub BackgroundCheckGetsTheDownloadAddressOnlyWhenANewerVersionExists()
        ' With the server offering 2.2.0, version 2.1.0 receives the download address and 2.2.0
        ' itself receives an empty string.
        Assert.Equal("http://127.0.0.1/setup.exe", CheckForUpdate.DoBackgroundCheck(2, 1, 0, Url("checkver.aspx"), 1))
        Assert.Equal("", CheckForUpdate.DoBackgroundCheck(2, 2, 0, Url("checkver.aspx"), 1))
    End Sub

    ''' <summary>Shows the dialog, presses Send and waits for the worker to finish; gives the status text.</summary>
    Private Shared Function SendReport(ByVal reportUrl As String) As String
        ' The last argument is passed as literal text with its braces intact; the test later finds
        ' it unchanged in the stored report.
        Dim dialog As New SendReportDialog(reportUrl, "RDTabs", New InvalidOperationException("boom"), New Version(2, 1, 0), Array.AsReadOnly(AppDomain.CurrentDomain.GetAssemblies()), "GUID: {0}")
        dialog.Show()
        CType(dialog.Controls.Find("ButtonSendErrorReport", True)(0), Button).PerformClick()
        Dim cancel As Control = dialog.Controls.Find("ButtonCancel", True)(0)
        Dim deadline As Date = Date.Now.AddSeconds(20)
        ' The Cancel button's caption changing to "&Close" marks the send as finished; DoEvents
        ' keeps the dialog processing messages, and the 20-second deadline stops a hung send from
        ' blocking forever.
        Do While cancel.Text <> "&Close" AndAlso Date.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Dim status As String = dialog.Controls.Find("LabelSendStatus", True)(0).Text
        dialog.Close()
        Return status
    End Function

    <Fact>
    Public Sub ErrorReportIsStoredByTheServerAndAFailedSendIsShown()
        Assert.StartsWith("Error Report Successfully Transmitted", SendReport(Url("ErrorReport.aspx")))
        Dim stored As String = File.ReadAllText(_reportFile)
        Assert.Contains("boom", stored)
        Assert.Contains("GUID: {0}", stored)

        ' With the server stopped, the second send must fail and the status label must report a
        ' communications failure.
        Dispose()
        Assert.Contains("Communications Failure (3)", SendReport(Url("ErrorReport.aspx")))
    End Sub

End Class
