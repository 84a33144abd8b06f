' Keeps process-wide state for the application (tab counts and cap, RDP version, loading and
' shutdown flags, main form reference) and handles the application-level events. Console lines are
' echoed to standard output and kept in a bounded history that the main form can show. The
' unhandled-exception handler treats window-handle exhaustion as recoverable by lowering the tab
' cap. Otherwise it walks the exception chain for missing Remote Desktop components to offer a
' repair tool, or builds a diagnostic summary for an error report dialog. A second launch hands
' its command line to a worker thread, and startup shows the splash screen.
#Region "SystemDLL"

Imports System.IO
Imports RDTabs.Settings
Imports RDTabs.ImportFromRDP
Imports System.Runtime.InteropServices
Imports RDTabs.SendRDPKeys
Imports RDPProp.Enums
Imports System.Threading

#End Region

Namespace My
Partial Class MyApplication
    ''' <summary>
    ''' Bound 20 gives 21 slots. The handler disposes and clears every non-null slot when a
    ''' window-handle failure escapes its inner handler, then forces a collection.
    ''' </summary>
    Private _windowHandleHolders(20) As Panel
    Private _RDPVersion As RDPVersionType
    Private _RDPVersionString As String = "Unknown"
    Private _finishedLoading As Boolean = False
    Private _shuttingDown As Boolean = False
    Private _mainFormRef As RDTabsMain = Nothing
    ''' <summary>
    ''' Created with the class and shown at startup. The first window-handle error shows it and then
    ''' sets it to Nothing, so a later DoShowNow call fails inside its own inline Try.
    ''' </summary>
    Private _outOfHandlesForm As New ErrorCreatingWindowHandle
    Private _splash As New SplashScreen
    ''' <summary>
    ''' MaxValue means no cap. A window-handle error lowers it to one less than the tab count open
    ''' at that moment.
    ''' </summary>
    Private _maxTabCount As UInteger = UInteger.MaxValue
    ''' <summary>
    ''' Nothing on a UInteger yields 0.
    ''' </summary>
    Private _tabCount As UInteger = Nothing

    ''' <summary>
    ''' Capped at 1000 entries by ConsoleWriteLine, with the oldest dropped first.
    ''' </summary>
    Private _consoleOutput As New Queue(Of String)
    Private _consoleTimestamp As DateTime = DateTime.Now

    Public Enum PlatformTypes
        x86
        x64
    End Enum

    ''' <summary>
    ''' These flags are only stored and returned here; other code sets and reads them.
    ''' </summary>
    Private _keyboardHookChanged As Boolean = False
    Private _mouseHookChanged As Boolean = False

#Region "My Subs and Functions"

#Region "Console"
    ''' <summary>
    ''' Writes an empty line, under the same history rules as the string overload.
    ''' </summary>
    Public Sub ConsoleWriteLine(Optional ByVal DoNotLogToHistory As Boolean = False)
        ConsoleWriteLine("", DoNotLogToHistory)
    End Sub

    Public Sub ConsoleWriteLine(ByVal s As String, Optional ByVal DoNotLogToHistory As Boolean = False)
        ' A failing Console.WriteLine is ignored, so the in-memory history still records the line.
        Try
            Console.WriteLine(s)
        Catch
        End Try
        If DoNotLogToHistory = False Then
            _consoleOutput.Enqueue(s)
            _consoleTimestamp = DateTime.Now
            Try
                ' Trims from the front. For example, adding the 1001st line removes the first,
                ' leaving the newest 1000.
                While _consoleOutput.Count > 1000
                    _consoleOutput.Dequeue()
                End While
            Catch
                ' If trimming fails, the history is reset to a single marker line rather than left
                ' in an unknown state.
                _consoleOutput.Clear()
                _consoleOutput.Enqueue("*** INTERNAL CONSOLE ERROR ***")
            End Try
            ' Needs the main form reference to be set, so output logged before MainFormReference
            ' is assigned never opens the window.
            If My.Settings.AutomaticallyShowConsoleWindowOnOutput AndAlso _mainFormRef IsNot Nothing Then
                _mainFormRef.ShowConsoleWindow()
            End If
        End If
    End Sub

    Public ReadOnly Property ConsoleOutput() As String
        Get
            ' Each entry is followed by CRLF, so an empty history returns an empty string and one
            ' entry "a" returns "a" plus CRLF.
            Dim s As String = ""
            For Each item As String In _consoleOutput
                s &= item & vbCrLf
            Next
            Return s
        End Get
    End Property

    ''' <summary>
    ''' Changes only when a line is added to history, so comparing it with a saved value tells
    ''' whether ConsoleOutput has new content.
    ''' </summary>
    Public ReadOnly Property ConsoleOutputTimestamp() As DateTime
        Get
            Return _consoleTimestamp
        End Get
    End Property
#End Region

    Public ReadOnly Property CompiledPlatform() As PlatformTypes
        Get
            ' Returns x64 unconditionally; the error report's Target CPU line is derived from this
            ' value.
            Return PlatformTypes.x64
        End Get
    End Property

    Public ReadOnly Property MaxTabCount() As UInteger
        Get
            Return _maxTabCount
        End Get
    End Property

    ''' <summary>
    ''' The handler reads this when a window-handle error occurs to compute the new tab cap.
    ''' </summary>
    Public Property TabCount() As UInteger
        Get
            Return _tabCount
        End Get
        Set(ByVal value As UInteger)
            _tabCount = value
        End Set
    End Property

    Public Property MainFormReference() As RDTabsMain
        Get
            Return _mainFormRef
        End Get
        Set(ByVal value As RDTabsMain)
            _mainFormRef = value
        End Set
    End Property

    Public Property RDPVersion() As RDPVersionType
        Get
            Return _RDPVersion
        End Get
        Set(ByVal value As RDPVersionType)
            _RDPVersion = value
        End Set
    End Property

    Public Property RDPVersionString() As String
        Get
            Return _RDPVersionString
        End Get
        Set(ByVal value As String)
            _RDPVersionString = value
        End Set
    End Property

    Public Property FinishedLoading() As Boolean
        Get
            Return _finishedLoading
        End Get
        Set(ByVal value As Boolean)
            _finishedLoading = value
        End Set
    End Property

    Public Property ShuttingDown() As Boolean
        Get
            Return _shuttingDown
        End Get
        Set(ByVal value As Boolean)
            _shuttingDown = value
        End Set
    End Property


    Public Property KeyboardHookChanged() As Boolean
        Get
            Return _keyboardHookChanged
        End Get
        Set(ByVal value As Boolean)
            _keyboardHookChanged = value
        End Set
    End Property

    Public Property MouseHookChanged() As Boolean
        Get
            Return _mouseHookChanged
        End Get
        Set(ByVal value As Boolean)
            _mouseHookChanged = value
        End Set
    End Property

    ''' <summary>
    ''' Hide and Close are tried separately so a failure in one still lets the other run; nothing
    ''' happens if the splash is not visible.
    ''' </summary>
    Public Sub HideRDTabsSplashScreen()
        If _splash.Visible = True Then
            Try
                _splash.Hide()
            Catch
            End Try
            Try
                _splash.Close()
            Catch
            End Try
        End If
    End Sub

#End Region

#Region "Window Handlers"
    ''' <summary>
    ''' The outer Try exists so that a window-handle failure thrown while reporting another error is
    ''' still caught and answered with a minimal recovery path.
    ''' </summary>
    Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
    Try
        Try
            ' ToString includes inner exceptions, so a handle failure wrapped at any depth is
            ' detected here.
            If e.Exception.ToString.Contains("Error creating window handle") = True Then
                ' The zero branch avoids subtracting from an unsigned zero, which would overflow.
                ' For example, 5 open tabs set the cap to 4, and 0 tabs set it to 0.
                If CUInt(TabCount) > CUInt(0) Then
                    _maxTabCount = CUInt(_tabCount - 1)
                Else
                    _maxTabCount = CUInt(0)
                End If
                Try : _outOfHandlesForm.DoShowNow() : Catch : End Try
                _outOfHandlesForm = Nothing
                GC.Collect()
                ' Keeps the application running; Exit Sub also skips the desktop report and the
                ' End below.
                e.ExitApplication = False
                Exit Sub
            End If
        Catch
        End Try
        ' Exit by default; only the handle-exhaustion paths reset this.
        e.ExitApplication = True
        Try
            Try : My.Application.SplashScreen.Hide() : Catch : End Try
            Dim ex As Exception = e.Exception
            Dim BoolShowAutorepairDialog As Boolean = False
            Dim BoolBypassedAutorepair As Boolean = False
            ' Walks the InnerException chain and stops at the first match:
            ' RDPNotRegisteredException, a COMException whose message says class not registered or
            ' REGDB_E_CLASSNOTREG, or a FileNotFoundException whose stack trace passes through
            ' InitAxControl.
            While ex IsNot Nothing
                If ex.GetType IsNot GetType(RDPControl.RDPNotRegisteredException) AndAlso Not (ex.GetType Is GetType(System.Runtime.InteropServices.COMException) AndAlso ex.Message.ToLower.Contains("class not registered")) AndAlso Not (ex.GetType Is GetType(System.Runtime.InteropServices.COMException) AndAlso ex.Message.ToUpper.Contains("REGDB_E_CLASSNOTREG")) AndAlso Not (ex.GetType Is GetType(IO.FileNotFoundException) AndAlso ex.StackTrace.ToLower.Contains(("RDPControl.RDPControl.InitAxControl()").ToLower)) Then
                    ex = ex.InnerException
                    Continue While
                End If
                BoolShowAutorepairDialog = True
                Exit While
            End While
            If BoolShowAutorepairDialog = True Then
                If MessageBox.Show("RD Tabs could not find required Microsoft Remote Desktop components it needs to function or the component installation is corrupt. Would you like RD Tabs to automatically attempt to fix the Remote Desktop configuration? This action is recommended." & vbCrLf & vbCrLf & "You should answer ""no"" if you have already tried this and it did not work. Answering ""no"" will give you the chance to submit an error report." & vbCrLf & vbCrLf & "(If you are running Windows Vista with UAC, you will be prompted by UAC for administrative permission.  If you are not using Vista or not using UAC, you will be prompted with the standard ""Run As"" dialog where you should enter administrative credentials, even if they are the same credentials as the current logged on user.)", "RD Tabs", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                    ' The repair tool is started elevated through the runas verb and is not waited
                    ' on; the application still exits afterwards because ExitApplication stays
                    ' True.
                    Dim rs As New Process()
                    Try
                        rs.StartInfo.FileName = My.Application.Info.DirectoryPath & "\rdsr.exe"
                        rs.StartInfo.Verb = "runas"
                        rs.StartInfo.Arguments = "REGISTER_AUTO"
                        rs.Start()
                    Catch ex1 As System.ComponentModel.Win32Exception
                        ' A Win32Exception from starting the tool is reported only when the last
                        ' Win32 error is nonzero.
                        If Marshal.GetLastWin32Error <> 0 Then
                            MessageBox.Show("Unable to launch self repair utility. " & ex1.Message, "RD Tabs", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Catch ex1 As Exception
                        MessageBox.Show("Unable to launch self repair utility. " & ex1.Message, "RD Tabs", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Else
                    ' Declining the repair falls through to the error report, and the report
                    ' records that autorepair was bypassed.
                    BoolShowAutorepairDialog = False
                    BoolBypassedAutorepair = True
                End If
            End If
            If BoolShowAutorepairDialog = False Then
                ' No report is offered for failures raised after loading has finished while the
                ' application is shutting down.
                If Not (FinishedLoading = True AndAlso ShuttingDown = True) Then
                    Try
                        Dim s As String = ""
                        Dim strMstscAX As String = "Unable to detect"
                        Dim strMstscLib As String = "Unable to detect"
                        Try
                            For Each Item As System.Reflection.Assembly In My.Application.Info.LoadedAssemblies
                                Try
                                    ' AXMSTSCLIB.DLL also contains the substring MSTSCLIB.DLL, so
                                    ' the first test must exclude it or the ActiveX wrapper would
                                    ' be taken for the type library.
                                    If Item.Location.ToUpper.Contains("MSTSCLIB.DLL") = True AndAlso Item.Location.ToUpper.Contains("AXMSTSCLIB.DLL") = False Then
                                        Dim v As FileVersionInfo = FileVersionInfo.GetVersionInfo(Item.Location)
                                        strMstscLib = v.FileMajorPart & "." & v.FileMinorPart & "." & v.FileBuildPart & "." & v.FilePrivatePart
                                        v = Nothing
                                    ElseIf Item.Location.ToUpper.Contains("AXMSTSCLIB.DLL") = True Then
                                        Dim v As FileVersionInfo = FileVersionInfo.GetVersionInfo(Item.Location)
                                        strMstscAX = v.FileMajorPart & "." & v.FileMinorPart & "." & v.FileBuildPart & "." & v.FilePrivatePart
                                        v = Nothing
                                    End If
                                Catch
                                End Try
                            Next
                        Catch
                        End Try
                        Try
                            ' Any failure while gathering these values replaces the whole summary
                            ' with one fallback line.
                            s = _
                                "GUID: {" & My.Settings.ErrorReportGUID.ToString & "}" & vbCrLf & _
                                "RDP Version: " & _RDPVersionString & vbCrLf & _
                                "Tabs Open: " & If(Me.MainFormReference Is Nothing = False, Me.MainFormReference.NumberOfOpenTabs.ToString, "NULL") & vbCrLf & _
                                "Tabs Cached: " & If(Me.MainFormReference Is Nothing = False, Me.MainFormReference.NumberOfCachedTabs.ToString, "NULL") & vbCrLf & _
                                "Duration of Execution: " & Date.Now.Subtract(System.Diagnostics.Process.GetCurrentProcess.StartTime).ToString & vbCrLf & _
                                "Working Set: " & System.Diagnostics.Process.GetCurrentProcess.WorkingSet64.ToString & vbCrLf & _
                                "Virtual Memory: " & System.Diagnostics.Process.GetCurrentProcess.VirtualMemorySize64.ToString & vbCrLf & _
                                "Private Memory: " & System.Diagnostics.Process.GetCurrentProcess.PrivateMemorySize64.ToString & vbCrLf & _
                                "Handles: " & System.Diagnostics.Process.GetCurrentProcess.HandleCount.ToString & vbCrLf & _
                                "Processor Time: " & System.Diagnostics.Process.GetCurrentProcess.TotalProcessorTime.ToString & vbCrLf & _
                                "Threads: " & System.Diagnostics.Process.GetCurrentProcess.Threads.Count.ToString & vbCrLf & _
                                "Target CPU: " & IIf(CompiledPlatform = PlatformTypes.x86, "x86", "x64") & vbCrLf & _
                                "Bypassed Autorepair: " & BoolBypassedAutorepair.ToString & vbCrLf & _
                                "MSTSCLIB.DLL File Version: " & strMstscLib & vbCrLf & _
                                "AXMSTSCLIB.DLL File Version: " & strMstscAX
                        Catch
                            s = "Could not retrieve additional information"
                        End Try
                        Dim dlg As New NorveTec.ErrorReporter.SendReportDialog(My.Settings.ErrorReportURL, My.Application.Info.ProductName, e.Exception, My.Application.Info.Version, My.Application.Info.LoadedAssemblies, s)
                        DirectCast(dlg, Form).ShowDialog()
                    Catch
                        ' Used when the report dialog itself fails; the full exception text is
                        ' appended so it is not lost.
                        MessageBox.Show("RD Tabs encountered an unexpected error while attempting to generate or send an error report." & _
                            "If you could report this occurance (and the below exception) to the author through the NorveTec forums, that would help tremendously!  I apologize for this problem.  Thank you." & vbCrLf & vbCrLf & e.Exception.ToString, "RD Tabs", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            ' Window-handle failures are rethrown to the outer catch; any other failure while
            ' reporting is swallowed.
            If ex.ToString.Contains("Error creating window handle") = True Then
                Throw
            End If
        End Try
    Catch ex As Exception
        If ex.ToString.Contains("Error creating window handle") = True Then
            ' Frees the held panels to release window handles before trying to show even a plain
            ' message box, then keeps the process alive.
            For i As Integer = 0 To _windowHandleHolders.Length - 1
                If _windowHandleHolders(i) IsNot Nothing Then
                    Try
                        _windowHandleHolders(i).Dispose()
                    Catch
                    End Try
                    _windowHandleHolders(i) = Nothing
                End If
            Next
            GC.Collect()
            Try
                MessageBox.Show("Fatal error: out of handles")
            Catch
            End Try
            e.ExitApplication = False
        End If
    End Try
        ' Overwrites the same desktop file each time, so only the latest fatal exception is kept.
        If My.Settings.CreateFatalExceptionReportOnDesktop Then
            Try
                My.Computer.FileSystem.WriteAllText(System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\RDTabs_LastFatalException.txt", e.Exception.ToString, False)
            Catch
            End Try
        End If
        ' End stops the process at once, without further event processing.
        If e.ExitApplication Then
            End
        End If
    End Sub
#End Region

#Region "Instancing"
Public Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
        ' The new instance's command line and the existing main form go to InstanceLaunch on a
        ' separate thread, so this event returns without waiting for that work.
        Dim iL As New InstanceLaunch(e.CommandLine, MainFormReference)
        Dim tUIMC As New Threading.Thread(AddressOf iL.StartNextInstanceThread)
        tUIMC.Start()
        If Not (MainFormReference Is Nothing) Then
            MainFormReference.NotifyIconOpen()
        End If
    End Sub
#End Region

#Region "Application Control"

    ''' <summary>
    ''' End terminates the process as soon as the framework raises Shutdown.
    ''' </summary>
    Public Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shutdown
        End
    End Sub

    Public Sub MyApplication_StartUp(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        ' Non-null at every startup in the shown code, since it is cleared only in the
        ' handle-exhaustion branch.
        If _outOfHandlesForm IsNot Nothing Then
            _outOfHandlesForm.Show()
        End If
        Try
            If My.Settings.HideSplashScreen = False Then
                ' Refresh and DoEvents let the splash paint before its opacity drops to 0.8; any
                ' failure is ignored so startup continues without a splash.
                _splash.Show()
                _splash.Refresh()
                My.Application.DoEvents()
                _splash.Opacity = 0.8
                My.Application.DoEvents()
            End If
        Catch
        End Try
    End Sub
#End Region

End Class
End Namespace
