''' <summary>
''' Asks the host to open every favorite directly in a folder, and where.
''' </summary>
Public Class EventArgsLaunchFolder
    Inherits EventArgs

    Public Enum RDPOpenWhere
        NewTabInActivePane
        NewTabAndPaneToTheRight
        NewTabAndPaneToTheLeft
        NewTabAndPaneAbove
        NewTabAndPaneBelow
    End Enum

    Private ReadOnly _encodedFolderPath As String
    Private ReadOnly _openWhere As RDPOpenWhere
    Private ReadOnly _invokedByKeyboard As Boolean

    Public Sub New(ByVal encodedFolderPath As String, ByVal openWhere As RDPOpenWhere, ByVal invokedByKeyboard As Boolean)
        _encodedFolderPath = encodedFolderPath
        _openWhere = openWhere
        _invokedByKeyboard = invokedByKeyboard
    End Sub

    ''' <summary>
    ''' The folder's path as RDPConnectionProperties.EncodePathArray writes it, e.g. "ROOT\Servers".
    ''' </summary>
    Public ReadOnly Property EncodedFolderPath() As String
        Get
            Return _encodedFolderPath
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
