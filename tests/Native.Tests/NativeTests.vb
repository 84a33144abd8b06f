Imports rdinfoapi

Public Class RDInfoTests

    Private Function Query(ByVal server As String) As RDInfo.SessionInformation()
        ' Reading SessionFile.Path runs that module's initializer, which writes the session file
        ' and sets RDINFO_SESSIONS_FILE before any RDInfo opens a server.
        Dim unused = SessionFile.Path
        Using info As New RDInfo(server)
            info.QueryServer()
            Return info.Sessions
        End Using
    End Function

    <Fact>
    Public Sub QueryServerListsTheSessionsOfTheFile()
        ' ts1 lists sessions 1 and 2, and their idle seconds of 600 and 3600 become 10 minutes and
        ' one hour.
        Dim s = Query("ts1")
        Assert.Equal(2, s.Length)
        Assert.Equal({1, 2}, s.Select(Function(x) x.SessionID))
        Assert.Equal({"RDP-Tcp#1", "alice", "CORP", "PC-A", "Active"}, {s(0).SessionName, s(0).User, s(0).Domain, s(0).ClientName, s(0).State})
        Assert.Equal(New DateTime(2026, 12, 15, 8, 30, 0), s(0).LogonTime)
        Assert.Equal(TimeSpan.FromMinutes(10), s(0).IdleTime)
        Assert.Equal({"bob", "Disconnected"}, {s(1).User, s(1).State})
        Assert.Equal(TimeSpan.FromHours(1), s(1).IdleTime)
    End Sub

    <Fact>
    Public Sub DisconnectChangesTheStateAndLogoffRemovesTheSession()
        Dim unused = SessionFile.Path
        ' The file names the server ts2, so opening "TS2" relies on server names matching without
        ' regard to case; ts2 holds sessions 3 and 4, both Active.
        Using info As New RDInfo("TS2")
            info.DisconnectSession(3)
            info.QueryServer()
            Assert.Equal({"Disconnected", "Active"}, info.Sessions.Select(Function(x) x.State))
            info.LogoffSession(3)
            info.QueryServer()
            Assert.Equal({4}, info.Sessions.Select(Function(x) x.SessionID))
            ' Session 3 is gone after the logoff, so logging it off again throws.
            Assert.Throws(Of RDInfo.RDLogoffFailed)(Sub() info.LogoffSession(3))
        End Using
    End Sub

    <Fact>
    Public Sub UnknownServerThrowsRDOpenException()
        Dim unused = SessionFile.Path
        Assert.Throws(Of RDInfo.RDOpenException)(Function() New RDInfo("nosuchserver"))
    End Sub

End Class

Public Class UserTokenTests

    <Fact>
    Public Sub OnlyTheNamedAccountGetsAToken()
        Environment.SetEnvironmentVariable("USERTOKEN_ACCOUNT", "CORP\alice:s3cret")
        Using t As New NorveTec.UserToken("corp\alice", "s3cret")
            Assert.NotEqual(IntPtr.Zero, t.Token)
        End Using
        Using t As New NorveTec.UserToken("CORP\alice", "wrong")
            Assert.Equal(IntPtr.Zero, t.Token)
        End Using
    End Sub

End Class
