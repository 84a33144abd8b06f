''' <summary>
''' Event arguments of RDPControl. The Request* and DoIHave* arguments carry the program's default settings, so a
''' control whose host attaches no handler still works.
''' </summary>
Public Class RDPControlEventArgs_AddToMRUServers : Inherits EventArgs
    Public ReadOnly Property ServerName As String
    Public Sub New(ByVal serverName As String)
        Me.ServerName = serverName
    End Sub
End Class

Public Class RDPControlEventArgs_BadConnection : Inherits EventArgs
    Public ReadOnly Property ServerName As String
    Public Sub New(ByVal serverName As String)
        Me.ServerName = serverName
    End Sub
End Class

''' <summary>ReconnectText always starts with the 10 characters "&amp;Reconnect": the menus keep what follows.</summary>
Public Class RDPControlEventArgs_ConnectionMenuChanged : Inherits EventArgs
    Public Property Reconnect As Boolean
    Public Property ScreenCapture As Boolean
    Public Property Disconnect As Boolean
    Public Property SaveToFavorites As Boolean
    Public Property ReconnectText As String = "&Reconnect"
End Class

Public Class RDPControlEventArgs_DoIHaveInputFocus : Inherits EventArgs
    Public Property DoIHaveInputFocus As Boolean
End Class

Public Class RDPControlEventArgs_RegionSelection : Inherits EventArgs
    Public ReadOnly Property RegionSelectionControl As RegionSelectionControl
    Public Sub New(ByVal regionSelectionControl As RegionSelectionControl)
        Me.RegionSelectionControl = regionSelectionControl
    End Sub
End Class

''' <summary>AppWindowSize: the whole tab area; OuterTabPanelSize: the tab strip around it (0 x 0 in a floating tab).</summary>
Public Class RDPControlEventArgs_RequestAppWindowSize : Inherits EventArgs
    Public Property AppWindowSize As Size
    Public Property OuterTabPanelSize As Size
End Class

Public Class RDPControlEventArgs_RequestCurrentMRUList : Inherits EventArgs
    Public Property MRUList As ArrayList
End Class

''' <summary>Delays are in seconds; a count of 0 means no limit.</summary>
Public Class RDPControlEventArgs_RequestMiscApplicationSettings : Inherits EventArgs
    Public Property RedialDelay As Decimal = 5
    Public Property RedialTimes As Decimal = 10
    Public Property ReconnectionDelay As Decimal = 5
    Public Property ReconnectionTimes As Decimal = 20
    Public Property MayIStealFocusAfterConnecting As Boolean
    Public Property AutomaticallyCloseOnDisconnection As Boolean
    Public Property PublicModeDisabled As Boolean
End Class

''' <summary>Title patterns per connection state; MaxLength 0 means no limit.</summary>
Public Class RDPControlEventArgs_RequestTitleBarStyles : Inherits EventArgs
    Public Property NewConnection As String = "New Connection"
    Public Property Connecting As String = "%D"
    Public Property Connected As String = "%D"
    Public Property Disconnected As String = "%D"
    Public Property MaxLength As Integer
End Class

Public Class RDPControlEventArgs_SaveToFavorites : Inherits EventArgs
    Public ReadOnly Property ConnectionProperties As RDPProp.RDPConnectionProperties
    Public ReadOnly Property Password As String
    Public Sub New(ByVal connectionProperties As RDPProp.RDPConnectionProperties, ByVal password As String)
        Me.ConnectionProperties = connectionProperties
        Me.Password = password
    End Sub
End Class

Public Class RDPControlEventArgs_TitleBarChanged : Inherits EventArgs
    Public ReadOnly Property TitleBarText As String
    Public Sub New(ByVal titleBarText As String)
        Me.TitleBarText = titleBarText
    End Sub
End Class

''' <summary>No Remote Desktop client class could be created (the client is missing or not registered).</summary>
Public Class RDPNotRegisteredException : Inherits Exception
    Public Sub New(ByVal message As String, ByVal innerException As Exception)
        MyBase.New(message, innerException)
    End Sub
End Class
