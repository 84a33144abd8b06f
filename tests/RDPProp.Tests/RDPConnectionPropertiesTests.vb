Imports System.Collections.Specialized
Imports System.IO
Imports System.Reflection
Imports System.Xml.Serialization
Imports RDPProp
Imports RDPImport

Public Class RDPConnectionPropertiesTests

    ''' <summary>
    ''' Writes the lines to a temporary file, imports it over baseProps and returns the importer's
    ''' result; Finally deletes the file even when the import throws.
    ''' </summary>
    Private Shared Function Import(ByVal baseProps As RDPConnectionProperties, ByVal ParamArray lines() As String) As RDPConnectionProperties
        ' Written as UTF-16 with a byte order mark, as the system's client writes .rdp files.
        Dim file As String = Path.GetTempFileName()
        Try
            System.IO.File.WriteAllText(file, String.Join(vbCrLf, lines) & vbCrLf, Text.Encoding.Unicode)
            Dim importer As New ImportRDPFile(baseProps)
            importer.ImportSettings(file)
            Return importer.ConnectionProperties
        Finally
            System.IO.File.Delete(file)
        End Try
    End Function

    <Fact>
    Public Sub ImportSettingsReadsAnRdpFileOverACopyOfTheGivenProperties()
        Dim baseProps As New RDPConnectionProperties With {.RDPPort = 4000, .ResourceSerialPorts = False}
        Dim p As RDPConnectionProperties = Import(baseProps,
            "screen mode id:i:2", "desktopwidth:i:1280", "desktopheight:i:1024", "session bpp:i:16",
            "full address:s:Lab-Server:3390", "audiomode:i:2", "keyboardhook:i:1",
            "redirectprinters:i:0", "redirectcomports:i:1", "redirectclipboard:i:0",
            "drivestoredirect:s:*", "redirectdrives:i:1", "devicestoredirect:s:*",
            "username:s:Admin", "domain:s:CORP", "alternate shell:s:C:\Tools\App.exe", "shell working directory:s:C:\Tools",
            "disable wallpaper:i:0", "disable full window drag:i:1", "disable cursor setting:i:0",
            "allow font smoothing:i:1", "authentication level:i:2", "compression:i:0",
            "gatewayhostname:s:GW.Example", "gatewayusagemethod:i:1", "gatewaycredentialssource:i:4")
        ' The result is a separate object: the base keeps ResourceSerialPorts False and an empty
        ' ServerName even though the file sets both.
        Assert.NotSame(baseProps, p)
        Assert.True(baseProps.ResourceSerialPorts = False AndAlso baseProps.ServerName = "")
        Assert.Equal(4000, p.RDPPort)
        ' screen mode id 2 maps to WindowFullscreen and 1 to WindowSmall; session bpp 16 and 32
        ' map to SixteenBpc and ThirtyTwoBpc.
        Assert.Equal(Enums.DisplayMode.WindowFullscreen, p.DesktopDisplayMode)
        Assert.Equal(New Integer() {1280, 1024}, New Integer() {p.DesktopWidth, p.DesktopHeight})
        Assert.Equal(Enums.RDPColorDepth.SixteenBpc, p.BitDepth)
        ' The address is lowercased and keeps its ":3390" inside ServerName, while RDPPort keeps
        ' the base value 4000.
        Assert.Equal("lab-server:3390", p.ServerName)
        ' The file names no favorite, so the name falls back to the server name.
        Assert.Equal("lab-server:3390", p.FavoriteName)
        ' audiomode 2 is DoNotPlay and 1 PlayOnServer; keyboardhook 1 is Remote and 0 Host.
        Assert.Equal(Enums.RDPAudioRedirection.DoNotPlay, p.AudioRedirectionMode)
        Assert.Equal(Enums.RDPKeyboardHookMode.Remote, p.KeyboardHookMode)
        ' Redirect flags 0 and 1 map to False and True; devicestoredirect "*" turns
        ' ResourceDevices on.
        Assert.Equal({False, True, False, True, True}, {p.ResourcePrinters, p.ResourceSerialPorts, p.ResourceClipboard, p.ResourceDrives, p.ResourceDevices})
        Assert.Equal("*", p.ResourceDrivesList)
        ' User and domain keep their case, while the program path, working folder and gateway host
        ' are lowercased; a start program also sets StartProgramAfterLogon.
        Assert.Equal({"Admin", "CORP", "c:\tools\app.exe", "c:\tools", "gw.example"}, {p.UserName, p.DomainName, p.StartProgramPath, p.StartProgramWorkingFolder, p.TSGatewayServer})
        Assert.True(p.StartProgramAfterLogon)
        ' The "disable" entries are inverted: wallpaper 0 shows the background, full window drag 1
        ' hides contents while dragging, cursor setting 0 keeps blinking and shadows, and
        ' compression 0 sets DisableCompression.
        Assert.Equal({True, False, True, True, True, True}, {p.DisplayDesktopBackground, p.DisplayContentsWhileDragging, p.DisplayCursorBlinking, p.DisplayCursorShadows, p.DisplayFontSmoothing, p.DisableCompression})
        ' authentication level 2 is WarnNoAuth and 0 NoAuth.
        Assert.Equal(Enums.RDPAuthLevel.WarnNoAuth, p.AuthenticationLevel)
        ' gatewayusagemethod 1 enables the gateway without auto-detect; credentials source 4 is
        ' StoredCredentials and 1 Smartcard.
        Assert.Equal({True, False}, {p.TSGatewayEnabled, p.TSGatewayAutoDetect})
        Assert.Equal(Enums.TSGatewayLogonMethod.StoredCredentials, p.TSGatewayLogonAuthMethod)

        ' A second file taking the other branches: listed drives, named devices, manual gateway
        ' profile with bypass, and a bad number that is skipped.
        p = Import(New RDPConnectionProperties,
            "full address:s:host-b", "screen mode id:i:1", "session bpp:i:32", "desktopwidth:i:wide",
            "keyboardhook:i:0", "audiomode:i:1", "drivestoredirect:s:C:\;E:\;DynamicDrives", "devicestoredirect:s:USB-1",
            "disable cursor setting:i:1", "disable themes:i:1", "authentication level:i:0",
            "gatewayprofileusagemethod:i:0", "gatewayusagemethod:i:2", "gatewaycredentialssource:i:1")
        Assert.Equal("host-b", p.FavoriteName)
        Assert.Equal(Enums.DisplayMode.WindowSmall, p.DesktopDisplayMode)
        ' desktopwidth "wide" is not a number, so the width keeps the fresh object's 0.
        Assert.Equal(0, p.DesktopWidth)
        Assert.Equal(Enums.RDPColorDepth.ThirtyTwoBpc, p.BitDepth)
        Assert.Equal(Enums.RDPKeyboardHookMode.Host, p.KeyboardHookMode)
        Assert.Equal(Enums.RDPAudioRedirection.PlayOnServer, p.AudioRedirectionMode)
        ' Each listed drive becomes its lowercase letter and DynamicDrives becomes %, so
        ' "C:\;E:\;DynamicDrives" gives "ce%".
        Assert.Equal("ce%", p.ResourceDrivesList)
        ' A named device instead of "*" leaves ResourceDevices off; disable cursor setting 1 and
        ' disable themes 1 turn those displays off.
        Assert.Equal({False, False, False, False}, {p.ResourceDevices, p.DisplayCursorBlinking, p.DisplayCursorShadows, p.DisplayThemes})
        Assert.Equal(Enums.RDPAuthLevel.NoAuth, p.AuthenticationLevel)
        ' gatewayusagemethod 2 with profile usage 0 enables the gateway with auto-detect and local
        ' bypass.
        Assert.Equal({True, True, True}, {p.TSGatewayEnabled, p.TSGatewayAutoDetect, p.TSGatewayBypassForLocal})
        Assert.Equal(Enums.TSGatewayLogonMethod.Smartcard, p.TSGatewayLogonAuthMethod)
    End Sub

    <Fact>
    Public Sub CopyIsDeep()
        Dim source As New RDPConnectionProperties With {.ServerName = "alpha", .BitDepth = Enums.RDPColorDepth.EightBpc}
        source.SetPassword("pw")
        source.SetTSGatewayPassword("gw")
        source.SetFavoriteFolderPathArray({"ROOT", "Lab"})
        source.ResourceDevicesList.Add("USB-1")
        ' The copy constructor takes over the passwords, the encoded folder path and the device
        ' list.
        Dim copy As New RDPConnectionProperties(source)
        Assert.Equal({"alpha", "pw", "gw", "ROOT\Lab", "USB-1"}, {copy.ServerName, copy.Password, copy.TSGatewayPassword, copy.EncodedFavoriteFolderPath, copy.ResourceDevicesList(0)})
        Assert.Equal(Enums.RDPColorDepth.EightBpc, copy.BitDepth)
        copy.ServerName = "beta"
        copy.SetPassword("other")
        copy.SetFavoriteFolderPathArray(Nothing)
        ' Adding to the copy's list leaves the source with one entry, so the list is a separate
        ' collection, and clearing the copy's folder path keeps the source's.
        copy.ResourceDevicesList.Add("USB-2")
        Assert.Equal({"alpha", "pw", "ROOT\Lab"}, {source.ServerName, source.Password, source.EncodedFavoriteFolderPath})
        Assert.Equal(1, source.ResourceDevicesList.Count)
    End Sub

    <Fact>
    Public Sub FolderPathsEncodeCompareIgnoringCaseAndEmptyMeansNone()
        Dim p As New RDPConnectionProperties
        Assert.Null(p.GetFavoriteFolderPathArray())
        ' Path parts are joined with backslashes: ROOT, Servers, Lab gives "ROOT\Servers\Lab".
        p.SetFavoriteFolderPathArray({"ROOT", "Servers", "Lab"})
        Assert.Equal("ROOT\Servers\Lab", p.EncodedFavoriteFolderPath)
        ' Parts are compared ignoring case, arrays of different lengths are unequal, and Nothing
        ' equals only Nothing.
        Assert.True(RDPConnectionProperties.ArePathArraysEqual({"root", "SERVERS", "lab"}, p.GetFavoriteFolderPathArray()))
        Assert.False(RDPConnectionProperties.ArePathArraysEqual({"ROOT", "Servers"}, p.GetFavoriteFolderPathArray()))
        Assert.False(RDPConnectionProperties.ArePathArraysEqual(Nothing, RDPConnectionProperties.GetDefaultRootPath()))
        Assert.True(RDPConnectionProperties.ArePathArraysEqual(Nothing, Nothing))
    End Sub

    <Fact>
    Public Sub FavoriteNameFallsBackToServerNameOnlyWithAutoNaming()
        Dim p As New RDPConnectionProperties With {.ServerName = "alpha"}
        Assert.Equal("alpha", p.FavoriteName)
        p.UseAutoFavoriteNamingForEmptyFavoriteNames = False
        Assert.Equal("", p.FavoriteName)
    End Sub

    ''' <summary>
    ''' The XML text is handed back through xml so the test can search it for plaintext passwords.
    ''' </summary>
    Private Shared Function Roundtrip(ByVal p As RDPConnectionProperties, ByRef xml As String) As RDPConnectionProperties
        Dim ser As New XmlSerializer(GetType(RDPConnectionProperties))
        Dim sw As New StringWriter
        ser.Serialize(sw, p)
        xml = sw.ToString
        Return CType(ser.Deserialize(New StringReader(xml)), RDPConnectionProperties)
    End Function

    <Fact>
    Public Sub SerializerRoundTripKeepsEveryValueAndStoresPasswordsOnlyEncryptedAndOnlyWhenSaving()
        ' Every stored value is set away from its default.
        Dim p As New RDPConnectionProperties
        ' SetValuesToNONNullForMasking moves the remaining fields off their defaults before the
        ' explicit values below.
        p.SetValuesToNONNullForMasking()
        p.ServerName = "alpha" : p.FavoriteName = "Alpha box" : p.UserName = "user1" : p.EncodedFavoriteFolderPath = "ROOT\Lab"
        p.RDPPort = 3390 : p.DesktopWidth = 1024 : p.DesktopHeight = 768
        p.ResourceDevicesList.Add("USB-1")
        p.SetPassword("s3cret!")
        p.SetTSGatewayPassword("gw-pass")
        Dim xml As String = Nothing
        Dim back As RDPConnectionProperties = Roundtrip(p, xml)
        ' Every public property is compared: string collections by content, encrypted ones
        ' skipped, all others by value.
        For Each prop As PropertyInfo In GetType(RDPConnectionProperties).GetProperties(BindingFlags.Instance Or BindingFlags.Public)
            If prop.PropertyType Is GetType(StringCollection) Then
                Assert.Equal(New String() {"USB-1"}, CType(prop.GetValue(back, Nothing), StringCollection).Cast(Of String)())
            ElseIf prop.Name.StartsWith("Encrypted") Then
                ' A fresh encryption differs, the decrypted passwords are compared below.
            Else
                Assert.Equal(prop.GetValue(p, Nothing), prop.GetValue(back, Nothing))
            End If
        Next
        Assert.Equal({"s3cret!", "gw-pass"}, {back.Password, back.TSGatewayPassword})
        Assert.DoesNotContain("s3cret!", xml)
        Assert.DoesNotContain("gw-pass", xml)

        ' SavePasswords is shared by all instances, so Finally restores it for the tests that
        ' follow.
        RDPConnectionProperties.SavePasswords = False
        Try
            back = Roundtrip(p, xml)
        Finally
            RDPConnectionProperties.SavePasswords = True
        End Try
        ' Without password saving both passwords read back empty while other fields survive.
        Assert.Equal({"", "", "alpha", "ROOT\Lab"}, {back.Password, back.TSGatewayPassword, back.ServerName, back.EncodedFavoriteFolderPath})
        ' The source keeps its password; the flag only changes what is serialized.
        Assert.Equal("s3cret!", p.Password)
    End Sub

    <Fact>
    Public Sub NullMaskLeavesEveryEditableFieldOutAndNonNullMaskIncludesIt()
        ' Present means: string not Nothing, True, Integer not 0, enum not NotSet, list not Nothing.
        Dim notMaskable As String() = {"EncodedFavoriteFolderPath", "Password", "EncryptedPassword", "EncryptedTSGatewayPassword", "UseAutoFavoriteNamingForEmptyFavoriteNames"}
        ' Auto naming is off so a null FavoriteName reads as Nothing instead of falling back to
        ' the server name.
        Dim mask As New RDPConnectionProperties With {.UseAutoFavoriteNamingForEmptyFavoriteNames = False}
        ' The order False, True, False also checks that clearing a fully set mask returns every
        ' field to absent.
        For Each present As Boolean In {False, True, False}
            If present Then mask.SetValuesToNONNullForMasking() Else mask.SetValuesToNullForMasking()
            For Each prop As PropertyInfo In GetType(RDPConnectionProperties).GetProperties(BindingFlags.Instance Or BindingFlags.Public)
                If Not prop.CanWrite OrElse notMaskable.Contains(prop.Name) Then Continue For
                Dim v As Object = prop.GetValue(mask, Nothing)
                Dim isPresent As Boolean
                If v Is Nothing Then
                    isPresent = False
                ElseIf prop.PropertyType.IsEnum Then
                    isPresent = CInt(v) <> -1
                ElseIf TypeOf v Is Boolean Then
                    isPresent = CBool(v)
                ElseIf TypeOf v Is Integer Then
                    isPresent = CInt(v) <> 0
                Else
                    isPresent = True
                End If
                ' The property name is the failure message, so a failure names the field.
                Assert.True(present = isPresent, prop.Name)
            Next
        Next
    End Sub

End Class
