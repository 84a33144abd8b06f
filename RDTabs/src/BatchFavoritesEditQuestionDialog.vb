''' <summary>
''' Lets the user choose whether a batch favorites edit recurses, keeping the checked option in a
''' field that callers read through BatchMode after Continue closes the dialog with OK.
''' </summary>
Public Class BatchFavoritesEditQuestionDialog

    ''' <summary>
    ''' Defaults to NoRecursion, so BatchMode returns that if neither radio handler runs.
    ''' </summary>
    Private _batchMode As BatchModeEnum = BatchModeEnum.NoRecursion

    Public Enum BatchModeEnum
        NoRecursion
        Recursive
    End Enum

    Public ReadOnly Property BatchMode() As BatchModeEnum
        Get
            Return _batchMode
        End Get
    End Property

    Private Sub RadioButtonNoRecurse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonNoRecurse.CheckedChanged
        ' CheckedChanged fires for both the cleared and the newly set button, so only the checked
        ' one writes the mode.
        If RadioButtonNoRecurse.Checked Then
            _batchMode = BatchModeEnum.NoRecursion
        End If
    End Sub

    Private Sub RadioButtonYesRecurse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonYesRecurse.CheckedChanged
        If RadioButtonYesRecurse.Checked Then
            _batchMode = BatchModeEnum.Recursive
        End If
    End Sub

    Private Sub ButtonContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonContinue.Click
        ' Setting DialogResult lets a ShowDialog caller tell Continue apart from other ways of
        ' closing.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
