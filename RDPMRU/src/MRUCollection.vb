' Keeps a most-recently-used list of computer names, newest first, and serializes it to XML as
' MRUServersCollection with MRUList entries and MaxMRUEntries. Add moves a name to the front and
' trims the oldest entries beyond the size limit. A size of zero or less disables trimming.
' Constructors, Clear, MRUList and MaxSize load values without trimming, so the list can exceed
' the limit until the next Add or ChangeSize.
Imports System.Collections
Imports System.Xml.Serialization
Imports System.Xml


<XmlRoot("MRUServersCollection")> Public Class MRUCollection

    Private _servers As New ArrayList
    Private _MRUSize As Integer = 0


    Public Sub New()
        ' XML deserialization needs this parameterless constructor, and a stored MaxMRUEntries
        ' then replaces the default of 20.
        _MRUSize = 20

    End Sub
    Public Sub New(ByVal MRUSize As Integer, Optional ByRef MRUArray As String() = Nothing)
        _MRUSize = MRUSize
        Clear(MRUArray)
    End Sub

    Public Sub New(ByVal MRUSize As Integer, ByRef MRUCol As MRUCollection)
        _MRUSize = MRUSize
        Clear(MRUCol)
    End Sub

    Public Sub Clear(Optional ByRef MRUArray As String() = Nothing)

        _servers.Clear()
        If Not MRUArray Is Nothing Then _servers.AddRange(MRUArray)

    End Sub
    Public Sub Clear(ByRef MRUCol As MRUCollection)

        _servers.Clear()
        If Not MRUCol Is Nothing Then
            If Not MRUCol.MRUList Is Nothing Then _servers.AddRange(MRUCol.MRUList)
        End If

    End Sub



    Public Sub ChangeSize(ByVal newSize As Integer)

        _MRUSize = newSize
        ' Removes from the end, where the oldest entries are. For example, size 3 with 5 entries
        ' drops the last two.
        While _servers.Count > _MRUSize AndAlso _MRUSize > 0
            _servers.RemoveAt(_servers.Count - 1)
        End While

    End Sub

    Public Function Add(ByVal newMRU As String) As Integer

        For Each server As String In _servers
            ' The match ignores case, so adding "srv1" replaces an existing "SRV1". The loop exits
            ' right after removing because changing the list ends the For Each enumeration.
            If server.ToUpper = newMRU.ToUpper Then
                _servers.Remove(server)
                Exit For
            End If
        Next

        _servers.Insert(0, newMRU)

        While _servers.Count > _MRUSize AndAlso _MRUSize > 0
            _servers.RemoveAt(_servers.Count - 1)
        End While

        Return 0

    End Function

    Public Sub Remove(ByRef newMRU As String)

        Try
            ' Unlike Add, this match is case-sensitive.
            _servers.Remove(newMRU)
        Catch
        End Try

    End Sub

    Public Sub RemoveAt(ByVal index As Integer)

        Try
            _servers.RemoveAt(index)
        Catch
        End Try

    End Sub

    Public Function Item(ByVal index As Integer) As String

        Return _servers(index)

    End Function

    Public Function IndexOf(ByRef newMRU As String, Optional ByVal startIndex As Integer = 0) As Integer
        Return _servers.IndexOf(newMRU, startIndex)
    End Function

    Public Function IndexOf(ByRef newMRU As String, ByVal startIndex As Integer, ByVal count As Integer) As Integer
        Return _servers.IndexOf(newMRU, startIndex, count)
    End Function

    <XmlArrayItem("ComputerName", GetType(String)), XmlArray("MRUList")> _
    Public Property MRUList As ArrayList
        Get
            ' Returns the live internal list, so caller changes alter this collection.
            Return _servers
        End Get
        Set(ByVal value As ArrayList)
            _servers.Clear()
            Dim server As String
            For Each server In value
                _servers.Add(server)
            Next
        End Set
    End Property

    <XmlElement("MaxMRUEntries")> Public Property MaxSize As Integer
        Get
            Return _MRUSize
        End Get
        Set(ByVal value As Integer)
            ' Unlike ChangeSize, setting this does not trim existing entries.
            _MRUSize = value
        End Set
    End Property

End Class
