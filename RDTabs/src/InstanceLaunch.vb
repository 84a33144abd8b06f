Imports System.Threading

''' <summary>
''' A utility class for launching a second RD Tabs instance without holding the current instance
''' that it was launched from hostage.
''' </summary>
''' <remarks></remarks>
Public Class InstanceLaunch

    Private _commandline As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
    Private _mainFormReference As RDTabsMain

    Public Sub New(ByVal cl As System.Collections.ObjectModel.ReadOnlyCollection(Of String), ByVal mainref As RDTabsMain)
        _commandline = cl
        _mainFormReference = mainref
    End Sub

    ''' <summary>
    ''' Actual thread code used to pass commandline start parameters before next instance has
    ''' actually opened.  This is important because otherwise the current instance will be 
    ''' interrupted by a temp semi-functional RD Tab main window that interrupts the end user
    ''' during the time that the new instance is starting (usually just a second or so).  In
    ''' the grant scheme of things, there is nothing wrong with a temp "flash" RD Tabs window
    ''' popping up, but it is very sloppy and unprofessional.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub StartNextInstanceThread()
        ' Every failure here is written to the console, so nothing escapes this thread; the
        ' exception details are dropped.
        Try
            Dim counter As Integer = 0

            ' If the form is missing or disposed, the command line is not delivered anywhere and
            ' only a message is logged.
            If _mainFormReference IsNot Nothing AndAlso _
                Not _mainFormReference.IsDisposed Then

                ' This waits at most MaxRetries sleeps of RetryDelay each, for example 20 × 250 =
                ' 5000. A MaxRetries of zero or less skips the wait.
                While counter < My.Settings.NextInstanceStartMaxRetries AndAlso _
                            Not _mainFormReference.IsLoaded
                    Threading.Thread.Sleep(My.Settings.NextInstanceStartRetryDelay)
                    counter += 1
                End While

                ' The loop can also end on time-out, so the form is checked again before the
                ' command line is handed over.
                If _mainFormReference.IsLoaded Then
                    _mainFormReference.StartNewTabsFromCommandLineOnMainThread(_commandline)
                Else
                    My.Application.ConsoleWriteLine(vbNewLine & vbNewLine & "***** Next instance did not " & _
                                                    "receive main app intialization notification before time-out " & _
                                                    "(your system may be running very sluggish or RD Tabs may need " & _
                                                    "to be restarted) *****" & _
                                                    vbNewLine, False)
                End If

            Else
                My.Application.ConsoleWriteLine(vbNewLine & vbNewLine & "***** Next instance did not successfully" & _
                                                " intialize before time-out (your system may be running very" & _
                                                " sluggish or RD Tabs may need to be restarted) *****" & _
                                                vbNewLine, False)
            End If

        Catch ex As Exception
            My.Application.ConsoleWriteLine(vbNewLine & vbNewLine & "***** Next instance threw an exception " & _
                                            "when attempting to start *****" & vbNewLine, False)
        End Try
    End Sub

End Class
