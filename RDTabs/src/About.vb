''' <summary>
''' Shows an about window. The constructor fills the title and a details label from the RDP control
''' version and tab counts the caller passes in. The Load handler adds the product version, and two
''' link labels open web pages in the default browser.
''' </summary>
Public Class About

    Public Sub New(ByVal ver As String, ByVal tabsCached As Integer, ByVal tabsOpen As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LabelTitle.Text = "RD Tabs" & IIf(My.Application.CompiledPlatform = My.MyApplication.PlatformTypes.x64, " 64", "")
        LabelRDPVersion.Text = "Using RDP Control: " & ver & vbNewLine & _
                               "Compiled CPU Platform: " & IIf(My.Application.CompiledPlatform = My.MyApplication.PlatformTypes.x64, "x64", "x86") & vbNewLine & _
                               "Open Tabs: " & tabsOpen & vbNewLine & _
                               "Cached Tabs: " & tabsCached
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Process.Start hands the URL to the shell's default handler, and any failure is shown in
        ' a message box instead of propagating.
        Try
            System.Diagnostics.Process.Start("http://www.example-software.example/tech/tools/")
        Catch ex As Exception
            MessageBox.Show("Unable to open website: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LabelVersion.Text = "Version " & (New System.Version(Application.ProductVersion)).ToString(3)
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Try
            System.Diagnostics.Process.Start("http://www.microsoft.com/windowsserver2003/techinfo/overview/tsremoteadmin.mspx")
        Catch ex As Exception
            MessageBox.Show("Unable to open website: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

End Class
