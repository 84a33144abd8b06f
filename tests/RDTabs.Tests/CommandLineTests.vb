Imports System.Collections.ObjectModel
Imports System.IO
Imports RDTabs

''' <summary>The command line as RDTabsMain hands it to CommandLine at start and when a launch is forwarded.</summary>
Public Class CommandLineTests

    ''' <summary>The window's first start fills the settings that have no default, as before any later launch.</summary>
    Public Sub New()
        ' A new instance is made for each test, so the check keeps MainWindow from being built
        ' again once both settings exist; only its construction matters, hence the empty Using.
        If RDTabs.My.MySettings.Default.DefaultConnection Is Nothing OrElse RDTabs.My.MySettings.Default.MRUServers Is Nothing Then
            Using w As New MainWindow()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Runs the parse and ignores whether it asks the program to end; tests read the resulting
    ''' properties.
    ''' </summary>
    Private Shared Function Run(ParamArray args As String()) As CommandLine
        Dim cl As New CommandLine(New ReadOnlyCollection(Of String)(args))
        cl.ProcessCommandLine()
        Return cl
    End Function

    Private Shared Function Output() As String
        ' ConsoleOutput grows with every message, so tests look for text with Contains or read
        ' only what follows a saved length.
        Return RDTabs.My.MyProject.Application.ConsoleOutput
    End Function

    <Fact>
    Public Sub HelpAndUnknownActionsEndTheProgramWithTheirText()
        ' True asks the program to end, as for help, an unknown action or a missing .rdp file.
        Assert.True(New CommandLine(New ReadOnlyCollection(Of String)({"HELP"})).ProcessCommandLine())
        Assert.Contains("Usage: RDTabs.exe [action] (mode) {parameters 1..n} (flags)", Output())
        Assert.True(New CommandLine(New ReadOnlyCollection(Of String)({"FOO"})).ProcessCommandLine())
        Assert.Contains("Invalid action ""FOO.""", Output())
        Assert.True(New CommandLine(New ReadOnlyCollection(Of String)({"START", "FILE", "/nope.rdp"})).ProcessCommandLine())
        Assert.Contains("RDP file does not exist.", Output())
    End Sub

    <Fact>
    Public Sub StartServerAndStartFileGiveTheConnectionToOpen()
        ' /u, /d and /o set user, domain and port, so "/o:3391" becomes RDPPort 3391; /n leaves
        ' AutoStart False.
        Dim server As CommandLine = Run("START", "SERVER", "ts01", "/u:alice", "/d:lab", "/o:3391", "/n")
        Assert.False(server.AutoStart)
        Assert.Equal("ts01", server.StartConnections(0).ServerName)
        Assert.Equal("alice", server.StartConnections(0).UserName)
        Assert.Equal("lab", server.StartConnections(0).DomainName)
        Assert.Equal(3391, server.StartConnections(0).RDPPort)

        Dim rdp As String = Path.Combine(Path.GetTempPath(), "lab.rdp")
        File.WriteAllText(rdp, "full address:s:ts02" & vbCrLf & "desktopwidth:i:1024" & vbCrLf & "username:s:bob" & vbCrLf, Text.Encoding.Unicode)
        ' The connection comes from the file's entries, with /d adding the domain the file lacks;
        ' without /n AutoStart is True.
        Dim fromFile As CommandLine = Run("START", "FILE", rdp, "/d:corp")
        Assert.True(fromFile.AutoStart)
        Assert.Equal("ts02", fromFile.StartConnections(0).ServerName)
        Assert.Equal(1024, fromFile.StartConnections(0).DesktopWidth)
        Assert.Equal("bob", fromFile.StartConnections(0).UserName)
        Assert.Equal("corp", fromFile.StartConnections(0).DomainName)
    End Sub

    <Fact>
    Public Sub ExportedSettingsAreImportedBack()
        Dim settings As RDTabs.My.MySettings = RDTabs.My.MySettings.Default
        ' A unique temporary name, to which the export appends ".rdtas".
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        settings.MRULength = 33
        settings.WarnClosingTab = False
        Run("EXPORT", "SETTINGS", file)
        Assert.True(IO.File.Exists(file & ".rdtas"))
        Assert.Contains("Settings were successfully exported.", Output())

        ' Changed after the export, so the import has to bring back 33 and False.
        settings.MRULength = 5
        settings.WarnClosingTab = True
        Run("IMPORT", "SETTINGS", file & ".rdtas")
        Assert.Equal(33, settings.MRULength)
        Assert.False(settings.WarnClosingTab)
        ' Well-formed XML without the settings root is refused, not reported as imported.
        IO.File.WriteAllText(file & ".xml", "<Other/>")
        ' Only output written after this point is checked, so earlier success messages don't
        ' count.
        Dim before As Integer = Output().Length
        Run("IMPORT", "SETTINGS", file & ".xml")
        Assert.Contains("Rolling back changes", Output().Substring(before))
        Assert.DoesNotContain("Settings were successfully imported.", Output().Substring(before))
    End Sub

End Class
