Imports MuziekDatabase.AccountFunctions
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_002
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the authorize-user step of the MySQL setup. It turns the input of the chosen radio
    ''' option into one return code, then either shows the matching error or creates and authorizes
    ''' the account, opens the connection and records it. The wizard moves to the summary panel only
    ''' when blResult ends True.
    ''' </summary>
    Private Sub btn_14_AuthorizeUser_Next_Click(sender As Object, e As EventArgs) Handles btn_14_AuthorizeUser_Next.Click

        Dim intReturnCode As Short
        Dim blResult As Boolean = False

        ' Both this form and Frm_000 get the wait cursor. Each error branch below sets them back
        ' to the arrow before its error dialog appears, so the user never sees a wait cursor over
        ' a message.
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        If rbAuthorizeExistingUser.Checked = True Then

            ' For an existing user the code is built as a sum: 1 for no selected user plus 2 for
            ' no password. That gives 0, 1, 2 or 3, and each value has its own Case below.
            intReturnCode = 0

            ' Name and password go into shared fields, which the later add, authorize and connect
            ' calls read.
            strMySQLUserUserName = cbExistingUsers.Text

            strMySQLUserPassword = txtPasswordExistingUser.Text
            strMySQLUserPasswordHashed = ModAccount.funcConvertPasswordFromPlaintextToHash(txtPasswordExistingUser.Text)

            If cbExistingUsers.Text = "" Then

                'GeenGebruikerSelectie
                intReturnCode = 1

            End If

            If txtPasswordExistingUser.Text = "" Then

                'GeenPassword
                intReturnCode = intReturnCode + 2

            End If

        ElseIf rbAuthorizeNewUser.Checked = True Then

            strMySQLUserUserName = txtUserNameNewUser.Text

            strMySQLUserPassword = txtPasswordNewUser.Text
            strMySQLUserPasswordHashed = ModAccount.funcConvertPasswordFromPlaintextToHash(txtPasswordNewUser.Text)

            ' The same sum is used for a new user, but it starts from 4. An empty name gives 4, an
            ' empty name and password give 4 + 2 = 6, and a missing password alone gives 2, which
            ' shares Case 2 with the existing-user path.
            If txtUserNameNewUser.Text = "" Then

                'gebruikersnaamLeeg
                intReturnCode = 4

            End If

            If txtPasswordNewUser.Text = "" Then

                'GeenPassword
                intReturnCode = intReturnCode + 2

            End If

            ' This check runs even when the fields were empty, and it assigns 7 outright, so a
            ' False result replaces any earlier code. For example, an empty password plus a False
            ' check ends at 7, not 2.
            If DoCheckMySQLUser(strMySQLUserUserName, cnMySQLConnection) = False Then

                'gebruikersnaam bestaat al
                intReturnCode = 7

            End If

        End If

        Select Case intReturnCode

            Case 0 'succesfull end-of-line return - all conditions checked and approved

                'Aanmaken gebruiker
                If rbAuthorizeNewUser.Checked = True Then

                    ' Only a new user is created first. When creation fails, blResult stays False,
                    ' and that also keeps the authorization block below from running for this
                    ' user.
                    If DoAddNewMySQLUser(strMySQLUserUserName, strMySQLUserPassword, strMySQLDatabaseName, cnMySQLConnection) = True Then

                        blResult = True

                    Else

                        blResult = False

                        Me.Cursor = Cursors.Arrow

                        ErrorHandling(30238, Me.Text, Me, "")

                    End If

                End If

                'Autoriseren gebruiker
                If (rbAuthorizeNewUser.Checked = True And blResult = True) Or rbAuthorizeExistingUser.Checked = True Then

                    ' Authorization runs directly for an existing user, and for a new user only
                    ' after a successful creation. The connection is opened only when
                    ' authorization succeeds.
                    If DoAuthorizeMySQLUser(strMySQLUserUserName, strMySQLDatabaseName, cnMySQLConnection) = True Then

                        If funcOpenConnectionWithDatabase("MySQL", "", strMySQLHostName, strMySQLPort, strMySQLDatabaseName, strMySQLUserUserName, strMySQLUserPassword, strGlobalCloudServerIPAddress, Me) = True Then

                            ' Each value is written both to its pub_DB_ global and to My.Settings.
                            ' The connection string is blanked because MySQL is reached by host,
                            ' port and database name, and Save persists everything before
                            ' parameters are loaded.
                            pub_DB_Server_Type = "MySQL"
                            My.Settings.Item("db_server_type") = "MySQL"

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

                            My.Settings.Save()

                            ' The summary panel's VisibleChanged handler reads blConnectStatus to
                            ' pick the end message.
                            blConnectStatus = True

                            ' Parameters are read from the config table of the database just
                            ' opened and checked before the main desktop opens, so these calls
                            ' depend on the connection made above.
                            subParameterLoadFromConfigTable()
                            ParameterCheckAndConvert()
                            subOpenMuziekDatabaseDesktop()

                            Me.Cursor = Cursors.Arrow
                            Frm_000.Cursor = Cursors.Arrow

                        Else

                            Me.Cursor = Cursors.Arrow

                            ' A failed connection leaves blConnectStatus False, so the summary
                            ' panel shows the failure text.
                            blConnectStatus = False

                        End If

                    Else
                        Me.Cursor = Cursors.Arrow
                        Frm_000.Cursor = Cursors.Arrow
                        ErrorHandling(30239, Me.Text, Me, "")
                    End If

                End If
                ' This is set whatever the outcome above, so Case 0 always moves on to the summary
                ' panel, where blConnectStatus decides what is reported.
                blResult = True

            Case 1

                'Geen gebruikersnaam geselecteerd
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30244, Me.Text, Me, "")

            Case 2
                'Geen wachtwoord ingevuld
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30305, Me.Text, Me, "")

            Case 3
                'Geen gebruikersnaam geselecteerd en geen wachtwoord ingevuld
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30306, Me.Text, Me, "")

            Case 4

                'gebruikersnaam nieuwe gebruiker ontbreekt
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30308, Me.Text, Me, "")

            Case 6

                'gebruikersnaam en wachtwoord nieuwe gebruiker ontbreken
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30306, Me.Text, Me, "")

            Case 7

                'gebruikersnaam bestaat al
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30240, Me.Text, Me, "")

        End Select

        ' The cursors are restored here on every path, including the Case 0 branches that reset
        ' only this form's cursor.
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

        ' Only Case 0 sets blResult True. Every error case leaves the user on this panel to
        ' correct the input.
        If blResult = True Then

            pnlDataBaseNewLocalMySQLAuthorizeUser.Visible = False

            'Start next step - Display Summary 
            pnlSummary.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' This runs on both show and hide, but only showing clears the path field and focuses it, so a
    ''' reopened panel never carries an earlier selection.
    ''' </summary>
    Private Sub pnl_10_ConnectWithDatabase_VisibleChanged(sender As Object, e As EventArgs) Handles pnlDataBaseExistingMDBOpen.VisibleChanged
        If pnlDataBaseExistingMDBOpen.Visible = True Then
            txtExistingDBLocation.Text = ""
            txtExistingDBLocation.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Cancel goes back to the panel for choosing the existing database type.
    ''' </summary>
    Private Sub btn_10_ConnectWithDatabase_Cancel_Click(sender As Object, e As EventArgs) Handles btn_10_ConnectWithDatabase_Cancel.Click

        pnlDataBaseExistingMDBOpen.Visible = False
        pnlDatabaseExistingSelectType.Visible = True

    End Sub

    ''' <summary>
    ''' The filter offers .mdb and .accdb. Only a confirmed choice fills the text box; a cancelled
    ''' dialog leaves it as it was.
    ''' </summary>
    Private Sub btnExistingDBOpen_Click(sender As Object, e As EventArgs) Handles btnExistingDBOpen.Click

        OpenFileDialog1.Title = "Database openen ..."
        OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenFileDialog1.Filter = "Access 2k database|*.mdb|Access 2k16 database|*.accdb"
        OpenFileDialog1.Multiselect = False

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            txtExistingDBLocation.Text = OpenFileDialog1.FileName

        End If

    End Sub

    ''' <summary>
    ''' Opens an existing Access file: it connects, verifies the format and records the settings. It
    ''' then branches on the stored database version to load the file directly, offer an upgrade
    ''' through Frm_011, or refuse it, and blResult decides whether the wizard reaches the summary
    ''' panel.
    ''' </summary>
    Private Sub btn_10_ConnectWithDatabase_Next_Click(sender As Object, e As EventArgs) Handles btn_10_ConnectWithDatabase_Next.Click

        Dim blMigrateAccessToAccess As Boolean = True
        Dim blResult As Boolean = True
        Dim intreturncurrentDBVersion As Short

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        ' The hosted-MySQL settings are cleared and saved before the connection attempt, so they
        ' stay cleared even when opening the file fails.
        My.Settings.db_hosted_mysqldatabase = False
        My.Settings.db_hostedmysqldatabaseuser = ""
        My.Settings.Save()

        'Connecteren met database
        If funcOpenConnectionWithDatabase("MDB", txtExistingDBLocation.Text, "", "", "", "", "", "", Me) = True Then

            'Check eerst of format is van het type database die wordt verwacht
            If Check_DB_Format("MDB") = True Then

                ' Host, port, user and password are blanked for an Access file. The database name
                ' global gets the cleaned name taken from the path, while the stored setting is
                ' left empty.
                pub_DB_Server_Type = "MDB"
                My.Settings.Item("db_server_type") = "MDB"

                My.Settings.Item("db_connectionstring") = txtExistingDBLocation.Text

                pub_DB_Host = ""
                My.Settings.Item("db_host") = ""

                pub_DB_Port = ""
                My.Settings.Item("db_port") = ""

                pub_DB_DatabaseName = GetCleanDatabaseName(txtExistingDBLocation.Text)
                My.Settings.Item("db_databasename") = ""

                pub_DB_User = ""
                My.Settings.Item("db_user") = ""

                pub_DB_Password = ""
                My.Settings.Item("db_password") = ""

                blGlobalHostedMySQLIsUsed = False

                My.Settings.db_hosted_mysqldatabase = False
                My.Settings.db_hostedmysqldatabaseuser = ""

                My.Settings.Save()

                ' The migration check reads the shared pub_DB_ConnectionString, not the text box.
                blMigrateAccessToAccess = funcCheckAccessToBeMigratedToAccess2k16(pub_DB_ConnectionString)

                blConnectStatus = True

                ' Version branches are tested in order: exactly 45 first, then 9 to 44 (45 is
                ' already taken), then below 9, then above 45. For example, 30 opens the upgrade
                ' dialog, 8 is refused with 30122 and 46 is refused with 30123.
                intreturncurrentDBVersion = Get_DB_Version(pub_DB_Server_Type)

                If intreturncurrentDBVersion = 45 Then

                    ' At version 45 the dialog appears only when the file still needs converting
                    ' to the newer Access format. Otherwise the database loads directly in the
                    ' Else branch below.
                    If blMigrateAccessToAccess = True Then

                        Me.Cursor = Cursors.Arrow

                        Dim myForm As New Frm_011
                        myForm.intReturnCurrentDBVersion = intreturncurrentDBVersion
                        myForm.interfaceMigrateToAccess2k16 = blMigrateAccessToAccess

                        myForm.ShowDialog()

                        If myForm.DialogResult = Windows.Forms.DialogResult.OK Then

                            Me.Cursor = Cursors.WaitCursor

                            'Access db connection sluiten
                            pub_MDB_DatabaseVerbinding.Close()
                            'Access db connection heropenen (trigger voor upgrade)
                            pub_DB_ConnectionString = System.IO.Path.GetDirectoryName(pub_DB_ConnectionString) & "\" &
                                                      System.IO.Path.GetFileNameWithoutExtension(pub_DB_ConnectionString) & ".accdb"

                            ' The path rebuilt above keeps the folder and the file name and swaps
                            ' the extension, so D:\Muziek\Collectie.mdb becomes
                            ' D:\Muziek\Collectie.accdb. It is saved, and the cleaned name is
                            ' taken from it before reconnecting.
                            My.Settings.Item("db_connectionstring") = pub_DB_ConnectionString

                            My.Settings.Save()

                            pub_DB_DatabaseName = GetCleanDatabaseName(pub_DB_ConnectionString)

                            'Creeer connectie met database
                            funcOpenConnectionWithDatabase("MDB", pub_DB_ConnectionString, "", "", "", "", "", "", Me)

                            subParameterLoadFromConfigTable()
                            ParameterCheckAndConvert()
                            subOpenMuziekDatabaseDesktop()

                            ' The recently-used entry is made from the text box, which holds the
                            ' path as chosen in the dialog.
                            CreateEntryRecentlyUsedDatabase("MDB", txtExistingDBLocation.Text, "", 0, "", "", False, False)

                            Me.Cursor = Cursors.Arrow
                            Frm_000.Cursor = Cursors.Arrow

                        Else

                            Me.Cursor = Cursors.Arrow
                            Frm_000.Cursor = Cursors.Arrow

                            ' When the dialog is not confirmed, the connection is closed, and
                            ' blResult False keeps the wizard on this panel.
                            pub_MDB_DatabaseVerbinding.Close()
                            CustomMessagebox("MuziekDatabase", Me, "Er is iets fout gegaan met het upgraden van je database. MuziekDatabase 2024.1.1 vereist een geüpgraded database. Je kunt eventueel de vorige versie van MuziekDatabase installeren en je oorspronkelijke database openen. " & vbCrLf &
                                             "Neem contact op met info@helpdesk.example voor ondersteuning. ", enumButtonType.TypeOK, enumIconType.TypeError)

                            blResult = False

                        End If

                    Else

                        subParameterLoadFromConfigTable()
                        ParameterCheckAndConvert()
                        subOpenMuziekDatabaseDesktop()

                        CreateEntryRecentlyUsedDatabase("MDB", txtExistingDBLocation.Text, "", 0, "", "", False, False)

                    End If

                ElseIf intreturncurrentDBVersion <= 45 And intreturncurrentDBVersion >= 9 Then

                    ' In the 9 to 44 range the dialog is always shown, carrying both the version
                    ' and the migration flag.
                    Dim myForm As New Frm_011
                    myForm.intReturnCurrentDBVersion = intreturncurrentDBVersion
                    myForm.interfaceMigrateToAccess2k16 = blMigrateAccessToAccess

                    myForm.ShowDialog()

                    ' There are three outcomes. OK with migration needed converts to .accdb and
                    ' reconnects as above; OK without migration loads the file as it is; anything
                    ' else closes the connection and shows the failure message.
                    If myForm.DialogResult = Windows.Forms.DialogResult.OK And blMigrateAccessToAccess = True Then

                        Me.Cursor = Cursors.WaitCursor

                        'Access db connection sluiten
                        pub_MDB_DatabaseVerbinding.Close()
                        'Access db connection heropenen (trigger voor upgrade)
                        pub_DB_ConnectionString = System.IO.Path.GetDirectoryName(pub_DB_ConnectionString) & "\" &
                                                  System.IO.Path.GetFileNameWithoutExtension(pub_DB_ConnectionString) & ".accdb"

                        My.Settings.Item("db_connectionstring") = pub_DB_ConnectionString

                        My.Settings.Save()

                        pub_DB_DatabaseName = GetCleanDatabaseName(pub_DB_ConnectionString)

                        'Creeer connectie met database
                        funcOpenConnectionWithDatabase("MDB", pub_DB_ConnectionString, "", "", "", "", "", "", Me)

                        subParameterLoadFromConfigTable()
                        ParameterCheckAndConvert()
                        subOpenMuziekDatabaseDesktop()

                        CreateEntryRecentlyUsedDatabase("MDB", txtExistingDBLocation.Text, "", 0, "", "", False, False)

                        Me.Cursor = Cursors.Arrow
                        Frm_000.Cursor = Cursors.Arrow

                    ElseIf myForm.DialogResult = Windows.Forms.DialogResult.OK Then

                        subParameterLoadFromConfigTable()
                        ParameterCheckAndConvert()
                        subOpenMuziekDatabaseDesktop()

                        CreateEntryRecentlyUsedDatabase("MDB", txtExistingDBLocation.Text, "", 0, "", "", False, False)

                    Else

                        Me.Cursor = Cursors.Arrow
                        Frm_000.Cursor = Cursors.Arrow

                        pub_MDB_DatabaseVerbinding.Close()
                        CustomMessagebox("MuziekDatabase", Me, "Er is iets fout gegaan met het upgraden van je database. MuziekDatabase 2024.1.1 vereist een geüpgraded database. Je kunt eventueel de vorige versie van MuziekDatabase installeren en je oorspronkelijke database openen. " & vbCrLf &
                                             "Neem contact op met info@helpdesk.example voor ondersteuning. ", enumButtonType.TypeOK, enumIconType.TypeError)

                        blResult = False

                    End If


                ElseIf intreturncurrentDBVersion < 9 Then

                    ' This branch also catches zero and negative values returned by
                    ' Get_DB_Version.
                    blResult = False

                    blConnectStatus = False

                    Me.Cursor = Cursors.Arrow
                    Frm_000.Cursor = Cursors.Arrow

                    'Versie vóór 1.6.0: komt niet in aanmerking voor automatische aanpassingen
                    ErrorHandling(30122, Me.Text, Me, "")

                ElseIf intreturncurrentDBVersion > 45 Then

                    blResult = False

                    Me.Cursor = Cursors.Arrow
                    Frm_000.Cursor = Cursors.Arrow

                    'programmaversie is ouder dan databaseversie!

                    blConnectStatus = False
                    ErrorHandling(30123, Me.Text, Me, "")

                End If

            Else

                ' Reached when the file opened but Check_DB_Format rejected it.
                blResult = False

                blConnectStatus = False

                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow

                ErrorHandling(30232, Me.Text, Me, "")

            End If

        Else

            ' Reached when the connection itself could not be opened.
            blResult = False

            blConnectStatus = False

            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow

            ErrorHandling(30163, Me.Text, Me, "")

        End If

        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

        ' Only a fully opened database swaps this panel for the summary.
        If blResult Then
            pnlDataBaseExistingMDBOpen.Visible = False
            'Ga met de summary naar de volgende pagina
            pnlSummary.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Each time the panel is shown, the name, the location and the hidden progress bar are reset,
    ''' and focus goes to the name box.
    ''' </summary>
    Private Sub pnl_15_CreateLocalMDBDB_VisibleChanged(sender As Object, e As EventArgs) Handles pnlDataBaseNewLocalMDBCreate.VisibleChanged
        If pnlDataBaseNewLocalMDBCreate.Visible = True Then

            pgbMDBCreateDatabase.Visible = False
            txtCreateNewMDB_Name.Text = ""
            txtCreateNewMDB_Location.Text = ""
            'Progressbar resetten
            pgbMDBCreateDatabase.Value = 0
            pgbMDBCreateDatabase.Visible = False

            txtCreateNewMDB_Name.Focus()

        End If
    End Sub

    Private Sub btn_15_CreateLocalMDBDB_Cancel_Click(sender As Object, e As EventArgs) Handles btn_15_CreateLocalMDBDB_Cancel.Click

        pnlDataBaseNewLocalMDBCreate.Visible = False
        pnlDataBaseNewLocalChooseType.Visible = True

    End Sub

    ''' <summary>
    ''' Checks the name and folder into one error code, then creates the .accdb with its tables,
    ''' keys and foreign keys. It then connects to the new file and records the settings the same
    ''' way the open-existing path does.
    ''' </summary>
    Private Sub btn_15_CreateLocalMDBDB_Next_Click(sender As Object, e As EventArgs) Handles btn_15_CreateLocalMDBDB_Next.Click

        'Maken van een nieuwe database
        Dim intErrorReturnCode As Short = 0

        Me.Cursor = Cursors.WaitCursor

        'Check of velden voldoen....
        If Len(txtCreateNewMDB_Name.Text) = 0 Then

            'geen databasenaam...
            intErrorReturnCode = 2

        End If

        ' The checks run in order and each assignment overwrites the last, so the reported error
        ' comes from the last failing check. A missing folder (3) outranks an existing file (1),
        ' which outranks an invalid name (5), which outranks an empty name (2); an empty name with
        ' a missing folder therefore reports 3.
        If funcFilenameIsValid(txtCreateNewMDB_Name.Text) = False Then

            'Databasenaam heeft geen correcte formattering/lengte...
            intErrorReturnCode = 5

        End If

        ' The full path is the location text plus the name plus ".accdb", with no separator added.
        ' "C:\Muziek\" and "Collectie" give "C:\Muziek\Collectie.accdb", so the location must
        ' already end in a separator.
        If CheckFileExistence(txtCreateNewMDB_Location.Text & txtCreateNewMDB_Name.Text & ".accdb") = True Then

            'bestandsnaam bestaat al
            intErrorReturnCode = 1

        End If

        If CheckFolderExistence(txtCreateNewMDB_Location.Text) = False Then

            'bestandslocatie bestaat niet
            intErrorReturnCode = 3

        End If

        Select Case intErrorReturnCode

            Case 0 'succesfull end-of-line return - all conditions checked and approved

                'Create database
                Dim newDBFilenameAndPath As String
                Dim MyList As List(Of String)

                MyList = New List(Of String)
                newDBFilenameAndPath = txtCreateNewMDB_Location.Text & txtCreateNewMDB_Name.Text & ".accdb"
                ' Tables are created outside the Try. Only errors from key, index and foreign-key
                ' creation are caught, and they end the handler with error 30237 before any
                ' connection is made.
                MyList = funcCreateDatabaseAndTablesNewAccess2k16(newDBFilenameAndPath)

                Try
                    ' Keys and indexes are created before foreign keys, because a foreign key
                    ' needs the key it refers to to exist already.
                    subCreateKeysAndIndexesNewAccess2k16(newDBFilenameAndPath)
                    subCreateForeignKeysNewAccess2k16(newDBFilenameAndPath)
                Catch ex As Exception
                    Me.Cursor = Cursors.Arrow
                    ErrorHandling(30237, Me.Text, Me, "")
                    Exit Sub
                End Try

                'Connect with database
                If funcOpenConnectionWithDatabase("MDB", txtCreateNewMDB_Location.Text & txtCreateNewMDB_Name.Text & ".accdb", "", "", "", "", "", "", Me) = True Then

                    pub_DB_Server_Type = "MDB"
                    My.Settings.Item("db_server_type") = "MDB"

                    ' Here the stored connection string comes from pub_DB_ConnectionString after
                    ' connecting, rather than from the typed path.
                    My.Settings.Item("db_connectionstring") = pub_DB_ConnectionString

                    pub_DB_Host = ""
                    My.Settings.Item("db_host") = ""

                    pub_DB_Port = ""
                    My.Settings.Item("db_port") = ""

                    pub_DB_DatabaseName = GetCleanDatabaseName(pub_DB_ConnectionString)
                    My.Settings.Item("db_databasename") = ""

                    pub_DB_User = ""
                    My.Settings.Item("db_user") = ""

                    pub_DB_Password = ""
                    My.Settings.Item("db_password") = ""

                    blGlobalHostedMySQLIsUsed = False

                    My.Settings.db_hosted_mysqldatabase = False
                    My.Settings.db_hostedmysqldatabaseuser = ""

                    My.Settings.Save()

                    blConnectStatus = True

                    subParameterLoadFromConfigTable()
                    ParameterCheckAndConvert()
                    subOpenMuziekDatabaseDesktop()

                Else

                    ' A failed connection still falls through to the summary panel, which then
                    ' shows the failure text because blConnectStatus is False.
                    blConnectStatus = False

                    Me.Cursor = Cursors.Arrow

                End If

                pnlDataBaseNewLocalMDBCreate.Visible = False
                pnlSummary.Visible = True

            Case 1 'bestandsnaam bestaat al

                Me.Cursor = Cursors.Arrow

                ErrorHandling(30171, Me.Text, Me, "")
                txtCreateNewMDB_Name.Focus()

            Case 2 'geen databasenaam

                Me.Cursor = Cursors.Arrow

                ErrorHandling(30229, Me.Text, Me, "")
                txtCreateNewMDB_Name.Focus()

            Case 3 'bestandslocatie bestaat niet

                Me.Cursor = Cursors.Arrow

                ErrorHandling(30172, Me.Text, Me, "")
                txtCreateNewMDB_Location.Focus()

            Case 4 'filenaam is leeg means stringlenght is 0

                Me.Cursor = Cursors.Arrow

                ErrorHandling(30031, Me.Text, Me, "")
                txtCreateNewMDB_Name.Focus()

            Case 5

                'Databasenaam heeft geen correcte formattering/lengte...
                Me.Cursor = Cursors.Arrow

                ErrorHandling(30307, Me.Text, Me, "")
                txtCreateNewMDB_Name.Focus()

        End Select

        Me.Cursor = Cursors.Arrow

    End Sub

    Private Sub btnCreateMDBGetLocation_Click(sender As Object, e As EventArgs) Handles btnCreateMDBGetLocation.Click

        ' The dialog starts at My Computer. The chosen folder passes through ReturnUniformPad
        ' before it becomes the location used to build the new file's path.
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        FolderBrowserDialog1.Description = "Selecteer locatie voor nieuwe database ..."

        Dim result As DialogResult = FolderBrowserDialog1.ShowDialog
        If result = DialogResult.OK Then

            txtCreateNewMDB_Location.Text = ReturnUniformPad(FolderBrowserDialog1.SelectedPath)

        End If

    End Sub

    ''' <summary>
    ''' Writes the end message when the summary panel becomes visible. It shows a success text with
    ''' the database name, a failure text chosen by database type, or, when already connected, the
    ''' expiration text with a reminder.
    ''' </summary>
    Private Sub pnl_16_End_VisibleChanged(sender As Object, e As EventArgs) Handles pnlSummary.VisibleChanged


        If pnlSummary.Visible = True Then

            ' blAlreadyConnectedWithDatabase is checked first, so when it is True the outcome of
            ' this wizard run is not reported.
            If blAlreadyConnectedWithDatabase = False Then

                If blConnectStatus = True Then

                    lblEndMessage.Text = "De wizard is succesvol doorlopen, je hebt de database " & pub_DB_DatabaseName &
                                     " succesvol geopend. Veel plezier met het beheren van je muziekverzameling!"

                Else

                    ' The failure text depends on strDatabaseType. Any value other than "MDB" or
                    ' "MySQL" leaves the label unchanged.
                    If strDatabaseType = "MDB" Then

                        lblEndMessage.Text = "Unexpected situation ..."

                    ElseIf strDatabaseType = "MySQL" Then

                        lblEndMessage.Text = "Fout tijdens het aanmaken of openen van een database. Raadpleeg de beheerder van de MySQL-server ...."

                    End If

                End If

            Else

                lblEndMessage.Text = lblExpiration.Text & vbCrLf & vbCrLf &
                                     "De volgende keer dat MuziekDatabase gestart wordt, zal je nogmaals herinnerd worden aan het aanvragen van een MuziekDatabase-account." & vbCrLf & vbCrLf &
                                     "Veel plezier met het beheren van je muziekverzameling!"

            End If

        End If

    End Sub

    Private Sub btn_16_Close_Click(sender As Object, e As EventArgs) Handles btn_16_Close.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Cancel returns to the first account step.
    ''' </summary>
    Private Sub btnAccountRequestVerificationKeyCancel_Click(sender As Object, e As EventArgs) Handles btnAccountRequestVerificationKeyCancel.Click

        pnlAccountNewRequestVerificationKey.Visible = False

        pnlAccountFirstStep.Visible = True


    End Sub

    ''' <summary>
    ''' Needs an internet connection. With one, an account is created only while acc_status holds
    ''' the string form of AccountState.Unknown; any other status does nothing, and no message
    ''' appears.
    ''' </summary>
    Private Sub btnAccountRequestVerificationKeyNext_Click(sender As Object, e As EventArgs) Handles btnAccountRequestVerificationKeyNext.Click

        If CheckInternetConnection() = True Then

            'Check if account is in correct status

            If My.Settings.acc_status = MuziekDatabaseAccount.AccountState.Unknown.ToString Then

                SubAccountCreate()

            End If

        Else

            ErrorHandling(30279, Me.Text, Me, "")

        End If

    End Sub

End Class
