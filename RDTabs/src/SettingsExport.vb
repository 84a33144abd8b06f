' Writes the user-scoped application settings to an XML file that SettingsImport can read back.
' ExportDialog gets a file name from the user and passes it to ExportToFile with a Forms-mode
' MessageShow. ExportToFile saves the settings, then writes a root RDT_Settings element holding
' the application version, a tick timestamp, the computer name and the user name. Under it goes
' one child element per exported setting, with the setting's type name, a CDATA flag and its
' serialized value. Success and failure are reported through the MessageShow passed in, not thrown
' to the caller.
Imports System.Xml
Imports System.Windows.Forms
Imports System.IO


Public Class SettingsExport

    Public Shared Sub ExportDialog()

        Dim ExpDlg As New SaveFileDialog

        With ExpDlg
            .AddExtension = True
            .CheckPathExists = True
            .DefaultExt = ".rdtas"
            .Filter = "RD Tabs Application Settings|*.rdtas"
            .OverwritePrompt = True
            .SupportMultiDottedExtensions = True
            .Title = "Export RD Tabs Application Settings"
        End With

        Dim DlgResult As DialogResult = ExpDlg.ShowDialog()

        ' Only an OK result leads to an export, so cancelling the dialog writes nothing.
        If DlgResult = DialogResult.OK Then
            ExportToFile(ExpDlg.FileName, New MessageShow(MessageShow.InvokedFrom.Forms))
        End If

    End Sub

    Public Shared Sub ExportToFile(ByVal filepath As String, ByVal mb As MessageShow)

        ' Persists the in-memory settings, so the values read below match the stored ones and the
        ' Reload at the end returns to the same state.
        My.Settings.Save()

        Try

            ' FileMode.Create truncates any existing file of the same name before anything is
            ' written.
            Dim fs As New FileStream(filepath, FileMode.Create)
            Dim XmlStream As New XmlTextWriter(fs, System.Text.Encoding.UTF8)

            Try

                XmlStream.Formatting = Formatting.Indented
                XmlStream.Indentation = 1
                XmlStream.IndentChar = vbTab
                ' Single quotes and tab indentation only change the file's layout, because the
                ' XmlTextReader used on import accepts either quote character.
                XmlStream.QuoteChar = "'"

                XmlStream.WriteStartDocument()

                XmlStream.WriteStartElement("RDT_Settings")
                XmlStream.WriteAttributeString("Version", My.Application.Info.Version.ToString) 'RD Tabs version
                ' Stored as raw ticks, which SettingsImport turns back into a date with New
                ' Date(Long).
                XmlStream.WriteAttributeString("Timestamp", DateTime.Now.Ticks.ToString)    'Date/time
                XmlStream.WriteAttributeString("Computer", My.Computer.Name)    'Computer exported from
                XmlStream.WriteAttributeString("User", My.User.Name)    'User exported as

                Dim bExport As Boolean

                For Each psv As System.Configuration.SettingsPropertyValue In My.Settings.PropertyValues

                    bExport = False

                    ' Attributes is keyed by attribute type, so matching the key's name against
                    ' UserScopedSettingAttribute (trimmed and upper-cased) marks a user-scoped
                    ' setting; application-scoped settings leave bExport False and are skipped.
                    For Each d As DictionaryEntry In psv.Property.Attributes

                        If d.Key.ToString.Trim.ToUpper = GetType(System.Configuration.UserScopedSettingAttribute).ToString.Trim.ToUpper Then
                            bExport = True
                            Exit For
                        End If

                    Next

                    'Only export certain user-scoped settings
                    If psv.Name.Trim.ToUpper <> "FAVORITESCOLLECTION" AndAlso _
                        psv.Name.Trim.ToUpper <> "FAVORITESFOLDERS" AndAlso _
                        psv.Name.Trim.ToUpper <> "UPGRADEOLDSETTINGS" AndAlso _
                        psv.Name.Trim.ToUpper <> "WINDOWWIDTH" AndAlso _
                        psv.Name.Trim.ToUpper <> "WINDOWHEIGHT" AndAlso _
                        psv.Name.Trim.ToUpper <> "WINDOWX" AndAlso _
                        psv.Name.Trim.ToUpper <> "WINDOWY" AndAlso _
                        psv.Name.Trim.ToUpper <> "ERRORREPORTGUID" AndAlso _
                        psv.Name.Trim.ToUpper <> "UPDATE_LASTCHECKTIMESTAMP" AndAlso _
                        psv.Name.Trim.ToUpper <> "UPDATE_LASTUPDATEURL" AndAlso _
                        psv.Name.Trim.ToUpper <> "UPDATE_LASTUPDATEREADY" AndAlso _
                        psv.Name.Trim.ToUpper <> "LASTCOMPUTERHASH" Then
                        ' The names listed above (favorites, window position and size,
                        ' update-check values and the others) are left out even when user-scoped,
                        ' and the comparison is trimmed and upper-cased, so case does not matter.
                        If bExport Then
                            XmlStream.WriteStartElement(psv.Name)
                            XmlStream.WriteAttributeString("Type", psv.PropertyValue.GetType.AssemblyQualifiedName)

                            ' The CDATA flag tells the importer which path to take. A Boolean
                            ' whose SerializedValue and ToString are both "True" is written as
                            ' plain text, while an object serialized as XML differs from its
                            ' ToString and goes into a CDATA block for XmlSerializer to read back.
                            If psv.SerializedValue.ToString <> psv.PropertyValue.ToString Then
                                'Complex/custom class (XML serialized)
                                XmlStream.WriteAttributeString("CDATA", True.ToString)
                                XmlStream.WriteCData(psv.SerializedValue.ToString)
                            Else
                                'Simple/primitive type
                                XmlStream.WriteAttributeString("CDATA", False.ToString)
                                XmlStream.WriteString(psv.SerializedValue.ToString)
                            End If

                            XmlStream.WriteEndElement()
                        End If
                    End If

                Next

                XmlStream.WriteEndElement()

                XmlStream.WriteEndDocument()

                ' Both the writer and the stream are flushed before success is reported, so the
                ' message appears only after the data has reached the file.
                XmlStream.Flush()
                fs.Flush()

                mb.Display("Settings were successfully exported.", "Export Settings", MessageBoxButtons.OK, MessageBoxIcon.Information, True)

            Finally

                ' Each close has its own Try, so a failure closing the writer still lets the
                ' FileStream be closed.
                Try
                    XmlStream.Close()
                Catch
                End Try

                Try
                    fs.Close()
                Catch
                End Try


            End Try


        Catch ex As Exception
            ' Any failure opening, writing or closing the file ends here, and the partly written
            ' file is left on disk.
            mb.Display("Unable to export settings.  Details: " + ex.Message, "Export Settings", MessageBoxButtons.OK, MessageBoxIcon.Error, True)
        End Try

        ' Rereads the stored settings, which matched the in-memory ones after the Save at the
        ' start.
        My.Settings.Reload()

    End Sub

End Class
