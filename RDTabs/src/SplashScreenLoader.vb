''' <summary>
''' A splash screen may give Windows some work and trigger a Framework bug in System.Windows.Forms.WndProc. This is a workaround.
''' </summary>
''' <remarks>
''' If a small splash screen window is shown while the application's main window startup is too slow Windows will think the program is not responding.
''' If the MainWindow shows later Windows will hang until that process is killed with Task Manager.
''' This is a problem only with applications that show a splash screen. 
''' This bug was present on Win7 Citrix (VMWare & Parallels), and physical PCs with Avast. Uninstallling Avast did not help, but a fresh Windows installation did.
''' Vista virtualized was not tested, it might have the same issue as Win7.
''' It turns out that this bug is probably a framework bug. If you show two instead of one non-MainWindow forms at startup, .NET shows the MainWindow later, but without hanging. Vista and XP always showed the MainWindow instantly.
''' </remarks>
Public Class SplashScreenLoader

    Dim s As Form
    ''' <summary>
    ''' Set only on the placeholder path; stays Nothing with the real splash.
    ''' </summary>
    Dim t As Form

    Private Sub SplashScreenLoader_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Real splash only when the setting allows it and no command-line arguments are given; any
        ' argument takes the invisible path.
        If Not My.Settings.HideSplashScreen AndAlso My.Application.CommandLineArgs.Count <= 0 Then
            s = New SplashScreen
            s.Show()
        Else
            ' Both placeholders are needed, since a single startup form is the case that hangs.
            s = New SplashScreenWorkaroundForFrameworkException
            s.Show()
            t = New SplashScreenWorkaroundForFrameworkException
            t.Show()
        End If
    End Sub

End Class
