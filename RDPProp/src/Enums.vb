''' <summary>
''' Enumerations shared by every project that handles connection settings. Where two files spell
''' the same choice differently, both names are declared with the same value; XmlSerializer writes
''' the first name and reads either.
''' NotSet (-1) is the "field left out" state of a properties mask (SetValuesToNullForMasking).
''' </summary>
Public Class Enums

    ''' <summary>
    ''' Unknown and None (0) mean not yet detected. Values 2..6 are the client generations shown in
    ''' the About box ("Client N"); below 5 counts as an old client.
    ''' </summary>
    Public Enum RDPVersionType
        Unknown = 0
        None = 0
        Auto = 1
        Win2000_RDP5 = 2
        XP_RDP51 = 3
        Server2003_RDP52 = 4
        Vista_RDP5 = 5
        Server2008_RDP6 = 6
    End Enum

    ''' <summary>WindowSmall and WindowFullscreen are the .rdp "screen mode id" values.</summary>
    Public Enum DisplayMode
        NotSet = -1
        WindowSmall = 1
        WindowFullscreen = 2
        ResolutionLimited = 3
    End Enum

    ''' <summary>The value is the number of bits per pixel.</summary>
    Public Enum RDPColorDepth
        NotSet = -1
        EightBpc = 8
        ColorDepth8bit = 8
        Depth8Bit = 8
        FifteenBpc = 15
        ColorDepth15bit = 15
        SixteenBpc = 16
        ColorDepth16bit = 16
        TwentyFourBpc = 24
        ColorDepth24bit = 24
        ThirtyTwoBpc = 32
    End Enum

    ''' <summary>Where Windows key combinations go (the .rdp "keyboardhook" values).</summary>
    Public Enum RDPKeyboardHookMode
        NotSet = -1
        Host = 0
        KeysOnLocalComputer = 0
        Remote = 1
        KeysToRemoteCompputer = 1
        FullscreenOnly = 2
        OnlyWhenFullScreen = 2
    End Enum

    ''' <summary>Where remote sound is played (the .rdp "audiomode" values).</summary>
    Public Enum RDPAudioRedirection
        NotSet = -1
        Yes = 0
        PlayOnClient = 0
        No = 1
        PlayOnServer = 1
        DoNotPlay = 2
        DontPlay = 2
    End Enum

    ''' <summary>
    ''' Server authentication: 0 connect anyway, 1 do not connect if authentication fails,
    ''' 2 warn and let the user decide.
    ''' </summary>
    Public Enum RDPAuthLevel
        NotSet = -1
        NoAuth = 0
        RDPSecurity = 0
        ConnectIfAuthFails = 0
        RequireAuth = 1
        RequireTLS = 1
        WarnNoAuth = 2
        AttemptTLS = 2
    End Enum

    Public Enum TSGatewayLogonMethod
        NotSet = -1
        Passthrough = 0
        Smartcard = 1
        StoredCredentials = 2
    End Enum

End Class
