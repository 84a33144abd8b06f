' Stand-in for MSTSCLib, the type library of the Windows Remote Desktop ActiveX client (mstscax.dll), which does
' not exist here. It holds only the settings objects that RDPControl fills before a connection; the client control
' itself is AxMSTSCLib.AxMsRdpClient6. Only RDPPort is used by the stand-in (the port its TCP connection goes to).

''' <summary>Connection settings of the client (AdvancedSettings2).</summary>
Public Class IMsRdpClientAdvancedSettings
    Public Property RDPPort As Integer = 3389
    Public Property ClearTextPassword As String
    Public Property SmartSizing As Boolean
    Public Property RedirectDrives As Boolean
    Public Property RedirectPrinters As Boolean
    Public Property RedirectPorts As Boolean
    Public Property RedirectSmartCards As Boolean
    Public Property RedirectClipboard As Boolean
    Public Property Compress As Integer
    Public Property BitmapPersistence As Integer
    Public Property AuthenticationLevel As UInteger
    Public Property EnableCredSspSupport As Boolean
    Public Property ConnectToAdministerServer As Boolean
    Public Property PublicMode As Boolean
End Class

''' <summary>Program, audio and keyboard settings of the client (SecuredSettings2).</summary>
Public Class IMsRdpClientSecuredSettings
    Public Property StartProgram As String
    Public Property WorkDir As String
    Public Property AudioRedirectionMode As Integer
    Public Property KeyboardHookMode As Integer
End Class

''' <summary>Gateway settings of the client (TransportSettings).</summary>
Public Class IMsRdpClientTransportSettings
    Public Property GatewayHostname As String
    Public Property GatewayUsageMethod As UInteger
    ''' <summary>The stand-in has no gateway of its own, but accepts the setting like a client that supports one, unless
    ''' MSTSC_GATEWAY_SUPPORTED is 0.</summary>
    Public ReadOnly Property GatewayIsSupported As Boolean = Environment.GetEnvironmentVariable("MSTSC_GATEWAY_SUPPORTED") <> "0"
End Class
