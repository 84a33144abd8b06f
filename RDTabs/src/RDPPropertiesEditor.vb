''' <summary>
''' Dialog for editing RDP connection properties in one of three modes: a single favorite, the
''' default connection, or several selected favorites at once. The constructor builds a working copy
''' of the supplied properties and a mask object whose non-Nothing values mark the properties the
''' editor may change. It then narrows that mask and adjusts the layout for the chosen mode. In
''' multi mode, every tree checkbox change rebuilds the mask by reflection, and the embedded editor
''' disables the choices the mask excludes. Save stores OK in _dlgResult, which OnClosing copies
''' into DialogResult; the caller then reads Properties(), which applies the editor's values through
''' the mask.
''' </summary>
Public Class RDPPropertiesEditor
    ''' <summary>
    ''' Starts as Cancel, so any close other than a confirmed Save reports Cancel through OnClosing,
    ''' including the cancel button and the title-bar close.
    ''' </summary>
    Dim _dlgResult As DialogResult = Windows.Forms.DialogResult.Cancel

    Dim _defaultConnection As Boolean = False
    Dim _oldProperties As RDPProp.RDPConnectionProperties = Nothing
    ''' <summary>
    ''' A property holding a value here may be written by GetProperties; a property set to Nothing
    ''' is left untouched.
    ''' </summary>
    Dim _propertiesMask As RDPProp.RDPConnectionProperties = Nothing
    Dim _multiMode As Boolean = False

    Public Sub New(ByVal oldProps As RDPProp.RDPConnectionProperties, Optional ByVal isDefaultConnection As Boolean = False, Optional ByVal useMultiMode As Boolean = False)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Begins with a mask that allows every property; the mode branches below narrow it.
        _propertiesMask = New RDPProp.RDPConnectionProperties
        _propertiesMask.SetValuesToNONNullForMasking()
        _propertiesMask.UseAutoFavoriteNamingForEmptyFavoriteNames = False

        Me._multiMode = useMultiMode

        Me.RdpControlPropertyEditor1.InlineAutoComplete = My.Settings.InlineAutocomplete

        ' Single mode collapses the tree panel and sizes the form to its contents, for example the
        ' label width plus 30 pixels.
        If Me._multiMode = False Then 'singular (one favorite) mode
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            Me.SplitContainer1.BorderStyle = Windows.Forms.BorderStyle.None
            Me.StatusStrip1.Visible = False
            Me.SplitContainer1.Panel1Collapsed = True
            Me.MinimumSize = New System.Drawing.Size(0, 0)
            Me.Width = Me.LabelTop.Width + 30
            Me.Height = Me.LabelTop.Height + Me.RdpControlPropertyEditor1.Height + 50
            Me.RdpControlPropertyEditor1.OverrideTSGatewayCheckingBehavior = False
        Else
            Me.RdpControlPropertyEditor1.OverrideTSGatewayCheckingBehavior = True
        End If

        ' A new object is built from oldProps, or a default one when none is given, so later code
        ' never sees Nothing in _oldProperties.
        If oldProps IsNot Nothing Then
            _oldProperties = New RDPProp.RDPConnectionProperties(oldProps)
        Else
            _oldProperties = New RDPProp.RDPConnectionProperties()
        End If
        _defaultConnection = isDefaultConnection

        ' When policy or the user setting disables saved passwords, both password fields leave the
        ' mask and are blanked on the working copy. The editor therefore starts empty and cannot
        ' write either password.
        If NorveTec.RemoteDesktopPolicyCheck.DisablePasswordSaving() OrElse My.Settings.SavePasswords = False Then
            _propertiesMask.PasswordMask = False
            _propertiesMask.TSGatewayPasswordMask = False
            _oldProperties.SetPassword("")
            _oldProperties.SetTSGatewayPassword("")
        End If


        ' The MRU list is loaded once and then frozen, so the editor does not change it while this
        ' dialog is open.
        Me.RdpControlPropertyEditor1.UpdateMRU(My.Settings.MRUServers.MRUList)
        Me.RdpControlPropertyEditor1.DisableMRUUpdating = True

        ' For the default connection, server and favorite names are excluded from the mask and
        ' blanked, so those fields are neither shown nor written.
        If _defaultConnection = True Then
            Me.LabelTop.Text = "Default Connection Properties"
            Me.LinkLabelPathToFavorite.Enabled = False
            Me.LinkLabelPathToFavorite.Visible = False

            _propertiesMask.ServerName = Nothing
            _propertiesMask.FavoriteName = Nothing
            _oldProperties.ServerName = ""
            _oldProperties.FavoriteName = ""

        ElseIf useMultiMode = True Then
            Me.LinkLabelPathToFavorite.Enabled = False
            Me.LinkLabelPathToFavorite.Visible = False

            Me.LabelTop.Text = "Editing Multiple Selected Favorites"
            ' Derives the mask from the tree's initial check states. This replaces the all-allowed
            ' mask built above, because SetPropertyMaskFromSelections resets every property first.
            SetPropertyMaskFromSelections()

            'mask out favorite name for multi-favorite operations (can't set multiple values at once)
            Me.PropertiesMask.FavoriteName = Nothing


            ' The password nodes are disabled and greyed out, so they can never reach the Checked
            ' state and re-enable the password in the mask.
            If My.Settings.SavePasswords = False OrElse NorveTec.RemoteDesktopPolicyCheck.DisablePasswordSaving() Then
                Me.PropertiesMask.PasswordMask = False 'don't mask the password, as it isn't saved!
                For Each currNode As System.Windows.Forms.TreeNode In Me.OneDimensionalTreeViewNodesList
                    If currNode.Name = "PasswordMask" Then 'No password set
                        Me.TreeView1.SetTristate(currNode, TriStateTreeView.TriState.Disabled)
                        currNode.ForeColor = Drawing.SystemColors.GrayText
                    ElseIf currNode.Name = "TSGatewayPasswordMask" Then
                        Me.TreeView1.SetTristate(currNode, TriStateTreeView.TriState.Disabled)
                        currNode.ForeColor = Drawing.SystemColors.GrayText
                    End If
                Next
            End If

            ' Greys out the FavoriteName node so it cannot be checked; Exit For stops at the first
            ' node with that name.
            For Each currNode As System.Windows.Forms.TreeNode In Me.OneDimensionalTreeViewNodesList
                If currNode.Name = "FavoriteName" Then
                    Me.TreeView1.SetTristate(currNode, TriStateTreeView.TriState.Disabled)
                    currNode.ForeColor = Drawing.SystemColors.GrayText
                    Exit For
                End If
            Next

        Else
            ' Single-favorite mode makes the form 30 pixels taller and moves the label and editor
            ' up 15 pixels and the link up 10 pixels.
            Me.LabelTop.Text = "Properties of """ & _oldProperties.FavoriteName & """"
            Me.Height = Me.Height + 30

            Me.LabelTop.Top = Me.LabelTop.Top - 15

            Me.RdpControlPropertyEditor1.Top = Me.RdpControlPropertyEditor1.Top - 15
            Me.LinkLabelPathToFavorite.Top = Me.LinkLabelPathToFavorite.Top - 10
        End If

        ' Runs only after the mask and working copy are final, so the editor shows the blanked
        ' passwords or names.
        Me.RdpControlPropertyEditor1.SetProperties(_oldProperties)

        If My.Settings.SavePasswords = False OrElse NorveTec.RemoteDesktopPolicyCheck.DisablePasswordSaving() Then
            Me.RdpControlPropertyEditor1.PasswordSavingIsDisabledNotification()
        End If
    End Sub

    Public Sub RDPPropertiesEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Applies the mask built in the constructor to the editor's controls once the form loads.
        Me.RdpControlPropertyEditor1.DisableAvailableUIChoicesFromPropertiesMask(_propertiesMask)

        ' Assumes the tree has at least one root node; Nodes(0) throws otherwise.
        If Me._multiMode Then
            'Expand top connection properties folder so items are visible.
            Me.TreeView1.Nodes(0).Expand()
        End If
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' DialogResult is assigned after the base handler, so ShowDialog returns whatever
        ' _dlgResult holds at close time.
        MyBase.OnClosing(e)
        Me.DialogResult = _dlgResult
    End Sub

    Public Sub RDPControlPropertyEditor1_CancelButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles RdpControlPropertyEditor1.CancelButtonClicked
        Me.Close()
    End Sub

    Public Sub RDPControlPropertyEditor1_SaveButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles RdpControlPropertyEditor1.SaveButtonClicked
        ' Asks for confirmation only in multi mode with a populated tree. Answering No returns
        ' early, leaving the dialog open and _dlgResult at Cancel.
        If Me._multiMode = True AndAlso Me.OneDimensionalTreeViewNodesList.Length > 0 Then
            If MessageBox.Show("Are you sure you want to change the selected properties on all favorites selected for this batch editing?", "Editing multiple selected properties", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Return
            End If
        End If

        _dlgResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each check change rebuilds the whole mask and reapplies it to the editor, so the UI always
    ''' matches the current checkboxes.
    ''' </summary>
    Public Sub TreeView1_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCheck
        SetPropertyMaskFromSelections()
        Me.RdpControlPropertyEditor1.DisableAvailableUIChoicesFromPropertiesMask(_propertiesMask)
    End Sub

    Public Sub SetTitle(ByVal title As String)
        Me.LabelTop.Text = title
    End Sub

    Public Sub SetPropertyMaskFromSelections()
        ' Lists the public properties once per rebuild; tree nodes are matched to them by name.
        Dim arProps() As System.Reflection.PropertyInfo = GetType(RDPProp.RDPConnectionProperties).GetProperties

        'Multi Selection mode
        'Set checked fields to valid data (these properties will be used)
        Dim oneD() As TreeNode = Me.OneDimensionalTreeViewNodesList

        ' Clears every property to Nothing first, so only nodes that are checked now enable
        ' anything and earlier selections cannot linger.
        Me._propertiesMask.SetValuesToNullForMasking()

        ' Only the fully Checked tristate counts; partially checked or disabled nodes leave their
        ' properties masked out.
        For Each currNode As System.Windows.Forms.TreeNode In oneD
            'Set property check mask to the appropriate type
            If Me.TreeView1.GetTristate(currNode) = TriStateTreeView.TriState.Checked Then

                'MULTI_ScreenSize, MULTI_ResourceDrives, MULTI_ResourceDevices, MULTI_Shell
                If currNode.Name = "MULTI_ScreenSize" Then
                    'These properties won't be detected in the loop below - handle individually.
                    Me._propertiesMask.DesktopDisplayMode = RDPProp.Enums.DisplayMode.ResolutionLimited 'physical size
                    Me._propertiesMask.DesktopWidth = 200 'size
                    Me._propertiesMask.DesktopHeight = 200 'size
                ElseIf currNode.Name = "MULTI_ResourceDrives" Then
                    'These properties won't be detected in the loop below - handle individually.
                    Me._propertiesMask.ResourceDrives = True 'toggle bool
                    Me._propertiesMask.ResourceDrivesList = "A" 'string value used as property mask to allow setting of individual drives.
                ElseIf currNode.Name = "MULTI_ResourceDevices" Then
                    'These properties won't be detected in the loop below - handle individually.
                    Me._propertiesMask.ResourceDevices = True 'toggle bool
                    ' An empty collection is enough here; the mask only needs a non-Nothing value.
                    Me._propertiesMask.ResourceDevicesList = New Specialized.StringCollection 'used as property mask only
                ElseIf currNode.Name = "MULTI_Shell" Then
                    'These properties won't be detected in the loop below - handle individually.
                    Me._propertiesMask.StartProgramAfterLogon = True 'toggle bool
                    Me._propertiesMask.StartProgramPath = "A" 'string value used as property mask to allow setting of values.
                    Me._propertiesMask.StartProgramWorkingFolder = "A" 'string value used as property mask to allow setting of values.
                Else
                    ' Nodes whose Name matches no property, such as folder nodes, set nothing and
                    ' pass through silently.
                    Dim prop As System.Reflection.PropertyInfo

                    For Each prop In arProps
                        If prop.Name = currNode.Name Then
                            ' Each supported type gets an arbitrary non-Nothing value of the right
                            ' type, because SetValue needs a value the property can accept.
                            If prop.PropertyType Is GetType(String) Then
                                prop.SetValue(Me._propertiesMask, "A", Nothing) 'string value used as property mask to allow setting of values.
                            ElseIf prop.PropertyType Is GetType(Boolean) Then
                                prop.SetValue(Me._propertiesMask, True, Nothing)
                            ElseIf prop.PropertyType Is GetType(Integer) Then
                                prop.SetValue(Me._propertiesMask, 1, Nothing) 'arbitrary value used as property mask
                            ElseIf prop.PropertyType Is GetType(UInteger) Then
                                prop.SetValue(Me._propertiesMask, 1UI, Nothing) 'arbitrary value used as property mask
                            ElseIf prop.PropertyType Is GetType(RDPProp.Enums.RDPColorDepth) Then
                                prop.SetValue(Me._propertiesMask, RDPProp.Enums.RDPColorDepth.Depth8Bit, Nothing) 'arbitrary value used as property mask
                            ElseIf prop.PropertyType Is GetType(RDPProp.Enums.RDPAudioRedirection) Then
                                prop.SetValue(Me._propertiesMask, RDPProp.Enums.RDPAudioRedirection.DontPlay, Nothing) 'arbitrary value used as property mask
                            ElseIf prop.PropertyType Is GetType(RDPProp.Enums.RDPKeyboardHookMode) Then
                                prop.SetValue(Me._propertiesMask, RDPProp.Enums.RDPKeyboardHookMode.OnlyWhenFullScreen, Nothing) 'arbitrary value used as property mask
                            ElseIf prop.PropertyType Is GetType(RDPProp.Enums.RDPAuthLevel) Then
                                prop.SetValue(Me._propertiesMask, RDPProp.Enums.RDPAuthLevel.ConnectIfAuthFails, Nothing) 'arbitrary value used as property mask
                            ElseIf prop.PropertyType Is GetType(RDPProp.Enums.TSGatewayLogonMethod) Then
                                prop.SetValue(Me._propertiesMask, RDPProp.Enums.TSGatewayLogonMethod.SmartCard, Nothing) 'arbitrary value used as property mask
                            Else
                                'throw an error since we should never get here.
                                Throw New Exception("Property Mask Selection (reflection) not found! Internal RD Tabs error.  Detail: [" & prop.PropertyType.ToString & "] for property [" & prop.Name & "] not found.")
                            End If
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilt on every access as a pre-order list of the first root node and all its descendants.
    ''' Nodes under any other root node are not included.
    ''' </summary>
    Public ReadOnly Property OneDimensionalTreeViewNodesList() As TreeNode()
        Get
            Dim l As New List(Of TreeNode)
            l = RecurseSubNodes(Me.TreeView1.Nodes(0), l)
            Return l.ToArray()
        End Get
    End Property

    'Recursion: used to get the 1D "all items" list.
    Private Function RecurseSubNodes(ByVal n As TreeNode, ByVal l As List(Of TreeNode)) As List(Of TreeNode)
        ' A Nothing node adds nothing and returns the list unchanged, which ends the recursion.
        If n IsNot Nothing Then
            l.Add(n)

            Dim currentSubNode As TreeNode
            ' Each child's result is assigned back to l, although it is the same list instance, so
            ' nodes keep depth-first order.
            For Each currentSubNode In n.Nodes
                l = RecurseSubNodes(currentSubNode, l)
            Next
        End If

        Return l
    End Function

    ''' <summary>
    ''' With no argument, the result is built on a new copy of the dialog's working properties.
    ''' Passing original, for example each favorite in a batch, makes a new object from it instead.
    ''' The editor then overwrites only the properties the mask allows.
    ''' </summary>
    Public Function Properties(Optional ByVal original As RDPProp.RDPConnectionProperties = Nothing) As RDPProp.RDPConnectionProperties
        Dim props As RDPProp.RDPConnectionProperties

        If original Is Nothing Then
            props = New RDPProp.RDPConnectionProperties(_oldProperties)
        Else
            props = New RDPProp.RDPConnectionProperties(original)
        End If

        Return Me.RdpControlPropertyEditor1.GetProperties(props, Me.PropertiesMask)
    End Function

    Public ReadOnly Property PropertiesMask() As RDPProp.RDPConnectionProperties
        Get
            Return _propertiesMask
        End Get
    End Property

    Private Sub LinkLabelPathToFavorite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelPathToFavorite.LinkClicked
        ' Opens a modal window that shows the favorite's folder path, taken from its encoded path.
        Dim w As New ShowFavoriteFolderPath(_oldProperties.EncodedFavoriteFolderPath)
        w.ShowDialog()
    End Sub
End Class
