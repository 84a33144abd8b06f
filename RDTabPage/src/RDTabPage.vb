' Hosts one RDP control docked to fill a tab page, built with the requested protocol version or
' Auto. The control's version and version string are read once after construction and cached, so
' the read-only properties report what the control holds rather than the argument passed in.
Imports RDPProp, RDPControl

Public Class RDTabPage : Inherits TabPage

#Region "Members"
  Private _RDPConn As RDPControl.RDPControl
  Private _version As Enums.RDPVersionType
  Private _versionString As String
#End Region

#Region "Construction/Destruction"
  Public Sub New(Optional ByVal text As String = "", Optional ByVal version As Enums.RDPVersionType = Enums.RDPVersionType.Auto)
    MyBase.New(text)

    _RDPConn = Nothing
    _version = Enums.RDPVersionType.Auto
    _versionString = "Unknown"

    If version = Enums.RDPVersionType.Auto Then
      _RDPConn = New RDPControl.RDPControl (Enums.RDPVersionType.Auto)
    Else
      _RDPConn = New RDPControl.RDPControl (version)
    End If

    _version = _RDPConn.RDPVersion
    _versionString = _RDPConn.RDPVersionString

    Me.Controls.Add (_RDPConn)
    ' Fill docking makes the control take the page's whole client area and resize along with it.
    _RDPConn.Dock = DockStyle.Fill
  End Sub

#End Region

#Region "Properties"
  Public ReadOnly Property RDPConn() As RDPControl.RDPControl
    Get
      Return _RDPConn
    End Get
  End Property

  Public ReadOnly Property Version() As Enums.RDPVersionType
    Get
      Return _version
    End Get
  End Property

  Public ReadOnly Property VersionString() As String
    Get
      Return _versionString
    End Get
  End Property
#End Region

End Class
