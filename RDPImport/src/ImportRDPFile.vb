' A hidden form imports a Remote Desktop connection file into a new connection-properties object
' built from the one handed to its constructor. On load it shows a file picker, runs
' ImportSettings on the chosen file, sets DialogResult to OK or Cancel and closes itself.
' ImportSettings reads the file line by line and matches string settings by prefix and numeric
' settings by field name. Gateway flags are resolved only after every line is read, because they
' depend on two settings that may appear in any order. Callers check DialogResult and then read
' ConnectionProperties.
Option Explicit On
Option Strict On

Imports Microsoft.VisualBasic.FileIO

Public Class ImportRDPFile
	''' <summary>
	''' The instance every imported value is written into, built from the caller's properties in the
	''' constructor so that p itself is not assigned to; ConnectionProperties returns this same
	''' object.
	''' </summary>
	Dim _conn As RDPProp.RDPConnectionProperties
	
	Public Sub New(ByVal p As RDPProp.RDPConnectionProperties)
		MyBase.New()
		InitializeComponent()

		_conn = New RDPProp.RDPConnectionProperties(p)
		' The form is not meant to be seen; only the file picker and error message boxes are.
		Me.Visible = False
	End Sub

	''' <summary>
	''' All of the work happens here, and the form closes at the end on every path. Cancelling the
	''' picker leaves DialogResult unassigned by this code.
	''' </summary>
	Public Sub ImportFile_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		Try
			' Any picker result other than Cancel goes on to the import.
			If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
				Try
					If My.Computer.FileSystem.FileExists(OpenFileDialog1.FileName) Then
						' DialogResult becomes OK only if ImportSettings returns without throwing.
						ImportSettings(OpenFileDialog1.FileName)
						Me.DialogResult = System.Windows.Forms.DialogResult.OK
					Else
						System.Windows.Forms.MessageBox.Show("Could not find the file specified.", "Cannot find file", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
						Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
					End If
				Catch ex As Exception
					System.Windows.Forms.MessageBox.Show("An error occurred while importing the file. Details: " & ex.Message, "Error importing file", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
					Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
				End Try
			End If
		Catch ex As InvalidOperationException
			' Only ShowDialog's InvalidOperationException reaches this handler, because the inner
			' Catch takes every exception raised inside the import.
			System.Windows.Forms.MessageBox.Show("The file name specified does not appear to be valid.", "Invalid file name", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
			Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		End Try

		Close()
	End Sub

	''' <summary>
	''' Each line has the form name:type:value, for example "session bpp:i:32". Prefix-matched
	''' settings keep the whole value, colons included; the others use only field 2. Unknown names
	''' and lines with fewer than three fields are skipped.
	''' </summary>
	Public Sub ImportSettings(ByVal filename As String)
		Dim currentline() As String
		Dim tmpSetting As String
		Dim ResourceDrivesAllOrDynamic As Boolean = True
		' Gateway usage: 0 means none, 1 means always, 2 means use after a failed direct
		' connection. It stays 0 if the file never mentions it.
		Dim tmpTSGUM As UInteger = 0
		' Gateway profile usage: True means automatic, False means manual. It stays True if the
		' file never mentions it.
		Dim tmpTSGPUM As Boolean = True

		Using parser As New TextFieldParser(filename)
			' Splitting on colons also splits values that contain colons, such as paths or
			' host:port.
			parser.SetDelimiters(":")

			While Not parser.EndOfData
				currentline = parser.ReadFields
				tmpSetting = ""
				For Each part As String In currentline
					' The fields are rejoined so those values survive. For example, "full
					' address:s:host:3389" parses to four fields, becomes ":full
					' address:s:host:3389", and the Mid call below restores the line.
					tmpSetting = tmpSetting & ":" & part
				Next part
				tmpSetting = Mid(tmpSetting, 2)	'chop off first ":"

				'Interpret the setting name and value.
				If Strings.Left(tmpSetting, "drivestoredirect:s:".Length).ToLower() = "drivestoredirect:s:" Then
					' The value is lowercased before use. ResourceDrivesList is rebuilt from
					' scratch, one character per entry.
					tmpSetting = tmpSetting.ToLower.Substring("drivestoredirect:s:".Length)
					_conn.ResourceDrivesList = ""
					' For example, "c:\;d:\;dynamicdrives" gives "cd%". An empty value or an empty
					' entry, such as a trailing ";", sets ResourceDrives to False but leaves the
					' list as built.
					For Each drive As String In tmpSetting.Split(";"c)
						If drive = "*" Then		'"*" means all drives
							' A "*" anywhere replaces any letters collected so far, and the loop
							' stops.
							_conn.ResourceDrivesList = "*"
							Exit For
						ElseIf drive = "dynamicdrives" Then
							_conn.ResourceDrivesList &= "%"
						ElseIf drive.Length > 0 Then
							_conn.ResourceDrivesList &= drive.Chars(0).ToString
						Else
							_conn.ResourceDrives = False
						End If
					Next
				ElseIf Strings.Left(tmpSetting, "devicestoredirect:s:".Length).ToLower() = "devicestoredirect:s:" Then
					tmpSetting = tmpSetting.ToLower.Substring("devicestoredirect:s:".Length)
					' Only a value beginning with "*" enables device redirection. Any other value,
					' including an empty one, disables it.
					If tmpSetting.Length >= 1 AndAlso tmpSetting.Chars(0).ToString = "*" Then
						_conn.ResourceDevices = True
					Else
						_conn.ResourceDevices = False
					End If
				ElseIf Strings.Left(tmpSetting, "alternate shell:s:".Length).ToLower() = "alternate shell:s:" Then
					' The program path is stored lowercased. An empty value leaves both
					' start-program properties as they were.
					tmpSetting = tmpSetting.ToLower.Substring("alternate shell:s:".Length)
					If tmpSetting.Length > 0 Then
						_conn.StartProgramAfterLogon = True
						_conn.StartProgramPath = tmpSetting
					End If
				ElseIf Strings.Left(tmpSetting, "shell working directory:s:".Length).ToLower() = "shell working directory:s:" Then
					tmpSetting = tmpSetting.ToLower.Substring("shell working directory:s:".Length)
					If tmpSetting.Length > 0 Then _conn.StartProgramWorkingFolder = tmpSetting
				ElseIf Strings.Left(tmpSetting, "full address:s:".Length).ToLower() = "full address:s:" Then
					tmpSetting = tmpSetting.ToLower.Substring("full address:s:".Length)
					If tmpSetting.Length > 0 Then
						' Server and favorite name both get the lowercased address, with the port
						' if the file includes one.
						_conn.ServerName = tmpSetting
						_conn.FavoriteName = tmpSetting
					End If
				ElseIf Strings.Left(tmpSetting, "gatewayhostname:s:".Length).ToLower() = "gatewayhostname:s:" Then
					tmpSetting = tmpSetting.ToLower.Substring("gatewayhostname:s:".Length)
					If tmpSetting.Length > 0 Then _conn.TSGatewayServer = tmpSetting
				ElseIf currentline.Length >= 3 Then
					'Interpret the field name and value.
					Try
						' Only field 2 is used, so a user name "a:b" is imported as "a". A value
						' that Integer.Parse rejects throws and is swallowed below. A number with
						' no matching Case changes nothing, so the property keeps its prior value.
						Select Case currentline(0).ToLower
							Case "screen mode id"
								' 1 selects the small window; any other integer selects
								' fullscreen.
								Select Case Integer.Parse(currentline(2))
									Case 1
										_conn.DesktopDisplayMode = RDPProp.Enums.DisplayMode.WindowSmall
									Case Else
										_conn.DesktopDisplayMode = RDPProp.Enums.DisplayMode.WindowFullscreen
								End Select
							Case "desktopwidth"
								_conn.DesktopWidth = Integer.Parse(currentline(2))
							Case "desktopheight"
								_conn.DesktopHeight = Integer.Parse(currentline(2))
							Case "session bpp"
								' Depths other than 8, 15, 16, 24 and 32 leave BitDepth unchanged.
								Select Case Integer.Parse(currentline(2))
									Case 8
										_conn.BitDepth = RDPProp.Enums.RDPColorDepth.EightBpc
									Case 15
										_conn.BitDepth = RDPProp.Enums.RDPColorDepth.FifteenBpc
									Case 16
										_conn.BitDepth = RDPProp.Enums.RDPColorDepth.SixteenBpc
									Case 24
										_conn.BitDepth = RDPProp.Enums.RDPColorDepth.TwentyFourBpc
									Case 32
										_conn.BitDepth = RDPProp.Enums.RDPColorDepth.ThirtyTwoBpc
								End Select
							Case "keyboardhook"
								Select Case Integer.Parse(currentline(2))
									Case 0
										_conn.KeyboardHookMode = RDPProp.Enums.RDPKeyboardHookMode.Host
									Case 1
										_conn.KeyboardHookMode = RDPProp.Enums.RDPKeyboardHookMode.Remote
									Case 2
										_conn.KeyboardHookMode = RDPProp.Enums.RDPKeyboardHookMode.FullscreenOnly
								End Select
							Case "audiomode"
								Select Case Integer.Parse(currentline(2))
									Case 0
										_conn.AudioRedirectionMode = RDPProp.Enums.RDPAudioRedirection.Yes
									Case 1
										_conn.AudioRedirectionMode = RDPProp.Enums.RDPAudioRedirection.No
									Case 2
										_conn.AudioRedirectionMode = RDPProp.Enums.RDPAudioRedirection.DoNotPlay
								End Select
							Case "redirectdrives"
								Select Case Integer.Parse(currentline(2))
									Case 1
										_conn.ResourceDrives = True
									Case 0
										_conn.ResourceDrives = False
								End Select
							Case "redirectprinters"
								Select Case Integer.Parse(currentline(2))
									Case 1
										_conn.ResourcePrinters = True
									Case 0
										_conn.ResourcePrinters = False
								End Select
							Case "redirectcomports"
								Select Case Integer.Parse(currentline(2))
									Case 1
										_conn.ResourceSerialPorts = True
									Case 0
										_conn.ResourceSerialPorts = False
								End Select
							Case "redirectsmartcards"
								Select Case Integer.Parse(currentline(2))
									Case 1
										_conn.ResourceSmartCards = True
									Case 0
										_conn.ResourceSmartCards = False
								End Select

							Case "redirectclipboard"
								Select Case Integer.Parse(currentline(2))
									Case 1
										_conn.ResourceClipboard = True
									Case 0
										_conn.ResourceClipboard = False
								End Select
							Case "username"
								_conn.UserName = currentline(2)
							Case "domain"
								_conn.DomainName = currentline(2)
							Case "disable wallpaper" 'drag, menus, windowanimation, themes (, fontsmoothing, desktopcomposition)
								' These display flags are inverted: the file's 1 disables the
								' effect, so the property becomes False.
								Select Case Integer.Parse(currentline(2))
									Case 1
										_conn.DisplayDesktopBackground = False
									Case 0
										_conn.DisplayDesktopBackground = True
								End Select
							Case "disable full window drag"
								Select Case Integer.Parse(currentline(2))
									Case 1
										_conn.DisplayContentsWhileDragging = False
									Case 0
										_conn.DisplayContentsWhileDragging = True
								End Select
							Case "disable menu anims"
								Select Case Integer.Parse(currentline(2))
									Case 1
										_conn.DisplayMenuWindowAnimations = False
									Case 0
										_conn.DisplayMenuWindowAnimations = True
								End Select
							Case "disable themes"
								Select Case Integer.Parse(currentline(2))
									Case 1
										_conn.DisplayThemes = False
									Case 0
										_conn.DisplayThemes = True
								End Select
							Case "disable cursor setting"
								' One file setting drives both cursor properties.
								Select Case Integer.Parse(currentline(2))
									Case 1
										_conn.DisplayCursorBlinking = False
										_conn.DisplayCursorShadows = False
									Case 0
										_conn.DisplayCursorBlinking = True
										_conn.DisplayCursorShadows = True
								End Select
							Case "allow desktop composition"
								Select Case Integer.Parse(currentline(2))
									Case 1
										_conn.DisplayDesktopComposition = True
									Case 0
										_conn.DisplayDesktopComposition = False
								End Select
							Case "allow font smoothing"
								Select Case Integer.Parse(currentline(2))
									Case 1
										_conn.DisplayFontSmoothing = True
									Case 0
										_conn.DisplayFontSmoothing = False
								End Select
							Case "bitmapcachepersistenable"
								Select Case Integer.Parse(currentline(2))
									Case 1
										_conn.CacheBitmaps = True
									Case 0
										_conn.CacheBitmaps = False
								End Select
							Case "authentication level"
								Select Case Integer.Parse(currentline(2))
									Case 0
										_conn.AuthenticationLevel = RDPProp.Enums.RDPAuthLevel.NoAuth
									Case 1
										_conn.AuthenticationLevel = RDPProp.Enums.RDPAuthLevel.RequireAuth
									Case 2
										_conn.AuthenticationLevel = RDPProp.Enums.RDPAuthLevel.WarnNoAuth
								End Select
							Case "autoreconnection enabled"
								Select Case Integer.Parse(currentline(2))
									Case 1
										_conn.AutoReconnect = True
									Case 0
										_conn.AutoReconnect = False
								End Select
							Case "compression"
								' Inverted as well: compression 1 means DisableCompression is
								' False.
								Select Case Integer.Parse(currentline(2))
									Case 1
										_conn.DisableCompression = False
									Case 0
										_conn.DisableCompression = True
								End Select
							Case "gatewayusagemethod"
								' Any value other than 0 or 1, negatives included, counts as 2.
								' Only the gateway resolution after the loop reads this value.
								Select Case Integer.Parse(currentline(2))
									Case 0
										tmpTSGUM = 0	'don't use
									Case 1
										tmpTSGUM = 1	'always use
									Case Else
										tmpTSGUM = 2	'always use when failed direct
								End Select
							Case "gatewayprofileusagemethod"
								' Values other than 0 or 1 leave the automatic default in place.
								Select Case Integer.Parse(currentline(2))
									Case 0
										tmpTSGPUM = False	'manual
									Case 1
										tmpTSGPUM = True	'auto
								End Select
							Case "gatewaycredentialssource"
								' Every value other than 0 or 1 selects stored credentials.
								Select Case Integer.Parse(currentline(2))
									Case 0
										_conn.TSGatewayLogonAuthMethod = RDPProp.Enums.TSGatewayLogonMethod.Passthrough
									Case 1
										_conn.TSGatewayLogonAuthMethod = RDPProp.Enums.TSGatewayLogonMethod.Smartcard
									Case Else
										_conn.TSGatewayLogonAuthMethod = RDPProp.Enums.TSGatewayLogonMethod.StoredCredentials
								End Select
						End Select
					Catch
						'IGNORE - bad value.
					End Try
				End If
			End While
		End Using

		'Now set final values on the account based on whether the file set everything or not.
		If tmpTSGPUM AndAlso tmpTSGUM > 0 Then	'always enable when file mentions
			' With automatic profile usage, any usage above 0 turns the gateway on without
			' auto-detect. For example, "gatewayusagemethod:i:1" with no profile line gives
			' Enabled True and AutoDetect False.
			_conn.TSGatewayEnabled = True
			_conn.TSGatewayAutoDetect = False
		ElseIf tmpTSGPUM AndAlso tmpTSGUM <= 0 Then
			' With automatic profile usage and usage 0, the gateway is off and left to
			' auto-detect.
			_conn.TSGatewayEnabled = False
			_conn.TSGatewayAutoDetect = True
		Else
			' Reached only when the profile usage is 0 (manual). The gateway is then both enabled
			' and auto-detected, whatever the usage value.
			_conn.TSGatewayEnabled = True
			_conn.TSGatewayAutoDetect = True
			' Local bypass is on only for usage 2, and it is set in this branch only.
			If tmpTSGUM = 2 Then _conn.TSGatewayBypassForLocal = True Else _conn.TSGatewayBypassForLocal = False

		End If
	End Sub

	''' <summary>
	''' Returns the working instance itself, so later changes by the caller affect the same object
	''' this form filled in.
	''' </summary>
	Public ReadOnly Property ConnectionProperties() As RDPProp.RDPConnectionProperties
		Get
			Return _conn
		End Get
	End Property

End Class
