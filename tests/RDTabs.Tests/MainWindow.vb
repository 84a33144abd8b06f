Imports System.Collections.ObjectModel
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Microsoft.VisualBasic.ApplicationServices
Imports RDTabs

''' <summary>
''' Runs the program's main window on a UI thread of its own, with the command line given, as My.Application starts
''' it; tests drive it through Ui, which runs on that thread.
''' </summary>
Public Class MainWindow
    Implements IDisposable

    Public Form As RDTabsMain
    Private ReadOnly _thread As Thread

    Public Sub New(ParamArray args As String())
        ' A test reads no RDTabs.exe.config: the update and error-report servers are pointed at this machine here, and the
        ' first start's settings upgrade, whose reload would undo that and every unsaved setting of a test, is skipped.
        RDTabs.My.MySettings.Default.UpgradeOldSettings = False
        If Not RDTabs.My.MySettings.Default.UpdateURL.StartsWith("http://127.0.0.1") Then
            RDTabs.My.MySettings.Default("UpdateURL") = "http://127.0.0.1:8765/tech/tools/rdtabs/checkver.aspx"
            RDTabs.My.MySettings.Default("ErrorReportURL") = "http://127.0.0.1:8765/tech/tools/ErrorReport.aspx"
        End If
        Dim ready As New ManualResetEvent(False)
        _thread = New Thread(Sub()
                                 SetCommandLine(args)
                                 Form = New RDTabsMain()
                                 Form.Show()
                                 ready.Set()
                                 Application.Run(Form)
                             End Sub)
        _thread.SetApartmentState(ApartmentState.STA)
        _thread.IsBackground = True
        _thread.Start()
        ready.WaitOne()
        WaitFor(Function() Form.IsLoaded)
    End Sub

    ''' <summary>Sets the arguments that My.Application.CommandLineArgs hands to the program.</summary>
    Public Shared Sub SetCommandLine(ParamArray args As String())
        GetType(ConsoleApplicationBase).GetProperty("InternalCommandLine", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(RDTabs.My.MyProject.Application, New ReadOnlyCollection(Of String)(args), Nothing)
    End Sub

    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Form.Invoke(f), T)
    End Function

    Public Sub Ui(ByVal a As Action)
        Form.Invoke(a)
    End Sub

    ''' <summary>Starts an action that opens a modal dialog, without waiting for it.</summary>
    Public Sub UiLater(ByVal a As Action)
        Form.BeginInvoke(a)
    End Sub

    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        Do Until Ui(condition)
            If Date.Now > deadline Then Throw New TimeoutException("condition not met")
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>Waits for an open form of the type (and, for message boxes, the text) given.</summary>
    Public Function WaitForForm(ByVal typeName As String) As Form
        Dim found As Form = Nothing
        WaitFor(Function()
                    For Each f As Form In Application.OpenForms
                        If f.GetType().Name = typeName AndAlso f.Visible Then found = f : Return True
                    Next
                    Return False
                End Function)
        Return found
    End Function

    ''' <summary>Presses the button with the text given on a form (a message box's Yes, No or OK).</summary>
    Public Sub Press(ByVal f As Form, ByVal buttonText As String)
        Ui(Sub()
               For Each b As Button In AllControls(f).OfType(Of Button)()
                   If b.Text.Replace("&", "") = buttonText Then b.PerformClick() : Return
               Next
               Throw New InvalidOperationException("no button " & buttonText)
           End Sub)
    End Sub

    ''' <summary>Presses a dialog's button and lets the code that opened it finish: Mono may run the next call inside the
    ''' dialog's loop, and its settings are not thread-safe.</summary>
    Public Sub PressAndSettle(ByVal f As Form, ByVal buttonText As String)
        Press(f, buttonText)
        WaitFor(Function() Not f.Visible)
        Thread.Sleep(500)
    End Sub

    Public Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Dim list As New List(Of Control)
        For Each child As Control In c.Controls
            list.Add(child)
            list.AddRange(AllControls(child))
        Next
        Return list
    End Function

    ''' <summary>A local port that accepts connections, standing for a Remote Desktop server.</summary>
    Public Shared Function StartServer() As TcpListener
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Return listener
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui(Sub()
               RDTabs.My.MySettings.Default.WarnClosingApplication = False
               Form.Close()
           End Sub)
        _thread.Join(10000)
    End Sub

End Class
