Imports Microsoft.Win32

''' <summary>
''' Reads the Remote Desktop client group policy "Do not allow passwords to be saved".
''' </summary>
Public Class RemoteDesktopPolicyCheck
    Const PolicyKey As String = "SOFTWARE\Policies\Microsoft\Windows NT\Terminal Services"

    ''' <summary>
    ''' True when the policy value DisablePasswordSaving is 1 for the computer or the user; False when it is absent.
    ''' </summary>
    Public Shared Function DisablePasswordSaving() As Boolean
        For Each root As RegistryKey In New RegistryKey() {Registry.LocalMachine, Registry.CurrentUser}
            Using key As RegistryKey = root.OpenSubKey(PolicyKey)
                If key IsNot Nothing AndAlso CInt(key.GetValue("DisablePasswordSaving", 0)) = 1 Then Return True
            End Using
        Next
        Return False
    End Function

End Class
