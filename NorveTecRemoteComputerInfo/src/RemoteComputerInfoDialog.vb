Imports rdinfoapi

''' <summary>
''' Tools > Remote Computer Information: lists the sessions of a terminal server and sends a message to,
''' disconnects or logs off the selected one. Every RDInfo failure is shown in a message box and the dialog
''' stays usable.
''' </summary>
Public Class RemoteComputerInfoDialog
    Inherits Form

    Friend WithEvents TextBoxComputer As New TextBox With {.Name = "TextBoxComputer", .Width = 200, .Text = Environment.MachineName}
    Friend WithEvents ButtonQuery As New Button With {.Name = "ButtonQuery", .Text = "&Query"}
    Friend WithEvents ListViewSessions As New ListView With {.Name = "ListViewSessions", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}
    Friend TextBoxTitle As New TextBox With {.Width = 120}
    Friend TextBoxMessage As New TextBox With {.Width = 240}
    Friend WithEvents ButtonSend As New Button With {.Text = "&Send"}
    Friend WithEvents ButtonDisconnect As New Button With {.Text = "&Disconnect"}
    Friend WithEvents ButtonLogoff As New Button With {.Name = "ButtonLogoff", .Text = "&Log Off"}
    Friend ButtonClose As New Button With {.Text = "&Close", .DialogResult = DialogResult.Cancel}
    Friend LabelStatus As New Label With {.Dock = DockStyle.Bottom, .Height = 20}

    ' The open server; replaced by each query and disposed when the dialog closes.
    Dim _info As RDInfo = Nothing

    Public Sub New()
        Dim top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        Dim bottom As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
        Me.Text = "Remote Computer Information"
        Me.ClientSize = New Size(760, 380)
        Me.StartPosition = FormStartPosition.CenterScreen
        For Each c As String In New String() {"ID", "Session", "State", "User", "Domain", "Client", "Logon Time", "Idle Time"}
            ListViewSessions.Columns.Add(c, 90)
        Next
        top.Controls.AddRange(New Control() {New Label With {.Text = "Computer:", .AutoSize = True, .Anchor = AnchorStyles.Left}, TextBoxComputer, ButtonQuery})
        bottom.Controls.AddRange(New Control() {New Label With {.Text = "Title:", .AutoSize = True, .Anchor = AnchorStyles.Left}, TextBoxTitle, New Label With {.Text = "Message:", .AutoSize = True, .Anchor = AnchorStyles.Left}, TextBoxMessage, ButtonSend, ButtonDisconnect, ButtonLogoff, ButtonClose})
        ' The fill control goes first, so the docked panels take their space before it.
        Me.Controls.AddRange(New Control() {ListViewSessions, top, bottom, LabelStatus})
        Me.AcceptButton = ButtonQuery
        Me.CancelButton = ButtonClose
    End Sub

    Private Sub ButtonQuery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonQuery.Click
        If _info IsNot Nothing Then _info.Dispose()
        _info = Nothing
        ListViewSessions.Items.Clear()
        Try
            _info = New RDInfo(TextBoxComputer.Text.Trim)
        Catch ex As Exception
            ShowError(ex)
            Return
        End Try
        ListSessions()
    End Sub

    Private Sub ListSessions()
        ListViewSessions.Items.Clear()
        Try
            _info.QueryServer()
        Catch ex As Exception
            ShowError(ex)
            Return
        End Try
        ' Sessions is Nothing, not an empty array, when the server has none.
        If _info.Sessions Is Nothing Then
            LabelStatus.Text = "No sessions."
            Return
        End If
        For Each s As RDInfo.SessionInformation In _info.Sessions
            ' RDInfo leaves LogonTime at MinValue and IdleTime at Zero when the server gives no times.
            Dim known As Boolean = s.LogonTime <> DateTime.MinValue
            Dim item As ListViewItem = ListViewSessions.Items.Add(s.SessionID.ToString)
            item.SubItems.AddRange(New String() {s.SessionName, s.State, s.User, s.Domain, s.ClientName, If(known, s.LogonTime.ToString, ""), If(known, TimeSpan.FromSeconds(Math.Floor(s.IdleTime.TotalSeconds)).ToString, "")})
            item.Tag = s.SessionID
        Next
        LabelStatus.Text = _info.Sessions.Length & " session(s) on " & TextBoxComputer.Text.Trim
    End Sub

    ''' <summary>
    ''' Runs action on the open server and the selected session, then lists the sessions again.
    ''' </summary>
    Private Sub ActOnSelected(ByVal action As Action(Of RDInfo, Integer))
        If _info Is Nothing OrElse ListViewSessions.SelectedItems.Count = 0 Then Return
        Try
            action(_info, CInt(ListViewSessions.SelectedItems(0).Tag))
        Catch ex As Exception
            ShowError(ex)
        End Try
        ListSessions()
    End Sub

    Private Sub ButtonSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonSend.Click
        ActOnSelected(Sub(info, id) info.SendMessage(id, TextBoxTitle.Text, TextBoxMessage.Text))
    End Sub

    Private Sub ButtonDisconnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonDisconnect.Click
        ActOnSelected(Sub(info, id) info.DisconnectSession(id))
    End Sub

    Private Sub ButtonLogoff_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonLogoff.Click
        ActOnSelected(Sub(info, id) info.LogoffSession(id))
    End Sub

    Private Sub ShowError(ByVal ex As Exception)
        LabelStatus.Text = ex.Message
        MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub RemoteComputerInfoDialog_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If _info IsNot Nothing Then _info.Dispose()
        _info = Nothing
    End Sub

End Class
