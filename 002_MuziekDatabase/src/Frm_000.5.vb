Imports MuziekDatabase.AccountFunctions
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_000
	Inherits System.Windows.Forms.Form

#Region "Declarations"
	''' <summary>
	''' Start moment of the session; each uptime tick subtracts it from Now to get the elapsed time
	''' shown in the status bar.
	''' </summary>
	Private dtAppStarted As DateTime
	''' <summary>
	''' Form-level stopwatch whose elapsed milliseconds are written with each log line from
	''' funcLocalGetInternetTime; the other methods here declare their own local stopwatch of the
	''' same name, which hides this field inside them.
	''' </summary>
	Private swX As Stopwatch

	''' <summary>
	''' Message IDs handed to the message form when the notification button is clicked.
	''' </summary>
	Private lstMessageID As List(Of Integer)

	''' <summary>
	''' Maintenance window watched by the uptime timer; when it is Nothing, the timer only updates
	''' the uptime label.
	''' </summary>
	Private cmiMaintenance As classMaintenanceItem
	''' <summary>
	''' Set after the 15-minute reminder has been shown, so the reminder appears only once per
	''' session.
	''' </summary>
	Private blReminderMaintanceShown As Boolean
	''' <summary>
	''' Set after the 4-hour announcement has been shown, so it appears only once per session.
	''' </summary>
	Private blAnnouncementMaintanceShown As Boolean

	Friend WithEvents tsbtnMessageNotification As ToolStripButton
	Friend WithEvents tsslUsageTime As ToolStripStatusLabel
	''' <summary>
	''' Each tick swaps the notification button image, which makes the button blink until it is
	''' clicked.
	''' </summary>
	Friend WithEvents tmrNewsButton As System.Windows.Forms.Timer
	''' <summary>
	''' Ticks periodically to probe the open database connection and reconnect when it has been
	''' lost.
	''' </summary>
	Friend WithEvents tmrDatabaseConnection As System.Windows.Forms.Timer
	Friend WithEvents tmrAppUptime As System.Windows.Forms.Timer

	''' <summary>
	''' True between ResizeBegin and ResizeEnd, so the desktop is rebuilt once after a drag-resize
	''' instead of on every intermediate Resize event.
	''' </summary>
	Private blResizing As Boolean

#End Region

#Region "MenuItems"
	''' <summary>
	''' Single-instance open: scans the open forms by Name; if none matches, a new instance is shown
	''' as an MDI child of this form, otherwise the existing one is brought to the front through the
	''' OpenForms name indexer.
	''' </summary>
	Private Sub tsbDiscogs_Click(sender As Object, e As EventArgs) Handles tsbDiscogs.Click
		'Controleren of frm_501 openstaat
		Dim blFound As Boolean = False
		For Each Formutext As Form In Application.OpenForms
			If Formutext.Name = "Frm_501" Then
				blFound = True
			End If
		Next

		If blFound = False Then
			Dim subformDiscogs As New Frm_501
			subformDiscogs.MdiParent = Me
			subformDiscogs.Show()
			Return
		Else
			Application.OpenForms("Frm_501").Activate()
		End If
	End Sub

	''' <summary>
	''' Menu entry for the same form as the toolbar button above, using the same find-or-create
	''' logic.
	''' </summary>
	Private Sub tsmiDiscogs_Click(sender As Object, e As EventArgs) Handles tsmiDiscogs.Click
		'Controleren of frm_501 openstaat
		Dim blFound As Boolean = False
		For Each Formutext As Form In Application.OpenForms
			If Formutext.Name = "Frm_501" Then
				blFound = True
			End If
		Next

		If blFound = False Then
			Dim subformDiscogs As New Frm_501
			subformDiscogs.MdiParent = Me
			subformDiscogs.Show()
			Return
		Else
			Application.OpenForms("Frm_501").Activate()
		End If
	End Sub

	''' <summary>
	''' The form opens only when the account has the global authorization flag set; otherwise error
	''' code 30034 is reported for this window and nothing is opened.
	''' </summary>
	Private Sub tsmiDiscogsFolders_Click(sender As Object, e As EventArgs) Handles tsmiDiscogsFolders.Click

		If blGlobalDiscogsAuthorizedForAccount = True Then
			'Controleren of frm_502 openstaat
			Dim blFound As Boolean = False
			For Each Formutext As Form In Application.OpenForms
				If Formutext.Name = "Frm_502" Then
					blFound = True
				End If
			Next

			If blFound = False Then
				Dim subformDiscogs As New Frm_502
				subformDiscogs.MdiParent = Me
				subformDiscogs.Show()
				Return
			Else
				Application.OpenForms("Frm_502").Activate()
			End If
		Else
			ErrorHandling(30034, Me.Text, Me, "")
		End If
	End Sub

	''' <summary>
	''' Find-or-create by form Name, so a second click activates the form that is already open
	''' instead of opening a copy.
	''' </summary>
	Private Sub tsmiExportDatabase_Click(sender As Object, e As EventArgs) Handles tsmiExportDatabase.Click
		'Controleren of frm_410 openstaat
		Dim blFound As Boolean = False
		For Each Formutext As Form In Application.OpenForms
			If Formutext.Name = "Frm_410" Then
				blFound = True
			End If
		Next

		If blFound = False Then
			Dim subformExportDatabase As New Frm_410
			subformExportDatabase.MdiParent = Me
			subformExportDatabase.Show()
			Return
		Else
			Application.OpenForms("Frm_410").Activate()
		End If
	End Sub

	''' <summary>
	''' One handler serves both the menu item and the toolbar button.
	''' </summary>
	Private Sub tsmiHDAPlayer_Click(sender As Object, e As EventArgs) Handles tsmiHDAPlayer.Click, tsbtnHDAPlayer.Click
		subStartAudioPlayer()
	End Sub

	Private Sub tsmiMuziekDatabaseVerkenner_Click(sender As Object, e As EventArgs) Handles tsmiMuziekDatabaseVerkenner.Click
		subMuziekDatabaseVerkenner()
	End Sub

	''' <summary>
	''' This menu entry and the next one start the same add-track routine.
	''' </summary>
	Private Sub tsmiToevoegenHarddiskaudioTracks_1_Click(sender As Object, e As EventArgs) Handles tsmiToevoegenHarddiskaudioTracks_1.Click
		DoAddHDATrack()
	End Sub

	Private Sub tsmiToevoegenHarddiskaudioTracks_2_Click(sender As Object, e As EventArgs) Handles tsmiToevoegenHarddiskaudioTracks_2.Click
		DoAddHDATrack()
	End Sub

	''' <summary>
	''' Second menu entry and toolbar button for the explorer; behaves the same as the handler
	''' above.
	''' </summary>
	Private Sub tsmiMuziekDatabaseVerkenner_Click_1(sender As Object, e As EventArgs) Handles tsmiMuziekDatabaseVerkenner1.Click, tsbtnMuziekDatabaseVerkenner.Click
		subMuziekDatabaseVerkenner()
	End Sub

	''' <summary>
	''' Opens the online help page in the default browser through the shell; any failure to launch
	''' it is reported as error code 30073, not raised.
	''' </summary>
	Sub subOpenOnlineHelp()
		Dim stURL As String = "http://www.musiccatalog.example/help/MuziekDatabase.html"

		Try
			Process.Start(stURL)
		Catch ex As Exception
			ErrorHandling(30073, Me.Text, Me, "")
		End Try
	End Sub

	Private Sub tsbtnHelp_Click(sender As Object, e As EventArgs) Handles tsbtnHelp.Click
		subOpenOnlineHelp()
	End Sub

	Private Sub tsmiHelp_Click(sender As Object, e As EventArgs) Handles tsmiHelp.Click
		subOpenOnlineHelp()
	End Sub

	Private Sub tsbtnToevoegenLabel_Click(sender As Object, e As EventArgs) Handles tsbtnToevoegenLabel.Click
		subLocalAddLabel()
	End Sub

	Private Sub tsmiToevoegenLabel_Click(sender As Object, e As EventArgs) Handles tsmiToevoegenLabel.Click
		subLocalAddLabel()
	End Sub

	Private Sub tsbtnLabelSearch_Click(sender As Object, e As EventArgs) Handles tsbtnLabelSearch.Click
		subLocalSearchLabel()
	End Sub

	Private Sub tsmiSearchLabel_Click(sender As Object, e As EventArgs) Handles tsmiSearchLabel.Click
		subLocalSearchLabel()
	End Sub

	''' <summary>
	''' Stops the blink timer and hides the button before opening the message list. Unlike the menu
	''' handlers above, no open-instance check is made, so each click creates a new message form.
	''' </summary>
	Private Sub tsbtnMessageNotification_Click(sender As Object, e As EventArgs) Handles tsbtnMessageNotification.Click
		tmrNewsButton.Enabled = False
		tsbtnMessageNotification.Visible = False

		Dim subformMessages As New Frm_996
		subformMessages.MdiParent = Me
		subformMessages.interface_lstMessageID = lstMessageID
		subformMessages.Show()
	End Sub

	''' <summary>
	''' Tag holds the blink phase: "icon" means the flash image is showing, so this tick switches to
	''' the blank image and clears Tag; any other Tag value, including Nothing on the first tick,
	''' switches to the flash image.
	''' </summary>
	Private Sub tmrNewsButton_Tick(sender As Object, e As EventArgs) Handles tmrNewsButton.Tick
		If tsbtnMessageNotification.Tag = "icon" Then
			tsbtnMessageNotification.Image = My.Resources.newsflash_blank_new_32
			tsbtnMessageNotification.Tag = ""
		Else
			tsbtnMessageNotification.Image = My.Resources.newsflash_32
			tsbtnMessageNotification.Tag = "icon"
		End If
	End Sub

	''' <summary>
	''' Moves an account from a plaintext password to a stored hash. The account row is found by
	''' verification key; only a row with an empty hash whose stored plaintext equals _Password
	''' qualifies. The hash is then saved to the local settings, and the server row gets the hash
	''' with the plaintext cleared. The outcome and elapsed time are logged.
	''' </summary>
	Sub subLocalReInitializePasswordHashOnServer(ByVal _UserName As String, ByVal _Password As String, ByVal _PasswordHashed As String, ByVal _VerificationKey As String)
		Dim strQuery As String

		Dim qryOutput As New qryOutputDataSet

		Dim swX As Stopwatch = New Stopwatch
		Dim strComment As String = ""

		swX.Start()

		Dim conMySQL_Credentials As New MySql.Data.MySqlClient.MySqlConnection
		Dim strConString As String
		strConString = strAccountsServerConnectionString

		conMySQL_Credentials.ConnectionString = strConString

		If conMySQL_Credentials.State = ConnectionState.Open Then
			conMySQL_Credentials.Close()
		End If

		Dim blErrorOccured As Boolean
		Dim blPasswordOK As Boolean = False
		' A failed open is not raised; it is recorded in blErrorOccured, which skips the queries
		' and logs that the licence server could not be reached.
		Try
			conMySQL_Credentials.Open()
			blErrorOccured = False
		Catch ex As Exception
			blErrorOccured = True
		End Try

		If blErrorOccured = False Then
			'------------------------------------------------
			'Connected; password correct?
			'------------------------------------------------
			blPasswordOK = False

			strQuery = "SELECT TBL_ACCOUNTS.USER_NAME, TBL_ACCOUNTS.USER_PASSWORD, TBL_ACCOUNTS.USER_PASSWORD_HASH FROM TBL_ACCOUNTS WHERE TBL_ACCOUNTS.VERIFICATION_KEY = @VerificationKey;"
			Dim command As MySql.Data.MySqlClient.MySqlCommand
			command = New MySql.Data.MySqlClient.MySqlCommand(strQuery, conMySQL_Credentials)
			command.Parameters.AddWithValue("@VerificationKey", _VerificationKey)

			Dim Reader As MySql.Data.MySqlClient.MySqlDataReader
			Reader = command.ExecuteReader(CommandBehavior.Default)

			If Reader.HasRows = True Then
				Do While Reader.Read
					' Rows that already have a hash are skipped and leave strComment empty.
					' Example: hash empty, stored plaintext "abc", _Password "abc" qualifies;
					' _Password "abd" only records the mismatch.
					If NZ_str(Reader("USER_PASSWORD_HASH"), "").Length = 0 Then
						If _Password = NZ_str(Reader("USER_PASSWORD"), "") Then
							'--------------------------------------------------------------------------------------------------------------
							'Reset password in database
							'--------------------------------------------------------------------------------------------------------------
							blPasswordOK = True
						Else
							strComment = "TBL_ACCOUNTS.USER_PASSWORD_HASH not updated; password mismatch."
						End If
					End If
				Loop
			End If
			Reader.Close()

			' The hash is stored in the local settings first and only then written to the server
			' row.
			If blPasswordOK = True Then
				Dim stPasswordHashImplemented As String = funcConvertPasswordFromPlaintextToHash(_Password)

				My.Settings.acc_password_hash = stPasswordHashImplemented

				My.Settings.Save()

				' Writes the hash and sets the plaintext column to NULL for every row with this
				' verification key, so the plaintext check above cannot match it again.
				strQuery = "UPDATE TBL_ACCOUNTS SET TBL_ACCOUNTS.USER_PASSWORD_HASH = @PasswordHash, TBL_ACCOUNTS.USER_PASSWORD = NULL WHERE TBL_ACCOUNTS.VERIFICATION_KEY = @VerificationKey;"
				Dim intRows As Short
				Dim command_insert As MySql.Data.MySqlClient.MySqlCommand
				command_insert = New MySql.Data.MySqlClient.MySqlCommand(strQuery, conMySQL_Credentials)
				command_insert.Parameters.AddWithValue("@PasswordHash", stPasswordHashImplemented)
				command_insert.Parameters.AddWithValue("@VerificationKey", _VerificationKey)
				intRows = command_insert.ExecuteNonQuery

				strComment = "TBL_ACCOUNTS.USER_PASSWORD_HASH succesfully updated."
			End If
		Else
			strComment = "TBL_ACCOUNTS.USER_PASSWORD_HASH not updated; no connection with licence server."
		End If
		' The connection is closed on both the success path and the no-connection path before the
		' result is logged.
		If conMySQL_Credentials.State = ConnectionState.Open Then
			conMySQL_Credentials.Close()
		End If

		swX.Stop()

		'-----------------------------------------------------------------------------------------------
		'End
		'-----------------------------------------------------------------------------------------------
		WriteToLog("", "Frm_000.subLocalSetPasswordOnServer", swX.ElapsedMilliseconds, strComment, False)
	End Sub

	''' <summary>
	''' The timer is turned off for the whole check and on again at the end, so a slow reconnect or
	''' the modal restore dialog cannot start overlapping ticks. Nothing is checked while
	''' blConnectStatus is False.
	''' </summary>
	Private Sub tmrDatabaseConnection_Tick(sender As Object, e As EventArgs) Handles tmrDatabaseConnection.Tick

		Dim blConnectionStateChanged = False
		tmrDatabaseConnection.Enabled = False

		If blConnectStatus = True Then
			'--------------------------------------------
			'Check MDB Database connection and reconnect
			'--------------------------------------------
			If pub_DB_Server_Type = "MDB" Then
				' A cheap probe query on the access database; any exception while running it
				' counts as a lost connection.
				Dim strCheckDatabaseConnection As String = "SELECT TBL_101.* FROM TBL_101 WHERE TBL_101.ARTIEST_ID = 1"
				Try
					'--------------------------------------------
					'Valid connection
					'--------------------------------------------
					Dim cmdCheckDatabaseConnection As New OleDb.OleDbCommand(strCheckDatabaseConnection, pub_MDB_DatabaseVerbinding)
					Dim datCheckDatabaseConnection As OleDb.OleDbDataReader = cmdCheckDatabaseConnection.ExecuteReader(CommandBehavior.Default)
					datCheckDatabaseConnection.Close()
					blConnectionStateChanged = False
				Catch ex As Exception
					'--------------------------------------------
					'Connection lost
					'--------------------------------------------
					blConnectionStateChanged = True
				End Try
			ElseIf pub_DB_Server_Type = "MySQL" Then
				Try
					' For MySQL a failed Ping counts as lost. An exception from Ping is swallowed
					' and leaves the flag False, so no reconnect is attempted on that tick.
					blConnectionStateChanged = Not pub_MySQL_DatabaseVerbinding.Ping
				Catch ex As Exception
				End Try
			End If
			' Reconnect is close-then-open on the same shared connection object for the active
			' server type.
			If blConnectionStateChanged = True Then
				Dim blConnectedSuccesful As Boolean = False

				If pub_DB_Server_Type = "MDB" Then
					pub_MDB_DatabaseVerbinding.Close()
				ElseIf pub_DB_Server_Type = "MySQL" Then
					pub_MySQL_DatabaseVerbinding.Close()
				End If

				If pub_DB_Server_Type = "MDB" Then
					'--------------------------------------------
					'Connect
					'--------------------------------------------
					Try
						pub_MDB_DatabaseVerbinding.Open()
						blConnectedSuccesful = True
					Catch ex As Exception
						blConnectedSuccesful = False
					End Try
				ElseIf pub_DB_Server_Type = "MySQL" Then
					'--------------------------------------------
					'Connect
					'--------------------------------------------
					Try
						pub_MySQL_DatabaseVerbinding.Open()
						blConnectedSuccesful = True
					Catch ex As Exception
						blConnectedSuccesful = False
					End Try
				End If
				' When reopening fails, checks pause (blConnectStatus False) and a topmost modal
				' dialog asks the user to restore the connection. Only an OK result turns checking
				' back on; any other result keeps later ticks idle.
				If blConnectedSuccesful = False Then
					'--------------------------------------------
					'Pause if connection is lost
					'--------------------------------------------
					blConnectStatus = False
					'--------------------------------------------
					'Show form; wait for user to restore the connection
					'--------------------------------------------
					Dim subformRestoreConnection As New Frm_006
					subformRestoreConnection.StartPosition = FormStartPosition.CenterScreen
					subformRestoreConnection.TopMost = True
					subformRestoreConnection.ShowDialog()
					If subformRestoreConnection.DialogResult = Windows.Forms.DialogResult.OK Then
						blConnectStatus = True
					End If
				End If
			End If
		End If
		tmrDatabaseConnection.Enabled = True
	End Sub

	Private Sub tmrAppUptime_Tick(sender As Object, e As EventArgs) Handles tmrAppUptime.Tick
		' The "hh" format shows only the hours part of the TimeSpan, not days; for example 25
		' hours 3 minutes displays as 01:03:00.
		Dim ts As TimeSpan = Now.Subtract(dtAppStarted)
		tsslUsageTime.Text = ts.ToString("hh\:mm\:ss")

		'-----------------------------------------------
		'Maintenance tijden verwerken
		'-----------------------------------------------
		If IsNothing(cmiMaintenance) = False Then

			' Current time converted to UTC. The maintenance start is compared against it directly
			' and converted to local time only for display, so the maintenance times are handled
			' as UTC.
			Dim dtInternetTime As Date = TimeZoneInfo.ConvertTimeToUtc(Now)

			' The 15-minute reminder is tested first. A start time already passed gives a negative
			' difference and also satisfies it. If the session begins inside the 15 minutes, the
			' reminder shows on one tick and the 4-hour announcement on the next, because its flag
			' is still False.
			If DateDiff(DateInterval.Minute, dtInternetTime, cmiMaintenance.DatetimeStart) <= 15 And blReminderMaintanceShown = False Then

				' The timer is stopped while the message box is open so ticks cannot stack more
				' boxes; the flag is set before the timer is restarted.
				tmrAppUptime.Enabled = False

				Dim strMessageDatetimeStart = Format(TimeZone.CurrentTimeZone.ToLocalTime(cmiMaintenance.DatetimeStart), "HH:mm")

				CustomMessagebox("Werkzaamheden MuziekDatabase", Me,
				 "Er zijn werkzaamheden gepland om " & strMessageDatetimeStart & " uur." & vbCrLf & vbCrLf &
				 "We adviseren je om je werk op te slaan en MuziekDatabase af te sluiten.",
				 Mod_Foutafhandeling.enumButtonType.TypeOK, Mod_Foutafhandeling.enumIconType.TypeInformation)

				blReminderMaintanceShown = True
				tmrAppUptime.Enabled = True

			ElseIf DateDiff(DateInterval.Second, dtInternetTime, cmiMaintenance.DatetimeStart) <= (4 * 60 * 60) And blAnnouncementMaintanceShown = False Then

				' Shown once when the start is at most 14400 seconds (4 × 60 × 60, four hours)
				' away; it gives both start and end in local time and announces the later
				' reminder.
				tmrAppUptime.Enabled = False

				Dim strMessageDatetimeStart = Format(TimeZone.CurrentTimeZone.ToLocalTime(cmiMaintenance.DatetimeStart), "HH:mm")
				Dim strMessageDatetimnefEnd = Format(TimeZone.CurrentTimeZone.ToLocalTime(cmiMaintenance.DateTimeEnd), "HH:mm")

				CustomMessagebox("Werkzaamheden MuziekDatabase", Me,
				 "Er zijn werkzaamheden gepland aan de servers van MuziekDatabase van " & strMessageDatetimeStart & " uur tot " & strMessageDatetimnefEnd & " uur." & vbCrLf & vbCrLf &
				 "We adviseren je om voor " & strMessageDatetimeStart & " uur MuziekDatabase af te sluiten. 15 minuten voor aanvang van de werkzaamheden krijg je nog een herinnering.",
				 Mod_Foutafhandeling.enumButtonType.TypeOK, Mod_Foutafhandeling.enumIconType.TypeInformation)

				blAnnouncementMaintanceShown = True
				tmrAppUptime.Enabled = True

			End If

		End If
	End Sub

	''' <summary>
	''' This button and the two menu entries below all start the add-album wizard with True.
	''' </summary>
	Private Sub tsbtnAlbumAppend_Click(sender As Object, e As EventArgs) Handles tsbtnAlbumAppend.Click
		subStartWizardAddAlbum(True)
	End Sub

	Private Sub tsmiAlbumAppend_Click(sender As Object, e As EventArgs) Handles tsmiAlbumAppend.Click
		subStartWizardAddAlbum(True)
	End Sub

	Private Sub tsmiCollectieAlbumAppend_Click(sender As Object, e As EventArgs) Handles tsmiCollectieAlbumAppend.Click
		subStartWizardAddAlbum(True)
	End Sub

#End Region

	''' <summary>
	''' Returns the current time from the NIST daytime service (TCP port 13), or local Now when
	''' _Skip is True. On any failure it logs the reason and returns the default Date value, so
	''' callers must treat that value as "no time available". The result is parsed as UTC and not
	''' converted to local time.
	''' </summary>
	Public Function funcLocalGetInternetTime(ByVal _Skip As Boolean) As Date
		Dim dtInternetTime As Date
		Dim blUsedLocalTime As Boolean = False
		Dim intReason As Short = 0

		Dim swCurrentTimeZone As System.TimeZone = System.TimeZone.CurrentTimeZone

		Dim intAttemptCounter As Short = 0

		If _Skip = True Then
			dtInternetTime = Now
			blUsedLocalTime = False

		Else
			Dim textBuilder As New System.Text.StringBuilder()

			Try

				' Up to 4 attempts, ending early once any text has arrived. An exception in any
				' attempt leaves the loop through the outer Try and is reported as reason 3.
				Do While textBuilder.Length = 0 And intAttemptCounter < 4

					Using client As New System.Net.Sockets.TcpClient("time.nist.gov", 13)
						Do While client.Connected
							' ReadToEnd returns when the server closes the stream; the daytime
							' service sends one line and then disconnects.
							Using reader As System.IO.StreamReader = New System.IO.StreamReader(client.GetStream)
								textBuilder.Append(reader.ReadToEnd())
							End Using
						Loop
					End Using

					intAttemptCounter += 1
				Loop

				If textBuilder.Length > 0 Then
					'-----------------------------------------------------------------------------
					'Parse UTC time; do not convert to local time using TimeZone
					'-----------------------------------------------------------------------------
					Try
						Dim strDate() As String
						' The daytime reply is space-separated, with the date in field 1 and the
						' time in field 2. These two fields are rejoined and parsed as "yy-MM-dd
						' HH:mm:ss"; a reply with too few fields or another layout falls into
						' reason 1.
						strDate = (textBuilder.ToString.Split(" ".ToCharArray()))

						dtInternetTime = DateTime.ParseExact(String.Join(" ", strDate(1), strDate(2)), "yy-MM-dd HH:mm:ss", Globalization.CultureInfo.CurrentCulture.DateTimeFormat)

					Catch ex As Exception
						blUsedLocalTime = True
						intReason = 1
					End Try
				Else
					blUsedLocalTime = True
					intReason = 2
				End If

			Catch ex As Exception
				blUsedLocalTime = True
				intReason = 3
			End Try
		End If

		' With _Skip True this path also logs a successful fetch, with the local time and an
		' attempt count of 0.
		If blUsedLocalTime = False Then
			WriteToLog("", "Frm_000.funcLocalGetInternetTime", swX.ElapsedMilliseconds, "Internet time succesfully fetched; internet time  = " & Format(dtInternetTime, "dd-MM-yyyy HH:mm:ss") & " (UTC); count of attempts = " & intAttemptCounter & "; current time zone = " & swCurrentTimeZone.StandardName & "; UTC offset = " & swCurrentTimeZone.GetUtcOffset(Now).ToString & ".", False)
			Return dtInternetTime
		Else
			Select Case intReason
				Case 1
					'---------------------------------------------------------------
					'Could not convert date from time server
					'---------------------------------------------------------------
					WriteToLog("", "Frm_000.funcLocalGetInternetTime", swX.ElapsedMilliseconds, "EXCEPTION: Internet time NOT fetched; response from time server could not be interpreted as date/time; count of attempts = " & intAttemptCounter & ".", False)
				Case 2
					'---------------------------------------------------------------
					'Succesfully connected but no time server response
					'---------------------------------------------------------------
					WriteToLog("", "Frm_000.funcLocalGetInternetTime", swX.ElapsedMilliseconds, "EXCEPTION: Internet time NOT fetched; connected succesfully but no response from time server; count of attempts = " & intAttemptCounter & ".", False)
				Case 3
					'---------------------------------------------------------------
					'Could not connect to time server
					'---------------------------------------------------------------
					WriteToLog("", "Frm_000.funcLocalGetInternetTime", swX.ElapsedMilliseconds, "EXCEPTION: Internet time NOT fetched; no connection with time server; count of attempts = " & intAttemptCounter & ".", False)
			End Select

			' Same value a Date variable holds when it is Nothing; the maintenance check below
			' uses it in the same way as its "not set" marker.
			Return CDate("#1/1/0001 12:00:00 AM#")
		End If
	End Function

	''' <summary>
	''' Downloads the maintenance XML and returns the first maintenance-item, in document order,
	''' that is either running now (IsBeingExecuted True) or starts within the next 8 hours (False).
	''' Returns Nothing when the file cannot be loaded or no item matches. Each outcome is logged
	''' with the elapsed time.
	''' </summary>
	Public Function funcLocalGetMaintenanceItems(ByVal _CurrentTime As Date) As classMaintenanceItem
		Dim strComment As String = ""

		Dim intID As Short

		Dim dtDateStart As Date
		Dim dtDateEnd As Date

		Dim strMessageBoxText As String

		Dim cmiMaintenance As classMaintenanceItem = Nothing

		Dim xDocument As New Xml.XmlDocument
		Dim swX As Stopwatch = New Stopwatch()
		Dim blOK As Boolean = False

		swX.Start()

		' A download or XML parse error is swallowed; blOK stays False and only a log line records
		' it.
		Try
			xDocument.Load("https://musiccatalog.example/maintenance/maintenance.xml")
			blOK = True
		Catch ex As Exception
		End Try

		If blOK = True Then
			'-----------------------------------------------------------------------------------------
			'Read maintenance items
			'-----------------------------------------------------------------------------------------

			Dim lstXML_maintenance_items As Xml.XmlNodeList
			lstXML_maintenance_items = xDocument.GetElementsByTagName("maintenance-item")

			For Each xnxMaintenanceItem As Xml.XmlNode In lstXML_maintenance_items

				strMessageBoxText = ""

				'------------------------------------------------------------------
				'Read elements of maintenance item
				'------------------------------------------------------------------

				For Each xnxMaintenanceItemElement As Xml.XmlNode In xnxMaintenanceItem.ChildNodes
					' Each child element is converted in its own Try, so a bad value leaves just
					' that field at its previous value and the other fields are still read.
					Try
						Select Case xnxMaintenanceItemElement.Name
							Case "id"
								intID = CShort(xnxMaintenanceItemElement.InnerText)
							Case "datetime_start"
								dtDateStart = CDate(xnxMaintenanceItemElement.InnerText)
							Case "datetime_end"
								dtDateEnd = CDate(xnxMaintenanceItemElement.InnerText)
							Case "message"
								strMessageBoxText = xnxMaintenanceItemElement.InnerText
						End Select
					Catch ex As Exception
					End Try
				Next
				'------------------------------------------------------------------------------------
				'Valid maintenance item
				'------------------------------------------------------------------------------------
				If dtDateStart <> CDate("#1/1/0001 12:00:00 AM#") And dtDateEnd <> CDate("#1/1/0001 12:00:00 AM#") Then
					'------------------------------------------------------
					'Check valid maintenance items for message
					'------------------------------------------------------
					'Executing
					Dim intStartMaintanceInSeconds As Integer = CInt(DateDiff(DateInterval.Second, _CurrentTime, dtDateStart))
					Dim intEndMaintenanceInSeconds As Integer = CInt(DateDiff(DateInterval.Second, _CurrentTime, dtDateEnd))

					' Running now means start ≤ now ≤ end in seconds. Example: now 10:00, start
					' 09:00 and end 11:00 give -3600 and 3600, so the item is running. A start at
					' 12:00 gives 7200, which is within 28800 (8 hours), so it is upcoming.
					If intStartMaintanceInSeconds <= 0 And intEndMaintenanceInSeconds >= 0 Then

						strComment = strMessageBoxText

						cmiMaintenance = New classMaintenanceItem
						cmiMaintenance.ID = intID
						cmiMaintenance.DatetimeStart = dtDateStart
						cmiMaintenance.DateTimeEnd = dtDateEnd
						cmiMaintenance.Message = strMessageBoxText
						cmiMaintenance.IsBeingExecuted = True

						' Exit For stops at the first match and also skips the reset below, so
						' intID still holds this item's ID for the log line.
						Exit For
						'------------------------------------------------------------------------
						'Upcoming within 8 hours
						'------------------------------------------------------------------------
					ElseIf intStartMaintanceInSeconds <= (8 * 60 * 60) And intStartMaintanceInSeconds >= 0 Then

						strComment = strMessageBoxText

						cmiMaintenance = New classMaintenanceItem
						cmiMaintenance.ID = intID
						cmiMaintenance.DatetimeStart = dtDateStart
						cmiMaintenance.DateTimeEnd = dtDateEnd
						cmiMaintenance.Message = strMessageBoxText
						cmiMaintenance.IsBeingExecuted = False

						Exit For
					End If
				End If
				'------------------------------------------------------------------------------------
				'Reset date/times after iteration maintenace item
				'------------------------------------------------------------------------------------
				dtDateStart = Nothing
				' The variables live outside the loop; without this reset an item lacking
				' datetime_end would inherit the previous item's value and could wrongly pass the
				' validity test.
				dtDateEnd = Nothing
				strMessageBoxText = ""
				intID = Nothing
			Next
		End If
		swX.Stop()

		If blOK = False Then
			WriteToLog("", "Frm_000.funcLocalGetMaintenanceItems", swX.ElapsedMilliseconds, "Maintenance file not loaded from server ...", False)
		ElseIf blOK = True Then
			If IsNothing(cmiMaintenance) = False Then
				If cmiMaintenance.IsBeingExecuted = True Then
					WriteToLog("", "Frm_000.funcLocalGetMaintenanceItems", swX.ElapsedMilliseconds, "Maintenance file succesfully loaded, maintenace being executued right now; maintenance ID = " & intID & ".", False)
				ElseIf cmiMaintenance.IsBeingExecuted = False Then
					WriteToLog("", "Frm_000.funcLocalGetMaintenanceItems", swX.ElapsedMilliseconds, "Maintenance file succesfully loaded, maintenace scheduled; maintenance ID = " & intID & ".", False)
				End If
			Else
				WriteToLog("", "Frm_000.funcLocalGetMaintenanceItems", swX.ElapsedMilliseconds, "Maintenance file succesfully loaded, no maintenance being executued right now or scheduled.", False)
			End If
		End If

		Return cmiMaintenance
	End Function

	Public Sub subLocalCheckIfVerificationKeyMailed()
	End Sub
	''' <summary>
	''' Polls only while the account state is Requested; in any other state the tick does nothing.
	''' </summary>
	Private Sub tmrAccountRequestedCheckVerificationKeyMailed_Tick(sender As Object, e As EventArgs) Handles tmrAccountRequestedCheckVerificationKeyMailed.Tick
		If mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Requested Then
			Dim intResult As Short = funcCheckVerificationKeyMailed(My.Settings.account_id)
		End If
	End Sub

#Region "Check crash"
	''' <summary>
	''' Reports whether the last session on this host ended properly. It takes the newest TBL_LOGIN
	''' row for the key and hostname (highest ID, one row) and returns True when SESSION_END is
	''' filled and False when it is empty. Every case it cannot decide returns True: empty key, no
	''' row, or a connection or query exception.
	''' </summary>
	Public Function funcLocalCheckCorrectlyClosedApp(ByVal _VerificationKey As String) As Boolean

		Dim strConString As String
		Dim strQuery As String

		Dim connection As New MySql.Data.MySqlClient.MySqlConnection
		Dim swX As Stopwatch = New Stopwatch()
		Dim strComment As String

		swX.Start()

		' Without a verification key no server lookup is made.
		If _VerificationKey.Length > 0 Then
			strConString = strAccountsServerConnectionString
			connection.ConnectionString = strConString

			If connection.State = ConnectionState.Open Then
				connection.Close()
			End If
			Try
				connection.Open()

				Dim qryOutput As New qryOutputDataSet

				strQuery = "SELECT TBL_LOGIN.SESSION_END FROM TBL_LOGIN WHERE TBL_LOGIN.VERIFICATION_KEY = @VerificationKey AND TBL_LOGIN.PC_HOSTNAME = @Hostname ORDER BY TBL_LOGIN.ID DESC LIMIT 0,1"
				Dim command As MySql.Data.MySqlClient.MySqlCommand
				command = New MySql.Data.MySqlClient.MySqlCommand(strQuery, connection)
				command.Parameters.AddWithValue("@VerificationKey", _VerificationKey)
				command.Parameters.AddWithValue("@Hostname", strHostnameCurrentSystem)

				Dim Reader As MySql.Data.MySqlClient.MySqlDataReader

				Reader = command.ExecuteReader(CommandBehavior.Default)

				'-----------------------------------------------------------------------------
				'Sessie: check correctly closed
				'-----------------------------------------------------------------------------
				If Reader.HasRows = True Then
					' LIMIT 0,1 returns at most one row, so this loop sets the result once.
					Do While Reader.Read
						If NZ_str(Reader("SESSION_END"), "").Length > 0 Then
							funcLocalCheckCorrectlyClosedApp = True
							strComment = "MuziekDatabase was correctly closed!"
						Else
							funcLocalCheckCorrectlyClosedApp = False
							strComment = "MuziekDatabase was not correctly closed!"
						End If
					Loop
				Else
					funcLocalCheckCorrectlyClosedApp = True
					strComment = "Could not determine if MuziekDatabase was correctly closed; no record found."
				End If

				Reader.Close()
				connection.Close()

			Catch ex As Exception
				' Any exception, including one after the reader was opened, yields True with a
				' no-connection comment, so a server problem never reports a crash.
				funcLocalCheckCorrectlyClosedApp = True
				strComment = "Could not determine if MuziekDatabase was correctly closed; no connection with account server.."
			End Try
		Else
			funcLocalCheckCorrectlyClosedApp = True
			strComment = "No verification key available; can not check if MuziekDatabase was correctly closed."
		End If

		swX.Stop()
		WriteToLog("", "mod_Functions_routines.funcLocalCheckCorrectlyClosedApp", swX.ElapsedMilliseconds, strComment, False)

	End Function
#End Region

#Region "Replace resize events"

	''' <summary>
	''' A drag-resize ends here; the flag is cleared and the desktop is rebuilt once for the final
	''' size.
	''' </summary>
	Private Sub Frm_000_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
		blResizing = False
		subLocalReOpenMuziekDatabaseDesktop()
	End Sub
	''' <summary>
	''' Resize fires repeatedly during a drag and is ignored then. Size changes without ResizeBegin,
	''' such as maximize or restore, rebuild the desktop at once.
	''' </summary>
	Private Sub Frm_000_Resize(sender As Object, e As EventArgs) Handles Me.Resize
		If blResizing = False Then
			subLocalReOpenMuziekDatabaseDesktop()
		End If
	End Sub
	''' <summary>
	''' Marks the start of a drag-resize so the Resize handler skips rebuilding until ResizeEnd.
	''' </summary>
	Private Sub Frm_000_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
		blResizing = True
	End Sub

#End Region

End Class
