Imports System.Net
Imports MuziekDatabase.AccountFunctions
Imports MuziekDatabase.MuziekDatabase

Partial Public Class Frm_002
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region
#Region "Constants"
#End Region

    ''' <summary>
    ''' Handles the log-on panel's Next button. The entered password is hashed and the account state
    ''' is fetched from AccountCheckState, then the code branches on that state. Only Activated and
    ''' Expired go on to LogOn, and only a successful LogOn sets blLogonSuccesfull to True. The
    ''' check at the end uses that flag to move from the log-on panel to the database-action panel.
    ''' Every other state ends in ErrorHandling and leaves the wizard on the log-on panel.
    ''' </summary>
    Private Sub btn_4_LogOn_Aanmelden_Click(sender As Object, e As EventArgs) Handles btn_4_LogOn_Next.Click
        Dim acState As MuziekDatabaseAccount.AccountState
        Dim strComputerIdentifier As String = ""
        Dim strComputerNaam, strOSNaam As String

        ' The wait cursor stays on while the account server is queried. Each branch below puts the
        ' arrow back before it shows a message box or calls ErrorHandling, so no dialog opens
        ' under the busy cursor.
        Cursor = Cursors.WaitCursor

        lblLogin.Text = "MuziekDatabase controleert de status van uw account ..."
        ' Refresh repaints the label at once. The account check that follows runs on the UI
        ' thread, so without this the text would not appear until the handler ends.
        lblLogin.Refresh()

        Dim strUnHashedPassword As String
        ' The typed text is kept apart from its hash because both are written to My.Settings after
        ' a successful log-on. The server calls below receive only the hash.
        strUnHashedPassword = txtExistingAccountPassword.Text

        Dim strHashedPassword As String
        strHashedPassword = funcConvertPasswordFromPlaintextToHash(txtExistingAccountPassword.Text)
        ' The state check and LogOn must both get the same hash. A fresh hash made from the text
        ' box later would only match if the box had not changed. The empty string and True are
        ' passed as they stand.
        acState = AccountCheckState(txtExistingAccountUserName.Text, strHashedPassword, "", True)

        ' Other code reads this global, so it is set before any branch runs. Each branch below
        ' assigns the same state again, so after the handler it equals acState whichever branch
        ' ran, even when LogOn fails.
        mdaGlobalAccountState = acState

        Select Case acState
            ' Activated: a successful LogOn saves the credentials and status, closes the current
            ' usage session on the central server and opens a new one under a fresh session ID.
            Case MuziekDatabaseAccount.AccountState.Activated

                lblLogin.Text = "MuziekDatabase meldt u nu aan op de licentie-server ..."
                lblLogin.Refresh()

                Dim ipDetails As Functions.classSessionDetails
                ' When LogOn returns False, the Else branch reports error 30283 and leaves
                ' blLogonSuccesfull False, so the panel stays on screen for another try.
                If LogOn(txtExistingAccountUserName.Text, strHashedPassword) Then

                    My.Settings.acc_username = txtExistingAccountUserName.Text
                    My.Settings.acc_password = strUnHashedPassword
                    My.Settings.acc_password_hash = strHashedPassword
                    My.Settings.acc_status = MuziekDatabaseAccount.AccountState.Activated.ToString
                    My.Settings.acc_date_not_valid_timestamp = Now
                    ' Save persists the user settings. Without it the stored account and status
                    ' would be gone once the application exits.
                    My.Settings.Save()

                    lblLogin.Text = ""
                    lblLogin.Refresh()

                    Cursor = Cursors.Arrow

                    ' The dialog is modal, so the session logging below starts only after the user
                    ' closes it.
                    CustomMessagebox(Me.Text, Me, strMessageLogOnLicentieServerSuccesful, enumButtonType.TypeOK, enumIconType.TypeInformation)

                    '#################################################################################################################################################################################################################
                    'Logging applicatie gebruik op de centrale server
                    '################################################################################################################################################################################################################
                    strComputerIdentifier = Functions.GetPC_Identifier
                    strComputerNaam = Dns.GetHostName()
                    strOSNaam = My.Computer.Info.OSFullName
                    ' The order matters: the old session is closed under the current strSessionID
                    ' before a new GUID replaces it. Swapping these steps would close the new
                    ' session and leave the old one open.
                    dtSessionEnd = Now
                    Functions.subLogApplicationSessionEnd(strSessionID, dtSessionEnd)
                    'generate new sessionid
                    strSessionID = Guid.NewGuid.ToString()
                    dtSessionStart = Now
                    ipDetails = New Functions.classSessionDetails
                    ' The IP and location lookup runs whether or not app logging is skipped. Its
                    ' result is only used by the session-start call below.
                    ipDetails = Functions.funcGetIPAndLocationDetails(strGlobalIPGeolocationAPIKey)

                    ' The command-line flag suppresses only the session-start record; the
                    ' session-end call above runs in every case. The start time is sent twice, as
                    ' day-first text and as the dtSessionStart DateTime.
                    If blCommandLineArgumentSkipAppLogging = False Then
                        Functions.subLogApplicationSessionStart(My.Settings.acc_username, My.Settings.acc_password_hash, My.Settings.acc_verification_key, Format(Now, "dd-MM-yyyy HH:mm:ss"), strComputerIdentifier, strComputerNaam, strOSNaam, "2024.1.1", My.Settings.db_hosted_mysqldatabase, My.Settings.db_databasename, strSessionID, dtSessionStart, ipDetails.IPAddress, ipDetails.ISP, ipDetails.Country, ipDetails.City, ipDetails.Latitude, ipDetails.Longtitude)
                    End If
                    mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Activated
                    blLogonSuccesfull = True
                Else
                    lblLogin.Text = ""
                    lblLogin.Refresh()

                    Cursor = Cursors.Arrow

                    ErrorHandling(30283, Me.Text, Me, "")
                    blLogonSuccesfull = False
                End If
            ' Expired runs the same LogOn, settings and session steps as Activated, and acc_status
            ' is saved as Activated here too. After that the account row on the accounts server is
            ' updated, and the global state is set to Expired.
            Case MuziekDatabaseAccount.AccountState.Expired
                lblLogin.Text = "MuziekDatabase meldt u nu aan op de licentie-server ..."
                lblLogin.Refresh()
                Dim ipDetails As Functions.classSessionDetails
                ' As in the Activated case, a False result from LogOn goes to the Else branch with
                ' error 30283 and skips the account-row update.
                If LogOn(txtExistingAccountUserName.Text, strHashedPassword) Then

                    My.Settings.acc_username = txtExistingAccountUserName.Text
                    My.Settings.acc_password = strUnHashedPassword
                    My.Settings.acc_password_hash = strHashedPassword
                    My.Settings.acc_status = MuziekDatabaseAccount.AccountState.Activated.ToString
                    My.Settings.acc_date_not_valid_timestamp = Now
                    My.Settings.Save()

                    lblLogin.Text = ""
                    lblLogin.Refresh()

                    Cursor = Cursors.Arrow

                    CustomMessagebox(Me.Text, Me, strMessageLogOnLicentieServerSuccesful, enumButtonType.TypeOK, enumIconType.TypeInformation)

                    '#################################################################################################################################################################################################################
                    'Logging applicatie gebruik op de centrale server
                    '################################################################################################################################################################################################################
                    strComputerIdentifier = Functions.GetPC_Identifier
                    strComputerNaam = Dns.GetHostName()
                    strOSNaam = My.Computer.Info.OSFullName
                    dtSessionEnd = Now
                    Functions.subLogApplicationSessionEnd(strSessionID, dtSessionEnd)
                    'generate new sessionid
                    strSessionID = Guid.NewGuid.ToString()
                    dtSessionStart = Now
                    ipDetails = New Functions.classSessionDetails
                    ipDetails = Functions.funcGetIPAndLocationDetails(strGlobalIPGeolocationAPIKey)
                    If blCommandLineArgumentSkipAppLogging = False Then
                        Functions.subLogApplicationSessionStart(My.Settings.acc_username, My.Settings.acc_password_hash, My.Settings.acc_verification_key, Format(Now, "dd-MM-yyyy HH:mm:ss"), strComputerIdentifier, strComputerNaam, strOSNaam, "2024.1.1", My.Settings.db_hosted_mysqldatabase, My.Settings.db_databasename, strSessionID, dtSessionStart, ipDetails.IPAddress, ipDetails.ISP, ipDetails.Country, ipDetails.City, ipDetails.Latitude, ipDetails.Longtitude)
                    End If
                    mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Expired

                    ' The update uses its own local connection built from
                    ' strAccountsServerConnectionString, not the form-level cnMySQLConnection used
                    ' by the MySQL create step.
                    Dim strSQL As String = ""
                    Dim cnMySQLConnection As New MySql.Data.MySqlClient.MySqlConnection
                    cnMySQLConnection.ConnectionString = strAccountsServerConnectionString
                    'Set Account Records to active
                    strSQL = "UPDATE TBL_ACCOUNTS SET TBL_ACCOUNTS.ACCOUNT_ACTIVE = TRUE, TBL_ACCOUNTS.DATE_ACCOUNT_DEACTIVATED = '', TBL_ACCOUNTS.CNTR_REMINDER_1_CURRENT_SEQUENCE = 0, TBL_ACCOUNTS.CNTR_REMINDER_2_CURRENT_SEQUENCE = 0, TBL_ACCOUNTS.DATE_REMINDER_1_SENT = '', TBL_ACCOUNTS.DATE_REMINDER_2_SENT = '' WHERE TBL_ACCOUNTS.VERIFICATION_KEY = @VerificationKey"
                    cnMySQLConnection.ConnectionString = strAccountsServerConnectionString
                    Dim cmd As New MySql.Data.MySqlClient.MySqlCommand(strSQL, cnMySQLConnection)
                    ' The key goes in as a parameter, so its text is never pasted into the SQL
                    ' string.
                    cmd.Parameters.AddWithValue("@VerificationKey", My.Settings.acc_verification_key)
                    Try
                        cnMySQLConnection.Open()
                        Dim rowsAffected As Integer = cmd.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try
                    blLogonSuccesfull = True
                Else
                    lblLogin.Text = ""
                    lblLogin.Refresh()

                    Cursor = Cursors.Arrow

                    ErrorHandling(30283, Me.Text, Me, "")
                    blLogonSuccesfull = False
                End If
            ' Deleted, Requested, Unknown and SERVER_ERROR never call LogOn. Each clears the
            ' status label, restores the cursor and reports its own code (30280, 30281, 30282 or
            ' 30279). Each leaves blLogonSuccesfull False.
            Case MuziekDatabaseAccount.AccountState.Deleted
                lblLogin.Text = ""
                lblLogin.Refresh()

                Cursor = Cursors.Arrow

                ErrorHandling(30280, Me.Text, Me, "")
                blLogonSuccesfull = False
                mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Deleted

            Case MuziekDatabaseAccount.AccountState.Requested

                lblLogin.Text = ""
                lblLogin.Refresh()

                Cursor = Cursors.Arrow

                ErrorHandling(30281, Me.Text, Me, "")
                blLogonSuccesfull = False
                mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Requested
            Case MuziekDatabaseAccount.AccountState.Unknown
                lblLogin.Text = ""
                lblLogin.Refresh()

                Cursor = Cursors.Arrow

                ErrorHandling(30282, Me.Text, Me, "")
                blLogonSuccesfull = False
                mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Unknown
            Case MuziekDatabaseAccount.AccountState.SERVER_ERROR
                lblLogin.Text = ""
                lblLogin.Refresh()

                Cursor = Cursors.Arrow

                ErrorHandling(30279, Me.Text, Me, "")
                blLogonSuccesfull = False
                mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.SERVER_ERROR
        End Select

        ' This is the only place the handler moves the wizard on. When the flag is False the
        ' log-on panel stays visible with the typed values still in it, because its VisibleChanged
        ' handler clears them only when it is shown again.
        If blLogonSuccesfull = True Then
            pnlAccountExistingLogOn.Visible = False
            pnlDataBaseChoseAction.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Each time the authorize-user panel is shown it resets to the existing-user option. The
    ''' existing-user combo and its password box are enabled and both new-user fields are disabled.
    ''' </summary>
    Private Sub pnl_14_AuthorizeUser_VisibleChanged(sender As Object, e As EventArgs) Handles pnlDataBaseNewLocalMySQLAuthorizeUser.VisibleChanged
        If pnlDataBaseNewLocalMySQLAuthorizeUser.Visible = True Then
            rbAuthorizeExistingUser.Checked = True
            cbExistingUsers.Enabled = True
            txtPasswordExistingUser.Enabled = True
            txtUserNameNewUser.Enabled = False
            txtPasswordNewUser.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Load sizes the two outer panels and hides every wizard page except the first step. It then
    ''' stacks all pages on the first step's position, so each move in the wizard is just one panel
    ''' hidden and another shown.
    ''' </summary>
    Private Sub Frm_002_Load(sender As Object, e As EventArgs) Handles Me.Load
        pnl_Main.Width = 528
        pnl_Main.Height = 312

        pnl_Container.Width = 412
        pnl_Container.Height = 200

        ' Every page starts hidden except the first. A page added to the wizard needs a line here,
        ' or it may show on top of the first step.
        pnlAccountFirstStep.Visible = True
        pnlAccountExistingLogOn.Visible = False
        pnlDataBaseChoseAction.Visible = False
        pnlDataBaseNewChooseHostedOrLocal.Visible = False
        pnlDataBaseNewLocalChooseType.Visible = False
        pnlDataBaseExistingMDBOpen.Visible = False
        pnlDataBaseNewLocalMySQLCreate.Visible = False
        pnlDataBaseNewLocalMySQLAuthorizeUser.Visible = False
        pnlDataBaseNewLocalMDBCreate.Visible = False
        pnlAccountNewRequestVerificationKey.Visible = False
        pnlAccountNewValidateVerificationKey.Visible = False
        pnlHostedMySQLCreateDatabse.Visible = False
        pnlDatabaseExistingSelectType.Visible = False
        pnlDataBaseExistingMySQLOpen.Visible = False
        pnlDataBaseExistingHostedMySQLOpen.Visible = False
        pnlSummary.Visible = False

        'Allign Pnl positions
        pnlAccountExistingLogOn.Top = pnlAccountFirstStep.Top
        ' All pages take the first step's Top and Left. A new page needs the same two lines, or it
        ' will appear at its designer position instead of in place of the current page.
        pnlAccountExistingLogOn.Left = pnlAccountFirstStep.Left

        pnlDataBaseChoseAction.Top = pnlAccountFirstStep.Top
        pnlDataBaseChoseAction.Left = pnlAccountFirstStep.Left

        pnlDataBaseNewChooseHostedOrLocal.Top = pnlAccountFirstStep.Top
        pnlDataBaseNewChooseHostedOrLocal.Left = pnlAccountFirstStep.Left

        pnlDataBaseNewLocalChooseType.Top = pnlAccountFirstStep.Top
        pnlDataBaseNewLocalChooseType.Left = pnlAccountFirstStep.Left

        pnlDataBaseExistingMDBOpen.Top = pnlAccountFirstStep.Top
        pnlDataBaseExistingMDBOpen.Left = pnlAccountFirstStep.Left

        pnlDataBaseNewLocalMySQLCreate.Top = pnlAccountFirstStep.Top
        pnlDataBaseNewLocalMySQLCreate.Left = pnlAccountFirstStep.Left

        pnlDataBaseNewLocalMySQLAuthorizeUser.Top = pnlAccountFirstStep.Top
        pnlDataBaseNewLocalMySQLAuthorizeUser.Left = pnlAccountFirstStep.Left

        pnlDataBaseNewLocalMDBCreate.Top = pnlAccountFirstStep.Top
        pnlDataBaseNewLocalMDBCreate.Left = pnlAccountFirstStep.Left

        pnlAccountNewRequestVerificationKey.Top = pnlAccountFirstStep.Top
        pnlAccountNewRequestVerificationKey.Left = pnlAccountFirstStep.Left

        pnlAccountNewValidateVerificationKey.Top = pnlAccountFirstStep.Top
        pnlAccountNewValidateVerificationKey.Left = pnlAccountFirstStep.Left

        pnlHostedMySQLCreateDatabse.Top = pnlAccountFirstStep.Top
        pnlHostedMySQLCreateDatabse.Left = pnlAccountFirstStep.Left

        pnlDatabaseExistingSelectType.Top = pnlAccountFirstStep.Top
        pnlDatabaseExistingSelectType.Left = pnlAccountFirstStep.Left

        pnlDataBaseExistingMySQLOpen.Top = pnlAccountFirstStep.Top
        pnlDataBaseExistingMySQLOpen.Left = pnlAccountFirstStep.Left

        pnlDataBaseExistingHostedMySQLOpen.Top = pnlAccountFirstStep.Top
        pnlDataBaseExistingHostedMySQLOpen.Left = pnlAccountFirstStep.Left

        pnlSummary.Top = pnlAccountFirstStep.Top
        pnlSummary.Left = pnlAccountFirstStep.Left


        ' blConnectStatus is copied once at load. The first page's Next handler uses this copy to
        ' decide whether "create later" skips straight to the summary.
        blAlreadyConnectedWithDatabase = blConnectStatus

        ' The form colour is set here at run time, so it overrides any BackColor set in the
        ' designer.
        Me.BackColor = Color.FromArgb(111, 207, 111)
    End Sub

    'NAVIGATION FIRST PAGE
    Private Sub btn_0_Start_Next_Click(sender As Object, e As EventArgs) Handles btn_0_Start_Next.Click

        ' There are three routes from the first page. Create now goes to the verification-key
        ' request. Create later goes to the database-action page, or to the summary when a
        ' database is already connected. Already created goes to the log-on page. If no radio
        ' button is checked, nothing happens.
        If rbAccountCreateNow.Checked Then
            pnlAccountFirstStep.Visible = False
            pnlAccountNewRequestVerificationKey.Visible = True

        ElseIf rbAccountCreateLater.Checked Then
            If blAlreadyConnectedWithDatabase = False Then
                pnlAccountFirstStep.Visible = False
                pnlDataBaseChoseAction.Visible = True
            ElseIf blAlreadyConnectedWithDatabase = True Then
                pnlAccountFirstStep.Visible = False
                pnlSummary.Visible = True
            End If


        ElseIf rbAccountAlreadyCreated.Checked Then
            pnlAccountFirstStep.Visible = False
            pnlAccountExistingLogOn.Visible = True
        End If
    End Sub

    'NAVIGATION THIRD PAGE ,CHOOSE ACTION
    Private Sub btn_5_ChooseDBAction_Cancel_Click(sender As Object, e As EventArgs) Handles btn_5_ChooseDBAction_Cancel.Click
        ' Cancel hides this page and shows the first step again, reversing the first page's Next.
        pnlDataBaseChoseAction.Visible = False
        pnlAccountFirstStep.Visible = True
    End Sub

    Private Sub btn_5_ChooseDBAction_Next_Click(sender As Object, e As EventArgs) Handles btn_5_ChooseDBAction_Next.Click
        ' Create leads to the hosted-or-local choice and Open leads to the existing-database type
        ' page. Since Create is reset as the default whenever this page is shown, one of the two
        ' is normally checked.
        If rbCreateDatabase.Checked Then
            pnlDataBaseChoseAction.Visible = False
            pnlDataBaseNewChooseHostedOrLocal.Visible = True

        ElseIf rbOpenDatabase.Checked Then
            pnlDataBaseChoseAction.Visible = False
            pnlDatabaseExistingSelectType.Visible = True
        End If
    End Sub

    'NAVIGATION LOG ON PAGE
    Private Sub btn_4_LogOn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_4_LogOn_Cancel.Click
        ' Going back to the first step also makes the log-on panel's VisibleChanged fire on hide,
        ' but that handler only acts when the panel becomes visible.
        pnlAccountExistingLogOn.Visible = False
        pnlAccountFirstStep.Visible = True
    End Sub

    ''' <summary>
    ''' Showing the log-on panel clears the status label and both text boxes and puts focus on the
    ''' user name. It fires on every show, so coming back from the first page always starts with
    ''' empty fields.
    ''' </summary>
    Private Sub pnl_4_LogOn_VisibleChanged(sender As Object, e As EventArgs) Handles pnlAccountExistingLogOn.VisibleChanged
        If pnlAccountExistingLogOn.Visible = True Then
            lblLogin.Text = ""
            txtExistingAccountUserName.Text = ""
            txtExistingAccountPassword.Text = ""
            txtExistingAccountUserName.Focus()
        End If
    End Sub

    'Server type choose action
    Private Sub pnl_5_ChooseDBAction_VisibleChanged(sender As Object, e As EventArgs) Handles pnlDataBaseChoseAction.VisibleChanged
        ' Create is preselected each time the page is shown, whatever was chosen on an earlier
        ' visit.
        If pnlDataBaseChoseAction.Visible = True Then
            rbCreateDatabase.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' There is no visibility test here, so the central-server option is selected both when the
    ''' page is shown and when it is hidden.
    ''' </summary>
    Private Sub pnl_8_ChooseDBServerType_VisibleChanged(sender As Object, e As EventArgs) Handles pnlDataBaseNewChooseHostedOrLocal.VisibleChanged
        rbCreateDBCentralServer.Checked = True
    End Sub

    Private Sub btn_8_ChooseDBServerType_Next_Click(sender As Object, e As EventArgs) Handles btn_8_ChooseDBServerType_Next.Click

        ' Navigation only happens while this page is visible. The central server leads to the
        ' hosted create page; a local server leads to the local type choice.
        If pnlDataBaseNewChooseHostedOrLocal.Visible = True Then
            If rbCreateDBCentralServer.Checked = True Then
                pnlDataBaseNewChooseHostedOrLocal.Visible = False
                pnlHostedMySQLCreateDatabse.Visible = True
            ElseIf rbCreateDBLocalServer.Checked = True Then
                pnlDataBaseNewChooseHostedOrLocal.Visible = False
                pnlDataBaseNewLocalChooseType.Visible = True
            End If
        End If

    End Sub

    Private Sub btn_8_ChooseDBServerType_Cancel_Click(sender As Object, e As EventArgs) Handles btn_8_ChooseDBServerType_Cancel.Click
        pnlDataBaseNewChooseHostedOrLocal.Visible = False
        pnlDataBaseChoseAction.Visible = True
    End Sub

    'Choose local type
    Private Sub pnl_9_CreateLocalDB_VisibleChanged(sender As Object, e As EventArgs) Handles pnlDataBaseNewLocalChooseType.VisibleChanged
        If pnlDataBaseNewLocalChooseType.Visible = True Then
            rbCreateLocalAccesDB.Checked = True
        End If

    End Sub

    Private Sub btn_9_CreateLocalDB_Cancel_Click(sender As Object, e As EventArgs) Handles btn_9_CreateLocalDB_Cancel.Click
        ' Going back shows the hosted-or-local page, whose VisibleChanged handler selects the
        ' central-server option again.
        pnlDataBaseNewLocalChooseType.Visible = False
        pnlDataBaseNewChooseHostedOrLocal.Visible = True
    End Sub

    Private Sub btn_9_CreateLocalDB_Next_Click(sender As Object, e As EventArgs) Handles btn_9_CreateLocalDB_Next.Click
        ' The chosen type is stored in strDatabaseType, which the MySQL create step passes to
        ' DoCheckDatabaseName and DoCheckMySQLEngines. Both options are local, so both clear
        ' blHostedMySQLIsUsed.
        If rbCreateLocalAccesDB.Checked = True Then
            strDatabaseType = "MDB"
            pnlDataBaseNewLocalChooseType.Visible = False
            pnlDataBaseNewLocalMDBCreate.Visible = True
            blHostedMySQLIsUsed = False

        ElseIf rbCreateLocalMySQLDB.Checked = True Then
            strDatabaseType = "MySQL"
            pnlDataBaseNewLocalChooseType.Visible = False
            pnlDataBaseNewLocalMySQLCreate.Visible = True
            blHostedMySQLIsUsed = False

        End If
    End Sub

    'Cancel new db creation
    Private Sub btn_12_CreateLocalMySQLDB_Cancel_Click(sender As Object, e As EventArgs) Handles btn_12_CreateLocalMySQLDB_Cancel.Click
        ' Returning to the type choice reselects the Access option through that page's
        ' VisibleChanged handler.
        pnlDataBaseNewLocalMySQLCreate.Visible = False
        pnlDataBaseNewLocalChooseType.Visible = True
    End Sub

    ''' <summary>
    ''' Each time the page is shown, the host, port and admin fields are cleared and the progress
    ''' bar is reset and hidden. txtNewDatabaseName is not cleared, so a name typed earlier stays.
    ''' </summary>
    Private Sub pnl_12_CreateLocalMySQLDB_VisibleChanged(sender As Object, e As EventArgs) Handles pnlDataBaseNewLocalMySQLCreate.VisibleChanged
        'On MySQLDB Creation Step
        If pnlDataBaseNewLocalMySQLCreate.Visible = True Then
            txtHostNaam.Text = ""
            TxtPoort.Text = ""
            txtAdminUserName.Text = ""
            txtAdminPassword.Text = ""

            pgbMySQLCreateDatabase.Value = 0
            pgbMySQLCreateDatabase.Visible = False
            txtHostNaam.Focus()
        End If
    End Sub
    'Create local mysql database
    Private Sub btn_12_CreateLocalMySQLDB_Next_Click(sender As Object, e As EventArgs) Handles btn_12_CreateLocalMySQLDB_Next.Click


        ' The checks form a chain in which each step runs only if the previous one passed: admin
        ' privileges, server version, database name, engines, then creation. The first step that
        ' fails restores the cursor and reports its own code. Only full success moves on to the
        ' authorize-user page.
        Dim intMySQLAdminAccountCheck As Int16
        Dim strConnectionString As String
        Dim blCreateNewMySQLDB As Boolean = False

        'set mouse pointer to busy
        Cursor = Cursors.WaitCursor

        ' The host, port and database name go into form-level fields, so later steps read them
        ' from there rather than from the text boxes.
        strMySQLHostName = txtHostNaam.Text
        strMySQLPort = TxtPoort.Text
        strMySQLDatabaseName = txtNewDatabaseName.Text

        ' The string targets the built-in mysql schema with the admin credentials, because the new
        ' database does not exist yet. For example, host localhost, port 3306 and user root give
        ' Database=mysql;Data Source=localhost;User Id=root;Password=...;Port=3306;Pooling=false;
        strConnectionString = "Database=" & "mysql" & ";Data Source=" & strMySQLHostName & ";" & "User Id=" & txtAdminUserName.Text & ";Password=" & txtAdminPassword.Text & ";Port=" & Me.strMySQLPort & ";Pooling=false;"
        ' The connection is a form-level field, so the authorize-user page and
        ' cbExistingUsers_DropDown reuse it with the same admin credentials.
        Me.cnMySQLConnection.ConnectionString = strConnectionString

        intMySQLAdminAccountCheck = DoCheckMySQLAdminPrivileges(cnMySQLConnection, txtAdminUserName.Text)

        ' A result of 0 lets the chain go on, and 1 and 2 report 30233 and 30234. Any other value
        ' matches no branch and shows no message; only the final cursor reset runs.
        If intMySQLAdminAccountCheck = 0 Then
            If DoCheckMySQLServerVersion(cnMySQLConnection, True) = True Then
                If DoCheckDatabaseName(strDatabaseType, strMySQLDatabaseName, cnMySQLConnection) = True Then
                    If DoCheckMySQLEngines(Me.strDatabaseType, cnMySQLConnection) = True Then
                        ' The bar is shown and given the range 0 to 39 before
                        ' DoCreateMySQLDatabase, which receives the bar along with the connection.
                        pgbMySQLCreateDatabase.Visible = True
                        pgbMySQLCreateDatabase.Minimum = 0
                        pgbMySQLCreateDatabase.Maximum = 39
                        pgbMySQLCreateDatabase.Value = 0
                        If DoCreateMySQLDatabase(strMySQLDatabaseName, pgbMySQLCreateDatabase, cnMySQLConnection) = True Then
                            pnlDataBaseNewLocalMySQLCreate.Visible = False
                            pnlDataBaseNewLocalMySQLAuthorizeUser.Visible = True

                        Else
                            pgbMySQLCreateDatabase.Visible = False
                            Cursor = Cursors.Arrow
                            ErrorHandling(30237, Me.Text, Me, "")
                        End If
                    Else
                        Cursor = Cursors.Arrow
                        ErrorHandling(30241, Me.Text, Me, "")
                    End If
                Else
                    Cursor = Cursors.Arrow
                    ErrorHandling(30171, Me.Text, Me, "")
                End If
            Else
                Cursor = Cursors.Arrow
                ErrorHandling(30243, Me.Text, Me, "")
            End If
        ElseIf intMySQLAdminAccountCheck = 1 Then
            Cursor = Cursors.Arrow
            ErrorHandling(30233, Me.Text, Me, "")
        ElseIf intMySQLAdminAccountCheck = 2 Then
            Cursor = Cursors.Arrow
            ErrorHandling(30234, Me.Text, Me, "")
        End If

        ' This final reset covers the success path and any privilege result that matched no
        ' branch. On the error paths the arrow was already restored before the message.
        Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' The list is rebuilt on every drop-down: it is cleared first so repeated openings add no
    ''' duplicates, then GetMySQLUsers refills it over the admin connection set up in the MySQL
    ''' create step.
    ''' </summary>
    Private Sub cbExistingUsers_DropDown(sender As Object, e As EventArgs) Handles cbExistingUsers.DropDown
        'Fill comboMySQLList

        Cursor = Cursors.WaitCursor

        cbExistingUsers.Items.Clear()
        GetMySQLUsers(Me.cnMySQLConnection, Me.cbExistingUsers)
        Cursor = Cursors.Arrow
    End Sub


End Class
