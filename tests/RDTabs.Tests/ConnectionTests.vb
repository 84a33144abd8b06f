Imports RDTabs

''' <summary>Tabs that connect: from the command line, a forwarded launch and the "Connect to Server in New Tab" box.</summary>
Public Class ConnectionTests

    ''' <summary>
    ''' Each test starts its own loopback listener on a port the system picks, so the program's
    ''' connection attempt can be seen without a real Remote Desktop server.
    ''' </summary>
    <Fact>
    Public Sub StartServerOnTheCommandLineConnectsTheFirstTab()
        Dim server = MainWindow.StartServer()
        ' The listener's port is passed as the "/o:" argument, so the tab connects to this
        ' listener and not to the default port.
        Dim port As String = CType(server.LocalEndpoint, Net.IPEndPoint).Port.ToString()
        Using w As New MainWindow("START", "SERVER", "127.0.0.1", "/o:" & port)
            ' AcceptTcpClient blocks until the tab opens a TCP connection, so reaching the wait
            ' means the connection attempt has already happened.
            Using client = server.AcceptTcpClient()
                w.WaitFor(Function() w.Form.TabManagerMain.ActivePage.RDPRef.IsConnected)
                ' The command-line connection goes into the window's start-up tab, so the count
                ' stays 1 and no second tab is added.
                Assert.Equal(1, w.Ui(Function() w.Form.NumberOfOpenTabs))
            End Using
        End Using
        server.Stop()
    End Sub

    <Fact>
    Public Sub ALaunchForwardedToTheRunningWindowOpensItsTab()
        Dim server = MainWindow.StartServer()
        Dim port As String = CType(server.LocalEndpoint, Net.IPEndPoint).Port.ToString()
        Using w As New MainWindow()
            Dim launch As New InstanceLaunch(New ObjectModel.ReadOnlyCollection(Of String)({"START", "SERVER", "127.0.0.1", "/o:" & port}), w.Form)
            ' The forwarded launch runs on a thread of its own, leaving the test thread free to
            ' accept its connection; the window then holds its start-up tab plus the forwarded
            ' one, hence 2.
            Call New Threading.Thread(AddressOf launch.StartNextInstanceThread).Start()
            Using client = server.AcceptTcpClient()
                w.WaitFor(Function() w.Form.NumberOfOpenTabs = 2)
            End Using
        End Using
        server.Stop()
    End Sub

    <Fact>
    Public Sub ServerTypedInTheBoxConnectsANewTabAndJoinsTheRecentList()
        Dim server = MainWindow.StartServer()
        Using w As New MainWindow()
            ' The box takes only a server name, so the listener's port is given through the
            ' default connection that the new tab uses.
            RDTabs.My.MySettings.Default.DefaultConnection.RDPPort = CType(server.LocalEndpoint, Net.IPEndPoint).Port
            w.Ui(Sub()
                     w.Form.ComboBoxConnectToNewTab.Focus()
                     w.Form.ComboBoxConnectToNewTab.Text = "127.0.0.1"
                     ' OnKeyUp is protected, so reflection calls it on the UI thread; an Enter
                     ' key-up then runs the box's handler as a real key press would.
                     GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(w.Form.ComboBoxConnectToNewTab, {New KeyEventArgs(Keys.Enter)})
                 End Sub)
            Using client = server.AcceptTcpClient()
                w.WaitFor(Function() w.Form.TabManagerMain.ActivePage.RDPRef.IsConnected)
                Assert.Equal(2, w.Ui(Function() w.Form.NumberOfOpenTabs))
                ' MRUList(0) is the newest entry, so the server just typed must come first.
                Assert.Equal("127.0.0.1", RDTabs.My.MySettings.Default.MRUServers.MRUList(0))
                Assert.Contains("127.0.0.1", w.Ui(Function() w.Form.ComboBoxConnectToNewTab.Items.Cast(Of Object).ToList()))
            End Using
        End Using
        server.Stop()
    End Sub

End Class
