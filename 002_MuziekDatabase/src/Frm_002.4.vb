' Drives the wizard panels for opening an existing music database: a type choice (MDB, self-hosted
' MySQL or hosted MySQL) shows one of three open panels, and Cancel-style buttons return to the
' choice. Both MySQL Next handlers follow the same path: store the choice in My.Settings, open a
' connection, check the server version, read the schema version, then open the desktop, run the
' migration dialog first, or report an error. Shared module state (pub_DB_*, blConnectStatus,
' blGlobalHostedMySQLIsUsed, pub_MySQL_DatabaseVerbinding) carries the connection details to the
' rest of the program. The VisibleChanged handlers reset or prefill the input fields each time a
' panel is shown. The remaining handlers keep account, verification key and user authorization
' inputs consistent.
Partial Public Class Frm_002
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Swaps the type-choice panel for the open panel of the checked radio button; if none of the
    ''' three is checked, both panels stay as they are.
    ''' </summary>
    Private Sub btnDatabaseExistingSelectTypeNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDatabaseExistingSelectTypeNext.Click
        If rbDatabaseExistingMDB.Checked = True Then
            pnlDataBaseExistingMDBOpen.Visible = True
            pnlDatabaseExistingSelectType.Visible = False
        ElseIf rbDatabaseExistingMySQL.Checked = True Then
            pnlDataBaseExistingMySQLOpen.Visible = True
            pnlDatabaseExistingSelectType.Visible = False
        ElseIf rbDatabaseExistingHostedMySQL.Checked = True Then
            pnlDataBaseExistingHostedMySQLOpen.Visible = True
            pnlDatabaseExistingSelectType.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens a self-hosted MySQL database from the typed host, port, name, user and password. If
    ''' the server version is accepted, the schema version decides the next step: 45 opens the
    ''' desktop directly, 9–44 runs a privilege check and the migration dialog first, and other
    ''' values report an error. For example, version 30 migrates, 8 is rejected as too old and 46 as
    ''' too new.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor

        ' Starts False; it is set True only after the server version check passes, and each
        ' failure branch resets it. It decides at the end whether the summary panel replaces the
        ' MySQL panel.
        Dim blGlobalHostedMySQLNextStep As Boolean
        Dim intCurrentVersion As Int16

        '** Hosted MySQL database is not used
        blGlobalHostedMySQLIsUsed = False

        Dim strMySQLHostPara As String = txtExistingDBMySQLHost.Text
        Dim strMySQLPortPara As String = txtExistingDBMySQLPort.Text
        Dim strMySQLDatabaseNamePara As String = txtExistingDBMySQLDatabaseName.Text
        Dim strMySQLUserNamePara As String = txtExistingDBMySQLUserName.Text
        Dim strMySQLPasswordPara As String = txtExistingDBMySQLPassword.Text
        Dim strHashedPassword As String = AccountFunctions.ModAccount.funcConvertPasswordFromPlaintextToHash(txtExistingDBMySQLPassword.Text)

        ' The hosted flags are cleared and saved before connecting, so a failed attempt still
        ' leaves the settings marked as not hosted.
        My.Settings.db_hosted_mysqldatabase = False
        My.Settings.db_hostedmysqldatabaseuser = ""

        My.Settings.Save()

        ' Only on success is pub_MySQL_DatabaseVerbinding used below for the server version check.
        If mod_Database.funcOpenConnectionWithDatabase("MySQL", "", strMySQLHostPara, strMySQLPortPara, strMySQLDatabaseNamePara, strMySQLUserNamePara, strMySQLPasswordPara, strGlobalCloudServerIPAddress, Me) = True Then

            '*
            '* Check MySQL server version
            '*
            If mod_Database.DoCheckMySQLServerVersion(pub_MySQL_DatabaseVerbinding, False) = True Then

                ' Must be set before Get_DB_Version, which receives this server type to read the
                ' schema version.
                pub_DB_Server_Type = "MySQL"
                blConnectStatus = True

                blGlobalHostedMySQLNextStep = True

                intCurrentVersion = MuziekDatabase.Functions.ns_Functions.Get_DB_Version(pub_DB_Server_Type)

                ' Because 45 is matched here first, the migration branch below only gets versions
                ' 9 through 44. The connection settings are stored on this branch and, once the
                ' rights are checked, on the migration branch.
                If intCurrentVersion = 45 Then
                    pub_DB_Server_Type = "MySQL"

                    '** db_connectionstring is nu leeg
                    My.Settings.Item("db_server_type") = "MySQL"
                    My.Settings.Item("db_connectionstring") = ""

                    '** db_host
                    pub_DB_Host = strMySQLHostPara
                    My.Settings.Item("db_host") = strMySQLHostPara

                    '** db_port
                    pub_DB_Port = strMySQLPortPara
                    My.Settings.Item("db_port") = strMySQLPortPara

                    '** db_databasename
                    pub_DB_DatabaseName = strMySQLDatabaseNamePara
                    My.Settings.Item("db_databasename") = strMySQLDatabaseNamePara

                    '** db_user
                    pub_DB_User = strMySQLUserNamePara
                    My.Settings.Item("db_user") = strMySQLUserNamePara

                    '** db_password
                    pub_DB_Password = strMySQLPasswordPara
                    My.Settings.Item("db_password") = strMySQLPasswordPara

                    '** blGlobalHostedMySQLIsUsed
                    If blGlobalHostedMySQLIsUsed = True Then

                        blGlobalHostedMySQLIsUsed = True

                        My.Settings.db_hosted_mysqldatabase = True
                        My.Settings.db_hostedmysqldatabaseuser = My.Settings.acc_username

                    Else

                        blGlobalHostedMySQLIsUsed = False

                        My.Settings.db_hosted_mysqldatabase = False
                        My.Settings.db_hostedmysqldatabaseuser = ""

                    End If

                    ' Persists every db_* item written above in one call, before the desktop is
                    ' opened.
                    My.Settings.Save()

                    '*
                    '* Database is current - Stap 1 parameters laden, controleren en converteren
                    '*
                    MuziekDatabase.Functions.ns_Functions.subParameterLoadFromConfigTable()
                    ' Parameters are loaded from the config table first, so the check and
                    ' conversion work on the database's own values.
                    MuziekDatabase.Functions.ns_Functions.ParameterCheckAndConvert()

                    '*
                    '* Database is current - Stap 2 openen van het applicatiescherm
                    '*
                    MuziekDatabase.Functions.ns_Functions.subOpenMuziekDatabaseDesktop()

                    '*
                    '* Schrijf parameters weg in database
                    '*
                    MuziekDatabase.Functions.ns_Functions.CreateEntryRecentlyUsedDatabase("MySQL", strMySQLDatabaseNamePara, strMySQLHostPara, CInt(strMySQLPortPara), strMySQLUserNamePara, strMySQLPasswordPara, CStr(False), CStr(blGlobalHostedMySQLIsUsed))

                    ' The cursor is reset again after the If, so every path ends with the arrow
                    ' cursor.
                    Me.Cursor = Cursors.Arrow

                ElseIf intCurrentVersion <= 45 And intCurrentVersion >= 9 Then

                    '** Add extra privilege (1142)
                    If blGlobalHostedMySQLIsUsed = True Then

                        ' Runs before the privilege check so that any added DROP and INDEX rights
                        ' are counted by it.
                        subAddPrivilegeDROPandINDEX(pub_DB_DatabaseName, pub_DB_User)

                    End If

                    '***************************
                    '*** Controleer rechten
                    '***************************
                    If mod_Database.DoCheckMySQLUserPrivileges(txtExistingDBMySQLDatabaseName.Text) = True Then

                        '** The connection settings, as for a current database
                        pub_DB_Host = strMySQLHostPara : pub_DB_Port = strMySQLPortPara : pub_DB_DatabaseName = strMySQLDatabaseNamePara
                        pub_DB_User = strMySQLUserNamePara : pub_DB_Password = strMySQLPasswordPara
                        ' The connection values are copied into the pub_DB_* fields and passed to
                        ' subRememberOpenedDatabase before the migration dialog runs.
                        MuziekDatabase.Functions.ns_Functions.subRememberOpenedDatabase("MySQL", strMySQLHostPara, strMySQLPortPara, strMySQLDatabaseNamePara, strMySQLUserNamePara, strMySQLPasswordPara)

                        ' ShowDialog blocks until this form closes, so parameters are loaded only
                        ' after the dialog has finished with the database. It receives the current
                        ' schema version and interfaceMigrateToAccess2k16 = False.
                        Dim oldVersion As New Frm_011

                        oldVersion.intReturnCurrentDBVersion = intCurrentVersion
                        oldVersion.interfaceMigrateToAccess2k16 = False
                        oldVersion.ShowDialog()

                        '*
                        '* Database is current - Stap 2 - Parameters laden, controleren en converteren
                        '*
                        MuziekDatabase.Functions.ns_Functions.subParameterLoadFromConfigTable()
                        MuziekDatabase.Functions.ns_Functions.ParameterCheckAndConvert()

                        '*
                        '* Database is current - Stap 3 open splash scherm
                        '*
                        MuziekDatabase.Functions.ns_Functions.subOpenMuziekDatabaseDesktop()

                        '*
                        '* Schrijf parameters weg in database
                        '*
                        MuziekDatabase.Functions.ns_Functions.CreateEntryRecentlyUsedDatabase("MySQL", strMySQLDatabaseNamePara, strMySQLHostPara, CInt(strMySQLPortPara), strMySQLUserNamePara, strMySQLPasswordPara, CStr(False), CStr(blGlobalHostedMySQLIsUsed))

                        Me.Cursor = Cursors.Arrow

                    Else

                        ' Without the needed rights, the wizard stays on the MySQL panel and the
                        ' open connection is closed before the error is shown.
                        blGlobalHostedMySQLNextStep = False
                        blConnectStatus = False

                        '** Verbinding weer sluiten
                        pub_MySQL_DatabaseVerbinding.Close()

                        Me.Cursor = Cursors.Arrow

                        ErrorHandling(30045, Me.Text, Me, "")

                    End If

                ElseIf intCurrentVersion < 9 Then

                    '** Database is out of date
                    blGlobalHostedMySQLNextStep = False
                    ' A schema older than version 9 is not migrated; the connection is not used
                    ' further.
                    blConnectStatus = False
                    Me.Cursor = Cursors.Arrow

                    '** Database is out of date
                    ErrorHandling(30122, Me.Text, Me, "")

                ElseIf intCurrentVersion > 45 Then

                    '** De versie van de database is hoger dan wat de code aan kan.
                    blGlobalHostedMySQLNextStep = False

                    ' The schema is newer than 45, the highest version handled here.
                    Me.Cursor = Cursors.Arrow

                    blConnectStatus = False

                    '** De versie van de muziekdatabase is hoger dan verwacht in de code
                    ErrorHandling(30123, Me.Text, Me, "")

                End If

            Else

                '** Incorrecte MySQL 5.7 database version - Melding
                blGlobalHostedMySQLNextStep = False
                ' Reached when the server itself fails DoCheckMySQLServerVersion, before any
                ' schema version is read.
                blConnectStatus = False
                Me.Cursor = Cursors.Arrow

                ErrorHandling(30243, Me.Text, Me, "")

            End If

        Else

            ' The connection could not be opened, so no settings beyond the hosted flags were
            ' changed.
            blGlobalHostedMySQLNextStep = False
            blConnectStatus = False
            Me.Cursor = Cursors.Arrow
            ErrorHandling(30138, Me.Text, Me, "")

        End If

        Me.Cursor = Cursors.Arrow

        ' True only when an open or migration finished without error.
        If blGlobalHostedMySQLNextStep = True Then

            pnlDataBaseExistingMySQLOpen.Visible = False
            pnlSummary.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Returns from the hosted panel to the type choice.
    ''' </summary>
    Private Sub DataBaseExistingHostedMySQLOpenCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataBaseExistingHostedMySQLOpenCancel.Click
        pnlDataBaseExistingHostedMySQLOpen.Visible = False
        pnlDatabaseExistingSelectType.Visible = True
    End Sub

    ''' <summary>
    ''' Opens a database on the hosted server. The MySQL user name is looked up from the account
    ''' e-mail, the hashed password and the chosen database. Host and port come from the global
    ''' hosted server values instead of text boxes. Unlike the self-hosted handler, the connection
    ''' settings are stored as soon as the server version passes, whatever schema version follows.
    ''' </summary>
    Private Sub DataBaseExistingHostedMySQLOpenNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataBaseExistingHostedMySQLOpenNext.Click

        Me.Cursor = Cursors.WaitCursor

        Dim blGlobalHostedMySQLNextStep As Boolean
        Dim strEncryptHostMySQLDatabasePassword As String
        Dim strHostMySQLUserName As String
        Dim strMySQLHostPara As String
        Dim strMySQLPortPara As String
        Dim strMySQLDatabaseNamePara As String
        Dim intCurrentVersion As Int16

        ' The password text as typed is used for the MySQL connection and is stored in settings
        ' below.
        strEncryptHostMySQLDatabasePassword = txtDataBaseExistingHostedMySQLPassword.Text
        ' The hash is only passed to the account lookup; the connection itself uses the typed
        ' text.
        Dim strHashedPassword As String = AccountFunctions.ModAccount.funcConvertPasswordFromPlaintextToHash(txtDataBaseExistingHostedMySQLPassword.Text)

        ' The returned name becomes the MySQL login, and the e-mail address is kept separately as
        ' the friendly name.
        strHostMySQLUserName = mod_Database.GetHostedMySQLDatabaseUserName(txtDataBaseExistingHostedMySQLEMailAdres.Text, strHashedPassword, cbCloudDatabase.Text)

        blGlobalHostedMySQLIsUsed = True
        strGlobalHostedMySQLUserName = strHostMySQLUserName
        strGlobalHostedMySQLFriendlyUserName = txtDataBaseExistingHostedMySQLEMailAdres.Text
        ' The host, port and database name here do not come from the self-hosted text boxes.
        strMySQLHostPara = strGlobalHostedMySQLHostName
        strMySQLPortPara = strGlobalHostedMySQLPort
        strMySQLDatabaseNamePara = cbCloudDatabase.Text

        ' These are saved before connecting, so the hosted user and account name persist even if
        ' the connection fails.
        My.Settings.db_hosted_mysqldatabase = True
        My.Settings.db_hostedmysqldatabaseuser = strHostMySQLUserName
        My.Settings.acc_username = strGlobalHostedMySQLFriendlyUserName

        My.Settings.Save()

        If mod_Database.funcOpenConnectionWithDatabase("MySQL", "", strMySQLHostPara, strMySQLPortPara, strMySQLDatabaseNamePara, strGlobalHostedMySQLUserName, strEncryptHostMySQLDatabasePassword, strGlobalCloudServerIPAddress, Me) = True Then

            '*
            '* Check MySQL server version
            '*
            If mod_Database.DoCheckMySQLServerVersion(pub_MySQL_DatabaseVerbinding, False) = True Then

                ' Settings and pub_DB_* are written before the schema version is known, so they
                ' are also set when that version is rejected later.
                pub_DB_Server_Type = "MySQL"

                '** db_connectionstring is nu leeg
                My.Settings.Item("db_server_type") = "MySQL"
                My.Settings.Item("db_connectionstring") = ""

                '** db_host
                pub_DB_Host = strMySQLHostPara
                My.Settings.Item("db_host") = strMySQLHostPara

                '** db_port
                pub_DB_Port = strMySQLPortPara
                My.Settings.Item("db_port") = strMySQLPortPara

                '** db_databasename
                pub_DB_DatabaseName = strMySQLDatabaseNamePara
                My.Settings.Item("db_databasename") = strMySQLDatabaseNamePara

                '** db_user
                pub_DB_User = strGlobalHostedMySQLUserName
                My.Settings.Item("db_user") = strGlobalHostedMySQLUserName

                '** db_password
                pub_DB_Password = strEncryptHostMySQLDatabasePassword
                My.Settings.Item("db_password") = strEncryptHostMySQLDatabasePassword

                '** blGlobalHostedMySQLIsUsed
                If blGlobalHostedMySQLIsUsed = True Then

                    blGlobalHostedMySQLIsUsed = True

                    My.Settings.db_hosted_mysqldatabase = True
                    My.Settings.db_hostedmysqldatabaseuser = strHostMySQLUserName

                Else

                    blGlobalHostedMySQLIsUsed = False

                    My.Settings.db_hosted_mysqldatabase = False
                    My.Settings.db_hostedmysqldatabaseuser = ""

                End If

                My.Settings.Save()

                ' Both flags are set before the version branch; every rejection below clears them
                ' again.
                blConnectStatus = True

                blGlobalHostedMySQLNextStep = True

                ' Same version rules as the self-hosted handler: 45 is current, 9–44 migrates, and
                ' values below 9 or above 45 are errors.
                intCurrentVersion = MuziekDatabase.Functions.ns_Functions.Get_DB_Version(pub_DB_Server_Type)

                If intCurrentVersion = 45 Then

                    '*
                    '* Database is current - Stap 1 parameters laden, controleren en converteren
                    '*
                    MuziekDatabase.Functions.ns_Functions.subParameterLoadFromConfigTable()
                    MuziekDatabase.Functions.ns_Functions.ParameterCheckAndConvert()

                    '*
                    '* Database is current - Stap 2 openen van het applicatiescherm
                    '*
                    MuziekDatabase.Functions.ns_Functions.subOpenMuziekDatabaseDesktop()

                    '*
                    '* Schrijf parameters weg in database
                    '*
                    MuziekDatabase.Functions.ns_Functions.CreateEntryRecentlyUsedDatabase("MySQL", strMySQLDatabaseNamePara, strMySQLHostPara, CInt(strMySQLPortPara), strHostMySQLUserName, strEncryptHostMySQLDatabasePassword, CStr(False), CStr(blGlobalHostedMySQLIsUsed))

                    Me.Cursor = Cursors.Arrow

                ElseIf intCurrentVersion <= 45 And intCurrentVersion >= 9 Then

                    '** Add extra privilege (1142)
                    If blGlobalHostedMySQLIsUsed = True Then

                        ' pub_DB_DatabaseName and pub_DB_User already hold the hosted database and
                        ' user set above.
                        subAddPrivilegeDROPandINDEX(pub_DB_DatabaseName, pub_DB_User)

                    End If

                    '***************************
                    '*** Controleer rechten
                    '***************************
                    If mod_Database.DoCheckMySQLUserPrivileges(strMySQLDatabaseNamePara) = True Then

                        ' Opened modally with the current version, so the parameter steps below
                        ' run only after migration has finished.
                        Dim oldVersion As New Frm_011

                        oldVersion.intReturnCurrentDBVersion = intCurrentVersion
                        oldVersion.interfaceMigrateToAccess2k16 = False
                        oldVersion.ShowDialog()

                        '*
                        '* Database is current - Stap 2 - Parameters laden, controleren en converteren
                        '*
                        MuziekDatabase.Functions.ns_Functions.subParameterLoadFromConfigTable()
                        MuziekDatabase.Functions.ns_Functions.ParameterCheckAndConvert()

                        '*
                        '* Database is current - Stap 3 open splash scherm
                        '*
                        MuziekDatabase.Functions.ns_Functions.subOpenMuziekDatabaseDesktop()

                        '*
                        '* Schrijf parameters weg in database
                        '*
                        MuziekDatabase.Functions.ns_Functions.CreateEntryRecentlyUsedDatabase("MySQL", strMySQLDatabaseNamePara, strMySQLHostPara, CInt(strMySQLPortPara), strHostMySQLUserName, strEncryptHostMySQLDatabasePassword, CStr(False), CStr(blGlobalHostedMySQLIsUsed))

                        Me.Cursor = Cursors.Arrow

                    Else

                        ' The panel stays visible so another database can be chosen.
                        blGlobalHostedMySQLNextStep = False
                        blConnectStatus = False
                        Me.Cursor = Cursors.Arrow

                        ErrorHandling(30045, Me.Text, Me, "")

                    End If

                ElseIf intCurrentVersion < 9 Then

                    '** Database is out of date
                    blGlobalHostedMySQLNextStep = False
                    blConnectStatus = False
                    Me.Cursor = Cursors.Arrow

                    '** Database is out of date
                    ErrorHandling(30122, Me.Text, Me, "")

                ElseIf intCurrentVersion > 45 Then

                    '** De versie van de database is hoger dan wat de code aan kan.
                    blGlobalHostedMySQLNextStep = False

                    ' The schema is newer than 45, the highest version handled here.
                    Me.Cursor = Cursors.Arrow

                    blConnectStatus = False

                    '** De versie van de muziekdatabase is hoger dan verwacht in de code
                    ErrorHandling(30123, Me.Text, Me, "")

                End If

            Else

                '** Incorrecte MySQL 5.7 database version - Melding
                blGlobalHostedMySQLNextStep = False
                ' Reached when the server fails DoCheckMySQLServerVersion; the settings saved
                ' before the connection attempt remain.
                blConnectStatus = False
                Me.Cursor = Cursors.Arrow

                ErrorHandling(30243, Me.Text, Me, "")

            End If

        Else

            ' No connection was opened, but the hosted settings saved earlier are kept.
            blConnectStatus = False

            blGlobalHostedMySQLNextStep = False

            Me.Cursor = Cursors.Arrow
            ErrorHandling(30138, Me.Text, Me, "")

        End If

        Me.Cursor = Cursors.Arrow

        ' True only after a successful open or migration.
        If blGlobalHostedMySQLNextStep = True Then
            pnlDataBaseExistingHostedMySQLOpen.Visible = False
            pnlSummary.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Runs on both show and hide; only showing clears the five fields, so returning to this panel
    ''' always starts empty.
    ''' </summary>
    Private Sub pnlDataBaseExistingMySQLOpen_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlDataBaseExistingMySQLOpen.VisibleChanged
        If pnlDataBaseExistingMySQLOpen.Visible = True Then
            txtExistingDBMySQLHost.Text = ""
            txtExistingDBMySQLPort.Text = ""
            txtExistingDBMySQLDatabaseName.Text = ""
            txtExistingDBMySQLUserName.Text = ""
            txtExistingDBMySQLPassword.Text = ""
            txtExistingDBMySQLHost.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Returns from the self-hosted MySQL panel to the type choice.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        pnlDataBaseExistingMySQLOpen.Visible = False
        pnlDatabaseExistingSelectType.Visible = True
    End Sub

    ''' <summary>
    ''' Prefills the hosted login each time the panel is shown, based on the saved account status.
    ''' </summary>
    Private Sub pnlDataBaseExistingHostedMySQLOpen_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlDataBaseExistingHostedMySQLOpen.VisibleChanged

        If pnlDataBaseExistingHostedMySQLOpen.Visible = True Then

            Dim strAccStatus As String = My.Settings.acc_status

            Dim strMySQLUser As String
            Dim strMySQLPass As String

            ' For "Activated" and "Requested", the saved user name and password fill locked fields
            ' and focus goes to the database list. Any other status, including an empty one,
            ' clears and unlocks the fields.
            If strAccStatus = "Activated" Then

                Label45.Text = "Vermeld hier je aanmeldgegevens om je database op onze database-server te openen. " &
                    "Je hebt een geactiveerd account, je gebruikersnaam en wachtwoord hebben we al ingevuld. Je kunt op de knop 'Volgende' klikken."

                strMySQLUser = My.Settings.acc_username
                txtDataBaseExistingHostedMySQLEMailAdres.Text = strMySQLUser
                txtDataBaseExistingHostedMySQLEMailAdres.Enabled = False

                strMySQLPass = My.Settings.acc_password
                txtDataBaseExistingHostedMySQLPassword.Text = strMySQLPass
                txtDataBaseExistingHostedMySQLPassword.Enabled = False

                ' The database choice is always cleared, so a selection from an earlier visit is
                ' not reused.
                cbCloudDatabase.Text = ""
                cbCloudDatabase.Focus()

            ElseIf strAccStatus = "Requested" Then

                Label45.Text = "Vermeld hier je aanmeldgegevens om je database op onze database-server te openen. " &
                    "Je hebt een account aangevraagd, je gebruikersnaam en wachtwoord hebben we al ingevuld. Je kunt op de knop 'Volgende' klikken."

                strMySQLUser = My.Settings.acc_username
                txtDataBaseExistingHostedMySQLEMailAdres.Text = strMySQLUser
                txtDataBaseExistingHostedMySQLEMailAdres.Enabled = False

                strMySQLPass = My.Settings.acc_password
                txtDataBaseExistingHostedMySQLPassword.Text = strMySQLPass
                txtDataBaseExistingHostedMySQLPassword.Enabled = False

                cbCloudDatabase.Text = ""
                cbCloudDatabase.Focus()

            Else

                Label45.Text = "Vermeld hier je aanmeldgegevens om je database op onze database-server te openen. " &
                    "Je hebt nog geen account, deze kun je later aanvragen op basis van de gegevens die je hier opgeeft."

                txtDataBaseExistingHostedMySQLEMailAdres.Text = ""
                txtDataBaseExistingHostedMySQLEMailAdres.Enabled = True

                txtDataBaseExistingHostedMySQLPassword.Text = ""
                txtDataBaseExistingHostedMySQLPassword.Enabled = True

                cbCloudDatabase.Text = ""
                txtDataBaseExistingHostedMySQLEMailAdres.Focus()

            End If

        End If

    End Sub

    Private Sub pnlAccountFirstStep_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlAccountFirstStep.VisibleChanged
        If pnlAccountFirstStep.Visible = True Then
            ' Shows 30 minus intDaysLeft, e.g. intDaysLeft = 12 gives "nog 18 dagen".
            lblExpiration.Text = "Je kunt Muziekdatabase nog " & 30 - intDaysLeft & " dagen gebruiken voor het aanvragen van een account."
            rbAccountCreateNow.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Skips key validation and goes to the database action choice.
    ''' </summary>
    Private Sub btnProvideKeyLater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProvideKeyLater.Click
        pnlAccountNewValidateVerificationKey.Visible = False
        pnlDataBaseChoseAction.Visible = True
    End Sub

    ''' <summary>
    ''' Rebuilds the list on every opening from the e-mail and the password currently typed.
    ''' Clearing first keeps entries from an earlier opening from being listed twice.
    ''' </summary>
    Private Sub cbCloudDatabase_DropDown(sender As Object, e As EventArgs) Handles cbCloudDatabase.DropDown
        Dim strHashedPassword As String = AccountFunctions.ModAccount.funcConvertPasswordFromPlaintextToHash(txtDataBaseExistingHostedMySQLPassword.Text)

        cbCloudDatabase.Items.Clear()

        mod_Database.SubGetHostedMySQLDatabases(txtDataBaseExistingHostedMySQLEMailAdres.Text, strHashedPassword, cbCloudDatabase)

    End Sub

    ''' <summary>
    ''' Strips every space when the field loses focus, e.g. "AB 12 CD" becomes "AB12CD".
    ''' </summary>
    Private Sub txtVerificatieKey_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtVerificatieKey.Leave

        txtVerificatieKey.Text = Replace(txtVerificatieKey.Text, " ", "")

    End Sub

    ''' <summary>
    ''' Enables the existing-user inputs and disables the new-user inputs, or the reverse.
    ''' </summary>
    Private Sub rbAuthorizeExistingUser_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbAuthorizeExistingUser.CheckedChanged
        If rbAuthorizeExistingUser.Checked = True Then
            cbExistingUsers.Enabled = True
            txtPasswordExistingUser.Enabled = True

            txtUserNameNewUser.Enabled = False
            txtPasswordNewUser.Enabled = False
        Else
            cbExistingUsers.Enabled = False
            txtPasswordExistingUser.Enabled = False

            txtUserNameNewUser.Enabled = True
            txtPasswordNewUser.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the existing-user handler. Switching raises CheckedChanged on both radio buttons,
    ''' and both handlers leave the same controls enabled.
    ''' </summary>
    Private Sub rbAuthorizeNewUser_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbAuthorizeNewUser.CheckedChanged
        If rbAuthorizeNewUser.Checked = True Then
            cbExistingUsers.Enabled = False
            txtPasswordExistingUser.Enabled = False

            txtUserNameNewUser.Enabled = True
            txtPasswordNewUser.Enabled = True
        Else
            cbExistingUsers.Enabled = True
            txtPasswordExistingUser.Enabled = True

            txtUserNameNewUser.Enabled = False
            txtPasswordNewUser.Enabled = False

            txtUserNameNewUser.Focus()
        End If
    End Sub
End Class
