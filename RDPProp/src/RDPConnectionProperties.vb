Imports System.Collections.Specialized
Imports System.Security.Cryptography
Imports System.Xml.Serialization

''' <summary>
''' The settings of one connection: the default connection, every favorite and every tab use it.
''' Stored by XmlSerializer (user settings and settings export), so every stored value is a public
''' read/write property and the class has a public parameterless constructor.
''' A mask is an ordinary instance in which a present value means "apply this field": strings
''' present when not Nothing, Booleans when True, Integers when not 0, enums when not NotSet,
''' ResourceDevicesList when not Nothing.
''' </summary>
Public Class RDPConnectionProperties

    ''' <summary>
    ''' When False, no password is written when an instance is serialized. The favorites collection
    ''' sets it from the global "save passwords" choice.
    ''' </summary>
    Public Shared Property SavePasswords As Boolean = True

    ''' <summary>
    ''' These back ServerName, FavoriteName, Password and TSGatewayPassword. The two password fields
    ''' hold plain text in memory; only the Encrypted properties below are serialized.
    ''' </summary>
    Private _serverName As String = ""
    Private _favoriteName As String = ""
    Private _password As String = ""
    Private _tsGatewayPassword As String = ""

    Public Sub New()
    End Sub

    ''' <summary>Deep copy: later changes to either object never reach the other.</summary>
    Public Sub New(ByVal source As RDPConnectionProperties)
        ' Copies every instance field, including the hidden backing fields of auto-implemented
        ' properties, so a new property is copied with no change here; source must not be Nothing.
        ' Reference fields are shared after this loop, which is harmless for immutable strings.
        For Each f As Reflection.FieldInfo In GetType(RDPConnectionProperties).GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
            f.SetValue(Me, f.GetValue(source))
        Next
        ' The loop left both objects sharing one mutable StringCollection, so a new one with the
        ' same strings replaces it here. A source list of Nothing, the mask's left-out state,
        ' stays Nothing in the copy.
        If source.ResourceDevicesList IsNot Nothing Then
            ResourceDevicesList = New StringCollection
            For Each device As String In source.ResourceDevicesList
                ResourceDevicesList.Add(device)
            Next
        End If
    End Sub

#Region "Folder path"
    Public Shared Function GetDefaultRootPath() As String()
        ' A new one-element array on each call, so a caller may change or extend it without
        ' affecting later calls.
        Return New String() {"ROOT"}
    End Function

    ''' <summary>{"ROOT","Servers"} gives "ROOT\Servers"; Nothing gives "".</summary>
    Public Shared Function EncodePathArray(ByVal path() As String) As String
        ' An empty array also joins to "", so GetFavoriteFolderPathArray reads Nothing and {} back
        ' the same way, as no folder.
        If path Is Nothing Then Return ""
        Return String.Join("\", path)
    End Function

    ''' <summary>Element-wise, ignoring case.</summary>
    Public Shared Function ArePathArraysEqual(ByVal a() As String, ByVal b() As String) As Boolean
        ' Two Nothing arrays are equal and one Nothing is not; names compare ordinally ignoring
        ' case, as FavoritesFolder does when it looks up a path.
        If a Is Nothing OrElse b Is Nothing Then Return a Is b
        If a.Length <> b.Length Then Return False
        For i As Integer = 0 To a.Length - 1
            If Not String.Equals(a(i), b(i), StringComparison.OrdinalIgnoreCase) Then Return False
        Next
        Return True
    End Function

    ''' <summary>Nothing when the favorite has no folder.</summary>
    Public Function GetFavoriteFolderPathArray() As String()
        ' Splitting reverses EncodePathArray: "ROOT\Servers" gives {"ROOT", "Servers"}. This round
        ' trip holds only while no name contains "\", which FavoritesFolder.AddChild refuses.
        If String.IsNullOrEmpty(EncodedFavoriteFolderPath) Then Return Nothing
        Return EncodedFavoriteFolderPath.Split("\"c)
    End Function

    Public Sub SetFavoriteFolderPathArray(ByVal path() As String)
        EncodedFavoriteFolderPath = EncodePathArray(path)
    End Sub

    ''' <summary>
    ''' The folder is kept as one encoded string so that XmlSerializer stores it as plain text; ""
    ''' means the favorite has no folder.
    ''' </summary>
    Public Property EncodedFavoriteFolderPath As String = ""
#End Region

#Region "Passwords"
    ''' <summary>
    ''' XmlIgnore keeps the plain text out of saved files; EncryptedPassword is the form written and
    ''' read.
    ''' </summary>
    <XmlIgnore()> Public Property Password() As String
        Get
            Return _password
        End Get
        Set(ByVal value As String)
            _password = value
        End Set
    End Property

    Public Sub SetPassword(ByVal pwd As String)
        _password = pwd
    End Sub

    ''' <summary>
    ''' Only SetTSGatewayPassword or loading EncryptedTSGatewayPassword changes this value.
    ''' </summary>
    <XmlIgnore()> Public ReadOnly Property TSGatewayPassword() As String
        Get
            Return _tsGatewayPassword
        End Get
    End Property

    Public Sub SetTSGatewayPassword(ByVal pwd As String)
        _tsGatewayPassword = pwd
    End Sub

    ''' <summary>The stored form of Password: encrypted, and empty when passwords are not saved.</summary>
    Public Property EncryptedPassword() As String
        Get
            ' Encryption happens on each read, so SavePasswords is consulted at the moment
            ' XmlSerializer writes. That is why an export can change the flag around its Serialize
            ' call and get or omit passwords.
            Return Protect(_password)
        End Get
        Set(ByVal value As String)
            ' XmlSerializer calls this setter on load; a value that cannot be decrypted leaves the
            ' password empty, not the load failed.
            _password = Unprotect(value)
        End Set
    End Property

    ''' <summary>The stored form of TSGatewayPassword.</summary>
    Public Property EncryptedTSGatewayPassword() As String
        Get
            Return Protect(_tsGatewayPassword)
        End Get
        Set(ByVal value As String)
            _tsGatewayPassword = Unprotect(value)
        End Set
    End Property

    Private Shared Function Protect(ByVal pwd As String) As String
        ' With SavePasswords False or an empty password nothing is encrypted and "" is stored.
        ' DPAPI with CurrentUser scope ties the value to the Windows user; UTF-8 bytes are
        ' Base64-encoded so the result fits in XML text.
        If Not SavePasswords OrElse String.IsNullOrEmpty(pwd) Then Return ""
        Return Convert.ToBase64String(ProtectedData.Protect(Text.Encoding.UTF8.GetBytes(pwd), Nothing, DataProtectionScope.CurrentUser))
    End Function

    ''' <summary>A value that cannot be decrypted (another user or computer) gives "".</summary>
    Private Shared Function Unprotect(ByVal stored As String) As String
        ' "" stays "", so a password saved while SavePasswords was False loads as empty.
        If String.IsNullOrEmpty(stored) Then Return ""
        Try
            ' Bad Base64 or a failed decryption both throw, and both end in the "" below.
            Return Text.Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(stored), Nothing, DataProtectionScope.CurrentUser))
        Catch ex As Exception
            Return ""
        End Try
    End Function
#End Region

#Region "Masking"
    Public Sub SetValuesToNullForMasking()
        SetMaskState(False)
    End Sub

    Public Sub SetValuesToNONNullForMasking()
        SetMaskState(True)
    End Sub

    ''' <summary>Puts every field the properties editor offers into the present or the left-out state.</summary>
    Private Sub SetMaskState(ByVal present As Boolean)
        ' Any non-Nothing string, Boolean True, non-zero Integer or non-NotSet enum counts as
        ' present under the class's mask rule, so only the choice between the two states matters,
        ' not these particular values.
        Dim s As String = If(present, "A", Nothing)
        Dim n As Integer = If(present, 1, 0)
        ' The backing fields are set directly; through FavoriteName the mask would be the same,
        ' since the setter only stores the value.
        _serverName = s : _favoriteName = s : UserName = s : DomainName = s
        ResourceDrivesList = s : StartProgramPath = s : StartProgramWorkingFolder = s
        TSGatewayServer = s : TSGatewayUsername = s : TSGatewayDomain = s
        ' For this list presence is Nothing versus not Nothing, so an empty collection already
        ' means present.
        ResourceDevicesList = If(present, New StringCollection, Nothing)
        RDPPort = n
        ' 1 * 200 gives 200 (present) and 0 * 200 gives 0 (left out).
        DesktopWidth = n * 200 : DesktopHeight = n * 200
        PasswordMask = present : TSGatewayPasswordMask = present
        ConnectToConsole = present : AutoRedial = present : ScaleDesktopToFit = present : HideStatusBar = present
        ResourceDrives = present : ResourceDevices = present : ResourceClipboard = present
        ResourcePrinters = present : ResourceSerialPorts = present : ResourceSmartCards = present
        StartProgramAfterLogon = present
        DisplayDesktopBackground = present : DisplayContentsWhileDragging = present
        DisplayMenuWindowAnimations = present : DisplayThemes = present
        DisplayCursorBlinking = present : DisplayCursorShadows = present
        DisplayDesktopComposition = present : DisplayFontSmoothing = present
        CacheBitmaps = present : AutoReconnect = present : DisableCompression = present
        NetworkLevelAuthentication = present
        TSGatewayEnabled = present : TSGatewayAutoDetect = present : TSGatewayBypassForLocal = present
        ' Each enum gets a named non-NotSet member, which the mask reads only as present; e.g.
        ' Depth8Bit is 8 and ConnectIfAuthFails is 0.
        If present Then
            DesktopDisplayMode = Enums.DisplayMode.ResolutionLimited
            BitDepth = Enums.RDPColorDepth.Depth8Bit
            AudioRedirectionMode = Enums.RDPAudioRedirection.DontPlay
            KeyboardHookMode = Enums.RDPKeyboardHookMode.OnlyWhenFullScreen
            AuthenticationLevel = Enums.RDPAuthLevel.ConnectIfAuthFails
            TSGatewayLogonAuthMethod = Enums.TSGatewayLogonMethod.SmartCard
        Else
            ' NotSet is -1 in every enum, the left-out state.
            DesktopDisplayMode = Enums.DisplayMode.NotSet
            BitDepth = Enums.RDPColorDepth.NotSet
            AudioRedirectionMode = Enums.RDPAudioRedirection.NotSet
            KeyboardHookMode = Enums.RDPKeyboardHookMode.NotSet
            AuthenticationLevel = Enums.RDPAuthLevel.NotSet
            TSGatewayLogonAuthMethod = Enums.TSGatewayLogonMethod.NotSet
        End If
    End Sub
#End Region

#Region "Logon"
    Public Property ServerName() As String
        Get
            Return _serverName
        End Get
        Set(ByVal value As String)
            _serverName = value
        End Set
    End Property

    ''' <summary>
    ''' An empty name reads as ServerName while UseAutoFavoriteNamingForEmptyFavoriteNames is True.
    ''' </summary>
    Public Property FavoriteName() As String
        Get
            ' With _favoriteName "" or Nothing and _serverName "host1", this returns "host1".
            ' XmlSerializer reads this getter, so the substituted name is what gets written. An
            ' import only sees an empty name when the server name is empty too, or when this flag
            ' is False.
            If UseAutoFavoriteNamingForEmptyFavoriteNames AndAlso String.IsNullOrEmpty(_favoriteName) Then Return _serverName
            Return _favoriteName
        End Get
        Set(ByVal value As String)
            _favoriteName = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore means a loaded instance always has this at its default of True.
    ''' </summary>
    <XmlIgnore()> Public Property UseAutoFavoriteNamingForEmptyFavoriteNames As Boolean = True
    Public Property UserName As String = ""
    Public Property DomainName As String = ""
    Public Property PasswordMask As Boolean
    ''' <summary>
    ''' 3389 is the standard Remote Desktop port.
    ''' </summary>
    Public Property RDPPort As Integer = 3389
    Public Property ConnectToConsole As Boolean
    Public Property AutoRedial As Boolean
#End Region

#Region "Display"
    ''' <summary>
    ''' WindowSmall is screen mode 1, a windowed session.
    ''' </summary>
    Public Property DesktopDisplayMode As Enums.DisplayMode = Enums.DisplayMode.WindowSmall
    ''' <summary>0 by 0 fits the desktop to the window.</summary>
    Public Property DesktopWidth As Integer
    Public Property DesktopHeight As Integer
    ''' <summary>
    ''' TwentyFourBpc has the value 24, i.e. 24 bits per pixel.
    ''' </summary>
    Public Property BitDepth As Enums.RDPColorDepth = Enums.RDPColorDepth.TwentyFourBpc
    Public Property ScaleDesktopToFit As Boolean
    Public Property HideStatusBar As Boolean
#End Region

#Region "Local resources"
    ''' <summary>
    ''' Yes has the value 0, playing remote sound on this computer; FullscreenOnly (2) sends Windows
    ''' key combinations to the remote side only in full screen.
    ''' </summary>
    Public Property AudioRedirectionMode As Enums.RDPAudioRedirection = Enums.RDPAudioRedirection.Yes
    Public Property KeyboardHookMode As Enums.RDPKeyboardHookMode = Enums.RDPKeyboardHookMode.FullscreenOnly
    Public Property ResourceDrives As Boolean
    ''' <summary>"*" all drives, otherwise one lower-case letter per drive and "%" for drives connected later.</summary>
    Public Property ResourceDrivesList As String = ""
    Public Property ResourceDevices As Boolean
    ''' <summary>
    ''' New instances start with an empty list, so Nothing appears only through a mask or an
    ''' explicit assignment.
    ''' </summary>
    Public Property ResourceDevicesList As StringCollection = New StringCollection
    Public Property ResourceClipboard As Boolean = True
    Public Property ResourcePrinters As Boolean = True
    Public Property ResourceSerialPorts As Boolean
    Public Property ResourceSmartCards As Boolean
    Public Property StartProgramAfterLogon As Boolean
    Public Property StartProgramPath As String = ""
    Public Property StartProgramWorkingFolder As String = ""
#End Region

#Region "Experience"
    Public Property DisplayDesktopBackground As Boolean
    Public Property DisplayContentsWhileDragging As Boolean
    Public Property DisplayMenuWindowAnimations As Boolean
    Public Property DisplayThemes As Boolean = True
    Public Property DisplayCursorBlinking As Boolean = True
    Public Property DisplayCursorShadows As Boolean = True
    Public Property DisplayDesktopComposition As Boolean
    Public Property DisplayFontSmoothing As Boolean
    Public Property CacheBitmaps As Boolean = True
    Public Property AutoReconnect As Boolean = True
    Public Property DisableCompression As Boolean
#End Region

#Region "Security and gateway"
    ''' <summary>
    ''' AttemptTLS has the value 2: warn and let the user decide when server authentication fails.
    ''' </summary>
    Public Property AuthenticationLevel As Enums.RDPAuthLevel = Enums.RDPAuthLevel.AttemptTLS
    Public Property NetworkLevelAuthentication As Boolean
    Public Property TSGatewayEnabled As Boolean
    Public Property TSGatewayAutoDetect As Boolean = True
    Public Property TSGatewayBypassForLocal As Boolean
    Public Property TSGatewayServer As String = ""
    Public Property TSGatewayUsername As String = ""
    Public Property TSGatewayDomain As String = ""
    Public Property TSGatewayPasswordMask As Boolean
    ''' <summary>
    ''' Passthrough has the value 0.
    ''' </summary>
    Public Property TSGatewayLogonAuthMethod As Enums.TSGatewayLogonMethod = Enums.TSGatewayLogonMethod.Passthrough
#End Region

End Class
