''' <summary>
''' TabWidth Form.
''' </summary>
''' <remarks>Allows the user to set the fixed view width of the tabs, when ViewMode is set to fixed.</remarks>
Public Class TabWidth

    ''' <summary>
    ''' NumericUpDownWidth starts at its minimum of 25. Any width passed in must stay within 25 to
    ''' 300, because Value throws ArgumentOutOfRangeException outside that range.
    ''' </summary>
    Public Sub New()
        ' The InitializeComponent() call is required for Windows Forms designer support.
        InitializeComponent()
    End Sub

    ''' <summary>Initializes a new instance of the <see cref="TabWidth" /> class.</summary>
    ''' <param name="curWidth">The current tab width.</param>
    ''' <remarks>Will set the Value property of the <see cref="NumericUpDownWidth" /> control to <paramref name="curWidth" />.</remarks>
    Public Sub New(ByVal curWidth As Integer)
        ' The InitializeComponent() call is required for Windows Forms designer support.
        Me.New()
        ' Set current tab width
        Me.NumericUpDownWidth.Value = curWidth
    End Sub

    ''' <summary>
    ''' AcceptButton routes Enter here, and the caller reads OK from ShowDialog to apply the width.
    ''' </summary>
    Private Sub ButtonSet_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSet.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape also lands here through CancelButton.
    ''' </summary>
    Private Sub ButtonCancel_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
