Imports System.Collections.Specialized
Imports System.Reflection
Imports RDPProp

Public Class PropertyEditorTests

    ''' <summary>Every editable property gets a value that depends on seed, so two seeds differ in each field.</summary>
    Private Shared Function MakeProperties(ByVal seed As Integer) As RDPConnectionProperties
        ' i numbers the properties in order, so Booleans alternate along the list and the seed
        ' flips them: seeds 1 and 2 give opposite values.
        Dim p As New RDPConnectionProperties()
        Dim i As Integer = 0
        For Each prop As PropertyInfo In EditedProperties()
            i += 1
            Dim t As Type = prop.PropertyType
            If t Is GetType(String) Then
                prop.SetValue(p, prop.Name & seed, Nothing)
            ElseIf t Is GetType(Boolean) Then
                prop.SetValue(p, (i + seed) Mod 2 = 0, Nothing)
            ElseIf t Is GetType(Integer) Then
                ' Seed 1 gives 1001, 1002 and so on, seed 2 gives 2001, 2002.
                prop.SetValue(p, seed * 1000 + i, Nothing)
            ElseIf t.IsEnum Then
                ' Only non-negative values are used, and consecutive seeds pick neighbouring
                ' indices, which differ whenever the enum has two or more such values.
                Dim values() As Integer = [Enum].GetValues(t).Cast(Of Object).Select(Function(v) Convert.ToInt32(v)).Where(Function(v) v >= 0).Distinct().ToArray()
                prop.SetValue(p, [Enum].ToObject(t, values((i + seed) Mod values.Length)), Nothing)
            ElseIf t Is GetType(StringCollection) Then
                prop.SetValue(p, New StringCollection From {"printer" & seed, "scanner"}, Nothing)
            End If
        Next
        ' The gateway password is set through its method and compared on its own in
        ' FullMaskGivesBackWhatWasSet.
        p.SetTSGatewayPassword("gateway" & seed)
        Return p
    End Function

    ''' <summary>The stored fields, without the encrypted copies of the passwords and the mask-only flags.</summary>
    Private Shared Function EditedProperties() As IEnumerable(Of PropertyInfo)
        Return GetType(RDPConnectionProperties).GetProperties(BindingFlags.Instance Or BindingFlags.Public).Where(
            Function(p) p.CanWrite AndAlso Not p.Name.StartsWith("Encrypted") AndAlso Not p.Name.EndsWith("Mask") AndAlso
                p.Name <> "EncodedFavoriteFolderPath" AndAlso p.Name <> "UseAutoFavoriteNamingForEmptyFavoriteNames")
    End Function

    Private Shared Function Value(ByVal p As RDPConnectionProperties, ByVal name As String) As String
        Dim v As Object = GetType(RDPConnectionProperties).GetProperty(name).GetValue(p, Nothing)
        ' Collections compare by content: {"printer1", "scanner"} becomes "printer1;scanner".
        If TypeOf v Is StringCollection Then Return String.Join(";", DirectCast(v, StringCollection).Cast(Of String))
        ' Convert.ToString turns Nothing into an empty string, so a null and an empty string
        ' compare equal.
        Return Convert.ToString(v)
    End Function

    Private Shared Function FullMask() As RDPConnectionProperties
        Dim mask As New RDPConnectionProperties()
        mask.SetValuesToNONNullForMasking()
        ' With auto naming off, the mask's FavoriteName reads back as stored instead of as the
        ' server name.
        mask.UseAutoFavoriteNamingForEmptyFavoriteNames = False
        Return mask
    End Function

    <Fact>
    Public Sub FullMaskGivesBackWhatWasSet()
        Using editor As New RDPControl.RDPControlPropertyEditor()
            editor.CreateControl()
            ' The same editor takes seed 1 and then seed 2, so every field of the second result
            ' shows the second SetProperties replaced the first.
            For Each seed As Integer In {1, 2}
                Dim source As RDPConnectionProperties = MakeProperties(seed)
                editor.SetProperties(source)
                Dim result As RDPConnectionProperties = editor.GetProperties(New RDPConnectionProperties(), FullMask())
                For Each prop As PropertyInfo In EditedProperties()
                    Assert.Equal(Value(source, prop.Name), Value(result, prop.Name))
                Next
                Assert.Equal(source.TSGatewayPassword, result.TSGatewayPassword)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub MaskedOutFieldsStayUntouched()
        Dim mask As RDPConnectionProperties = FullMask()
        ' Each of these marks its field absent: Nothing, False, 0 and NotSet, and PasswordMask
        ' False leaves Password out.
        mask.UserName = Nothing
        mask.ConnectToConsole = False
        mask.RDPPort = 0
        mask.BitDepth = Enums.RDPColorDepth.NotSet
        mask.ResourceDevicesList = Nothing
        mask.PasswordMask = False
        ' The editor holds seed 1 values and the target seed 2, so any field copied despite the
        ' mask would differ from a fresh seed 2 object.
        Dim target As RDPConnectionProperties = MakeProperties(2)
        Using editor As New RDPControl.RDPControlPropertyEditor()
            editor.SetProperties(MakeProperties(1))
            editor.GetProperties(target, mask)
        End Using
        Dim untouched As RDPConnectionProperties = MakeProperties(2)
        For Each name As String In {"UserName", "ConnectToConsole", "RDPPort", "BitDepth", "ResourceDevicesList", "Password"}
            Assert.Equal(Value(untouched, name), Value(target, name))
        Next
        ' ServerName is still in the mask, so it takes the editor's value.
        Assert.Equal("ServerName1", target.ServerName)
    End Sub

    <Fact>
    Public Sub PasswordIsNotReturnedWhenSavingIsDisabled()
        Using editor As New RDPControl.RDPControlPropertyEditor()
            editor.SetProperties(MakeProperties(1))
            editor.PasswordSavingIsDisabledNotification()
            Dim result As RDPConnectionProperties = editor.GetProperties(New RDPConnectionProperties(), FullMask())
            ' After the notification both passwords come back empty while other fields such as
            ' UserName still come through.
            Assert.Equal("", result.Password)
            Assert.Equal("", result.TSGatewayPassword)
            Assert.Equal("UserName1", result.UserName)
        End Using
    End Sub
End Class
