''' <summary>
''' Asks the host for the connection settings that imported favorites start from. The host may
''' hand out its live object, so the importer works on a copy.
''' </summary>
Public Class GetDefaultConnectionProperties_EventArgs
    Inherits EventArgs

    Public Property DefaultConnectionProperties As RDPProp.RDPConnectionProperties

End Class
