Imports RDTabs

''' <summary>
''' Checks a start on the shared settings: one tab opens, an error-report GUID, a default connection
''' and a computer hash of 44 characters are created, and a user.config file is written somewhere
''' under HOME.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartCreatesTheSettingsAndOneNewTab()
        Using w As New MainWindow()
            Assert.Equal(1, w.Ui(Function() w.Form.NumberOfOpenTabs))
            Assert.NotEqual(Guid.Empty, RDTabs.My.MySettings.Default.ErrorReportGUID)
            Assert.NotNull(RDTabs.My.MySettings.Default.DefaultConnection)
            Assert.Equal(44, RDTabs.My.MySettings.Default.LastComputerHash.Length)
            Assert.NotEmpty(IO.Directory.GetFiles(Environment.GetEnvironmentVariable("HOME"), "user.config", IO.SearchOption.AllDirectories))
        End Using
    End Sub

End Class
