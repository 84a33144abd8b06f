''' <summary>
''' Redirection of messages is beginning to look interesting to attempt to make
''' this program as command line compatible as possible.  This class shows messages
''' either on forms (if called on a form) or to the console (if running in batch).
''' </summary>
''' <remarks></remarks>
Public Class MessageShow

#Region "Properties"

    Public Enum InvokedFrom
        Forms
        CommandLine
    End Enum

    ''' <summary>
    ''' Defaults to Forms, so messages go to dialog boxes unless CommandLine is set.
    ''' </summary>
    Private _invokedHow As InvokedFrom = InvokedFrom.Forms
    Public Property InvokedHow() As InvokedFrom
        Get
            Return Me._invokedHow
        End Get
        Set(ByVal value As InvokedFrom)
            Me._invokedHow = value
        End Set
    End Property

#End Region

#Region "Init"

    Public Sub New(Optional ByVal newInvokedHow As InvokedFrom = InvokedFrom.Forms)
        Me._invokedHow = newInvokedHow
    End Sub

#End Region

#Region "Display Functions"

    ''' <summary>
    ''' Quick function that takes the same parameters as MessageBox.
    ''' </summary>
    ''' <param name="text"></param>
    ''' <param name="caption"></param>
    ''' <param name="buttons"></param>
    ''' <param name="icon"></param>
    ''' <param name="defaultResponse">Unless you're expecting a value action back, it's unlikely that
    ''' you'd want to set this option to "Cancel" on two button "no-exit" type actions.</param>
    ''' <returns></returns>
    ''' <remarks>This function is used to take the calling functions desired caller actions and
    ''' use it in it's return value so, that the command line program behaves the same etc. as it would
    ''' in GUI mode if the user clicked those buttons.</remarks>
    Public Function Display(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, _
                            ByVal icon As MessageBoxIcon, _
                            Optional ByVal defaultResponse As Boolean = True) As System.Windows.Forms.DialogResult

        ' On the command line nothing waits for input: the question is printed and a fixed answer,
        ' picked by defaultResponse, is returned. The caption is not printed.
        If (Me.InvokedHow = InvokedFrom.CommandLine) Then

            ' quick if we are running from the command line
            Dim prefix As String = ""

            ' Information, Question and no icon get no prefix.
            If icon = MessageBoxIcon.Error OrElse icon = MessageBoxIcon.Stop Then
                prefix = "** Error ** "
            ElseIf icon = MessageBoxIcon.Warning OrElse icon = MessageBoxIcon.Exclamation Then
                prefix = "* Warning * "
            End If

            ' defaultResponse True answers Yes, Yes, Retry, OK and Ignore for the five button sets
            ' below; False answers No, Cancel, Cancel, Cancel and Abort. YesNoCancel never answers
            ' No here, and AbortRetryIgnore never answers Retry.
            If buttons = MessageBoxButtons.YesNo Then
                My.Application.ConsoleWriteLine(False)
                If (defaultResponse = True) Then
                    My.Application.ConsoleWriteLine(AutoLineBreakAt80(prefix + text + " [Yes/No] <- ""Yes"" is the response from the command line for this question." + vbNewLine), False)
                    Return System.Windows.Forms.DialogResult.Yes
                Else
                    My.Application.ConsoleWriteLine(AutoLineBreakAt80(prefix + text + " [Yes/No] <- ""No"" is the response from the command line for this question." + vbNewLine), False)
                    Return System.Windows.Forms.DialogResult.No
                End If

            ElseIf buttons = MessageBoxButtons.YesNoCancel Then
                My.Application.ConsoleWriteLine(False)
                If (defaultResponse = True) Then
                    My.Application.ConsoleWriteLine(AutoLineBreakAt80(prefix + text + " [Yes/No/Cancel] <- ""Yes"" is the response from the command line for this question." + vbNewLine), False)
                    Return System.Windows.Forms.DialogResult.Yes
                Else
                    My.Application.ConsoleWriteLine(AutoLineBreakAt80(prefix + text + " [Yes/No/Cancel] <- ""Cancel"" is the response from the command line for this question." + vbNewLine), False)
                    Return System.Windows.Forms.DialogResult.Cancel
                End If

            ElseIf buttons = MessageBoxButtons.RetryCancel Then
                My.Application.ConsoleWriteLine(False)
                If (defaultResponse = True) Then
                    My.Application.ConsoleWriteLine(AutoLineBreakAt80(prefix + text + " [Retry/Cancel] <- ""Retry"" is the response from the command line for this question." + vbNewLine), False)
                    Return System.Windows.Forms.DialogResult.Retry
                Else
                    My.Application.ConsoleWriteLine(AutoLineBreakAt80(prefix + text + " [Retry/Cancel] <- ""Cancel"" is the response from the command line for this question." + vbNewLine), False)
                    Return System.Windows.Forms.DialogResult.Cancel
                End If

            ElseIf buttons = MessageBoxButtons.OKCancel Then
                My.Application.ConsoleWriteLine(False)
                If (defaultResponse = True) Then
                    My.Application.ConsoleWriteLine(AutoLineBreakAt80(prefix + text + " [OK/Cancel] <- ""OK"" is the response from the command line for this question." + vbNewLine), False)
                    Return System.Windows.Forms.DialogResult.OK
                Else
                    My.Application.ConsoleWriteLine(AutoLineBreakAt80(prefix + text + " [OK/Cancel] <- ""Cancel"" is the response from the command line for this question." + vbNewLine), False)
                    Return System.Windows.Forms.DialogResult.Cancel
                End If

            ElseIf buttons = MessageBoxButtons.AbortRetryIgnore Then
                My.Application.ConsoleWriteLine(False)
                If (defaultResponse = True) Then
                    My.Application.ConsoleWriteLine(AutoLineBreakAt80(prefix + text + " [Abort/Retry/Ignore] <- ""Ignore"" is the response from the command line for this question." + vbNewLine), False)
                    Return System.Windows.Forms.DialogResult.Ignore
                Else
                    My.Application.ConsoleWriteLine(AutoLineBreakAt80(prefix + text + " [Abort/Retry/Ignore] <- ""Abort"" is the response from the command line for this question." + vbNewLine), False)
                    Return System.Windows.Forms.DialogResult.Abort
                End If

            Else
                ' OK alone and any other button set are printed without a button list and always
                ' answer OK.
                My.Application.ConsoleWriteLine(AutoLineBreakAt80(prefix + text), False)
                Return System.Windows.Forms.DialogResult.OK
            End If

        Else
            ' otherwise, we are running as either a windows application, or incase we are somehow 
            ' connected to the command line, we will die.
            Return MessageBox.Show(text, caption, buttons, icon)

        End If
    End Function


#End Region

#Region "Supporting Functions"

    ''' <summary>
    ''' This function breaks strings at space, tab or line break characters.  If the text
    ''' has to be broken then the break will occur at the last space/tabl before the end of the line.
    ''' </summary>
    ''' <param name="text">passed string</param>
    ''' <returns>string converted.</returns>
    ''' <remarks>logic added to determine if the text contains a line break as well.</remarks>
    Private Function AutoLineBreakAt80(ByVal text As String) As String

        ' Text under 80 characters comes back unchanged. Longer text is split at the last space,
        ' tab or line break before column 80; each later line is prefixed with vbNewLine, and the
        ' result can itself start with one.
        If (text.Length < 80) Then Return text

        Dim firstLine As Boolean = True
        Dim CurStat As Integer
        Dim LastStat As Integer
        Dim result As String = ""

        Dim nextStopAt() As Char = {" "c, vbTab, vbCr, vbLf}

        LastStat = 0
        CurStat = 0
        ' CurStat is the separator just found and LastStat the one before it, both as offsets into
        ' the still unsplit remainder of text.
        CurStat = text.IndexOfAny(nextStopAt, CurStat)

        While (CurStat > -1)
            If (CurStat >= 80) Then
                ' Break at the previous separator so the line stays under 80 characters; the
                ' remainder then restarts at offset 0.
                If (LastStat > 0) Then
                    If firstLine Then
                        result += text.Substring(0, LastStat).TrimEnd(New Char() {})
                        firstLine = False
                    Else
                        result += vbNewLine + text.Substring(0, LastStat).Trim()
                    End If
                    ' Added .TrimStart()
                    text = text.Substring(LastStat).TrimStart(New Char() {})
                    CurStat = 0
                Else
                    ' No separator before column 80, so the line is cut hard at 79 characters.
                    result += vbNewLine + text.Substring(0, 79).Trim()
                    text = text.Substring(79).Trim()
                    CurStat = 0
                End If
            End If
            LastStat = CurStat

            Try
                ' Find the next text that isn't spaces/tabs only
                CurStat = text.IndexOfAny(nextStopAt, CurStat + 1)
                ' test for vbNewLine only in one character indexing
                If (CurStat > -1 AndAlso CurStat < 80 AndAlso text(CurStat) = CChar(vbCr)) Then
                    result += vbNewLine + text.Substring(0, CurStat).Trim()
                    text = text.Substring(CurStat + 1)
                    CurStat = 0
                End If
            Catch
                ' IndexOfAny throws once the start index passes the end of the shortened text;
                ' that ends the scan and the rest goes to the loop below.
                CurStat = -1
            End Try

        End While

        ' Add the rest of the string
        While (text.Length > 0)

            ' Whatever is left is cut into 79-character lines. Example: 200 characters with no
            ' separators skip the scan and become lines of 79, 79 and 42, each preceded by
            ' vbNewLine.
            If (text.Length > 80) Then
                result += vbNewLine + text.Substring(0, 79).Trim()
                text = text.Substring(79).Trim()
            Else
                result += vbNewLine + text.Trim()
                text = ""
            End If

        End While

        Return result


    End Function

#End Region

End Class
