''' <summary>
''' Carries a repaint request from an item to its owner: either a rectangle to invalidate, or
''' InvalidateAll set to ask for a full repaint. The parameterless constructor gives an empty
''' rectangle with InvalidateAll True.
''' </summary>
Public Class Invalidate_EventArgs
    Inherits EventArgs

    Private _rect As Rectangle
    Private _invalidateAll As Boolean

    Public Sub New()
        _rect.X = 0
        _rect.Y = 0
        _rect.Width = 0
        _rect.Height = 0
        _invalidateAll = True
    End Sub

    Public Sub New(ByVal r As Rectangle, ByVal invalidateEverything As Boolean)
        _rect = r
        _invalidateAll = invalidateEverything
    End Sub

    Public ReadOnly Property Rectangle() As Rectangle
        Get
            Return _rect
        End Get
    End Property

    Public ReadOnly Property InvalidateAll() As Boolean
        Get
            Return _invalidateAll
        End Get
    End Property
End Class
