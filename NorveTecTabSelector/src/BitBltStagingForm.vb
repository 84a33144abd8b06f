''' <summary>
''' Borderless form kept off-screen, on which a page is placed so it paints at full size for its thumbnail.
''' </summary>
Public Class BitBltStagingForm
    Inherits Form

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(-9999, -9999)
    End Sub

    ' Show must not take the activation from the main form, which would run its deactivation and focus code.
    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

End Class
