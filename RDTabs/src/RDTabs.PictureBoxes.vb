' Gives the full-screen title-bar picture boxes their button behaviour. Each box swaps its image
' on mouse events: the light image on hover, the dark image while pressed, and the plain image on
' release or leave. Clicks close the form, minimize it, hide the menu panel, or fetch the update
' in a background browser. The handlers share no state beyond the form's controls and the update
' URL field, so they can fire in any order.
Imports RDTabs.DataTypeConverter
Imports RDTabs.GlobalStuff
Imports System.Net.Mail


Partial Public Class RDTabs
    Inherits System.Windows.Forms.Form

#Region "AutoClipboard"

#End Region

#Region "PictureBox FullScreen"

    ''' <summary>
    ''' Leaving the box resets it to the plain image. This undoes a dark pressed image if the
    ''' pointer is dragged off before the button is released.
    ''' </summary>
    Private Sub PictureBoxFullScreen_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxFullScreen.MouseLeave
        PictureBoxFullScreen.Image = My.Resources.ToggleFullScreen
    End Sub

    Private Sub PictureBoxFullScreen_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFullScreen.MouseDown
        PictureBoxFullScreen.Image = My.Resources.ToggleFullScreen_dark
    End Sub

    ''' <summary>
    ''' Release restores the plain image directly, not a hover image, even if the pointer is still
    ''' over the box.
    ''' </summary>
    Private Sub PictureBoxFullScreen_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFullScreen.MouseUp
        PictureBoxFullScreen.Image = My.Resources.ToggleFullScreen
    End Sub

#End Region

#Region "PictureBox FSExitRDTabs"

    Private Sub PictureBoxFSExitRDTabs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxFSExitRDTabs.Click
        ' Close goes through the form's normal closing sequence, so the FormClosing and FormClosed
        ' handlers still run.
        Me.Close()
    End Sub

    Private Sub PictureBoxFSExitRDTabs_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxFSExitRDTabs.MouseEnter
        PictureBoxFSExitRDTabs.Image = My.Resources.FS_Exit_light
    End Sub

    Private Sub PictureBoxExitRDTabs_MouseLeave(sender As System.Object, e As System.EventArgs) Handles PictureBoxFSExitRDTabs.MouseLeave
        PictureBoxFSExitRDTabs.Image = My.Resources.FS_Exit
    End Sub

    Private Sub PictureBoxExitRDTabs_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSExitRDTabs.MouseDown
        ' The dark image marks the pressed state. MouseUp or MouseLeave replaces it, whichever
        ' comes first.
        Me.PictureBoxFSExitRDTabs.Image = My.Resources.FS_Exit_dark
    End Sub

    Private Sub PictureBoxExitRDTabs_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSExitRDTabs.MouseUp
        ' Release sets the plain image rather than the light one. After a press and release
        ' without moving away, the box stays plain until the pointer leaves and re-enters.
        PictureBoxFSExitRDTabs.Image = My.Resources.FS_Exit
    End Sub

#End Region

#Region "PictureBox FSMinimize"

    Private Sub PictureBoxFSMinimize_Click(sender As System.Object, e As System.EventArgs) Handles PictureBoxFSMinimize.Click
        ' Only the window state changes. Borders, size and the menu panel stay as they were, so
        ' restoring the window brings back the same full-screen layout.
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub PictureBoxFSMinimize_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxFSMinimize.MouseEnter
        PictureBoxFSMinimize.Image = My.Resources.FS_Minimize_light
    End Sub

    Private Sub PictureBoxFSMinimize_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxFSMinimize.MouseLeave
        PictureBoxFSMinimize.Image = My.Resources.FS_Minimize
    End Sub

    Private Sub PictureBoxFSMinimize_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSMinimize.MouseDown
        PictureBoxFSMinimize.Image = My.Resources.FS_Minimize_dark
    End Sub

    Private Sub PictureBoxFSMinimize_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSMinimize.MouseUp
        PictureBoxFSMinimize.Image = My.Resources.FS_Minimize
    End Sub

#End Region

#Region "PictureBox FSHideMenuBar"

    Private Sub PictureBoxFSHideMenuBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxFSHideMenuBar.Click
        ' Disabling the panel before hiding it stops its child controls from taking input or focus
        ' while hidden. Nothing in this file shows the panel again.
        PanelMenu.Enabled = False
        PanelMenu.Visible = False
    End Sub

    Private Sub PictureBoxFSHideMenuBar_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxFSHideMenuBar.MouseEnter
        PictureBoxFSHideMenuBar.Image = My.Resources.FS_Collapse_light
    End Sub

    Private Sub PictureBoxFSHideMenuBar_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxFSHideMenuBar.MouseLeave
        PictureBoxFSHideMenuBar.Image = My.Resources.FS_Collapse
    End Sub

    Private Sub PictureBoxFSHideMenuBar_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSHideMenuBar.MouseDown
        PictureBoxFSHideMenuBar.Image = My.Resources.FS_Collapse_dark
    End Sub

    Private Sub PictureBoxFSHideMenuBar_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSHideMenuBar.MouseUp
        PictureBoxFSHideMenuBar.Image = My.Resources.FS_Collapse
    End Sub

#End Region

#Region "PictureBoxUpdate"

    Private Sub PictureBoxUpdate_Click(sender As System.Object, e As System.EventArgs) Handles PictureBoxUpdate.Click
        ' A Static local is created on the first click and kept for the life of this form
        ' instance. Each later click reuses the same browser and navigates it again.
        Static autoCheckDownload As New Windows.Forms.WebBrowser
        ' Scrip-Download the newest update
        autoCheckDownload.Navigate(_autoCheckDownloadURL)
    End Sub


    Private Sub PictureBoxUpdate_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxUpdate.MouseEnter
        PictureBoxUpdate.Image = My.Resources.Update_light
    End Sub

    Private Sub PictureBoxUpdate_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxUpdate.MouseLeave
        PictureBoxUpdate.Image = My.Resources.Update
    End Sub

    Private Sub PictureBoxUpdate_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxUpdate.MouseDown
        PictureBoxUpdate.Image = My.Resources.Update_dark
    End Sub

    ''' <summary>
    ''' Release restores the plain image, matching the other boxes' pressed-state handling.
    ''' </summary>
    Private Sub PictureBoxUpdate_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxUpdate.MouseUp
        PictureBoxUpdate.Image = My.Resources.Update
    End Sub

    ' Make EnableAndVisibleUpdateButton thread-safe.... :)
    Private Delegate Sub EnableAndVisibleUpdateButtonDelegate()

#End Region

End Class
