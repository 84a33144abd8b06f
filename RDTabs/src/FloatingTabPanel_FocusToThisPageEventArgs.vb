''' <summary>
''' Event data carrying one PageGroupSplitter reference, fixed at construction and exposed read-only
''' through PGSRef.
''' </summary>
Public Class FloatingTabPanel_FocusToThisPageEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' Assigned only in the constructor, never changed afterwards.
    ''' </summary>
    Private _PGSRef As NorveTec.TabPanel.PageGroupSplitter
    Public Sub New(ByVal NewPGSRef As NorveTec.TabPanel.PageGroupSplitter)
        _PGSRef = NewPGSRef
    End Sub

    ''' <summary>
    ''' PGS reference
    ''' </summary>
    Public ReadOnly Property PGSRef() As NorveTec.TabPanel.PageGroupSplitter
        Get
            Return _PGSRef
        End Get
    End Property
End Class
