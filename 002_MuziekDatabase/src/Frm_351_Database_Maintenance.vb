' Manages backups and upkeep of the music database on this form: it deletes backup files, restores
' Access or MySQL backups, keeps the buttons and context menu in step with the list selections,
' and removes unused attribute values. Restoring an Access backup saves the current connection
' settings in locals and closes the shared connection. It then unzips and opens the backup, and on
' any failure writes those saved settings back and reconnects. Restoring a MySQL backup drops and
' recreates the database, loads the unzipped dump with the mysql client and reconnects. Both
' restores check the database version, may show the upgrade form Frm_011, and reopen the desktop
' only when blConnectStatus ends up True.
Imports MuziekDatabase.Mod_Foutafhandeling
Imports MuziekDatabase.Mod_variabelen
Imports System.IO
Imports System.IO.Compression
Imports MuziekDatabase.MuziekDatabase.Functions
Imports MuziekDatabase.Mod_Database
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports ADOX

Partial Public Class Frm_351
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Deletes every selected backup, not just the first. The file name comes from the second
    ''' column and is joined to strTemlBackUpLocation. Files that are already gone are skipped. The
    ''' list is reloaded and resized afterwards so it shows what is left on disk.
    ''' </summary>
    Private Sub btnVerwijderen_Click(sender As Object, e As EventArgs) Handles btnBackUpAccessDeleteBackup.Click, VerwijderenToolStripMenuItem.Click
        Dim strSelectedBackUp As String
        For Each lviListviewitem As ListViewItem In lstvBackups.SelectedItems
            strSelectedBackUp = lviListviewitem.SubItems(1).Text


            If CheckFileExistence(strTemlBackUpLocation & strSelectedBackUp) Then
                Kill(strTemlBackUpLocation & strSelectedBackUp)
            End If
        Next
        subLocalGetBackups(strTemlBackUpLocation, pub_DB_Server_Type)
        subAdjustColumnWidthsOfListviews(lstvBackups)
    End Sub
    ''' <summary>
    ''' Restores an Access backup into a folder the user picks and makes it the active database. Any
    ''' step that fails falls through to one rollback block that restores the earlier connection and
    ''' settings.
    ''' </summary>
    Sub subLocalBackUpRestoreAcces()
        ' An open Frm_005 is closed before the active connection is switched away.
        If CheckIfFormIsOpened("Frm_005") Then
            My.Application.OpenForms("Frm_005").Close()
        End If


        Dim strNewLocation As String = ""

        Dim strSelectedBackUp As String
        Dim lviListviewitem As ListViewItem
        Dim blFolderSelected As Boolean
        Dim blSourceDBConnectionIsOpened As Boolean
        Dim intBackUpDBVersion As Short
        Dim blOriginalDBisMDB As Boolean
        Dim blBackUpDBisMDB As Boolean
        Dim blBackUpIsAccessFile As Boolean
        Dim blNewBackUpIsSuccesfullyUploaded As Boolean
        Dim strServerType As String
        Dim strNewDBLocation As String = ""
        Dim strOriginalDBLocation As String
        Dim strDatabaseName As String
        Dim strHost As String
        Dim strPort As String
        Dim strUser As String
        Dim strPassword As String
        Dim strHostedMySQLDatabaseUser As String
        Dim isHostedMySQLDatabase As Boolean
        Dim blOriginalDBIsReopened As Boolean

        ' The current connection details are copied into locals before the shared connection is
        ' closed. The rollback block relies on these copies, because the globals and settings are
        ' overwritten once the backup opens.
        If pub_DB_Server_Type = "MDB" Then
            strServerType = "MDB"
            strDatabaseName = GetCleanDatabaseName(pub_DB_ConnectionString)
            strOriginalDBLocation = pub_DB_ConnectionString
            strHost = ""
            strPort = ""
            strUser = ""
            strPassword = ""
            strHostedMySQLDatabaseUser = ""
            pub_MDB_DatabaseVerbinding.Close()
            isHostedMySQLDatabase = False
        ElseIf pub_DB_Server_Type = "MySQL" Then
            strServerType = "MySQL"
            strDatabaseName = pub_DB_DatabaseName
            strOriginalDBLocation = ""
            strHost = pub_DB_Host
            strPort = pub_DB_Port
            strUser = pub_DB_User
            strPassword = pub_DB_Password
            strHostedMySQLDatabaseUser = My.Settings.db_hostedmysqldatabaseuser
            pub_MySQL_DatabaseVerbinding.Close()
            isHostedMySQLDatabase = blGlobalHostedMySQLIsUsed
        End If
        ' Only the success paths set this back to True, so the desktop at the end is reopened only
        ' after a working connection.
        blConnectStatus = False

        ' With nothing selected, only error 30088 is shown. The connection closed above is not
        ' reopened here.
        If lstvBackups.SelectedItems.Count > 0 Then 'er is een ietemd Geselecteerd, anders is back-up choose niet geslecteed.
            lviListviewitem = lstvBackups.SelectedItems(0)
            strSelectedBackUp = lviListviewitem.SubItems(1).Text

            ' Cancelling the dialog leaves blFolderSelected False, which leads to the rollback
            ' without any error message.
            Dim diaResultFolderDialog As DialogResult = FolderBrowserDialog1.ShowDialog()
            If diaResultFolderDialog = DialogResult.OK Then
                strNewLocation = ReturnUniformPad(FolderBrowserDialog1.SelectedPath)
                blFolderSelected = True
            Else
                blFolderSelected = False
            End If

            If blFolderSelected Then
                Cursor = Cursors.WaitCursor
                Refresh()

                Try
                    ' ExtractToDirectory throws an IOException when an extracted file already
                    ' exists in the target folder. The catch below turns that into a failed open,
                    ' which reports error 30163 after the rollback.
                    ZipFile.ExtractToDirectory(strTemlBackUpLocation & strSelectedBackUp, Path.GetFullPath(strNewLocation))
                    ' The location of the extracted database is worked out from the zip path and
                    ' the chosen folder, and is then opened as an Access database.
                    strNewDBLocation = GetNewConnectionStringFromBackUp(Path.GetFullPath(strTemlBackUpLocation & strSelectedBackUp), Path.GetFullPath(strNewLocation))

                    Cursor = Cursors.Arrow
                    Refresh()
                    ' The file is opened as MDB regardless of what it holds. Check_DB_Format then
                    ' decides whether it really is an Access database.
                    blSourceDBConnectionIsOpened = funcOpenConnectionWithDatabase("MDB", strNewDBLocation,
                                                                                  "", "", "", "", "", "", Me)
                Catch ex As IOException
                    Cursor = Cursors.Arrow
                    blSourceDBConnectionIsOpened = False
                End Try
                If blSourceDBConnectionIsOpened Then
                    If Check_DB_Format("MDB") Then
                        blBackUpIsAccessFile = True


                        'File is een Access file, nu nog controleren of het de juiste versie is.
                        blConnectStatus = True


                        ' Version 45 needs no upgrade. Versions 9 to 44 are restorable but set
                        ' blOriginalDBisMDB so the upgrade form runs. For example, version 30
                        ' makes both flags True, and Frm_011 opens with 30. Anything below 9 or
                        ' above 45 leaves blBackUpDBisMDB False, which leads to the rollback and
                        ' error 30122.
                        intBackUpDBVersion = Get_DB_Version("MDB")

                        If intBackUpDBVersion = 45 Then
                            blBackUpDBisMDB = True
                            blOriginalDBisMDB = False
                        ElseIf intBackUpDBVersion <= 45 And intBackUpDBVersion >= 9 Then
                            blBackUpDBisMDB = True
                            blOriginalDBisMDB = True
                        ElseIf intBackUpDBVersion < 9 Then
                            blBackUpDBisMDB = False
                        ElseIf intBackUpDBVersion > 45 Then
                            blBackUpDBisMDB = False
                        End If


                        ' The restored file becomes the saved configuration. All MySQL and hosted
                        ' settings are blanked so the next start uses Access.
                        If blBackUpDBisMDB Then
                            pub_DB_Server_Type = "MDB"
                            My.Settings("db_server_type") = "MDB"
                            My.Settings("db_connectionstring") = pub_DB_ConnectionString

                            pub_DB_Host = ""
                            My.Settings("db_host") = ""
                            pub_DB_Port = ""
                            My.Settings("db_port") = ""
                            pub_DB_DatabaseName = GetCleanDatabaseName(pub_DB_ConnectionString)
                            My.Settings("db_databasename") = ""
                            pub_DB_User = ""
                            My.Settings("db_user") = ""
                            pub_DB_Password = ""
                            My.Settings("db_password") = ""
                            blGlobalHostedMySQLIsUsed = False
                            My.Settings.db_hosted_mysqldatabase = False
                            My.Settings.db_hostedmysqldatabaseuser = ""

                            My.Settings.Save()
                            blConnectStatus = False

                            blConnectStatus = True

                            Dim blDatabaseMustBeUpgraded As Boolean
                            ' The upgrade form is shown when the version is 9 to 44, or when this
                            ' check asks for migration, even at version 45.
                            blDatabaseMustBeUpgraded = funcCheckAccessToBeMigratedToAccess2k16(pub_DB_ConnectionString)

                            If blOriginalDBisMDB Or blDatabaseMustBeUpgraded Then
                                Cursor = Cursors.Arrow
                                Dim frmDBUpgrade As New Frm_011
                                frmDBUpgrade.intReturnCurrentDBVersion = intBackUpDBVersion
                                frmDBUpgrade.interfaceMigrateToAccess2k16 = blDatabaseMustBeUpgraded
                                frmDBUpgrade.ShowDialog()
                                If frmDBUpgrade.DialogResult = DialogResult.OK Then
                                    Cursor = Cursors.WaitCursor
                                    blNewBackUpIsSuccesfullyUploaded = True

                                    ' After a confirmed upgrade the connection is closed and the
                                    ' path is switched to the .accdb file with the same folder and
                                    ' base name. For example, D:\Data\Muziek.mdb becomes
                                    ' D:\Data\Muziek.accdb. The path is then saved and opened
                                    ' again.
                                    pub_MDB_DatabaseVerbinding.Close()

                                    pub_DB_ConnectionString = Path.GetDirectoryName(pub_DB_ConnectionString) & "\" & Path.GetFileNameWithoutExtension(pub_DB_ConnectionString) & ".accdb"

                                    My.Settings("db_connectionstring") = pub_DB_ConnectionString
                                    My.Settings.Save()

                                    pub_DB_DatabaseName = GetCleanDatabaseName(pub_DB_ConnectionString)

                                    funcOpenConnectionWithDatabase("MDB", pub_DB_ConnectionString, "", "",
                                                               "", "", "", "", Me)

                                    DoInitializeForm()

                                    Cursor = Cursors.Arrow
                                    Frm_000.Cursor = Cursors.Arrow

                                    CustomMessagebox(Text, Me, "De back-up is succesvol teruggezet!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                                Else
                                    Cursor = Cursors.Arrow
                                    Frm_000.Cursor = Cursors.Arrow
                                    pub_MDB_DatabaseVerbinding.Close()
                                    blNewBackUpIsSuccesfullyUploaded = False

                                End If
                            Else
                                ' No upgrade is needed, so the restored database is already usable
                                ' and success is reported straight away.
                                DoInitializeForm()
                                Cursor = Cursors.Arrow
                                Frm_000.Cursor = Cursors.Arrow
                                CustomMessagebox(Text, Me, "De back-up is succesvol teruggezet!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                                blNewBackUpIsSuccesfullyUploaded = True
                            End If


                        End If
                    Else
                        'File is geen Access file
                        blBackUpIsAccessFile = False
                    End If
                End If
            End If

            ' Any single False flag rolls everything back. Cancelling the upgrade also counts,
            ' through blNewBackUpIsSuccesfullyUploaded. Only a restore where every step succeeded
            ' skips this block.
            If blFolderSelected = False Or blSourceDBConnectionIsOpened = False Or blBackUpDBisMDB = False Or blBackUpIsAccessFile = False Or blNewBackUpIsSuccesfullyUploaded = False Then
                'Het is niet gelukt om de database te openenen
                'brenmg. terug naar de oorspronkelijke situatie.
                If strServerType = "MDB" Then
                    blOriginalDBIsReopened = funcOpenConnectionWithDatabase("MDB", strOriginalDBLocation,
                                               "", "", "", "", "", "", Me)
                ElseIf strServerType = "MySQL" Then
                    blOriginalDBIsReopened = funcOpenConnectionWithDatabase("MySQL", "", strHost,
                                               strPort, strDatabaseName, strUser,
                                               strPassword, strGlobalCloudServerIPAddress, Me)
                End If
                ' The saved values are written back to both the globals and the user settings,
                ' undoing the overwrite done when the backup opened.
                pub_DB_Server_Type = strServerType
                My.Settings("db_server_type") = strServerType
                My.Settings("db_connectionstring") = pub_DB_ConnectionString

                pub_DB_Host = strHost
                My.Settings("db_host") = strHost

                pub_DB_Port = strPort
                My.Settings("db_port") = strPort

                pub_DB_DatabaseName = strDatabaseName
                My.Settings("db_databasename") = strDatabaseName

                pub_DB_User = strUser
                My.Settings("db_user") = strUser

                pub_DB_Password = strPassword
                My.Settings("db_password") = strPassword

                blGlobalHostedMySQLIsUsed = isHostedMySQLDatabase

                My.Settings.db_hosted_mysqldatabase = isHostedMySQLDatabase
                My.Settings.db_hostedmysqldatabaseuser = strHostedMySQLDatabaseUser

                My.Settings.Save()

                ' The desktop may be reopened only when the rollback connected the original
                ' database again.
                blConnectStatus = blOriginalDBIsReopened

                DoInitializeForm()

                ' Only the first False flag, in this order, picks the message. A cancelled folder
                ' dialog shows none.
                If blFolderSelected = False Then
                    'no error in this case.
                ElseIf blSourceDBConnectionIsOpened = False Then
                    ErrorHandling(30163, Me.Text, Me, "")
                ElseIf blBackUpIsAccessFile = False Then
                    ErrorHandling(30232, Me.Text, Me, "")
                ElseIf blBackUpDBisMDB = False Then
                    ErrorHandling(30122, Me.Text, Me, "")
                ElseIf blNewBackUpIsSuccesfullyUploaded = False Then
                    CustomMessagebox("MuziekDatabase", Me, "Er is iets fout gegaan met het upgraden van je database. MuziekDatabase 2024.1.1 vereist een geüpgraded database. Neem contact op met support@helpdesk.example voor ondersteuning. ", enumButtonType.TypeOK, enumIconType.TypeError)
                End If
            End If

        Else
            ErrorHandling(30088, Me.Text, Me, "")

        End If
        If blConnectStatus Then
            subOpenMuziekDatabaseDesktop()
        End If


    End Sub

    ''' <summary>
    ''' Replaces the whole MySQL database with the dump inside the zip _File, after the user
    ''' confirms. It connects with the system-administrator account, and afterwards reconnects with
    ''' the normal user.
    ''' </summary>
    Sub subLocalBackUpRestoreMySQL(_File As String)

        Dim MySQLConnection As New MySqlConnection
        Dim DatabaseName As String
        Dim blCloudDatabaseConnectionIsSuccesfullyOpened As Boolean

        Const strCaption As String = "Back-up terugzetten"


        If CustomMessagebox(strCaption, Me, "Let op! Bij het terugzetten van een back-up worden eerst ALLE gegevens uit je database verwijderd! Doorgaan?", enumButtonType.TypeYesNo, enumIconType.TypeInformation) Then
            Cursor = Cursors.WaitCursor
            Frm_000.Cursor = Cursors.WaitCursor

            ' Only the name of the first entry is kept. The temp file deleted, loaded and removed
            ' below is that entry's path in the temp folder.
            Using archive As ZipArchive = ZipFile.OpenRead(_File)
                For Each entry As ZipArchiveEntry In archive.Entries
                    DatabaseName = Path.GetTempPath & entry.FullName
                    Exit For
                Next
            End Using

            ' The dump is extracted into the temp folder. ExtractToDirectory throws when a file
            ' with the same name is already there, so a leftover dump is removed first.
            If File.Exists(DatabaseName) Then
                File.Delete(DatabaseName)
            End If
            ZipFile.ExtractToDirectory(_File, Path.GetTempPath)

            ' The administrator account is used because this connection drops and recreates the
            ' database. Pooling is off, so disposing the connection really closes it instead of
            ' keeping it in a pool.
            MySQLConnection.ConnectionString = "Database=" & pub_DB_DatabaseName & ";Data Source=" & pub_DB_Host & ";User Id=" & strGlobalHostedMySQLSysAdminUserName & ";Password=" &
                                      Chr(34) & strGlobalHostedMySQLSysAdminPassword & Chr(34) & ";Port=" & pub_DB_Port & ";Pooling=false;"
            If (MySQLConnection.State = ConnectionState.Open) Then
                MySQLConnection.Close()
            End If

            Try
                MySQLConnection.Open()
                blCloudDatabaseConnectionIsSuccesfullyOpened = True
            Catch ex As Exception
                blCloudDatabaseConnectionIsSuccesfullyOpened = False
                Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                CustomMessagebox(strCaption, Me, ex.Message, enumButtonType.TypeOK, enumIconType.TypeError)
            End Try

            If blCloudDatabaseConnectionIsSuccesfullyOpened Then
                ' The app's own connection is closed and blConnectStatus cleared before the drop.
                ' If reconnecting fails later, the desktop stays closed.
                pub_MySQL_DatabaseVerbinding.Close()
                blConnectStatus = False

                Dim strSQL As String
                ' Backticks in the name are doubled so the name stays one quoted MySQL identifier.
                ' For example, ab`c becomes `ab``c`.
                strSQL = "DROP DATABASE `" & Replace(pub_DB_DatabaseName, "`", "``") & "`;"
                ExecuteSQL(strSQL, MySQLConnection)

                strSQL = "CREATE DATABASE `" & Replace(pub_DB_DatabaseName, "`", "``") & "`;"
                ExecuteSQL(strSQL, MySQLConnection)
                MySQLConnection.Dispose()

                Dim Exe As String = "mysql.exe"
                ' The mysql client gets the password through its environment (MYSQL_PWD), not
                ' through the command line. The dump is fed to it through input redirection.
                Dim Arg As String = "-h " & pub_DB_Host & " -P " & pub_DB_Port & " -u " & strGlobalHostedMySQLSysAdminUserName & " " & pub_DB_DatabaseName & " < " & Chr(34) & DatabaseName & Chr(34)

                ' The variable is cleared right after the client runs, so later child processes do
                ' not inherit the password. The temp dump is then deleted.
                Environment.SetEnvironmentVariable("MYSQL_PWD", strGlobalHostedMySQLSysAdminPassword)
                RunDosCommand(Exe, Arg, False)
                Environment.SetEnvironmentVariable("MYSQL_PWD", Nothing)
                File.Delete(DatabaseName)

                ' The app reconnects with the normal user. If that fails, the saved connection
                ' settings are wiped so the next start does not try this database again.
                If funcOpenConnectionWithDatabase("MySQL", "", pub_DB_Host, pub_DB_Port,
                                               pub_DB_DatabaseName, pub_DB_User,
                                               pub_DB_Password, strGlobalCloudServerIPAddress, Me) Then
                    blConnectStatus = True

                    Dim intReturnMySQLDBVersion As Short

                    intReturnMySQLDBVersion = Get_DB_Version(pub_DB_Server_Type)


                    ' Version 45 needs nothing. Versions 9 to 44 open the upgrade form if the user
                    ' has enough rights. On hosted MySQL, DROP and INDEX rights are granted first.
                    ' Below 9 gives error 30122, and above 45 gives 30123. Each error path, and a
                    ' cancelled upgrade, clears blConnectStatus.
                    If intReturnMySQLDBVersion = 45 Then
                        'database is at the most current version possible.
                    ElseIf intReturnMySQLDBVersion <= 45 And intReturnMySQLDBVersion >= 9 Then
                        If blGlobalHostedMySQLIsUsed Then
                            subAddPrivilegeDROPandINDEX(pub_DB_DatabaseName, pub_DB_User)
                        End If
                        If DoCheckMySQLUserPrivileges(pub_DB_DatabaseName) Then
                            Cursor = Cursors.Arrow
                            Dim FrmDBUpgrade As New Frm_011
                            FrmDBUpgrade.intReturnCurrentDBVersion = intReturnMySQLDBVersion
                            FrmDBUpgrade.interfaceMigrateToAccess2k16 = False
                            FrmDBUpgrade.TopMost = True
                            FrmDBUpgrade.ShowDialog()
                            If FrmDBUpgrade.DialogResult <> DialogResult.OK Then
                                blConnectStatus = False
                            End If
                        Else
                            Cursor = Cursors.Arrow
                            blConnectStatus = False
                            ErrorHandling(30045, Me.Text, Me, "")
                        End If
                    ElseIf intReturnMySQLDBVersion < 9 Then
                        Cursor = Cursors.Arrow
                        blConnectStatus = False
                        ErrorHandling(30122, Me.Text, Me, "")
                    ElseIf intReturnMySQLDBVersion > 45 Then
                        Cursor = Cursors.Arrow
                        blConnectStatus = False
                        ErrorHandling(30123, Me.Text, Me, "")
                    End If



                    ' These steps, including the success message, run only when the version
                    ' outcome above left the connection usable.
                    If blConnectStatus Then
                        ' After a usable reconnect, the user's cloud password is hashed, the
                        ' parameters are reloaded from the config table and checked, and the
                        ' desktop and this form are refreshed. The message depends on the exit
                        ' code recorded in intLastDosExitCode by the mysql run.
                        subHashCloudDatabasePassword(pub_DB_User, pub_DB_Password)

                        subParameterLoadFromConfigTable()
                        ParameterCheckAndConvert()
                        subOpenMuziekDatabaseDesktop()
                        DoInitializeForm()
                        Cursor = Cursors.Arrow
                        Frm_000.Cursor = Cursors.Arrow
                        If intLastDosExitCode = 0 Then
                            CustomMessagebox(Text, Me, "De back-up is succesvol teruggezet!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                        Else
                            MessageBox.Show(Me, "Het terugzetten van de back-up is mislukt.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Else
                        Cursor = Cursors.Arrow
                        Frm_000.Cursor = Cursors.Arrow
                    End If
                Else
                    Cursor = Cursors.Arrow
                    blConnectStatus = False
                    Me.Focus()
                    ErrorHandling(30138, Me.Text, Me, "")
                    'Omdat opnieuw verbinden niet is gelukt, worden de instellingen gereset.
                    My.Settings.db_server_type = ""
                    My.Settings.db_host = ""
                    My.Settings.db_port = ""
                    My.Settings.db_databasename = ""
                    My.Settings.db_user = ""
                    My.Settings.db_password = ""
                    My.Settings.Save()
                End If


            End If
        End If

    End Sub
    ''' <summary>
    ''' Dispatches to the matching restore by the database type stored on the selected item. The
    ''' item must be a cstmListviewItemBackup. The restore button is only enabled with exactly one
    ''' selection. A MySQL backup cannot be restored while Access is active, and gives error 30010.
    ''' The MySQL path uses the full folder held in lblBackupLocatie.Tag.
    ''' </summary>
    Private Sub btnTerugzetten_Click(sender As Object, e As EventArgs) Handles btnBackUpAccessRestoreBackup.Click, TerugzettenToolStripMenuItem.Click
        Dim lviBackupListViewItem As New cstmListviewItemBackup
        lviBackupListViewItem = lstvBackups.SelectedItems(0)
        If lviBackupListViewItem.DatabaseType = cstmListviewItemBackup.enumDatabaseType.Access Then
            subLocalBackUpRestoreAcces()
        ElseIf lviBackupListViewItem.DatabaseType = cstmListviewItemBackup.enumDatabaseType.MySQL Then
            If pub_DB_Server_Type = "MDB" Then
                ErrorHandling(30010, "Back-up terugzetten", Me, "")
            ElseIf pub_DB_Server_Type = "MySQL" Then
                subLocalBackUpRestoreMySQL(lblBackupLocatie.Tag & lstvBackups.SelectedItems(0).SubItems(1).Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Delete works on any number of selected backups. Restore only works on exactly one, because
    ''' the restore code reads SelectedItems(0).
    ''' </summary>
    Private Sub lstvBackups_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstvBackups.SelectedIndexChanged
        If lstvBackups.SelectedItems.Count = 0 Then
            btnBackUpAccessDeleteBackup.Enabled = False
            btnBackUpAccessRestoreBackup.Enabled = False
        ElseIf lstvBackups.SelectedItems.Count = 1 Then
            btnBackUpAccessDeleteBackup.Enabled = True
            btnBackUpAccessRestoreBackup.Enabled = True
        Else
            btnBackUpAccessDeleteBackup.Enabled = True
            btnBackUpAccessRestoreBackup.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' The menu items follow the buttons they stand for.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        TerugzettenToolStripMenuItem.Enabled = btnBackUpAccessRestoreBackup.Enabled
        VerwijderenToolStripMenuItem.Enabled = btnBackUpAccessDeleteBackup.Enabled
    End Sub


    ''' <summary>
    ''' These buttons start disabled. The selection, text and location handlers enable them when
    ''' their input is present.
    ''' </summary>
    Private Sub Frm_351_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        btnBackUpAccessDeleteBackup.Enabled = False
        btnBackUpAccessRestoreBackup.Enabled = False
        btnHostedDatabaseDrop.Enabled = False
        btnDefaultBackUpLocation.Enabled = False
        btnExecuteSQL.Enabled = False
    End Sub

    Private Sub llUploadenDatabase_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llUploadenDatabase.LinkClicked
        ' The link text itself is passed to Process.Start, so it opens with whatever the shell
        ' links to that target.
        System.Diagnostics.Process.Start(llUploadenDatabase.Text)
    End Sub

    Private Sub lstvHostedDatabases_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstvHostedDatabases.SelectedIndexChanged
        If lstvHostedDatabases.SelectedItems.Count > 0 Then
            btnHostedDatabaseDrop.Enabled = True
        Else
            btnHostedDatabaseDrop.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Switches back to the global default backup folder. Tag keeps the full path used by restore
    ''' and delete, and Text shows a shortened form. This button turns itself off until the location
    ''' changes again.
    ''' </summary>
    Private Sub btnDefaultBackUpLocation_Click(sender As Object, e As EventArgs) Handles btnDefaultBackUpLocation.Click
        strTemlBackUpLocation = strGlobalBackUp_Location
        lblBackupLocatie.Tag = strTemlBackUpLocation
        lblBackupLocatie.Text = funcAbbreviateFolderLabel(lblBackupLocatie)
        subLocalGetBackups(strTemlBackUpLocation, pub_DB_Server_Type)
        subAdjustColumnWidthsOfListviews(lstvBackups)
        btnBackupMaken.Enabled = True
        btnDefaultBackUpLocation.Enabled = False
    End Sub

    ''' <summary>
    ''' Execute is enabled only when the text starts with INSERT, DELETE or UPDATE, in any letter
    ''' case. For example, "update x" enables it, "select *" does not, and text shorter than six
    ''' characters never does. Leading spaces also keep it disabled.
    ''' </summary>
    Private Sub txtSQL_TextChanged(sender As Object, e As EventArgs) Handles txtSQL.TextChanged
        Dim strLeft6 As String
        If txtSQL.Text.Length >= 6 Then
            strLeft6 = Strings.Left(txtSQL.Text, 6).ToUpper
            If strLeft6 = "INSERT" Or strLeft6 = "DELETE" Or strLeft6 = "UPDATE" Then
                btnExecuteSQL.Enabled = True
            Else
                btnExecuteSQL.Enabled = False
            End If
        Else
            btnExecuteSQL.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' All result icons and labels are cleared first, so each shown result belongs to this run.
    ''' Then, for each checked attribute kind, the unused values are deleted.
    ''' </summary>
    Private Sub btnDeleteUnusedAttributes_Click(sender As Object, e As EventArgs) Handles btnDeleteUnusedAttributes.Click
        pbTitle.Visible = False
        lblTitle.Text = ""
        pbComposer.Visible = False
        lblComposer.Text = ""
        pbCountry.Visible = False
        lblCountry.Text = ""
        pbCity.Visible = False
        lblCity.Text = ""
        pbGenre.Visible = False
        lblGenre.Text = ""
        pbQuality.Visible = False
        lblQuality.Text = ""
        pbLanguage.Visible = False
        lblLanguage.Text = ""
        pbPublisher.Visible = False
        lblPublisher.Text = ""
        pbFilm.Visible = False
        lblFilm.Text = ""
        pbVersion.Visible = False
        lblVersion.Text = ""
        pbShop.Visible = False
        lblShop.Text = ""

        If chkDeleteUnusedAttributesTitle.Checked Then
            subLocalCheckOrDeleteUnusedAttributesTitles(EnumAttributeAction.DELETE)
        End If
        If chkDeleteUnusedAttributesComposer.Checked Then
            subLocalCheckOrDeleteUnusedAttributesComposer(EnumAttributeAction.DELETE)
        End If
        If chkDeleteUnusedAttributesCountry.Checked Then
            subLocalCheckOrDeleteUnusedAttributesCountry(EnumAttributeAction.DELETE)
        End If
        If chkDeleteUnusedAttributesCity.Checked Then
            subLocalCheckOrDeleteUnusedAttributesCity(EnumAttributeAction.DELETE)
        End If
        If chkDeleteUnusedAttributesGenre.Checked Then
            subLocalCheckOrDeleteUnusedAttributesGenre(EnumAttributeAction.DELETE)
        End If
        If chkDeleteUnusedAttributesQuality.Checked Then
            subLocalCheckOrDeleteUnusedAttributesQuality(EnumAttributeAction.DELETE)
        End If
        If chkDeleteUnusedAttributesLanguage.Checked Then
            subLocalCheckOrDeleteUnusedAttributesLanguage(EnumAttributeAction.DELETE)
        End If
        If chkDeleteUnusedAttributesPublisher.Checked Then
            subLocalCheckOrDeleteUnusedAttributesPublisher(EnumAttributeAction.DELETE)
        End If
        If chkDeleteUnusedAttributesFilm.Checked Then
            subLocalCheckOrDeleteUnusedAttributesFilm(EnumAttributeAction.DELETE)
        End If
        If chkDeleteUnusedAttributesVersion.Checked Then
            subLocalCheckOrDeleteUnusedAttributesVersion(EnumAttributeAction.DELETE)
        End If
        If chkDeleteUnusedAttributesShop.Checked Then
            subLocalCheckOrDeleteUnusedAttributesShop(EnumAttributeAction.DELETE)
        End If
    End Sub
End Class
