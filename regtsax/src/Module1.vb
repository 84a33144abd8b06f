Module Module1

    Sub Main()
        'here we basically just look for a command line argument of "register" to registr and quit.  
        If My.Application.CommandLineArgs.Count > 0 AndAlso My.Application.CommandLineArgs(0).ToUpper() = "REGISTER" Then
            register()
        End If
    End Sub

    Sub register()
        Dim sArgs As String
        Dim sRegSvr32Exe As String
        Dim sRegSvr32Args As String
        Console.WriteLine("Attempting to register Windows Default RDP ActiveX Control.  Please wait...")
        'register the control
        sRegSvr32Exe = Environment.SystemDirectory & "\regsvr32.exe"
        sArgs = "/s "
        ' Quoted so the DLL path stays one argument if the system directory contains spaces.
        sRegSvr32Args = """" & Environment.SystemDirectory & "\mstscax.dll" & """"
        Try
            Dim oProc As Process
            oProc = Process.Start(sRegSvr32Exe, sArgs & sRegSvr32Args)
            ' Returns after at most 15 seconds, even if regsvr32 is still running. Only a failure
            ' to start lands in the Catch, so a timeout reports nothing.
            oProc.WaitForExit(15000)
        Catch
            Console.Error.WriteLine("Unable to register control.")
        End Try
    End Sub

End Module
