''' <summary>
''' Options a new PageGroup is built with. The host fills them through RequestPageGroupOptions.
''' </summary>
Public Class PageGroupOptions
    Public Property UseNewTabButtonOnLeft As Boolean
End Class

Public Class PageGroupOptionsEventArgs
    Inherits EventArgs
    Private _options As PageGroupOptions

    Friend Sub New(ByVal options As PageGroupOptions)
        Me._options = options
    End Sub

    Public ReadOnly Property Options As PageGroupOptions
        Get
            Return Me._options
        End Get
    End Property
End Class

''' <summary>
''' The host sets Answer to True to let a middle click close the tab.
''' </summary>
Public Class YesOrNoEventArgs
    Inherits EventArgs
    Public Property Answer As Boolean
End Class

''' <summary>
''' Asked while a tab strip paints: is CheckPage the page the host treats as active?
''' </summary>
Public Class CheckActivePageEventArgs
    Inherits EventArgs
    Private _page As Page

    Friend Sub New(ByVal p As Page)
        Me._page = p
    End Sub

    Public ReadOnly Property CheckPage As Page
        Get
            Return Me._page
        End Get
    End Property

    Public Property IsActive As Boolean
End Class

''' <summary>
''' Carries the page being closed, detached or requested. DoNotEnqueueTab tells the host not to
''' return the page's RDP control to its pool.
''' </summary>
Public Class TabCloseDetachEventArgs
    Inherits System.ComponentModel.CancelEventArgs

    Public Sub New(ByVal p As Page, ByVal doNotEnqueueTab As Boolean)
        Me.ThisPage = p
        Me.DoNotEnqueueTab = doNotEnqueueTab
    End Sub

    Public Property ThisPage As Page
    Public Property DoNotEnqueueTab As Boolean
End Class
