Imports MuziekDatabase.MuziekDatabase.HelpFunctions

Imports System.Data.OleDb
Imports System.IO
Imports OfficePickers

Imports MuziekDatabase.MuziekDatabase.Functions

Imports MySql.Data.MySqlClient

Imports MuziekDatabase.MuziekDatabase.GUI

Imports System.Net.Mail
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Net

Imports MuziekDatabase.AccountFunctions
Imports System.Windows.Forms.VisualStyles

Partial Public Class Frm_002
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the new account form and then registers the account with the server. The address
    ''' and password checks each add to int_Error_Code, so both problems are reported together. Only
    ''' a clean result (0) leads to the duplicate-account check and the server request. On success
    ''' the account details are written to My.Settings and the wizard moves to the verification-key
    ''' panel. Every branch sets the cursor back to an arrow before it shows a message.
    ''' </summary>
    Public Sub SubAccountCreate()

        ' The MailMessage is never sent. It only serves as an address parser: adding a malformed
        ' or empty string to its To collection throws, and the Catch below turns that into error
        ' code 1.
        Dim EmailBericht As New Net.Mail.MailMessage

        Dim bl_Success As Boolean
        Dim blFunctionSuccesful As Boolean
        Dim bl_Price As Boolean

        Dim st_Number_Of_Users As String
        ' Holds the error code: 0 means both checks passed, 1 means a bad address, 2 means a bad
        ' password and 3 means both. The Select Case below handles each of these four values.
        Dim int_Error_Code As Short

        int_Error_Code = 0

        'Start de sanduurloper en verander de cursor in een wait cursor
        Cursor = Cursors.WaitCursor

        Dim bl_PasswordChanged As Boolean

        'Check if the emailaddress is valid by creating an instance of the MailMessage class
        Try
            ' The username must be an e-mail address. Any exception from Add is caught, so this
            ' line never stops the method; it only sets the code.
            EmailBericht.[To].Add(txtNewAccountUserName.Text)
        Catch
            int_Error_Code = 1
        End Try

        ' evaluate the password
        ' bl_Success is returned as a value.
        bl_Success = FuncEvaluatePassword(txtNewAccountPassword.Text)
        If (bl_Success = False) Then
            ' The code adds 2 rather than assigning it, so an earlier address error is kept. For
            ' example, a bad address (1) plus a bad password (+2) gives 3, which the
            ' combined-error case reports.
            int_Error_Code = int_Error_Code + 2
        End If

        ' Cases 1 to 3 only pass an error number to ErrorHandling. Nothing is stored and no panel
        ' changes, so the user stays on the form to correct the input.
        Select Case int_Error_Code


            Case 0 ' sytax emailaddress OK
                ' check if the account exists in the database

                If FuncAccountCheckIfExists(txtNewAccountUserName.Text) = False Then

                    ' A new GUID is made on every attempt. It is sent to the server and, only
                    ' after a successful request, saved as My.Settings.account_id. A retry after a
                    ' failure therefore sends a different id.
                    Dim strAccountId As String = Guid.NewGuid().ToString()
                    Dim strAccountRequestUserUserName As String
                    Dim strAccountRequestUserPasswordPlainText As String
                    Dim strAccountRequestUserPasswordHash As String
                    Dim strAccountRequestTime As String
                    Dim strAccountRequestUnixTimestamp As String
                    Dim strAccountRequestComputerName As String
                    Dim strAccountRequestComputerUser As String
                    Dim strAccountRequestOperatingSystem As String
                    Dim strAccountRequestMuziekDatabaseVersion As String

                    'Date and time
                    Dim dtAccountRequestDate As Date = Now()
                    ' This is the elapsed time since the Unix epoch in UTC. It is kept separate
                    ' from the local Now() value, which is used only for the human-readable
                    ' request time on the next line.
                    Dim dtAccountRequestUnispan As TimeSpan = (DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0, 0, DateTimeKind.Utc))
                    strAccountRequestTime = Format(dtAccountRequestDate, "dd-MM-yyyy HH:mm:ss")

                    'Computer name
                    strAccountRequestComputerUser = ""
                    ' The value from Functions.GetPC_Identifier is stored in the computer-user
                    ' variable, and the DNS host name becomes the computer name. Both are passed
                    ' to FuncAccountRequest in that order.
                    strAccountRequestComputerUser = Functions.GetPC_Identifier()
                    strAccountRequestComputerName = Dns.GetHostName()

                    'Account information
                    strAccountRequestUserUserName = txtNewAccountUserName.Text
                    strAccountRequestUserPasswordPlainText = txtNewAccountPassword.Text
                    ' Only the hash is sent to the server. The plain text is kept so that, on
                    ' success, it can go into My.Settings.acc_password. The form's VisibleChanged
                    ' handlers later read it back into the password boxes.
                    strAccountRequestUserPasswordHash = funcConvertPasswordFromPlaintextToHash(txtNewAccountPassword.Text)

                    'Operating system
                    'On some Windows versions, the version function will return something like Microsoft Windows 7, Microsoft Windows Vista, Microsoft Windows XP, etc.
                    strAccountRequestOperatingSystem = My.Computer.Info.OSFullName

                    'Unix Timestamp 
                    strAccountRequestUnixTimestamp = Convert.ToInt64(dtAccountRequestUnispan.TotalSeconds).ToString()

                    'Version
                    strAccountRequestMuziekDatabaseVersion = "9.5.2.2"

                    bl_PasswordChanged = False

                    ' Without an internet connection no request is made and no settings are
                    ' touched. Only ErrorHandling is called.
                    If CheckInternetConnection() Then

                        ' The argument order must match FuncAccountRequest: the computer user
                        ' comes before the computer name, and the account id comes last. The
                        ' cursor is reset right after the call, whatever the result.
                        blFunctionSuccesful = FuncAccountRequest(strAccountRequestUserUserName, strAccountRequestUserPasswordHash, strAccountRequestTime, strAccountRequestComputerUser, strAccountRequestComputerName, strAccountRequestOperatingSystem, strAccountRequestUnixTimestamp, strAccountRequestMuziekDatabaseVersion, strAccountId)
                        Cursor = Cursors.Arrow

                        ' Settings are written only after the server has accepted the request, so
                        ' a failed request leaves any earlier local account data unchanged.
                        If blFunctionSuccesful = True Then

                            'Save account information to local settings
                            My.Settings.acc_username = strAccountRequestUserUserName
                            My.Settings.acc_password = strAccountRequestUserPasswordPlainText
                            My.Settings.acc_password_hash = strAccountRequestUserPasswordHash
                            ' The request timestamp is stored because btnAccountActivateNext_Click
                            ' passes it to FuncAccountCheckVerificationKey and
                            ' FuncAccountActivate. It ties the later activation to this request.
                            My.Settings.acc_date_account_request_timestamp = strAccountRequestUnixTimestamp
                            ' The status is stored as the enum member's name, for example
                            ' "Requested". pnlHostedMySQLCreateDatabse_VisibleChanged compares
                            ' against these literal strings, so renaming the enum members would
                            ' break that check.
                            My.Settings.acc_status = MuziekDatabaseAccount.AccountState.Requested.ToString
                            ' Any verification key from an earlier request is cleared, so a stale
                            ' key is not kept with the new request.
                            My.Settings.acc_verification_key = ""
                            My.Settings.account_id = strAccountId
                            My.Settings.Save()
                            ' The in-memory state is updated together with the saved settings, so
                            ' code reading mdaGlobalAccountState sees the new state without
                            ' reloading settings.
                            mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Requested

                            Cursor = Cursors.Arrow
                            CustomMessagebox(Me.Text, Me, strMessageAccountCreatedSuccesful, enumButtonType.TypeOK, enumIconType.TypeInformation)
                            pnlAccountNewRequestVerificationKey.Visible = False
                            ' Showing this panel triggers its VisibleChanged handler, which
                            ' empties and focuses the verification-key box.
                            pnlAccountNewValidateVerificationKey.Visible = True

                        Else

                            Cursor = Cursors.Arrow
                            CustomMessagebox(Me.Text, Me, strMessageAccountUnexpectedError, enumButtonType.TypeOK, enumIconType.TypeError)

                        End If

                    Else
                        Cursor = Cursors.Arrow
                        ErrorHandling(30279, Me.Text, Me, "")
                    End If

                Else

                    ' The account already exists on the server, so the user sees a warning and
                    ' nothing is stored.
                    Cursor = Cursors.Arrow
                    CustomMessagebox(Me.Text, Me, "Er bestaat al een account met deze gebruikersnaam!", enumButtonType.TypeOK, enumIconType.TypeWarning)

                End If
            Case 1 ' invalid syntax 
                Cursor = Cursors.Arrow
                ErrorHandling(30222, Me.Text, Me, "")

            Case 2 'invalid password 
                Cursor = Cursors.Arrow
                ErrorHandling(30309, Me.Text, Me, "")

            Case 3 'invalid emailAddress and invalid password 

                Cursor = Cursors.Arrow
                ErrorHandling(30306, Me.Text, Me, "")

        End Select


    End Sub


    ''' <summary>
    ''' Going back to the request panel triggers its VisibleChanged handler, which refills the
    ''' username and password boxes from My.Settings.
    ''' </summary>
    Private Sub btnAccountActivateCancel_Click(sender As Object, e As EventArgs) Handles btnAccountActivateCancel.Click
        pnlAccountNewValidateVerificationKey.Visible = False
        pnlAccountNewRequestVerificationKey.Visible = True
    End Sub

    ''' <summary>
    ''' Activates a requested or expired account with the key the user typed. The key is saved to
    ''' settings first, because AccountCheckState reads it from there. Then the current state
    ''' decides the path. For Requested and Expired, the key is verified, the account is activated,
    ''' and the state is read again; only a re-read state of Activated updates the local settings.
    ''' Both this form's cursor and Frm_000's cursor are reset in each handled branch.
    ''' </summary>
    Private Sub btnAccountActivateNext_Click(sender As Object, e As EventArgs) Handles btnAccountActivateNext.Click

        Dim strAccountRequestActivationDate As String
        Dim strAccountRequestStatusDate As String
        Dim strAccountRequestUnixTimestamp As String

        Dim strActivationKey As String
        Dim varAccountStateLastCheck As MuziekDatabaseAccount.AccountState

        Dim bl_AccountActivate As Boolean

        ' An empty key gives error 30092 and no network call is made.
        If txtVerificatieKey.Text.Length > 0 Then

            Cursor = Cursors.WaitCursor
            Frm_000.Cursor = Cursors.WaitCursor
            ' The typed key is saved before any check. After a wrong key, the settings still hold
            ' that key until a later attempt overwrites it.
            My.Settings.acc_verification_key = txtVerificatieKey.Text
            My.Settings.Save()

            If CheckInternetConnection() = True Then

                ' The last argument is True for this first state check, and False for the re-reads
                ' after FuncAccountActivate below.
                varAccountStateLastCheck = AccountCheckState(My.Settings.acc_username, My.Settings.acc_password_hash, My.Settings.acc_verification_key, True)
                mdaGlobalAccountState = varAccountStateLastCheck

                ' Only Unknown, Requested, Activated and Expired are handled. Any other state
                ' leaves the wait cursors on and shows no message.
                Select Case varAccountStateLastCheck

                    Case MuziekDatabaseAccount.AccountState.Unknown

                        Cursor = Cursors.Arrow
                        Frm_000.Cursor = Cursors.Arrow
                        CustomMessagebox(Me.Text, Me, "Het MuziekDatabase-account is onbekend.", enumButtonType.TypeOK, enumIconType.TypeWarning)

                    Case MuziekDatabaseAccount.AccountState.Requested

                        mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Requested

                        ' Both dates come from the same formatted clock reading. They are passed
                        ' to FuncAccountActivate as the activation date and the status date, and
                        ' the first one is saved as acc_activated_date on success.
                        strAccountRequestActivationDate = Format(Now(), "dd-MM-yyyy HH:mm:ss")
                        strAccountRequestStatusDate = Format(Now(), "dd-MM-yyyy HH:mm:ss")

                        ' The key is checked against the stored username, password hash and
                        ' request timestamp. It fails if the request data saved by
                        ' SubAccountCreate does not match.
                        bl_AccountActivate = FuncAccountCheckVerificationKey(My.Settings.acc_username, My.Settings.acc_password_hash, txtVerificatieKey.Text, My.Settings.acc_date_account_request_timestamp)

                        If bl_AccountActivate = True Then


                            bl_AccountActivate = FuncAccountActivate(My.Settings.acc_username, My.Settings.acc_password_hash, My.Settings.acc_date_account_request_timestamp, txtVerificatieKey.Text, strAccountRequestActivationDate, strAccountRequestStatusDate)

                            ' Herlezen van de account informatie
                            varAccountStateLastCheck = AccountCheckState(My.Settings.acc_username, My.Settings.acc_password_hash, My.Settings.acc_verification_key, False)

                            If varAccountStateLastCheck = MuziekDatabaseAccount.AccountState.Activated Then

                                Cursor = Cursors.Arrow
                                My.Settings.acc_activated_date = strAccountRequestActivationDate
                                My.Settings.acc_verification_key = txtVerificatieKey.Text
                                My.Settings.acc_status = MuziekDatabaseAccount.AccountState.Activated.ToString
                                ' Only this Requested path sets acc_has_been_activated. The
                                ' Expired path below updates the other fields but leaves this flag
                                ' as it was.
                                My.Settings.acc_has_been_activated = True
                                My.Settings.Save()
                                mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Activated

                                Cursor = Cursors.Arrow
                                Frm_000.Cursor = Cursors.Arrow
                                CustomMessagebox(Me.Text, Me, strMessageAccountActivatedSuccesful, enumButtonType.TypeOK, enumIconType.TypeInformation)

                                pnlAccountNewValidateVerificationKey.Visible = False
                                ' After the first activation the wizard moves on to choosing a
                                ' database action.
                                pnlDataBaseChoseAction.Visible = True

                            Else
                                Cursor = Cursors.Arrow
                                Frm_000.Cursor = Cursors.Arrow
                                CustomMessagebox(Me.Text, Me, strMessageAccountActivatedNotSuccesful, enumButtonType.TypeOK, enumIconType.TypeWarning)

                            End If

                        Else

                            Cursor = Cursors.Arrow
                            Frm_000.Cursor = Cursors.Arrow
                            CustomMessagebox(Me.Text, Me, strMessageVerificatieSleutelWrong, enumButtonType.TypeOK, enumIconType.TypeWarning)
                            ' A wrong key is cleared from the box so the user can type it again.
                            ' The settings keep the value saved earlier in this method.
                            txtVerificatieKey.Text = ""
                            txtVerificatieKey.Focus()

                        End If

                    ' For an account that is already active, the handler only shows a message. The
                    ' settings and panels are left unchanged.
                    Case MuziekDatabaseAccount.AccountState.Activated

                        Cursor = Cursors.Arrow
                        Frm_000.Cursor = Cursors.Arrow
                        CustomMessagebox(Me.Text, Me, "Je MuziekDatabase-account is al geactiveerd.", enumButtonType.TypeOK, enumIconType.TypeInformation)

                    ' This path repeats the Requested steps to reactivate an expired account.
                    ' Unlike that path, it does not switch panels on success, so the user stays on
                    ' the key panel.
                    Case MuziekDatabaseAccount.AccountState.Expired

                        mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Expired
                        strAccountRequestActivationDate = Format(Now(), "dd-MM-yyyy HH:mm:ss")
                        strAccountRequestStatusDate = Format(Now(), "dd-MM-yyyy HH:mm:ss")

                        bl_AccountActivate = FuncAccountCheckVerificationKey(My.Settings.acc_username, My.Settings.acc_password_hash, txtVerificatieKey.Text, My.Settings.acc_date_account_request_timestamp)

                        If bl_AccountActivate = True Then

                            bl_AccountActivate = FuncAccountActivate(My.Settings.acc_username, My.Settings.acc_password_hash, My.Settings.acc_date_account_request_timestamp, txtVerificatieKey.Text, strAccountRequestActivationDate, strAccountRequestStatusDate)

                            ' Herlezen van de account informatie
                            varAccountStateLastCheck = AccountCheckState(My.Settings.acc_username, My.Settings.acc_password_hash, My.Settings.acc_verification_key, False)

                            If varAccountStateLastCheck = MuziekDatabaseAccount.AccountState.Activated Then

                                Cursor = Cursors.Arrow
                                My.Settings.acc_activated_date = strAccountRequestActivationDate
                                My.Settings.acc_verification_key = txtVerificatieKey.Text
                                My.Settings.acc_status = MuziekDatabaseAccount.AccountState.Activated.ToString
                                My.Settings.Save()
                                mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Activated

                                Cursor = Cursors.Arrow
                                Frm_000.Cursor = Cursors.Arrow
                                CustomMessagebox(Me.Text, Me, strMessageAccountActivatedSuccesful, enumButtonType.TypeOK, enumIconType.TypeInformation)

                            Else

                                Cursor = Cursors.Arrow
                                Frm_000.Cursor = Cursors.Arrow
                                CustomMessagebox(Me.Text, Me, strMessageAccountActivatedNotSuccesful, enumButtonType.TypeOK, enumIconType.TypeWarning)

                            End If

                        Else

                            Cursor = Cursors.Arrow
                            Frm_000.Cursor = Cursors.Arrow
                            CustomMessagebox(Me.Text, Me, strMessageVerificatieSleutelWrong, enumButtonType.TypeOK, enumIconType.TypeWarning)
                            txtVerificatieKey.Text = ""
                            txtVerificatieKey.Focus()

                        End If

                End Select

            Else

                ' Without internet access nothing is verified. Only the key written to settings at
                ' the start remains changed.
                Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30279, Me.Text, Me, "")

            End If

        Else

            Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ErrorHandling(30092, Me.Text, Me, "")
            txtVerificatieKey.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Each time the request panel is shown, the form is refilled from the stored account, so a
    ''' returning user sees the values from the last request.
    ''' </summary>
    Private Sub pnlAccountNewRequestVerificationKey_VisibleChanged(sender As Object, e As EventArgs) Handles pnlAccountNewRequestVerificationKey.VisibleChanged
        If pnlAccountNewRequestVerificationKey.Visible = True Then
            txtNewAccountUserName.Text = My.Settings.acc_username
            txtNewAccountPassword.Text = My.Settings.acc_password
            txtNewAccountUserName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The key box is emptied each time the panel is shown, so no earlier or wrong key carries
    ''' over.
    ''' </summary>
    Private Sub pnlAccountNewValidateVerificationKey_VisibleChanged(sender As Object, e As EventArgs) Handles pnlAccountNewValidateVerificationKey.VisibleChanged
        If pnlAccountNewValidateVerificationKey.Visible = True Then
            txtVerificatieKey.Text = ""
            txtVerificatieKey.Focus()
        End If
    End Sub

    Private Sub txtCreateNewMDB_Location_Leave(sender As Object, e As EventArgs) Handles txtCreateNewMDB_Location.Leave
        ' When focus leaves the box, the typed path is rewritten through ReturnUniformPad, so
        ' later code gets the path in that helper's form.
        txtCreateNewMDB_Location.Text = ReturnUniformPad(txtCreateNewMDB_Location.Text)
    End Sub

    Private Sub cbExistingUsers_TextChanged(sender As Object, e As EventArgs) Handles cbExistingUsers.TextChanged
        ' Picking or typing an existing user moves focus straight to the password box.
        txtPasswordExistingUser.Focus()
    End Sub

    Private Sub btn_14_AuthorizeUser_Cancel_Click(sender As Object, e As EventArgs) Handles btn_14_AuthorizeUser_Cancel.Click
        ' Going back from the authorization step returns to the local MySQL create panel.
        pnlDataBaseNewLocalMySQLAuthorizeUser.Visible = False
        pnlDataBaseNewLocalMySQLCreate.Visible = True
    End Sub

    Private Sub pnlHostedMySQLCreateDatabse_VisibleChanged(sender As Object, e As EventArgs) Handles pnlHostedMySQLCreateDatabse.VisibleChanged
        ' The form is prepared from the stored account status. The strings "Activated" and
        ' "Requested" match the enum names written to acc_status elsewhere in this file. For those
        ' two statuses the stored credentials are filled in and the boxes are locked. Any other
        ' status gets empty boxes.
        If pnlHostedMySQLCreateDatabse.Visible = True Then
            If My.Settings.acc_status = "Activated" Then
                Label36.Text = "De aanmeldgegevens voor een database op onze server zijn de zelfde als voor je MuziekDatabase-account. Je hebt een geactiveerd account, je gebruikersnaam en wachtwoord hebben we al ingevuld. Je kunt op de knop 'Volgende' klikken."
                txtHostedMySQLUserName.Text = My.Settings.acc_username
                txtHostedMySQLUserName.Enabled = False
                txtHostedMySQLPassword.Text = My.Settings.acc_password
                txtHostedMySQLPassword.Enabled = False
                txtHostedMySQLUserName.Focus()
            ElseIf My.Settings.acc_status = "Requested" Then
                Label36.Text = "De aanmeldgegevens voor een database op onze server zijn de zelfde als voor je MuziekDatabase-account. Je hebt een account aangevraagd, je gebruikersnaam en wachtwoord hebben we al ingevuld. Je kunt op de knop 'Volgende' klikken."
                txtHostedMySQLUserName.Text = My.Settings.acc_username
                txtHostedMySQLUserName.Enabled = False
                txtHostedMySQLPassword.Text = My.Settings.acc_password
                txtHostedMySQLPassword.Enabled = False
                txtHostedMySQLUserName.Focus()
            Else
                Label36.Text = "De aanmeldgegevens voor een database op onze server zijn de zelfde als voor je MuziekDatabase-account. Je hebt nog geen account, deze kun je later aanvragen op basis van de gegevens die je hier opgeeft."
                txtHostedMySQLUserName.Text = ""
                txtHostedMySQLPassword.Text = ""
                txtHostedMySQLUserName.Focus()
            End If
            ' The progress bar is reset and hidden until the next creation run, which
            ' DoCreateMySQLDatabase reports through it.
            pgbHostedMySQLCreateDatabase.Value = 0
            pgbHostedMySQLCreateDatabase.Visible = False
        End If
    End Sub

    Private Sub HostedMySQLCreateDatabaseCancel_Click(sender As Object, e As EventArgs) Handles HostedMySQLCreateDatabaseCancel.Click
        ' Cancel returns to the choice between a hosted and a local database.
        pnlHostedMySQLCreateDatabse.Visible = False
        pnlDataBaseNewChooseHostedOrLocal.Visible = True
    End Sub


    ''' <summary>
    ''' Creates a hosted MySQL database for the user. It first applies the same address and password
    ''' checks as SubAccountCreate, then a per-user limit of three databases. After that it connects
    ''' as the system administrator and runs six steps in a fixed order. Each step runs only while
    ''' bl_ErrorStatusDatabaseCreate is still False, so the first failure skips the rest and shows a
    ''' general error. After all six steps succeed, it opens the new database as the new user and
    ''' stores the connection in globals and settings.
    ''' </summary>
    Private Sub btnHostedMySQLCreateDatabaseNext_Click(sender As Object, e As EventArgs) Handles btnHostedMySQLCreateDatabaseNext.Click

        Dim strResultMessage As String

        Dim bl_Success As Boolean
        Dim int_Error_Code As Short
        Dim bl_PasswordChanged As Boolean

        Dim EmailBericht As New Net.Mail.MailMessage
        Dim strHostedMySQLPassword As String
        Dim strHostedMySQLPasswordHash As String

        Dim cnConnectionMySQLConnectionString As String

        Dim bl_ErrorStatusDatabaseCreate As Boolean = False

        int_Error_Code = 0
        Cursor = Cursors.WaitCursor

        ' This flag is set before anything else. It is read again after the database opens, to
        ' decide the saved db_hosted_mysqldatabase setting.
        blHostedMySQLIsUsed = True

        'Check if the emailaddress is valid by creating an instance of the MailMessage class
        Try
            EmailBericht.[To].Add(txtHostedMySQLUserName.Text)
        Catch
            int_Error_Code = 1
        End Try

        ' evaluate the password
        If FuncEvaluatePassword(txtHostedMySQLPassword.Text) = False Then

            ' For a bad password, both the plain text and the hash are blanked. Case 0 can only be
            ' reached with a valid password, so these blanks are never stored.
            int_Error_Code = int_Error_Code + 2
            strHostedMySQLPassword = ""
            strHostedMySQLPasswordHash = ""

        Else
            strHostedMySQLPassword = txtHostedMySQLPassword.Text
            strHostedMySQLPasswordHash = funcConvertPasswordFromPlaintextToHash(txtHostedMySQLPassword.Text)
        End If

        If int_Error_Code = 0 Then
            '-------------------------------------------------------------------------------------------------------------------
            'Count number of different databases created for a specific user. This number may be max 3.
            '-------------------------------------------------------------------------------------------------------------------

            If Not (CountOfHostedDatabases(txtHostedMySQLUserName.Text) < 3) Then int_Error_Code = 4

        End If

        Select Case int_Error_Code

            Case 0 ' sytax emailaddress OK 

                ' Save the global login information

                If txtHostedMySQLUserName.Enabled = True Then
                    My.Settings.acc_username = txtHostedMySQLUserName.Text
                    My.Settings.Save()
                End If

                My.Settings.acc_password = strHostedMySQLPassword
                My.Settings.acc_password_hash = strHostedMySQLPasswordHash
                My.Settings.Save()

                '---------------------------------------------------------------------------------
                'Create a new prepaid hosted MySQL Database
                '---------------------------------------------------------------------------------

                cnConnectionMySQLConnectionString = "Database=mysql;" & "Data Source=" & strGlobalHostedMySQLHostName & ";" & "User Id=" & strGlobalHostedMySQLSysAdminUserName & ";" & "Password=" & strGlobalHostedMySQLSysAdminPassword & ";" & "Port=" & strGlobalHostedMySQLPort & ";" & "Pooling=false;"
                cnMySQLConnection.ConnectionString = cnConnectionMySQLConnectionString
                strMySQLHostName = strGlobalHostedMySQLHostName
                strMySQLPort = strGlobalHostedMySQLPort

                'Create a database name and a user name for the new database
                strMySQLDatabaseName = GetHostedMySQLDatabaseName(cnMySQLConnection)
                strMySQLUserUserName = GetHostedMySQLDatabaseNewUserName(txtHostedMySQLUserName.Text, cnMySQLConnection)
                strMySQLUserPassword = txtHostedMySQLPassword.Text
                strMySQLUserPasswordHashed = strHostedMySQLPasswordHash

                ' The e-mail address is kept as the friendly name. The generated MySQL user name
                ' is the one saved in settings and used for logins.
                strGlobalHostedMySQLUserName = strMySQLUserUserName
                strGlobalHostedMySQLFriendlyUserName = txtHostedMySQLUserName.Text
                blGlobalHostedMySQLIsUsed = True
                My.Settings.db_hostedmysqldatabaseuser = strGlobalHostedMySQLUserName
                My.Settings.Save()

                '-------------------------------------------------------------------------------------------------------------------'
                '-------------------------------------------------------------------------------------------------------------------'

                If bl_ErrorStatusDatabaseCreate = False Then
                    '1.Create the database
                    If DoCreateMySQLDatabase(strMySQLDatabaseName, pgbHostedMySQLCreateDatabase, cnMySQLConnection) = True Then
                    Else
                        bl_ErrorStatusDatabaseCreate = True

                    End If
                End If

                If bl_ErrorStatusDatabaseCreate = False Then
                    '2.Create a MySQL User for the MuziekDatabase
                    If CreateHostedMySQLUser(strMySQLUserUserName, strMySQLUserPassword, cnMySQLConnection) = True Then
                    Else
                        bl_ErrorStatusDatabaseCreate = True

                    End If
                End If

                If bl_ErrorStatusDatabaseCreate = False Then
                    '3.Add the MuziekDatabase User and the corresponding Database to the Databases Table
                    If AddHostedUserToDatabasesTable(strGlobalHostedMySQLFriendlyUserName, strMySQLDatabaseName, strMySQLUserUserName, strMySQLUserPasswordHashed, "ADD") = True Then
                    Else
                        bl_ErrorStatusDatabaseCreate = True

                    End If
                End If

                If bl_ErrorStatusDatabaseCreate = False Then
                    '4.Authorize the MySQL System Administrator for the MuziekDatabase
                    '   This is to make it possible to maintain the new MuziekDatabase
                    '   At the end of the maintenance, the rights will be revoked
                    If DoAuthorizeMySQLUser(strGlobalHostedMySQLSysAdminUserName, strMySQLDatabaseName, cnMySQLConnection) = True Then
                    Else
                        bl_ErrorStatusDatabaseCreate = True

                    End If
                End If

                If bl_ErrorStatusDatabaseCreate = False Then
                    '5.Authorize the newly created MuziekDatabase User for the MuziekDatabase
                    If DoAuthorizeMySQLUser(strMySQLUserUserName, strMySQLDatabaseName, cnMySQLConnection) = True Then
                    Else
                        bl_ErrorStatusDatabaseCreate = True

                    End If
                End If

                If bl_ErrorStatusDatabaseCreate = False Then
                    '6. Revoke all privileges for the MySQL system administrator after successful creation
                    '   of the database.
                    If RevokeMySQLPrivileges(strGlobalHostedMySQLSysAdminUserName, strMySQLDatabaseName, cnMySQLConnection) = True Then
                    Else
                        bl_ErrorStatusDatabaseCreate = True

                    End If
                End If

                If bl_ErrorStatusDatabaseCreate = False Then
                    '---------------------------------------------------------------------------------
                    'Open the Hosted MySQL Database
                    '---------------------------------------------------------------------------------

                    If funcOpenConnectionWithDatabase("MySQL", "", strMySQLHostName, strMySQLPort, strMySQLDatabaseName, strMySQLUserUserName, strMySQLUserPassword, strGlobalCloudServerIPAddress, Me) = True Then

                        '-------------------------------------------------------
                        ' DB properties writing to settings
                        '-------------------------------------------------------
                        pub_DB_Server_Type = "MySQL"
                        My.Settings.Item("db_server_type") = "MySQL"
                        ' The connection string setting is blanked because the host, port,
                        ' database, user and password are stored separately below. Each pub_
                        ' global is mirrored by its setting.
                        My.Settings.Item("db_connectionstring") = ""

                        pub_DB_Host = strMySQLHostName
                        My.Settings.Item("db_host") = strMySQLHostName

                        pub_DB_Port = strMySQLPort
                        My.Settings.Item("db_port") = strMySQLPort

                        pub_DB_DatabaseName = strMySQLDatabaseName
                        My.Settings.Item("db_databasename") = strMySQLDatabaseName

                        pub_DB_User = strMySQLUserUserName
                        My.Settings.Item("db_user") = strMySQLUserUserName

                        pub_DB_Password = strMySQLUserPassword
                        My.Settings.Item("db_password") = strMySQLUserPassword
                        '-------------------------------------------------------

                        If blHostedMySQLIsUsed = True Then
                            blGlobalHostedMySQLIsUsed = True
                            My.Settings.db_hosted_mysqldatabase = True
                        Else
                            blGlobalHostedMySQLIsUsed = False
                            My.Settings.db_hosted_mysqldatabase = False
                        End If
                        ' A single Save persists all the db_ items set above, together with the
                        ' hosted flag.
                        My.Settings.Save()

                        blConnectStatus = True

                        ' The order matters. Parameters are loaded from the configuration table of
                        ' the open database, then checked and converted, and only then is the
                        ' desktop opened.
                        subParameterLoadFromConfigTable()
                        ParameterCheckAndConvert()

                        subOpenMuziekDatabaseDesktop()

                    Else
                        ' The database exists but could not be opened. blConnectStatus is set to
                        ' False, and the summary panel below is still shown.
                        Cursor = Cursors.Arrow
                        blConnectStatus = False
                        Cursor = Cursors.Arrow
                        CustomMessagebox(Me.Text, Me, "De database is succesvol aangemaakt maar kan nu niet geopend worden. Probeer later opnieuw de database te openen ...", enumButtonType.TypeOK, enumIconType.TypeWarning)
                    End If

                    Cursor = Cursors.Arrow
                    ' This runs whether or not the database opened. Only a creation failure leads
                    ' back to the hosted-or-local choice instead.
                    pnlSummary.Visible = True
                    pnlHostedMySQLCreateDatabse.Visible = False

                End If

                ' On any failed step, the user is sent back to the hosted-or-local choice.
                If bl_ErrorStatusDatabaseCreate = True Then
                    Cursor = Cursors.Arrow
                    blConnectStatus = False
                    Cursor = Cursors.Arrow
                    CustomMessagebox(Me.Text, Me, "Een onverwachte fout heeft zich voorgedaan!", enumButtonType.TypeOK, enumIconType.TypeError)

                    pnlHostedMySQLCreateDatabse.Visible = False
                    pnlDataBaseNewChooseHostedOrLocal.Visible = True
                End If

            Case 1 ' invalid syntax 
                Cursor = Cursors.Arrow
                ErrorHandling(30222, Me.Text, Me, "")

            Case 2 'invalid password 
                Cursor = Cursors.Arrow
                ErrorHandling(30309, Me.Text, Me, "")

            Case 3 'invalid emailAddress and invalid password 

                Cursor = Cursors.Arrow
                ErrorHandling(30306, Me.Text, Me, "")

            ' Code 4 is set only after the address and password have passed.
            Case 4 'You may only create three different databases per account

                Cursor = Cursors.Arrow
                ErrorHandling(30317, Me.Text, Me, "")

        End Select

    End Sub

    Private Sub btnDatabaseExistingSelectTypeCancel_Click(sender As Object, e As EventArgs) Handles btnDatabaseExistingSelectTypeCancel.Click
        ' Cancel returns to the database action choice.
        pnlDatabaseExistingSelectType.Visible = False
        pnlDataBaseChoseAction.Visible = True

    End Sub

    Private Sub pnlDatabaseExistingSelectType_VisibleChanged(sender As Object, e As EventArgs) Handles pnlDatabaseExistingSelectType.VisibleChanged
        If pnlDatabaseExistingSelectType.Visible Then

            ' Hosted MySQL is preselected every time this panel appears.
            rbDatabaseExistingHostedMySQL.Checked = True

        End If
    End Sub


End Class
