Imports RDPProp

''' <summary>
''' Asks the host to open a favorite, and where.
''' </summary>
Public Class EventArgsLaunchFavorite
    Inherits EventArgs

    ''' <summary>
    ''' NewTabInActivePaneResetInProgress is a plain click (the host's "open in new tab" options
    ''' decide); the others come from the favorite's context menu.
    ''' </summary>
    Public Enum RDPOpenWhere
        NewTabInActivePaneResetInProgress
        NewTabInActivePaneResetAsk
        NewTabInActivePane
        NewTabAndPaneToTheRight
        NewTabAndPaneToTheLeft
        NewTabAndPaneAbove
        NewTabAndPaneBelow
        NewTabInNewFloatingPane
    End Enum

    Private ReadOnly _properties As RDPConnectionProperties
    Private ReadOnly _openWhere As RDPOpenWhere
    Private ReadOnly _invokedByKeyboard As Boolean

    Public Sub New(ByVal properties As RDPConnectionProperties, ByVal openWhere As RDPOpenWhere, ByVal invokedByKeyboard As Boolean)
        _properties = properties
        _openWhere = openWhere
        _invokedByKeyboard = invokedByKeyboard
    End Sub

    Public ReadOnly Property FavoriteProperties() As RDPConnectionProperties
        Get
            Return _properties
        End Get
    End Property

    Public ReadOnly Property OpenWhere() As RDPOpenWhere
        Get
            Return _openWhere
        End Get
    End Property

    Public ReadOnly Property InvokedByKeyboard() As Boolean
        Get
            Return _invokedByKeyboard
        End Get
    End Property

End Class
