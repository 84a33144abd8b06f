Imports Microsoft.Win32
Imports NorveTec.RemoteComputerInfo

''' <summary>
''' Each dialog test finds the controls it drives by name, so renaming TextBoxComputer, ButtonQuery,
''' ButtonLogoff or ListViewSessions in the dialog breaks these tests.
''' </summary>
Public Class RemoteComputerInfoDialogTests

    ''' <summary>
    ''' Shows the dialog and pumps pending messages once before filling in the computer name, so the
    ''' form is live when the text box is set.
    ''' </summary>
    Private Function Open(ByVal computer As String) As RemoteComputerInfoDialog
        ' Reads SessionFile.Path before any dialog is built; the returned value itself is not
        ' kept.
        Dim unused = SessionFile.Path
        Dim d As New RemoteComputerInfoDialog()
        d.Show()
        Application.DoEvents()
        d.Controls.Find("TextBoxComputer", True)(0).Text = computer
        Return d
    End Function

    ''' <summary>
    ''' Clicks the named button and pumps messages once so the handler's changes are applied, then
    ''' returns the sessions list for the caller to check.
    ''' </summary>
    Private Function Click(ByVal d As Form, ByVal name As String) As ListView
        DirectCast(d.Controls.Find(name, True)(0), Button).PerformClick()
        Application.DoEvents()
        Return DirectCast(d.Controls.Find("ListViewSessions", True)(0), ListView)
    End Function

    <Fact>
    Public Sub QueryListsTheSessionsAndLogoffRemovesTheSelectedOne()
        Using d = Open("ts2")
            Dim list = Click(d, "ButtonQuery")
            ' Querying "ts2" must list sessions 3 and 4, in that order.
            Assert.Equal({"3", "4"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
            ' Subitems are compared in column order; the logon time goes through
            ' DateTime.ToString, so the expected text uses the test machine's current culture.
            Assert.Equal({"3", "RDP-Tcp#3", "Active", "carol", "CORP", "PC-C", New DateTime(2026, 12, 15, 9, 0, 0).ToString, "00:00:00"}, list.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
            ' Logoff acts on the selected row, so the first row is selected before the click.
            list.Items(0).Selected = True
            Click(d, "ButtonLogoff")
            ' The same ListView instance is checked again and now holds only session 4.
            Assert.Equal({"4"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        End Using
    End Sub

    <Fact>
    Public Sub UnknownComputerShowsTheErrorAndTheDialogStaysOpen()
        Using d = Open("nosuchserver")
            ' Collects the title of every form other than the dialog that the timer finds open.
            Dim shown As New List(Of String)
            ' The message box runs its own loop; this timer ticks inside it and closes it.
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   ' ToList copies the forms first because closing one changes
                                   ' Application.OpenForms during the loop.
                                   For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x IsNot d).ToList
                                       shown.Add(f.Text)
                                       f.Close()
                                   Next
                               End Sub
            t.Start()
            ' The click blocks here while the error box is up, and returns only after the timer
            ' has closed it.
            Click(d, "ButtonQuery")
            t.Stop()
            ' Exactly one other form must have appeared, and it must carry the dialog's own title.
            Assert.Equal({d.Text}, shown)
            ' The error must leave the dialog usable: a second query against "ts1" then yields two
            ' rows.
            Assert.True(d.Visible)
            d.Controls.Find("TextBoxComputer", True)(0).Text = "ts1"
            Assert.Equal(2, Click(d, "ButtonQuery").Items.Count)
        End Using
    End Sub

End Class

Public Class RemoteDesktopPolicyCheckTests

    <Fact>
    Public Sub DisablePasswordSavingFollowsThePolicyValue()
        Const policy = "SOFTWARE\Policies\Microsoft\Windows NT\Terminal Services"
        Assert.False(NorveTec.RemoteDesktopPolicyCheck.DisablePasswordSaving)
        Using key = Registry.CurrentUser.CreateSubKey(policy)
            key.SetValue("DisablePasswordSaving", 1, RegistryValueKind.DWord)
        End Using
        Try
            Assert.True(NorveTec.RemoteDesktopPolicyCheck.DisablePasswordSaving())
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(policy)
        End Try
    End Sub

End Class
