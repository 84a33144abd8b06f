' Wraps the Remote Desktop Services API in wtsapi32.dll, plus one winsta.dll query, to list the
' sessions on a server and to message, disconnect or log off a session. The constructor opens a
' server handle that every later call reuses through _serverHandle. QueryServer must run before
' Sessions returns anything, and each run replaces the previous snapshot. It enumerates sessions,
' copies the native records into managed structures, frees the native buffer, then asks for user,
' domain, client name and timing for each session. Native failures and exceptions are mapped to
' this class's own exception types, and the inner exception is dropped.
Imports System.Runtime.InteropServices

Public Class RDInfo
    Implements IDisposable
    Public Enum AddressFamily
        ''' <summary>
        ''' &amp;HFFFFFFFF is an Integer literal, so AF_UNSPEC has the value -1.
        ''' </summary>
        AF_UNSPEC = &HFFFFFFFF
        AF_INET = 2
        AF_IPX = 6
        AF_NETBIOS = 17
        AF_INET6 = 23
    End Enum

    ''' <summary>
    ''' Members take implicit values from 0 in declaration order, so the order must match the native
    ''' enumeration; QueryServer stores State.ToString, so these names, exactly as written, are the
    ''' strings callers see.
    ''' </summary>
    Public Enum WTS_CONNECTSTATE_CLASS
        Active
        Connected
        ConnectedQuery
        Shadowed
        Disconnected
        Idle
        Listening
        Reseting
        Down
        Initializing
    End Enum

    ''' <summary>
    ''' Values are implicit and start at 0, so inserting or reordering members would change which
    ''' information the WTSUserName, WTSDomainName and WTSClientName queries in QueryServer actually
    ''' request.
    ''' </summary>
    Public Enum WTS_INFO_CLASS
        WTSInitialProgram
        WTSApplicationName
        WTSWorkingDirectory
        WTSOEMId
        WTSSessionId
        WTSUserName
        WTSWinStationName
        WTSDomainName
        WTSConnectState
        WTSClientBuildNumber
        WTSClientName
        WTSClientDirectory
        WTSClientProductId
        WTSClientHardwareId
        WTSClientAddress
        WTSClientDisplay
        WTSClientProtocolType
        WTSIdleTime
        WTSLogonTime
        WTSIncomingBytes
        WTSOutgoingBytes
        WTSIncomingFrames
        WTSOutgoingFrames
    End Enum

    Public Enum WINSTATION_INFO_CLASS
        WinStationInformation = &H8
    End Enum

    ''' <summary>
    ''' Declare Unicode binds the wide-character entry points and marshals String arguments as
    ''' UTF-16.
    ''' </summary>
    Private Declare Unicode Function WTSOpenServer _
     Lib "wtsapi32.dll" Alias "WTSOpenServer" _
    (ByVal pServerName As String) As IntPtr
    Private Declare Unicode Sub WTSCloseServer _
     Lib "wtsapi32.dll" Alias "WTSCloseServer" _
    (ByVal hServer As IntPtr)

    Private Declare Unicode Sub WTSFreeMemory _
     Lib "wtsapi32.dll" Alias "WTSFreeMemory" _
    (ByVal pMemory As IntPtr)

    ''' <summary>
    ''' On success ptrSessionInfo points to a native array of pCount records that the caller must
    ''' release with WTSFreeMemory; a zero return means failure.
    ''' </summary>
    Private Declare Unicode Function WTSEnumerateSessions _
    Lib "wtsapi32.dll" Alias "WTSEnumerateSessions" _
(ByVal hServer As IntPtr _
, ByVal Reserved As Integer _
, ByVal Version As Integer _
, ByRef ptrSessionInfo As IntPtr _
, ByRef pCount As Integer) As Integer

    Private Declare Unicode Function WTSDisconnectSession Lib "wtsapi32.dll" Alias "WTSDisconnectSession" (ByVal hServer As IntPtr, ByVal SessionId As Integer, ByVal bWait As Boolean) As Boolean
    Private Declare Unicode Function WTSLogoffSession Lib "wtsapi32.dll" Alias "WTSLogoffSession" (ByVal hServer As IntPtr, ByVal SessionId As Integer, ByVal bWait As Boolean) As Boolean
    Private Declare Unicode Function WTSSendMessage Lib "wtsapi32.dll" Alias "WTSSendMessage" (ByVal hServer As IntPtr, ByVal SessionId As Integer, ByVal title As String, ByVal titleLength As UInteger, ByVal message As String, ByVal messageLength As UInteger, ByVal style As UInteger, ByVal timeout As UInteger, ByRef pResponse As UInteger, ByVal bWait As Boolean) As Boolean

    Private Declare Unicode Function WTSShutdownSystem Lib "wtsapi32.dll" Alias "WTSShutdownSystem" (ByVal hServer As IntPtr, ByVal ShutdownFlags As Long) As Integer

    Private Declare Unicode Function WTSQuerySessionInformation Lib "wtsapi32.dll" Alias "WTSQuerySessionInformation" (ByVal hServer As IntPtr, ByVal SessionId As Integer, ByVal InfoClass As WTS_INFO_CLASS, ByRef ppBuffer As IntPtr, ByRef pBytesReturned As Integer) As Integer
    ''' <summary>
    ''' The buffer is passed ByRef as a structure, so the marshaler copies its fixed layout to
    ''' native memory and back after the call.
    ''' </summary>
    Private Declare Unicode Function WinStationQueryInformation Lib "winsta.dll" Alias "WinStationQueryInformation" (ByVal hServer As IntPtr, ByVal SessionId As Integer, ByVal WinInfoClass As WINSTATION_INFO_CLASS, ByRef pWinStaBuffer As WINSTATIONINFORMATIONW, ByVal WinStationStructureLength As UInteger, ByRef pBytesReturned As Integer) As Boolean

    ''' <summary>
    ''' IntPtr.Zero means no open server; OpenServer and CloseServer both keep this rule.
    ''' </summary>
    Dim _serverHandle As IntPtr = IntPtr.Zero
    ''' <summary>
    ''' Nothing until QueryServer runs or when it finds no sessions; otherwise holds one entry per
    ''' enumerated session.
    ''' </summary>
    Dim _sessions As SessionInformation() = Nothing

    ''' <summary>
    ''' LogonTime and IdleTime keep their default values when QueryServer cannot determine them.
    ''' </summary>
    Public Structure SessionInformation
        Public SessionID As Integer
        Public SessionName As String
        Public State As String
        Public User As String
        Public Domain As String
        Public ClientName As String
        Public LogonTime As DateTime
        Public IdleTime As TimeSpan
    End Structure

    Private Structure WTS_CLIENT_ADDRESS
        Public Family As AddressFamily
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=20)> _
        Public Address() As Byte

    End Structure

    ''' <summary>
    ''' Sequential layout makes Marshal.SizeOf of this type the stride QueryServer uses to walk the
    ''' native array; on a 64-bit process the Int32, padded pointer and enum give 24 bytes per
    ''' record.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Private Structure WTS_SESSION_INFO

        Public SessionID As Int32

        Public pWinStationName As String

        Public State As WTS_CONNECTSTATE_CLASS

    End Structure

    ''' <summary>
    ''' The reserved byte arrays place SessionID and the time fields at the offsets the native call
    ''' writes, so changing any SizeConst shifts every later field; the times are FILETIME counts
    ''' that QueryServer converts with DateTime.FromFileTime.
    ''' </summary>
    Private Structure WINSTATIONINFORMATIONW
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=72)> _
        Public RESERVED1() As Byte
        Public SessionID As UInt32
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> _
        Public RESERVED2() As Byte
        Public ConnectTime As UInt64
        Public DisconnectTime As UInt64
        Public LastInputTime As UInt64
        Public LoginTime As UInt64
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=1096)> _
        Public RESERVED3() As Byte
        Public CurrentTime As UInt64

    End Structure

    ''' <summary>
    ''' Throws RDOpenException when the server cannot be opened, so a constructed instance starts
    ''' with a non-zero handle.
    ''' </summary>
    Public Sub New(ByVal serverName As String)
        OpenServer(serverName)
    End Sub


    Public Class RDOpenException
        Inherits Exception

        Public Sub New()
            MyBase.New("Unable to open remote desktop server.")
        End Sub

    End Class

    Public Class RDEnumerateSessionFailed
        Inherits Exception

        Public Sub New()
            MyBase.New("Unable to enumerate sessions remote desktop server.")
        End Sub

    End Class

    Public Class RDSendMessageFailed
        Inherits Exception

        Public Sub New()
            MyBase.New("Unable to send message to session.")
        End Sub

    End Class

    Public Class RDDisconnectFailed
        Inherits Exception

        Public Sub New()
            MyBase.New("Unable to disconnect session.")
        End Sub

    End Class

    Public Class RDLogoffFailed
        Inherits Exception

        Public Sub New()
            MyBase.New("Unable to log off session.")
        End Sub

    End Class

    Public Enum WTS_Shutdown As Long
        WTS_WSD_SHUTDOWN = 2
        WTS_WSD_REBOOT = 4
    End Enum

    ''' <summary>
    ''' Closes any handle already held first, so an instance owns at most one server handle.
    ''' </summary>
    Public Sub OpenServer(ByVal serverName As String)

        If (Not _serverHandle = IntPtr.Zero) Then
            Me.CloseServer()
        End If

        Try
            _serverHandle = WTSOpenServer(serverName)

            ' WTSOpenServer signals failure with a null handle; throwing here sends that case
            ' through the same Catch that resets the handle and raises RDOpenException.
            If (_serverHandle = IntPtr.Zero) Then Throw New Exception

        Catch ex As Exception
            _serverHandle = IntPtr.Zero
            Throw New RDOpenException
        End Try

    End Sub

    ''' <summary>
    ''' A second call does nothing because the handle is reset to IntPtr.Zero after closing.
    ''' </summary>
    Public Sub CloseServer()

        If _serverHandle <> IntPtr.Zero Then
            WTSCloseServer(_serverHandle)
            _serverHandle = IntPtr.Zero
        End If

    End Sub


    Public Sub QueryServer()
        Try


            Dim pSessionInfo As IntPtr = IntPtr.Zero
            Dim pSess As IntPtr = IntPtr.Zero
            Dim count As Integer = 0

            ' Reserved is 0 and version is 1; the RDEnumerateSessionFailed thrown here is caught
            ' by the outer Catch and replaced with a new one.
            If WTSEnumerateSessions(_serverHandle, 0, 1, pSessionInfo, count) = 0 Then
                Throw New RDEnumerateSessionFailed
            End If

            ' Clearing _sessions keeps an earlier snapshot from appearing current when no sessions
            ' are returned.
            If count <= 0 Then
                _sessions = Nothing
                Return
            End If

            ' VB array bounds give the upper index, so count - 1 yields count elements.
            Dim sessionInfo As WTS_SESSION_INFO() = New WTS_SESSION_INFO(count - 1) {}

            pSess = pSessionInfo

            Try
                For i As Integer = 0 To count - 1
                    sessionInfo(i) = CType(Marshal.PtrToStructure(pSess, GetType(WTS_SESSION_INFO)), WTS_SESSION_INFO)
                    ' Advances by one record size; with a 24-byte record, record i starts at
                    ' pSessionInfo + 24 * i.
                    pSess = New IntPtr(pSess.ToInt64 + Marshal.SizeOf(GetType(WTS_SESSION_INFO)))
                Next
            Finally
                ' Runs even if marshaling throws; PtrToStructure has already copied
                ' pWinStationName into managed strings, so they stay valid after the buffer is
                ' freed.
                WTSFreeMemory(pSessionInfo)
            End Try

            ReDim _sessions(count - 1)

            For i As Integer = 0 To count - 1
                _sessions(i).SessionID = sessionInfo(i).SessionID
                _sessions(i).SessionName = sessionInfo(i).pWinStationName
                _sessions(i).State = sessionInfo(i).State.ToString

                Dim ppBuffer As IntPtr = 0
                Dim pBytesReturned As Integer = 0


                ' The return value is not checked; the byte count and pointer test below decide
                ' whether a string is read, otherwise User stays Nothing.
                WTSQuerySessionInformation(_serverHandle, sessionInfo(i).SessionID, WTS_INFO_CLASS.WTSUserName, ppBuffer, pBytesReturned)
                If pBytesReturned > 0 AndAlso ppBuffer <> IntPtr.Zero Then
                    _sessions(i).User = Marshal.PtrToStringAuto(ppBuffer)
                End If
                WTSFreeMemory(ppBuffer)

                ' Resetting both values before the next query keeps the pointer just freed from
                ' being read or freed again if that query leaves them untouched.
                ppBuffer = 0
                pBytesReturned = 0

                WTSQuerySessionInformation(_serverHandle, sessionInfo(i).SessionID, WTS_INFO_CLASS.WTSDomainName, ppBuffer, pBytesReturned)
                If pBytesReturned > 0 AndAlso ppBuffer <> IntPtr.Zero Then
                    _sessions(i).Domain = Marshal.PtrToStringAuto(ppBuffer)
                End If
                WTSFreeMemory(ppBuffer)

                ppBuffer = 0
                pBytesReturned = 0

                WTSQuerySessionInformation(_serverHandle, sessionInfo(i).SessionID, WTS_INFO_CLASS.WTSClientName, ppBuffer, pBytesReturned)
                If pBytesReturned > 0 AndAlso ppBuffer <> IntPtr.Zero Then
                    _sessions(i).ClientName = Marshal.PtrToStringAuto(ppBuffer)
                End If
                WTSFreeMemory(ppBuffer)

                ppBuffer = 0
                pBytesReturned = 0
                Try
                    Dim buf As New WINSTATIONINFORMATIONW
                    ' The return value is not checked; any exception from marshaling or time
                    ' conversion is caught below and clears both times.
                    WinStationQueryInformation(_serverHandle, sessionInfo(i).SessionID, WINSTATION_INFO_CLASS.WinStationInformation, buf, CUInt(Marshal.SizeOf(buf)), pBytesReturned)

                    ' For live sessions idle time is CurrentTime minus LastInputTime, for
                    ' Disconnected sessions CurrentTime minus DisconnectTime; a difference of
                    ' 600,000,000 FILETIME ticks of 100 ns gives 60 seconds.
                    If sessionInfo(i).State = WTS_CONNECTSTATE_CLASS.Connected OrElse sessionInfo(i).State = WTS_CONNECTSTATE_CLASS.Active OrElse sessionInfo(i).State = WTS_CONNECTSTATE_CLASS.Idle Then
                        _sessions(i).LogonTime = DateTime.FromFileTime(CType(buf.LoginTime, Int64))
                        _sessions(i).IdleTime = DateTime.FromFileTime(CType(buf.CurrentTime, Int64)).Subtract(DateTime.FromFileTime(CType(buf.LastInputTime, Int64)))
                    ElseIf sessionInfo(i).State = WTS_CONNECTSTATE_CLASS.Disconnected Then
                        _sessions(i).LogonTime = DateTime.FromFileTime(CType(buf.LoginTime, Int64))
                        _sessions(i).IdleTime = DateTime.FromFileTime(CType(buf.CurrentTime, Int64)).Subtract(DateTime.FromFileTime(CType(buf.DisconnectTime, Int64)))
                    Else
                        _sessions(i).LogonTime = Nothing
                        _sessions(i).IdleTime = Nothing
                    End If

                    ' A zero or near-zero LoginTime converts to a date near 1601, so any year
                    ' before 1980 is treated as having no timing data and both values are cleared.
                    If _sessions(i).LogonTime.Year < 1980 Then
                        _sessions(i).LogonTime = Nothing
                        _sessions(i).IdleTime = Nothing
                    End If


                Catch
                    _sessions(i).IdleTime = Nothing
                    _sessions(i).LogonTime = Nothing
                End Try

            Next 'FOR LOOP
        Catch ex As Exception
            ' Any failure becomes RDEnumerateSessionFailed; if it occurs inside the loop,
            ' _sessions has already been replaced and holds only partly filled entries.
            Throw New RDEnumerateSessionFailed
        End Try


    End Sub

    ''' <summary>
    ''' Lengths are passed in bytes of UTF-16, e.g. a title of "Hi" gives 4. Style and timeout are 0
    ''' and bWait is False, so the call returns without waiting for a reply and pResponse is
    ''' ignored. A null title or message throws, which is mapped to RDSendMessageFailed.
    ''' </summary>
    Public Sub SendMessage(ByVal ses As Integer, ByVal title As String, ByVal msg As String)

        Dim pResponse As UInteger

        Try
            If Not WTSSendMessage(_serverHandle, ses, title, CType(title.Length * 2, UInteger), msg, CType(msg.Length * 2, UInteger), 0, 0, pResponse, False) Then
                Throw New RDSendMessageFailed
            End If
        Catch ex As Exception
            Throw New RDSendMessageFailed
        End Try

    End Sub

    ''' <summary>
    ''' bWait is False, so the call returns without waiting for the disconnect to finish.
    ''' </summary>
    Public Sub DisconnectSession(ByVal ses As Integer)

        Try
            If Not (WTSDisconnectSession(_serverHandle, ses, False)) Then
                Throw New RDDisconnectFailed
            End If
        Catch ex As Exception
            Throw New RDDisconnectFailed
        End Try

    End Sub

    ''' <summary>
    ''' bWait is False, so the call returns without waiting for the logoff to finish.
    ''' </summary>
    Public Sub LogoffSession(ByVal ses As Integer)


        Try
            If Not (WTSLogoffSession(_serverHandle, ses, False)) Then
                Throw New RDLogoffFailed
            End If
        Catch ex As Exception
            Throw New RDLogoffFailed
        End Try

    End Sub

    ''' <summary>
    ''' Returns the internal array, not a copy; edits to its elements change the stored snapshot
    ''' until the next QueryServer replaces it.
    ''' </summary>
    Public ReadOnly Property Sessions() As SessionInformation()
        Get
            Return _sessions
        End Get
    End Property

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The handle is closed only on the first call; later calls to Dispose find disposedValue
        ' already True.
        If Not Me.disposedValue Then
            Me.CloseServer()
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


End Class
