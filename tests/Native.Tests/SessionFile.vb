''' <summary>
''' Writes the session file of the native stand-in once per process (it reads the file at the first WTSOpenServer):
''' ts1 is only read; tests that change sessions use ts2.
''' </summary>
Public Module SessionFile
    Public ReadOnly Path As String = Write()

    Private Function Write() As String
        Dim p As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(p, {
            "ts1" & vbTab & "1" & vbTab & "RDP-Tcp#1" & vbTab & "Active" & vbTab & "alice" & vbTab & "CORP" & vbTab & "PC-A" & vbTab & "2026-12-15 08:30:00" & vbTab & "600",
            "ts1" & vbTab & "2" & vbTab & "RDP-Tcp#2" & vbTab & "Disconnected" & vbTab & "bob" & vbTab & "CORP" & vbTab & "PC-B" & vbTab & "2026-12-14 17:00:00" & vbTab & "3600",
            "ts2" & vbTab & "3" & vbTab & "RDP-Tcp#3" & vbTab & "Active" & vbTab & "carol" & vbTab & "CORP" & vbTab & "PC-C" & vbTab & "2026-12-15 09:00:00" & vbTab & "0",
            "ts2" & vbTab & "4" & vbTab & "RDP-Tcp#4" & vbTab & "Active" & vbTab & "dave" & vbTab & "CORP" & vbTab & "PC-D" & vbTab & "2026-12-15 09:10:00" & vbTab & "60"})
        Environment.SetEnvironmentVariable("RDINFO_SESSIONS_FILE", p)
        Return p
    End Function
End Module
