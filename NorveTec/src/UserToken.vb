' Logs a Windows account on through LogonUser and keeps the resulting token handle for the
' object's lifetime. The constructors that take credentials call UserLogon directly, so a failed
' logon still yields an object whose Token is IntPtr.Zero. Callers read Token and then call
' Dispose or Close, which release the handle through CloseHandle.
Imports Microsoft.VisualBasic

Public Class UserToken
    Implements System.IDisposable

    Private Declare Auto Function LogonUser Lib "advapi32.dll" (ByVal lpszUsername As String, ByVal lpszDomain As String, ByVal lpszPassword As String, ByVal dwLogonType As Integer, ByVal dwLogonProvider As Integer, ByRef phToken As IntPtr) As Boolean
    Public Declare Auto Function CloseHandle Lib "kernel32.dll" (ByVal handle As IntPtr) As Boolean

    ''' <summary>
    ''' Every LogonUser call in this class passes this interactive logon type and the default
    ''' provider.
    ''' </summary>
    Const LOGON32_LOGON_INTERACTIVE As Integer = 2
    Const LOGON32_PROVIDER_DEFAULT As Integer = 0

    ''' <summary>
    ''' IntPtr.Zero means no token is held yet.
    ''' </summary>
    Dim _token As New IntPtr(0)

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal logon As String, ByVal password As String)
        UserLogon(logon, password)
    End Sub
    Public Sub New(ByVal username As String, ByVal domain As String, ByVal password As String)
        UserLogon(username, domain, password)
    End Sub
    Public Function UserLogon(ByVal logon As String, ByVal password As String) As IntPtr
        Dim domain, username As String
        Dim v() As String
        v = logon.Split("\"c)
        If v.Length = 2 Then
            domain = v(0)
            username = v(1)
        ElseIf v.Length = 1 Then
            domain = ""
            username = v(0)
        Else
            Return IntPtr.Zero
        End If
        Return UserLogon(username.Trim("\"c), domain.Trim("\"c), password)
    End Function
    Public Function UserLogon(ByVal username As String, ByVal domain As String, ByVal password As String) As IntPtr
        ' On success the new handle replaces any earlier one in _token, which this object owns and
        ' closes in Dispose.
        Dim newToken As IntPtr = IntPtr.Zero
        If LogonUser(username, domain, password, LOGON32_LOGON_INTERACTIVE, LOGON32_PROVIDER_DEFAULT, newToken) Then
            If Me._token <> IntPtr.Zero Then CloseHandle(Me._token)
            Me._token = newToken
            Return Me._token
        Else
            Return IntPtr.Zero
        End If
    End Function
    Public ReadOnly Property Token() As IntPtr
        Get
            Return Me._token
        End Get
    End Property
    Public Sub Close()
        Me.Dispose()
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        System.GC.SuppressFinalize(Me)
    End Sub
    Private Sub Dispose(ByVal isDisposing As Boolean)
        If Not IsNothing(Me._token) Then
            CloseHandle(Me._token)
            Me._token = Nothing
        End If
    End Sub

End Class
