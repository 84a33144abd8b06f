' Decides at startup whether RD Tabs should open its window or only run a console command, based
' on the arguments given to the constructor. ProcessCommandLine attaches to the parent console,
' prints a header and dispatches on the first argument to the START, IMPORT or EXPORT handler or
' to general help. Each handler reads the mode from the second argument and the file or server
' from the third, then calls its own flag parser for the rest. The flag parsers set fields that
' the handlers read afterwards, so flags are parsed before the handler acts. After a START run,
' the caller can read StartConnections and AutoStart to open the requested connections.
Imports System.Runtime.InteropServices
Imports System.Collections.ObjectModel

''' <summary> Handles command line processing for RD Tabs </summary>
Public Class CommandLine
#Region "Windows API"
    ''' <summary>
    ''' Called with -1 it attaches to the parent process's console, so output appears in the command
    ''' prompt that launched the program.
    ''' </summary>
    Private Declare Function AttachConsole Lib "kernel32.dll" (ByVal dwProcessId As Integer) As Boolean
    Private Declare Function FreeConsole Lib "kernel32.dll" () As Boolean
#End Region

    ''' <summary>
    ''' Connections gathered by START FILE or START SERVER; START flags are applied to every entry
    ''' in this list.
    ''' </summary>
    Private _startConnections As New List(Of RDPProp.RDPConnectionProperties)
    ''' <summary>
    ''' Stays True unless the /N or -N START flag is seen.
    ''' </summary>
    Private _autoStart As Boolean = True
    ''' <summary>
    ''' Set by the /O or -O EXPORT flag; lets an existing export file be replaced.
    ''' </summary>
    Private _overwriteExportFile As Boolean = False
    ''' <summary>
    ''' Set by the /V or -V IMPORT flag and passed straight to the settings import.
    ''' </summary>
    Private _overrideImportVersionDetection As Boolean = False
    ''' <summary>
    ''' The handlers read it by position: 0 is the action, 1 the mode, 2 the file or server, and 3
    ''' onward the flags.
    ''' </summary>
    Private _args As ReadOnlyCollection(Of String)

    ''' <summary>
    ''' Keeps the given collection; nothing is parsed until ProcessCommandLine is called.
    ''' </summary>
    Public Sub New(ByVal newArgs As ReadOnlyCollection(Of String))
        _args = newArgs
    End Sub

    ''' <summary>
    ''' Processes the command line and automatically checks if there are any command line arguments
    ''' present.
    ''' </summary>
    ''' <returns>True if RD Tabs should not launch, False otherwise</returns>
    Public Function ProcessCommandLine() As Boolean
        ' Don't do anything if there aren't any command line arguments
        If _args.Count >= 1 Then
            ' The Finally below runs on every path out of this block, including each Return inside
            ' the Select, so the closing banner and FreeConsole always follow a command.
            Try
                ' A failed attach is ignored so that the header and the command still run; the
                ' output may then have nowhere to appear.
                Try
                    ' Attach the consele
                    AttachConsole(-1)
                Catch
                    ' (consume exception)
                End Try

                ' Write the header
                My.Application.ConsoleWriteLine(True)
                My.Application.ConsoleWriteLine(True)
                My.Application.ConsoleWriteLine("-------------------------------------------------------------------------------", False)
                My.Application.ConsoleWriteLine("RD Tabs, Version " & My.Application.Info.Version.ToString(3), False)
                My.Application.ConsoleWriteLine(My.Application.Info.Copyright & ", NorveTec Software", False)
                My.Application.ConsoleWriteLine(False)
                ' The action is upper-cased, so "start", "Start" and "START" all match.
                Select Case _args(0).ToUpper
                    Case "START"
                        Return ActionStart()
                    Case "IMPORT"
                        Return ActionImport()
                    Case "EXPORT"
                        Return ActionExport()
                    Case "HELP", "?", "/?", "-?"
                        My.Application.ConsoleWriteLine("HELP", False)
                        My.Application.ConsoleWriteLine(False)
                        My.Application.ConsoleWriteLine("Usage: RDTabs.exe [action] (mode) {parameters 1..n} (flags)", False)
                        My.Application.ConsoleWriteLine(False)
                        My.Application.ConsoleWriteLine("  [action] - A required verb which tells RD Tabs command line processor what to", False)
                        My.Application.ConsoleWriteLine("     do.  Valid verbs: START, IMPORT, EXPORT, and HELP.", False)
                        My.Application.ConsoleWriteLine(False)
                        My.Application.ConsoleWriteLine("  (mode) - Actions are further broken down by what ""mode of operation"" you", False)
                        My.Application.ConsoleWriteLine("     want to perform.  For a list of available modes, type RDTabs.exe [action]", False)
                        My.Application.ConsoleWriteLine("     HELP.", False)
                        My.Application.ConsoleWriteLine(False)
                        My.Application.ConsoleWriteLine("  {parameters 1..n} - Any number of required parameters to specify how you want", False)
                        My.Application.ConsoleWriteLine("     the action and corresponding mode to operate.  These vary by action and", False)
                        My.Application.ConsoleWriteLine("     mode.  Parameter help is available by typing RDTabs.exe [action] HELP.", False)
                        My.Application.ConsoleWriteLine(False)
                        My.Application.ConsoleWriteLine("  (flags) - Any number of optional parameters to specify how you want the", False)
                        My.Application.ConsoleWriteLine("     action and corresponding mode to operate.  These vary by action and mode.", False)
                        My.Application.ConsoleWriteLine("     Flags help is also available by typing RDTabs.exe [action] HELP.", False)
                        Return True
                    Case Else
                        ' Any unknown action returns True, so the window does not open after a
                        ' mistyped verb.
                        My.Application.ConsoleWriteLine("Invalid action """ & _args(0) & ".""  Valid actions are START, IMPORT, EXPORT, and HELP.", False)
                        Return True
                End Select
            Catch ex As Exception
                ' Stack trace exceptions in the console and consume
                Try
                    ' The full exception text, including the stack trace, is written so the user
                    ' sees why the command failed.
                    My.Application.ConsoleWriteLine(vbCrLf & "*** Exception ***" & vbCrLf & ex.ToString, False)
                Catch
                    ' (consume exception)
                End Try

                ' An exception in any handler also stops the window from opening.
                Return True
            Finally
                ' Before completely exiting, output a banner asking the user to press enter
                Try
                    ' This closing banner runs after the result is already decided, whichever
                    ' action ran or failed.
                    My.Application.ConsoleWriteLine(False)
                    My.Application.ConsoleWriteLine("-------------------------------------------------------------------------------", False)
                    My.Application.ConsoleWriteLine("Note: RD Tabs is a ""WinForms"" app and therefore writes to the console", True)
                    My.Application.ConsoleWriteLine("asynchronously from a separate thread.  Press ""Enter"" and your command", True)
                    My.Application.ConsoleWriteLine("prompt will return, even if RD Tabs has not yet exited.", True)
                    My.Application.ConsoleWriteLine("-------------------------------------------------------------------------------", True)
                    My.Application.ConsoleWriteLine(False)
                    My.Application.ConsoleWriteLine(True)
                Catch
                    ' (consume exception)
                End Try

                ' Finally closing the console, but we attached to the parent's console, so this
                ' will just return the application back to the command prompt
                Try
                    ' Detaches from the console that was attached at the start; the parent
                    ' prompt's console stays open.
                    FreeConsole()
                Catch
                    ' (consume exception)
                End Try
            End Try
        Else
            ' Return false if there are no command line arguments -- allow RD Tabs to launch normally
            Return False
        End If
    End Function

#Region "Action: Start"
    ''' <summary>
    ''' Processes the "Start" action and its modes and flags.  This function also handles the help
    ''' screen for this action and mode.
    ''' </summary>
    ''' <returns>True if RD Tabs should not launch, False otherwise</returns>
    Private Function ActionStart() As Boolean
        ' Collects help requests from the mode and from any bad flag, so that help is printed once
        ' at the end.
        Dim showHelp As Boolean = False

        ' A bare "START" prints an error and returns True instead of opening the window.
        If _args.Count >= 2 Then
            Select Case _args(1).ToUpper
                Case "FILE"
                    If _args.Count >= 3 Then
                        ' The importer is seeded with the default connection, so RDP file values
                        ' are layered on top of the user's defaults.
                        Dim importFile As New RDPImport.ImportRDPFile(My.Settings.DefaultConnection)
                        If My.Computer.FileSystem.FileExists(_args(2)) Then
                            importFile.ImportSettings(_args(2))
                            ' A new properties object is built from the importer's result and
                            ' added to the list that the flags below will change.
                            _startConnections.Add(New RDPProp.RDPConnectionProperties(importFile.ConnectionProperties))

                            My.Application.ConsoleWriteLine("Imported settings from RDP File." & vbCrLf & "Attempting to connect to server: " & importFile.ConnectionProperties.ServerName, False)
                        Else
                            My.Application.ConsoleWriteLine("RDP file does not exist.", False)
                            Return True
                        End If

                        ' The connection is added before the flags are parsed, because
                        ' ProcessFlagsStart only changes entries already in _startConnections.
                        showHelp = showHelp Or ProcessFlagsStart(3)
                    Else
                        My.Application.ConsoleWriteLine("No RDP file specified.", False)
                        Return True
                    End If
                Case "SERVER"
                    If _args.Count >= 3 Then
                        ' A server connection starts from the default connection settings. The
                        ' given name is used both as the server to connect to and as its display
                        ' name.
                        Dim newConnection As New RDPProp.RDPConnectionProperties(My.Settings.DefaultConnection)
                        newConnection.ServerName = _args(2)
                        newConnection.FavoriteName = _args(2)
                        _startConnections.Add(newConnection)

                        My.Application.ConsoleWriteLine("Attempting to connect to server: " & _args(2), False)
                    Else
                        My.Application.ConsoleWriteLine("No server specified.", False)
                        Return True
                    End If

                    ' Or keeps an earlier help request; flags start at index 3, after the server
                    ' name.
                    showHelp = showHelp Or ProcessFlagsStart(3)
                Case "HELP"
                    showHelp = True
                Case Else
                    ' A bad START mode returns at once, so any flags are never parsed and no help
                    ' is printed.
                    My.Application.ConsoleWriteLine("Invalid START mode """ & _args(1) & ".""  Valid START modes are: FILE, SERVER, and HELP.", False)
                    Return True
            End Select
        Else
            My.Application.ConsoleWriteLine("No START mode specified.  Valid START modes are: FILE, SERVER, and HELP.", False)
            Return True
        End If

        ' Show help?
        If showHelp Then
            My.Application.ConsoleWriteLine("HELP for action START", False)
            My.Application.ConsoleWriteLine(False)
            My.Application.ConsoleWriteLine("Usage: RDTabs.exe START [mode] {parameters 1..n} (flags)", False)
            My.Application.ConsoleWriteLine(False)
            My.Application.ConsoleWriteLine("  Mode can be...", False)
            My.Application.ConsoleWriteLine("     FILE - Load an RDP file and connect", False)
            My.Application.ConsoleWriteLine("        Usage: RDTabs.exe START FILE [Filename] (flags)", False)
            My.Application.ConsoleWriteLine("     SERVER - Connect to a server DNS or IP", False)
            My.Application.ConsoleWriteLine("        Usage: RDTabs.exe START SERVER [Server name or IP] (flags)", False)
            My.Application.ConsoleWriteLine(False)
            My.Application.ConsoleWriteLine("  Flags are optional and are listed below...", False)
            My.Application.ConsoleWriteLine("     /u:username  <- override the default username with this username", False)
            My.Application.ConsoleWriteLine("     /p:password  <- override the default password with this password", False)
            My.Application.ConsoleWriteLine("     /d:domain    <- override the default domain with this domain", False)
            My.Application.ConsoleWriteLine("     /o:port      <- override the default port with this port", False)
            My.Application.ConsoleWriteLine("     /n           <- do not automatically connect", False)
            My.Application.ConsoleWriteLine(False)

            Return True
        Else
            ' This is the only return that lets the window open, with StartConnections filled and
            ' AutoStart set from the flags.
            Return False
        End If
    End Function

    ''' <summary>
    ''' Walks the arguments from position to the end. It returns True if any argument was not a
    ''' known flag; when position is past the end, the loop does nothing and False is returned.
    ''' </summary>
    Public Function ProcessFlagsStart(ByVal position As Integer) As Boolean
        Dim showHelp As Boolean = False

        For i As Integer = position To _args.Count - 1
            ' Flags match without regard to case, and either a slash or a dash prefix is accepted.
            If _args(i).ToUpper = "/N" OrElse _args(i).ToUpper = "-N" Then
                _autoStart = False
            ElseIf Left(_args(i).ToUpper, 3) = "/U:" OrElse Left(_args(i).ToUpper, 3) = "-U:" Then
                For Each prop As RDPProp.RDPConnectionProperties In _startConnections
                    prop.UserName = Mid$(_args(i), 4)
                Next
            ElseIf Left(_args(i).ToUpper, 3) = "/P:" OrElse Left(_args(i).ToUpper, 3) = "-P:" Then
                For Each prop As RDPProp.RDPConnectionProperties In _startConnections
                    ' Each connection receives the password through its SetPassword method rather
                    ' than a property.
                    prop.SetPassword(Mid$(_args(i), 4))
                Next
            ElseIf Left(_args(i).ToUpper, 3) = "/D:" OrElse Left(_args(i).ToUpper, 3) = "-D:" Then
                For Each prop As RDPProp.RDPConnectionProperties In _startConnections
                    prop.DomainName = Mid$(_args(i), 4)
                Next
            ElseIf Left(_args(i).ToUpper, 3) = "/O:" OrElse Left(_args(i).ToUpper, 3) = "-O:" Then
                For Each prop As RDPProp.RDPConnectionProperties In _startConnections
                    Try
                        ' For "/o:3390", Mid$ gives "3390" and the port becomes 3390. For "/o:abc"
                        ' or "/o:", Parse throws and the catch below reports it.
                        Dim temp As Integer = Integer.Parse(Mid$(_args(i), 4))
                        ' Values outside 0 to 65535 are sent to the same catch as text that fails
                        ' to parse, so both print "Invalid Port" and keep the current port.
                        If temp > 65535 OrElse temp < 0 Then
                            Throw New Exception
                        End If

                        prop.RDPPort = temp
                    Catch ex As Exception
                        ' The message is written once per connection in the list. A bad port does
                        ' not set showHelp, so the connection still starts.
                        My.Application.ConsoleWriteLine("** Invalid Port: " & Mid$(_args(i), 4), False)
                    End Try
                Next
            Else
                ' Any argument that is not a known flag, including a repeated file name, asks for
                ' the START help screen.
                My.Application.ConsoleWriteLine("** Invalid Argument: " & _args(i), False)
                showHelp = True
            End If
        Next

        ' A blank line separates the list of invalid arguments from the help text that follows.
        If showHelp Then
            My.Application.ConsoleWriteLine(False)
        End If

        ' The caller combines this result with its own showHelp; True leads to the help screen and
        ' stops the window from opening.
        Return showHelp
    End Function
#End Region

#Region "Action: Export"
    ''' <summary>
    ''' Processes the "Export" action and its modes and flags.  This function also handles the help
    ''' screen for this action and mode.
    ''' </summary>
    ''' <returns>True if RD Tabs should not launch, False otherwise</returns>
    Private Function ActionExport() As Boolean
        ' Unlike START, every path through this method returns True, so an export never opens the
        ' window.
        Dim showHelp As Boolean = False

        If _args.Count >= 2 Then
            Select Case _args(1).ToUpper
                Case "SETTINGS"
                    If _args.Count >= 3 Then
                        Dim exportFile As String = _args(2)
                        ' The extension check ignores case. "backup" becomes "backup.rdtas", while
                        ' "Backup.RDTAS" is left as it is.
                        If Right(exportFile.ToUpper, 6) <> ".RDTAS" Then
                            exportFile &= ".rdtas"
                        End If

                        ' The flags are parsed before the file check because /O decides whether an
                        ' existing file may be replaced.
                        showHelp = ProcessFlagsExport(3)
                        ' Any invalid flag cancels the export and shows help instead.
                        If Not showHelp Then
                            ' The check uses the name after the extension was added, so "backup"
                            ' is tested as "backup.rdtas".
                            If My.Computer.FileSystem.FileExists(exportFile) AndAlso _overwriteExportFile = False Then
                                My.Application.ConsoleWriteLine("Export file already exists.  Use the /O flag to overwrite it.", False)
                            Else
                                ' The MessageShow object is marked as invoked from the command
                                ' line and is passed to the export for its messages.
                                SettingsExport.ExportToFile(exportFile, New MessageShow(MessageShow.InvokedFrom.CommandLine))
                            End If
                        End If
                    Else
                        ' A mode with no file name ends here without printing help.
                        My.Application.ConsoleWriteLine("No EXPORT file specified.", False)
                        Return True
                    End If
                Case "HELP"
                    showHelp = True
                Case Else
                    My.Application.ConsoleWriteLine("Invalid EXPORT mode """ & _args(1) & ".""  Valid EXPORT modes are: SETTINGS and HELP.", False)
                    Return True
            End Select
        Else
            My.Application.ConsoleWriteLine("No EXPORT mode specified.  Valid EXPORT modes are: SETTINGS and HELP.", False)
            Return True
        End If

        ' Show help?
        If showHelp Then
            My.Application.ConsoleWriteLine("HELP for action EXPORT", False)
            My.Application.ConsoleWriteLine(False)
            My.Application.ConsoleWriteLine("Usage: RDTabs.exe EXPORT [mode] {parameters 1..n} (flags)", False)
            My.Application.ConsoleWriteLine(False)
            My.Application.ConsoleWriteLine("  Mode can be...", False)
            My.Application.ConsoleWriteLine("     SETTINGS - Export application settings to a *.rdtas file", False)
            My.Application.ConsoleWriteLine("        Usage: RDTabs.exe EXPORT SETTINGS [Filename] (flags)", False)
            My.Application.ConsoleWriteLine(False)
            My.Application.ConsoleWriteLine("  Flags are optional and are listed below...", False)
            My.Application.ConsoleWriteLine("     /o  <- overwrite file if it already exists", False)
            My.Application.ConsoleWriteLine(False)

            Return True
        Else
            ' Returns True even when no help was shown, because the export has already run or been
            ' refused.
            Return True
        End If
    End Function

    ''' <summary>
    ''' The same pattern as ProcessFlagsStart, but only /O or -O is accepted; anything else is
    ''' reported and asks for help.
    ''' </summary>
    Public Function ProcessFlagsExport(ByVal position As Integer) As Boolean
        Dim showHelp As Boolean = False

        For i As Integer = position To _args.Count - 1
            If _args(i).ToUpper = "/O" OrElse _args(i).ToUpper = "-O" Then
                _overwriteExportFile = True
            Else
                My.Application.ConsoleWriteLine("** Invalid Argument: " & _args(i), False)
                showHelp = True
            End If
        Next

        If showHelp Then
            My.Application.ConsoleWriteLine(False)
        End If

        Return showHelp
    End Function
#End Region

#Region "Action: Import"
    ''' <summary>
    ''' Processes the "Import" action and its modes and flags.  This function also handles the help
    ''' screen for this action and mode.
    ''' </summary>
    ''' <returns>True if RD Tabs should not launch, False otherwise</returns>
    Private Function ActionImport() As Boolean
        ' Like EXPORT, every path returns True, so an import never opens the window.
        Dim showHelp As Boolean = False

        If _args.Count >= 2 Then
            Select Case _args(1).ToUpper
                Case "SETTINGS"
                    If _args.Count >= 3 Then
                        ' No extension is added here, unlike EXPORT, so the path must name the
                        ' file exactly.
                        Dim importFile As String = _args(2)
                        ' The flags are parsed first so that /V is set before the import call
                        ' reads _overrideImportVersionDetection.
                        showHelp = ProcessFlagsImport(3)
                        If Not showHelp Then
                            If My.Computer.FileSystem.FileExists(importFile) Then
                                ' The third argument lets the import go ahead even when the file's
                                ' version does not match the running version.
                                SettingsImport.ImportFromFile(importFile, New MessageShow(MessageShow.InvokedFrom.CommandLine), _overrideImportVersionDetection)
                            Else
                                ' A missing file prints a message but still returns True through
                                ' the non-help branch below.
                                My.Application.ConsoleWriteLine("IMPORT file does not exist (or you do not have access).", False)
                            End If
                        End If
                    Else
                        My.Application.ConsoleWriteLine("No IMPORT file specified.", False)
                        Return True
                    End If
                Case "HELP"
                    showHelp = True
                Case Else
                    My.Application.ConsoleWriteLine("Invalid IMPORT mode """ & _args(1) & ".""  Valid IMPORT modes are: SETTINGS and HELP.", False)
                    Return True
            End Select
        Else
            My.Application.ConsoleWriteLine("No IMPORT mode specified.  Valid IMPORT modes are: SETTINGS and HELP.", False)
            Return True
        End If

        ' Show help?
        If showHelp Then
            My.Application.ConsoleWriteLine("HELP for action IMPORT", False)
            My.Application.ConsoleWriteLine(False)
            My.Application.ConsoleWriteLine("Usage: RDTabs.exe IMPORT [mode] {parameters 1..n} (flags)", False)
            My.Application.ConsoleWriteLine(False)
            My.Application.ConsoleWriteLine("  Mode can be...", False)
            My.Application.ConsoleWriteLine("     SETTINGS - IMPORT application settings from a *.rdtas file", False)
            My.Application.ConsoleWriteLine("        Usage: RDTabs.exe IMPORT SETTINGS [Filename] (flags)", False)
            My.Application.ConsoleWriteLine(False)
            My.Application.ConsoleWriteLine("  Flags are optional and are listed below...", False)
            My.Application.ConsoleWriteLine("     /v  <- override version detection (imports settings even if", False)
            My.Application.ConsoleWriteLine("            the version of the *.rdtas file does not match the", False)
            My.Application.ConsoleWriteLine("            running version of RD Tabs).", False)
            My.Application.ConsoleWriteLine(False)

            Return True
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Accepts only /V or -V; any other argument is reported and makes the caller show IMPORT help.
    ''' </summary>
    Public Function ProcessFlagsImport(ByVal position As Integer) As Boolean
        Dim showHelp As Boolean = False

        For i As Integer = position To _args.Count - 1
            If _args(i).ToUpper = "/V" OrElse _args(i).ToUpper = "-V" Then
                _overrideImportVersionDetection = True
            Else
                My.Application.ConsoleWriteLine("** Invalid Argument: " & _args(i), False)
                showHelp = True
            End If
        Next

        If showHelp Then
            My.Application.ConsoleWriteLine(False)
        End If

        Return showHelp
    End Function
#End Region

#Region "Properties"
    ''' <summary>
    ''' Returns the list itself, not a copy. It is empty unless START FILE or START SERVER ran, and
    ''' it is meant to be read after ProcessCommandLine.
    ''' </summary>
    Public ReadOnly Property StartConnections() As List(Of RDPProp.RDPConnectionProperties)
        Get
            Return _startConnections
        End Get
    End Property

    ''' <summary>
    ''' Tells the caller whether to connect to StartConnections right away; only a START /N flag
    ''' makes it False.
    ''' </summary>
    Public ReadOnly Property AutoStart() As Boolean
        Get
            Return _autoStart
        End Get
    End Property
#End Region
End Class
