''' <summary>
''' Provides a List(Of T) that raises ItemAdded and ItemRemoved for each element passing through its
''' add, insert, remove and clear methods, with Item_EventArgs carrying the element. These methods
''' hide the base ones rather than override them, so the events fire only for calls made through a
''' LightweightControlList reference. Additions raise the event after the element is stored;
''' removals raise it before, while the element is still in the list.
''' </summary>
Public Class Item_EventArgs(Of T)
    Inherits EventArgs
    Private _item As T

    Public Sub New(ByVal o As T)
        _item = o
    End Sub
    Public ReadOnly Property Item() As T
        Get
            Return _item
        End Get
    End Property
End Class

Public Class LightweightControlList(Of T)
    Inherits List(Of T)

    Public Event ItemAdded(ByVal sender As Object, ByVal e As Item_EventArgs(Of T))
    Public Event ItemRemoved(ByVal sender As Object, ByVal e As Item_EventArgs(Of T))

    Public Sub Add(ByVal item As T)
        MyBase.Add(item)
        RaiseEvent ItemAdded(Me, New Item_EventArgs(Of T)(item))
    End Sub

    Public Sub AddRange(ByVal collection As IEnumerable(Of T))
        MyBase.AddRange(collection)
        ' Walks the collection a second time after it is stored, raising one event per added
        ' element in order.
        For Each s As T In collection
            RaiseEvent ItemAdded(Me, New Item_EventArgs(Of T)(s))
        Next
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As T)
        MyBase.Insert(index, item)
        RaiseEvent ItemAdded(Me, New Item_EventArgs(Of T)(item))
    End Sub

    Public Sub InsertRange(ByVal index As Integer, ByVal collection As IEnumerable(Of T))
        MyBase.InsertRange(index, collection)
        For Each s As T In collection
            RaiseEvent ItemAdded(Me, New Item_EventArgs(Of T)(s))
        Next
    End Sub

    Public Sub Remove(ByVal item As T)
        RaiseEvent ItemRemoved(Me, New Item_EventArgs(Of T)(item))
        MyBase.Remove(item)
    End Sub

    Public Sub RemoveAt(ByVal index As Integer)
        RaiseEvent ItemRemoved(Me, New Item_EventArgs(Of T)(MyBase.Item(index)))
        MyBase.RemoveAt(index)
    End Sub

    Public Sub RemoveRange(ByVal index As Integer, ByVal count As Integer)
        ' Example: index 2 and count 3 raise events for elements 2, 3 and 4; a count of 0 raises
        ' none.
        For i As Integer = index To index + count - 1
            RaiseEvent ItemRemoved(Me, New Item_EventArgs(Of T)(MyBase.Item(i)))
        Next
        MyBase.RemoveRange(index, count)
    End Sub

    Public Sub Clear()
        ' Every element gets an ItemRemoved event before the list empties, so handlers can detach
        ' from each one.
        For i As Integer = 0 To Count - 1
            RaiseEvent ItemRemoved(Me, New Item_EventArgs(Of T)(MyBase.Item(i)))
        Next
        MyBase.Clear()
    End Sub
End Class
