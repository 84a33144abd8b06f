''' <summary>
''' An item of the Tabs menu that remembers the page it stands for.
''' </summary>
Public Class ToolStripMenuItemWithPageRef
    Inherits ToolStripMenuItem

    Public Property PageRef As NorveTec.TabPanel.Page

End Class
