' Reads a settings file written by SettingsExport and applies its values to My.Settings.
' ImportDialog picks the file and calls ImportFromFile in Forms mode, which asks for confirmation.
' Command-line callers get plain messages instead. ImportFromFile first scans to the RDT_Settings
' root and shows its details. It warns when the file's version differs from the running one, then
' walks the child elements, setting each known property by its recorded type. A bad property is
' reported and skipped, while broken XML or a missing root aborts the import and offers a Reload
' to undo unsaved changes.
Imports System.Xml
Imports System.Windows.Forms
Imports System.IO
Imports System.Xml.Serialization

Public Class SettingsImport

    Public Shared Sub ImportDialog()

        Dim ImpDlg As New OpenFileDialog

        With ImpDlg
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = ".rdtas"
            .Filter = "RD Tabs Application Settings|*.rdtas"
            .Multiselect = False
            .SupportMultiDottedExtensions = True
            .Title = "Import RD Tabs Application Settings"
        End With

        Dim DlgResult As DialogResult = ImpDlg.ShowDialog()

        If DlgResult = DialogResult.OK Then
            ' The false argument means a version mismatch is not pre-approved, so the warning
            ' prompts decide.
            ImportFromFile(ImpDlg.FileName, New MessageShow(MessageShow.InvokedFrom.Forms), False)
        End If

    End Sub

    Public Shared Sub ImportFromFile(ByVal filepath As String, ByVal mb As MessageShow, ByVal overrideVersionMismatch As Boolean)

        Dim DoImport As Boolean
        Dim CompleteSuccess As Boolean

        ' Saving first makes the stored settings equal to the pre-import state, which is what the
        ' rollback Reload in the catch blocks returns to.
        My.Settings.Save()

        Try


            Dim fs As New FileStream(filepath, FileMode.Open)
            Dim XmlStream As New XmlTextReader(fs)
            ' With Prohibit, a DOCTYPE in the file raises an XmlException, which the outer handler
            ' reports as a corrupt file, and a null resolver stops any external resource from
            ' being fetched.
            XmlStream.DtdProcessing = DtdProcessing.Prohibit
            XmlStream.XmlResolver = Nothing

            Try

                DoImport = True
                CompleteSuccess = True

                ' Scans to the root element only. If there is no RDT_Settings element, this
                ' reads to the end and the check after the loop rejects the file.
                Do While XmlStream.Read
                    ' Matches the node by name alone. The first node named RDT_Settings is taken
                    ' as the root, and anything before it is ignored.
                    If XmlStream.Name = "RDT_Settings" Then
                        If XmlStream.HasAttributes Then
                            ' Version and Timestamp must both parse. A missing or malformed value
                            ' throws an exception that is not an XmlException, so the general
                            ' handler at the end reports it and offers the rollback.
                            Dim ver As New Version(XmlStream.GetAttribute("Version"))   'RD Tabs version
                            Dim timestamp As New Date(Long.Parse(XmlStream.GetAttribute("Timestamp")))    'Date/time
                            Dim computer As String = XmlStream.GetAttribute("Computer") 'Computer it was exported from
                            Dim user As String = XmlStream.GetAttribute("User")     'User it was exported as

                            ' In Forms mode the user can decline here. In command-line mode the
                            ' details are only printed, and the import goes ahead unless a version
                            ' prompt stops it.
                            If mb.InvokedHow = MessageShow.InvokedFrom.Forms Then
                                If mb.Display("Are you sure you want to overwrite all current application settings with the settings saved in this file? (Computer: " + computer + ", User: " + user + ", RD Tabs Version: " + ver.ToString(3) + ", Date: " + timestamp.ToString + ")", "RD Tabs Settings Import", MessageBoxButtons.YesNo, MessageBoxIcon.Question, True) = DialogResult.No Then
                                    DoImport = False
                                End If
                            Else
                                mb.Display("Import File Details..." + vbCrLf + "Computer: " + computer + vbCrLf + "User: " + user + vbCrLf + "RD Tabs Version: " + ver.ToString(3) + vbCrLf + "Date: " + timestamp.ToString + vbCrLf, "", MessageBoxButtons.OK, MessageBoxIcon.None, True)
                            End If

                            If DoImport AndAlso ver > My.Application.Info.Version Then
                                'Version of file is higher
                                If mb.Display("The import file appears to be from a newer version of RD Tabs. You may be able to import some settings from the newer version, but corruption may occur. Are you absolutely SURE you want to continue?  This is your last chance to cancel!  (File Version: " + ver.ToString(3) + ", Application Version: " + My.Application.Info.Version.ToString(3) + ")", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, IIf(overrideVersionMismatch = True, True, False)) = DialogResult.No Then
                                    DoImport = False
                                    If mb.InvokedHow = MessageShow.InvokedFrom.CommandLine Then
                                        mb.Display("Use the /V flag to override this behavior." + vbCrLf, "", MessageBoxButtons.OK, MessageBoxIcon.None, True)
                                    End If
                                End If
                            End If

                            If DoImport AndAlso ver < My.Application.Info.Version Then
                                'Version of file is lower
                                If mb.Display("The import file appears to be from an older version of RD Tabs. You likely will be able to import most settings from the older version, but there is still a small chance that corruption may occur. It is much safer to upgrade RD Tabs, export a new settings file from the upgraded version, then import it into this instance. Are you absolutely SURE you want to continue?  This is your last chance to cancel!  (File Version: " + ver.ToString(3) + ", Application Version: " + My.Application.Info.Version.ToString(3) + ")", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, IIf(overrideVersionMismatch = True, True, False)) = DialogResult.No Then
                                    DoImport = False
                                    If mb.InvokedHow = MessageShow.InvokedFrom.CommandLine Then
                                        mb.Display("Use the /V flag to override this behavior." + vbCrLf, "", MessageBoxButtons.OK, MessageBoxIcon.None, True)
                                    End If
                                End If
                            End If

                            ' Leaves the reader on the root element, so the property loop below
                            ' continues from the root's children.
                            Exit Do

                        Else
                            Throw New XmlException("Missing attributes on root node")
                        End If
                    End If
                Loop

                ' The reader reaches EOF only when the scan above found no RDT_Settings node,
                ' because Exit Do stops before the end.
                If XmlStream.EOF Then
                    Throw New XmlException("Missing root node")
                End If

                If DoImport Then
                    ' Every element after the root is treated as one setting. Markup inside CDATA
                    ' is not parsed into elements, so a serialized object does not add nodes here.
                    Do While XmlStream.Read

                        If XmlStream.NodeType = XmlNodeType.Element Then
                            'Node is an actual XML element
                            Try


                                Dim name As String = XmlStream.Name
                                ' The type is resolved from the assembly-qualified name written at
                                ' export. A name that cannot be resolved gives Nothing, which
                                ' makes the branches below fail and skip this property.
                                Dim propType As Type = System.Type.GetType(XmlStream.GetAttribute("Type"))
                                ' A missing CDATA attribute makes Boolean.Parse throw, and the
                                ' per-property catch below reports the property and skips it.
                                Dim cdata As Boolean = Boolean.Parse(XmlStream.GetAttribute("CDATA"))

                                ' A name unknown to this build's settings throws here, and the
                                ' per-property catch below turns that into a warning and a skip
                                ' instead of an abort.
                                If My.Settings.PropertyValues(name) Is Nothing Then
                                    Throw New Exception("Unknown property """ + name + ".""  Import file may be from a different version of RD Tabs or file may be corrupt.")
                                End If

                                ' Makes a value that fails to deserialize raise an error instead
                                ' of being silently replaced.
                                My.Settings.PropertyValues(name).Property.ThrowOnErrorDeserializing = True

                                If cdata Then
                                    'Complex/custom class (XML serialized)

                                    Dim XmlString As String = XmlStream.ReadElementContentAsString

                                    Dim XmlSerial As New XmlSerializer(propType)
                                    Dim XmlStr As New StringReader(XmlString)
                                    Dim XmlTxtReader As New XmlTextReader(XmlStr)
                                    XmlTxtReader.DtdProcessing = DtdProcessing.Prohibit
                                    XmlTxtReader.XmlResolver = Nothing


                                    ' Three checks must pass before the value is replaced. The
                                    ' recorded type must equal the current value's runtime type.
                                    ' XmlSerializer must then succeed, and the result must be of
                                    ' that same type. Otherwise the old value stays and
                                    ' CompleteSuccess turns False.
                                    If My.Settings.PropertyValues(name).PropertyValue.GetType Is propType Then
                                        Try
                                            Dim im As Object = XmlSerial.Deserialize(XmlTxtReader)
                                            If im.GetType Is propType Then
                                                My.Settings.PropertyValues(name).PropertyValue = im
                                            Else
                                                ' Sends a type mismatch into the same catch as a
                                                ' failed deserialization, so both give one warning.
                                                Throw New Exception()   'caugt immediately and problem reported*
                                            End If
                                        Catch
                                            mb.Display("Deserialization failed on property """ + name + ".""  Property value will not be imported. Attempting to continue...", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, True)
                                            CompleteSuccess = False
                                        End Try

                                    Else
                                        mb.Display("The import type of the property """ + name + """ does not match the actual type (possibly due to importing settings from an older version of RD Tabs). Property value will not be imported. Attempting to continue...", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, True)
                                        CompleteSuccess = False
                                    End If

                                Else
                                    'Simple/primitive type

                                    Try

                                        ' Each branch needs the recorded type and the current
                                        ' value's type to agree, then parses the element text with
                                        ' that type's parser. For example, a Keys setting with
                                        ' text "F5" is converted through Enum.Parse.
                                        If propType Is GetType(Boolean) AndAlso My.Settings.PropertyValues(name).PropertyValue.GetType Is GetType(Boolean) Then
                                            Dim contents As Boolean = Boolean.Parse(XmlStream.ReadElementContentAsString)
                                            My.Settings.PropertyValues(name).PropertyValue = contents
                                        ElseIf propType Is GetType(Integer) AndAlso My.Settings.PropertyValues(name).PropertyValue.GetType Is GetType(Integer) Then
                                            Dim contents As Integer = Integer.Parse(XmlStream.ReadElementContentAsString)
                                            My.Settings.PropertyValues(name).PropertyValue = contents
                                        ElseIf propType Is GetType(Int32) AndAlso My.Settings.PropertyValues(name).PropertyValue.GetType Is GetType(Int32) Then
                                            Dim contents As Int32 = Int32.Parse(XmlStream.ReadElementContentAsString)
                                            My.Settings.PropertyValues(name).PropertyValue = contents
                                        ElseIf propType Is GetType(Decimal) AndAlso My.Settings.PropertyValues(name).PropertyValue.GetType Is GetType(Decimal) Then
                                            Dim contents As Decimal = Decimal.Parse(XmlStream.ReadElementContentAsString)
                                            My.Settings.PropertyValues(name).PropertyValue = contents
                                        ElseIf propType Is GetType(String) AndAlso My.Settings.PropertyValues(name).PropertyValue.GetType Is GetType(String) Then
                                            Dim contents As String = XmlStream.ReadElementContentAsString
                                            My.Settings.PropertyValues(name).PropertyValue = contents
                                        ElseIf propType Is GetType(Keys) AndAlso My.Settings.PropertyValues(name).PropertyValue.GetType Is GetType(Keys) Then
                                            Dim contents As Keys = [Enum].Parse(GetType(Keys), XmlStream.ReadElementContentAsString)
                                            My.Settings.PropertyValues(name).PropertyValue = contents
                                        ElseIf propType Is GetType(FormWindowState) AndAlso My.Settings.PropertyValues(name).PropertyValue.GetType Is GetType(FormWindowState) Then
                                            Dim contents As FormWindowState = [Enum].Parse(GetType(FormWindowState), XmlStream.ReadElementContentAsString)
                                            My.Settings.PropertyValues(name).PropertyValue = contents
                                        ElseIf propType Is GetType(Guid) AndAlso My.Settings.PropertyValues(name).PropertyValue.GetType Is GetType(Guid) Then
                                            Dim contents As New Guid(XmlStream.ReadElementContentAsString)
                                            My.Settings.PropertyValues(name).PropertyValue = contents
                                        Else
                                            ' Reached when the recorded type is not one of the
                                            ' handled types or does not match the current value's
                                            ' type, so the property is reported and left
                                            ' unchanged.
                                            Throw New Exception("Property is of unknown type """ + propType.ToString + """")
                                        End If

                                    Catch ex As Exception
                                        mb.Display("Unable to import property """ + name + ". Property will be ignored. Details: " + ex.Message + vbCrLf + vbCrLf + "Attempting to continue...", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, True)
                                        CompleteSuccess = False
                                    End Try

                                End If

                            Catch ex As Exception
                                ' Catches failures outside the typed branches, such as an unknown
                                ' property name or an unresolved type, and keeps the loop running.
                                mb.Display("Unable to import property. Property will be ignored. Details: " + ex.Message + vbCrLf + vbCrLf + "Attempting to continue...", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, True)
                                CompleteSuccess = False
                            End Try
                        End If

                    Loop

                End If

                ' Runs only if no exception escaped the loop, and persists the values changed so
                ' far; when the import was declined, nothing was changed.
                My.Settings.Save()

                If DoImport Then
                    ' CompleteSuccess goes False as soon as any property is skipped, which changes
                    ' the wording of the final message.
                    If CompleteSuccess Then
                        mb.Display("Settings were successfully imported.", "Import Settings", MessageBoxButtons.OK, MessageBoxIcon.Information, True)
                    Else
                        'we want an information icon because the warning icon looks different (and we want to seamlessly meet in the middle on this one)
                        mb.Display("Settings were imported with one or more warnings (some settings may not have been imported).", "Import Settings", MessageBoxButtons.OK, MessageBoxIcon.Information, True)
                    End If
                Else
                    ' A declined import in Forms mode ends silently, while command-line mode
                    ' reports the cancellation.
                    If mb.InvokedHow = MessageShow.InvokedFrom.CommandLine Then
                        mb.Display("Import cancelled.", "", MessageBoxButtons.OK, MessageBoxIcon.None, True)
                    End If
                End If

            Finally
                Try
                    ' Each close has its own Try, so a failure closing the reader still lets the
                    ' FileStream be closed.
                    XmlStream.Close()
                Catch
                End Try

                Try
                    fs.Close()
                Catch
                End Try
            End Try

        Catch ex As XmlException
            mb.Display("Cannot continue importing settings. The import file may be invalid or corrupt. The most likely cause appears to be XML formatting or schema issues. Details: " + ex.Message, "Import Settings", MessageBoxButtons.OK, MessageBoxIcon.Error, True)

            If mb.InvokedHow = MessageShow.InvokedFrom.Forms Then
                If mb.Display("Would you like RD Tabs to attempt to rollback changes made during the failed import process?", "Rollback changes?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, True) = DialogResult.Yes Then
                    ' Reload rereads the settings stored by the Save at the start, which throws
                    ' away property values assigned in memory before the failure.
                    My.Settings.Reload()
                End If
            Else
                mb.Display("Rolling back changes made during the failed import process...", "", MessageBoxButtons.OK, MessageBoxIcon.None, True)
                ' Command-line mode rolls back without asking.
                My.Settings.Reload()
            End If

        Catch ex As Exception
            ' Covers failures that are not XML errors, such as a missing file, a bad version
            ' string or a bad timestamp, and offers the same rollback choices.
            mb.Display("Cannot continue importing settings. Details: " + ex.Message, "Import Settings", MessageBoxButtons.OK, MessageBoxIcon.Error, True)

            If mb.InvokedHow = MessageShow.InvokedFrom.Forms Then
                If mb.Display("Would you like RD Tabs to attempt to rollback changes made during the failed import process?", "Rollback changes?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, True) = DialogResult.Yes Then
                    My.Settings.Reload()
                End If
            Else
                mb.Display("Rolling back changes made during the failed import process...", "", MessageBoxButtons.OK, MessageBoxIcon.None, True)
                My.Settings.Reload()
            End If
        End Try


    End Sub

End Class
