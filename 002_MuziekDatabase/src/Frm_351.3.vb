' Shows database statistics and manages backups. DoInitializeForm reads the shared connection
' globals and shows either the Access panel or the MySQL panel, with name, size, host and backup
' folder. btnBackupMaken_Click zips the Access file directly. For MySQL it runs mysqldump through
' RunDosCommand into a temporary .sql file, checks intLastDosExitCode straight afterwards, and
' zips that file. The current backup folder is held in strTemlBackUpLocation, set at
' initialisation or from the folder picker, and subLocalGetBackups relists the BU* files there
' after each change. Folder and file names are joined by plain concatenation, so the folder value
' must end in a path separator.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO
Imports System.Collections
Imports System.Drawing.Color
Imports System.IO.Compression
Imports System.Environment
Imports MuziekDatabase.MuziekDatabase.Functions
Partial Public Class Frm_351
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exit code of the last cmd.exe run started by RunDosCommand. btnBackupMaken_Click reads it
    ''' immediately after the mysqldump run, so another RunDosCommand call in between would
    ''' overwrite the value it checks.
    ''' </summary>
    Private intLastDosExitCode As Integer


    ''' <summary>
    ''' Builds the statistics view from globals. When connected but the server type is neither "MDB"
    ''' nor "MySQL", only the hosted-database list is refreshed. When not connected, only the detail
    ''' labels are reset to "-".
    ''' </summary>
    Public Sub DoInitializeForm()
        'Statistieken
        'Hier warden statistieken van de database getoond
        Dim sngDatabaseSize As Single
        ' Gap in pixels between stacked panels: the type-specific panel goes right under
        ' pnlGeneral1 and pnlGeneral2 under that, using the heights the panels have at call time.
        Dim intMargin As Int16 = 5


        'Selecteren welk tabblad we gebruiken
        If blConnectStatus Then

            ' The list is emptied before HostedDatabaseGet runs, so rows from an earlier call of
            ' this method are not kept.
            lstvHostedDatabases.Items.Clear()
            HostedDatabaseGet()
            lstvHostedDatabases.Columns(1).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            lstvHostedDatabases.Columns(2).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            ' Column 0 takes whatever width is left after columns 1 and 2 are sized to their
            ' headers; for example, a display width of 500 with 120 and 80 leaves 300.
            lstvHostedDatabases.Columns(0).Width = lstvHostedDatabases.DisplayRectangle.Width - lstvHostedDatabases.Columns(1).Width - lstvHostedDatabases.Columns(2).Width

            ' The server type is compared as an exact, case-sensitive string, here and in the
            ' backup and listing code.
            If pub_DB_Server_Type = "MDB" Then

                'Access databse is beschikbaar
                'Panel plaatsen
                pnlAccess.Top = pnlGeneral1.Top + pnlGeneral1.Height + intMargin


                'panel 2 plaatsen
                pnlGeneral2.Top = pnlAccess.Top + pnlAccess.Height + intMargin

                'Panelen zichtbaar maken
                pnlGeneral1.Visible = True
                pnlGeneral2.Visible = True
                pnlAccess.Visible = True
                pnlMySQL.Visible = False

                'Het databasetype plaatsen
                lblDatabaseType.Text = "Access-database"
                'Databse naam
                lblDatabaseNaam.Text = GetCleanDatabaseName(pub_DB_ConnectionString)
                'Databaselocatie
                lblDatabaseAccessLocation.Tag = Path.GetDirectoryName(pub_DB_ConnectionString)
                ' Tag keeps the full folder path while Text first gets the same value, because
                ' funcAbbreviateFolderLabel receives the label itself. Its shortened result then
                ' replaces Text only; btnMakenLocatie_Click later starts the folder dialog from
                ' Tag.
                lblDatabaseAccessLocation.Text = lblDatabaseAccessLocation.Tag
                lblDatabaseAccessLocation.Text = funcAbbreviateFolderLabel(lblDatabaseAccessLocation)
                'Databaseversie
                lblDatababaseVersion.Text = 45
                'Databasegrootte
                sngDatabaseSize = (FileLen(pub_DB_ConnectionString) / 1024) / 1024
                lblDatabaseSize.Text = sngDatabaseSize.ToString("0.00") & " MB"
                'Laatse backup
                lblDatumLaatsteBackup.Text = strGlobalBackUp_LastDate
                'Backup locatie
                strTemlBackUpLocation = strGlobalBackUp_Location

                ' A missing backup folder clears the stored location and disables the backup
                ' button, so no backup can start until a valid folder is chosen.
                If CheckFolderExistence(strTemlBackUpLocation) Then
                    lblBackupLocatie.Tag = strTemlBackUpLocation
                    lblBackupLocatie.Text = funcAbbreviateFolderLabel(lblBackupLocatie)
                    btnBackupMaken.Enabled = True
                Else
                    lblBackupLocatie.Tag = ""
                    lblBackupLocatie.Text = ""
                    strTemlBackUpLocation = ""
                    btnBackupMaken.Enabled = False
                End If

                'Juiste icoon plaatsen
                lblInfo.Text = "Je maakt gebruik van een Access-database. De beste oplossing is een cloud-database. Die maakt gebruik van een snelle en stabiele MySQL-server. Daarnaast maken we van een cloud-database elke nacht een back-up." & vbCrLf & vbCrLf & "Je kunt een cloud-database aanmaken en je Access-database uploaden. Klik op onderstaande link voor meer informatie."
                lblInfo.ForeColor = FromKnownColor(KnownColor.ControlText)
                llUploadenDatabase.Visible = True
                pbAccess.Visible = True
                pbMySQL.Visible = False

            ElseIf pub_DB_Server_Type = "MySQL" Then
                'MySQL is beschikbaar
                'Panel plaatsen
                pnlMySQL.Top = pnlGeneral1.Top + pnlGeneral1.Height + intMargin


                'panel 2 plaatsen
                pnlGeneral2.Top = pnlMySQL.Top + pnlMySQL.Height + intMargin

                'Panelen zichtbaar maken
                pnlGeneral1.Visible = True
                pnlGeneral2.Visible = True
                pnlAccess.Visible = False
                pnlMySQL.Visible = True

                'Database-naam
                lblDatabaseNaam.Text = pub_DB_DatabaseName
                'Databaselocatie
                lblDatabaseAccessLocation.Text = "MySQL-server"
                'Databaseversie
                lblDatababaseVersion.Text = 45
                'Laatse backup
                lblDatumLaatsteBackup.Text = strGlobalBackUp_LastDate
                'Backup locatie
                strTemlBackUpLocation = strGlobalBackUp_Location
                If CheckFolderExistence(strTemlBackUpLocation) Then
                    lblBackupLocatie.Tag = strTemlBackUpLocation
                    lblBackupLocatie.Text = funcAbbreviateFolderLabel(lblBackupLocatie)
                    btnBackupMaken.Enabled = True
                Else
                    lblBackupLocatie.Tag = ""
                    lblBackupLocatie.Text = ""
                    strTemlBackUpLocation = ""
                    btnBackupMaken.Enabled = False
                End If

                'Kijken of de MySQL-Database gehost is
                If blGlobalHostedMySQLIsUsed Then
                    'Er wordt gebruik gemaakt van een gehoste MySQL-database
                    'Database-naam
                    lblDatabaseType.Text = "Cloud-database"
                    lblDatabaseNaam.Text = pub_DB_DatabaseName
                    lblDatabaseMySQLHost.Text = strGlobalHostedMySQLHostName
                    lblDatabaseMySQLUser.Text = strGlobalHostedMySQLFriendlyUserName
                    lblInfo.Text = "Je maakt gebruik van een cloud-database. Dat is de beste wijze. Je database is veilig op onze databaseserver en we maken elke nacht een back-up van je gegevens."
                    lblInfo.ForeColor = FromKnownColor(KnownColor.DarkGreen)
                    llUploadenDatabase.Visible = False
                Else
                    'Er wordt gebruik gemaakt van een lokale MySQL-database
                    'Databse naam
                    lblDatabaseType.Text = "MySQL-database"
                    lblDatabaseMySQLHost.Text = pub_DB_Host
                    lblDatabaseMySQLUser.Text = pub_DB_User
                    lblInfo.Text = "Je maakt gebruik van een database op een MySQL-server. Dat is een stabiele en snelle oplossing."
                    lblInfo.ForeColor = FromKnownColor(KnownColor.ControlText)
                    llUploadenDatabase.Visible = False

                End If

                'Databasegrootte
                sngDatabaseSize = GetDatabaseSize()
                lblDatabaseSize.Text = sngDatabaseSize.ToString("0.00") & " MB"
                pbAccess.Visible = False
                pbMySQL.Visible = True
            End If

        ElseIf blConnectStatus = False Then

            lblDatabaseNaam.Text = "-"
            lblDatabaseAccessLocation.Text = "-"
            lblDatababaseVersion.Text = "-"
            lblDatabaseMySQLHost.Text = "-"
            lblDatabaseMySQLUser.Text = "-"
            lblDatabaseSize.Text = "-"

        End If

    End Sub
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        Me.Close()
    End Sub
    ''' <summary>
    ''' Laat een DOS-commando lopen
    ''' </summary>
    ''' <param name="command">Het uitvoerbare bestand</param>
    ''' <param name="arguments">De commandolijn</param>
    ''' <param name="permanent">Geeft aan of het Dos-venster moet blijven openstaan</param>
    ''' <remarks></remarks>
    Sub RunDosCommand(command As String, arguments As String, permanent As Boolean)

        Dim process As New System.Diagnostics.Process
        Dim processStartInfo As New System.Diagnostics.ProcessStartInfo

        ' cmd.exe looks in the current directory first, so a bare executable name such as
        ' mysqldump.exe is resolved from the application folder before the PATH.
        processStartInfo.WorkingDirectory = Application.StartupPath

        If permanent = True Then
            'DOS-window mag openblijven
            processStartInfo.Arguments = " /K " & command & " " & arguments
        Else
            'DOS-window moet terug verdwijnen na uitvoeren van commando
            processStartInfo.Arguments = " /C " & command & " " & arguments
        End If

        processStartInfo.FileName = "cmd.exe"
        process.StartInfo = processStartInfo
        ' The window is hidden and output is not redirected, so only the exit code reports how the
        ' command went.
        process.StartInfo.CreateNoWindow = True
        process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        process.Start()
        ' This blocks the calling UI thread until the shell ends. With /C the shell's exit code is
        ' that of the command it ran, which is how a failed mysqldump becomes a nonzero
        ' intLastDosExitCode.
        process.WaitForExit()
        intLastDosExitCode = process.ExitCode
        process.Dispose()

    End Sub
    ''' <summary>
    ''' Makes a backup zip of the current database in strTemlBackUpLocation, then updates the
    ''' last-backup date, relists the backup folder and restores the cursors on this form and
    ''' Frm_000.
    ''' </summary>
    Private Sub btnBackupMaken_Click(sender As Object, e As EventArgs) Handles btnBackupMaken.Click
        'Backup maken
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        If pub_DB_Server_Type = "MDB" Then

            ' The Access connection is closed while the database file is read into the zip.
            ' Finally reopens it whether zipping worked or failed.
            pub_MDB_DatabaseVerbinding.Close()

            'Nu de databse zipen
            Try
                ' ZipArchiveMode.Update opens an existing archive of that name or creates a new
                ' one. In an existing archive a second entry with the same name is added rather
                ' than replacing the first.
                Using Zip As ZipArchive = ZipFile.Open(strTemlBackUpLocation & GetBackupBestandsNaam, ZipArchiveMode.Update)
                    Zip.CreateEntryFromFile(pub_DB_ConnectionString, Path.GetFileName(pub_DB_ConnectionString), CompressionLevel.Optimal)
                End Using
            Catch
                ' The cursors are reset here before rethrowing, because the reset at the end of
                ' the handler is skipped when an exception leaves it.
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                Throw
            Finally
                pub_MDB_DatabaseVerbinding.Open()
            End Try

        ElseIf pub_DB_Server_Type = "MySQL" Then

            Dim strBackUpName As String, strBackUpNameDB As String, strZipName As String
            Dim strExeName As String, strExeArguments As String

            Me.Cursor = Cursors.WaitCursor
            Frm_000.Cursor = Cursors.WaitCursor
            ' The BU1 prefix is what subLocalGetBackups uses to mark MySQL backups. The timestamp
            ' goes down to the second, so two backups made within the same second share one zip
            ' name.
            strBackUpName = "BU1" & Now.ToString("yyyyMMddHHmmss")
            strBackUpNameDB = strBackUpName & ".sql"
            strZipName = strBackUpName & ".zip"
            '-- Eerst de db uitlezen naar sql
            strExeName = "mysqldump.exe"
            ' The command runs through cmd.exe, which makes the ">" redirect write mysqldump's
            ' output to the .sql file in the temp folder. Double quotes are removed from the host
            ' and database name so each value stays inside its own quotes. The password reaches
            ' mysqldump through its environment (MYSQL_PWD), not through the command line.
            strExeArguments = "-h """ & Replace(pub_DB_Host, """", "") & """ -P " & pub_DB_Port & " -u usr_bu """ & Replace(pub_DB_DatabaseName, """", "") & """ > """ & Path.GetTempPath & strBackUpNameDB & """"
            'Commando uitvoeren in DOS
            Environment.SetEnvironmentVariable("MYSQL_PWD", "BACKUP_PASSWORD")
            ' The variable is set on this process just before the run so the cmd.exe child
            ' inherits it.
            RunDosCommand(strExeName, strExeArguments, False)
            ' Clearing it right after the run keeps later child processes from inheriting it.
            Environment.SetEnvironmentVariable("MYSQL_PWD", Nothing)
            ' A nonzero code means cmd or mysqldump failed. The partial .sql file is deleted and
            ' the handler returns without touching the last-backup date or the list.
            If intLastDosExitCode <> 0 Then
                File.Delete(Path.GetTempPath & "\" & strBackUpNameDB)
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                MessageBox.Show(Me, "De back-up is mislukt.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            '-- Vervolgens zip toevoegen
            'Sql-bestand toevoegen aan zip en zip opslaan.
            Using zip As ZipArchive = ZipFile.Open(strTemlBackUpLocation & strZipName, ZipArchiveMode.Update)
                ' The .sql file goes into the zip under its bare name.
                zip.CreateEntryFromFile(Path.GetTempPath & "\" & strBackUpNameDB, strBackUpNameDB, CompressionLevel.Optimal)
            End Using

            ' The temporary file is deleted only after the Using block has closed the archive.
            File.Delete(Path.GetTempPath & "\" & strBackUpNameDB)

        End If

        ' Only a completed backup reaches this line. The date is stored as a current-culture
        ' string in the shared global and mirrored in the label.
        strGlobalBackUp_LastDate = Now.ToString

        lblDatumLaatsteBackup.Text = strGlobalBackUp_LastDate

        'Listview aanvullen
        subLocalGetBackups(strTemlBackUpLocation, pub_DB_Server_Type)
        'Breedte lijst aanpassen
        subAdjustColumnWidthsOfListviews(lstvBackups)

        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

        CustomMessagebox(Me.Text, Me, "De back-up is succesvol gemaakt!", enumButtonType.TypeOK, enumIconType.TypeInformation)

    End Sub
    ''' <summary>
    ''' Handles both the button and the menu item. The dialog starts at the full path kept in the
    ''' label's Tag.
    ''' </summary>
    Private Sub btnMakenLocatie_Click(sender As Object, e As EventArgs) Handles btnMakenLocatie.Click, AndereLocatieToolStripMenuItem.Click

        'Backup-locatie instellen
        ' Lees naar de geselecteerde map.
        FolderBrowserDialog1.SelectedPath = lblBackupLocatie.Tag
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' strTemlBackUpLocation takes the new path before the existence check. If the folder
            ' is missing, the label and list keep their old contents and only the backup button is
            ' disabled.
            strTemlBackUpLocation = ReturnUniformPad(FolderBrowserDialog1.SelectedPath)
            If CheckFolderExistence(strTemlBackUpLocation) Then
                'Folder bestaat
                lblBackupLocatie.Text = strTemlBackUpLocation
                lblBackupLocatie.Tag = strTemlBackUpLocation
                lblBackupLocatie.Text = funcAbbreviateFolderLabel(lblBackupLocatie)
                'Bestanden opvragen
                subLocalGetBackups(strTemlBackUpLocation, pub_DB_Server_Type)
                'Breedte lijst aanpassen
                subAdjustColumnWidthsOfListviews(lstvBackups)
                btnBackupMaken.Enabled = True

                ' And evaluates both operands, so CheckFolderExistence also runs when the default
                ' location is empty. The default-location button is only ever enabled here, never
                ' disabled.
                If strGlobalBackUp_Location.Length > 0 And CheckFolderExistence(strGlobalBackUp_Location) Then
                    btnDefaultBackUpLocation.Enabled = True
                End If
            Else
                btnBackupMaken.Enabled = False
            End If

        End If

    End Sub
    ''' <summary>
    ''' Refills lstvBackups from files in the folder whose names start with BU, sorted by
    ''' DateComparer. Nothing is listed when the path is empty or the folder does not exist.
    ''' </summary>
    Sub subLocalGetBackups(_BackupLocation As String, _CurrentDatabaseType As String)

        'oplijsten beschikbare backups
        lstvBackups.Items.Clear()
        If _BackupLocation.Length > 0 Then
            Dim dInfo As DirectoryInfo
            Dim aFiles() As FileInfo
            Dim selDate As DateTime
            Dim curDate As DateTime
            Dim strCurrent As String
            dInfo = New DirectoryInfo(_BackupLocation)
            If dInfo.Exists = True Then
                ' Only the top folder is searched. On Windows the BU*.* pattern matches names
                ' starting with BU regardless of case.
                aFiles = dInfo.GetFiles("BU*.*", SearchOption.TopDirectoryOnly)
                Dim comp As IComparer = New DateComparer()
                Array.Sort(aFiles, comp)

                For Each _file As FileInfo In aFiles

                    'Listview item maken
                    Dim lvwItem As New cstmListviewItemBackup

                    ' Prefixes BU0 and BU2 mark Access backups and BU1 marks MySQL backups. Any
                    ' other BU name gets no type assigned here.
                    If Strings.Left(_file.Name, 3) = "BU0" Or Strings.Left(_file.Name, 3) = "BU2" Then
                        'Access?
                        lvwItem.DatabaseType = cstmListviewItemBackup.enumDatabaseType.Access
                    ElseIf Strings.Left(_file.Name, 3) = "BU1" Then
                        'MySQL?
                        lvwItem.DatabaseType = cstmListviewItemBackup.enumDatabaseType.MySQL
                    End If

                    ' The colouring follows the open database type: with Access open, MySQL
                    ' backups are shown in gray; with MySQL open, every row uses the normal window
                    ' text colour.
                    If pub_DB_Server_Type = "MDB" Then

                        If lvwItem.DatabaseType = cstmListviewItemBackup.enumDatabaseType.Access Then
                            'Access
                            lvwItem.Text = "Access"
                            lvwItem.ForeColor = FromKnownColor(KnownColor.WindowText)
                        ElseIf lvwItem.DatabaseType = cstmListviewItemBackup.enumDatabaseType.MySQL Then
                            'MySQL
                            lvwItem.Text = "MySQL/cloud"
                            lvwItem.ForeColor = Gray
                        End If

                    ElseIf pub_DB_Server_Type = "MySQL" Then

                        If lvwItem.DatabaseType = cstmListviewItemBackup.enumDatabaseType.Access Then
                            'Access
                            lvwItem.Text = "Access"
                        ElseIf lvwItem.DatabaseType = cstmListviewItemBackup.enumDatabaseType.MySQL Then
                            'MySQL
                            lvwItem.Text = "MySQL/cloud"
                        End If

                        lvwItem.ForeColor = FromKnownColor(KnownColor.WindowText)

                    End If


                    lvwItem.SubItems.Add(_file.Name)
                    lvwItem.SubItems.Add(_file.LastWriteTime.ToString("dd-MM-yyyy HH:mm"))
                    ' The size is shown in megabytes with two decimals, for example 1,572,864
                    ' bytes shows as 1.50 MB.
                    lvwItem.SubItems.Add(Math.Round(((_file.Length / 1024) / 1024), 2).ToString("N2") & " MB")
                    ' Fullpath keeps the file's absolute path on the item, since the subitems hold
                    ' only the name, date and size.
                    lvwItem.Fullpath = _file.FullName

                    lstvBackups.Items.Add(lvwItem)

                    lvwItem = Nothing

                Next

            End If

        End If

    End Sub
    ''' <summary>
    ''' Despite its name, destFileName is the zip to read. Nothing is extracted; the result is
    ''' destPath joined with the file name of the first entry, for example entry "music.mdb" with
    ''' destPath "D:\Data\" gives "D:\Data\music.mdb". An empty zip gives an empty string.
    ''' </summary>
    Function GetNewConnectionStringFromBackUp(destFileName As String, destPath As String)

        Dim strNewConnectionstring As String

        strNewConnectionstring = ""

        'Geselecteerde backup bekijken
        Dim srcFileName As String = destFileName
        'Zip openen
        Dim zip1 As ZipArchive = ZipFile.OpenRead(srcFileName)
        ' Loop through each entry in the zip file.
        For Each entry As ZipArchiveEntry In zip1.Entries
            ' destPath is concatenated directly, so it needs a trailing separator. Exit For means
            ' only the first entry counts.
            strNewConnectionstring = destPath & Path.GetFileName(entry.FullName)
            Exit For
        Next
        zip1.Dispose()

        Return strNewConnectionstring

    End Function
    ''' <summary>
    ''' Sizes columns 1 and 2 to their contents and gives column 0 the rest of the client width, the
    ''' same scheme as the hosted-database list.
    ''' </summary>
    Sub Opmaak_LstvStatistieken()

        lstvStatistieken.Columns(1).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lstvStatistieken.Columns(2).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lstvStatistieken.Columns(0).Width = lstvStatistieken.ClientSize.Width - lstvStatistieken.Columns(1).Width - lstvStatistieken.Columns(2).Width

    End Sub


End Class
