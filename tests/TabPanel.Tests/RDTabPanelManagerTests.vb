Imports NorveTec.TabPanel

Public Class RDTabPanelManagerTests

    <Fact>
    Public Sub ClosingTheLastTabPoolsItsControlAndTheRefilledRootReusesIt()
        ' The main form fills the server history at start; the manager's controls read it.
        Dim settings = GetType(RDTabs.RDTabPanelManager).Assembly.GetType("RDTabs.My.MySettings").GetProperty("Default").GetValue(Nothing)
        settings("MRUServers") = New RDPMRU.MRUCollection(10)
        ' Turning off the close-all warning lets CloseAllTabs run without a prompt.
        settings("WarnBeforeClosingAllTabsEverywhere") = False
        Using f As New Form With {.Size = New Size(800, 600)}
            Dim m As New RDTabs.RDTabPanelManager() With {.Dock = DockStyle.Fill}
            f.Controls.Add(m)
            f.Show()
            m.CreateTabAtRoot()
            Dim first As Page = m.ActivePage
            Dim rdp = first.RDPRef
            m.ActivePage.MyParentPageGroup.NewTabAndPaneBelow(Nothing)
            Assert.Equal(2, m.NumberOfOpenTabs)
            ' Closing every tab leaves one fresh page at the root, while the old control goes to
            ' the cache and is then reused by that new page.
            m.CloseAllTabs()
            Assert.Equal(1, m.NumberOfOpenTabs)
            Assert.Equal(1, m.NumberOfCachedTabs)
            Assert.NotSame(first, m.ActivePage)
            Assert.Same(m.ActivePage.MyParentPageGroup, m.FindFirstPageGroup())
            Assert.Same(rdp, m.ActivePage.RDPRef)
        End Using
    End Sub

End Class
