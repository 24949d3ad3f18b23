Imports System.IO
Imports System.Reflection
Imports MySql.Data.MySqlClient
Imports MuziekDatabase
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

' Database overview (Frm_351), export (Frm_410) and the hard-disk audio wizard (Frm_402) on the
' local MariaDB, each driven through its buttons as the user does.

''' <summary>One new music database for the maintenance tests, dropped afterwards.</summary>
Public Class MaintenanceTestDatabase
    Implements IDisposable
    Public ReadOnly Name As String = "maintenance_t_" & Guid.NewGuid.ToString("N").Substring(0, 10)
    Public ReadOnly Created As Boolean
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath, Name) & "/"

    Public Sub New()
        ' The progress bar is never placed on a form; a new one with range 0 to 39 is passed only
        ' because the creation routine reports into one.
        Created = mod_Database.DoCreateMySQLDatabase(Name, New ProgressBar With {.Minimum = 0, .Maximum = 39}, DatabaseTestServer.AdminConnection())
        Directory.CreateDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The program's shared connection is closed before the drop, so the drop does not run
        ' while the program still holds that connection open.
        If _MySQL_DatabaseVerbinding IsNot Nothing Then _MySQL_DatabaseVerbinding.Close()
        mod_Database.DropHostedMySQLDatabase(Name, DatabaseTestServer.AdminConnection())
        ' The recursive delete also removes everything the tests wrote below the folder: the
        ' backup, the CSV files, the HDA subfolder with its WAV files and the covers subfolder.
        Directory.Delete(Folder, True)
    End Sub
End Class

''' <summary>Answers every message box that opens (Yes/OK) and keeps its text.</summary>
Friend Class MessageBoxAnswerer
    Implements IDisposable
    ''' <summary>
    ''' Captured texts stay in the order the boxes appeared, so tests can check both the count and
    ''' the position of a message, as Texts(1) does.
    ''' </summary>
    Public ReadOnly Texts As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks through the message loop of the thread that runs it, so it keeps
    ''' firing while a modal message box pumps messages; that is how a box shown inside a button
    ''' click can be answered.
    ''' </summary>
    Private WithEvents tmrAnswer As New System.Windows.Forms.Timer With {.Interval = 50}

    Public Sub New()
        tmrAnswer.Start()
    End Sub

    ''' <summary>
    ''' The open forms are copied to a list first, because answering a box closes it and would
    ''' change Application.OpenForms during the loop.
    ''' </summary>
    Private Sub tmrAnswer_Tick(sender As Object, e As EventArgs) Handles tmrAnswer.Tick
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList
            ' The box is recognised by its type name alone, and its text is read from the private
            ' field msgbox_text by reflection; if that field is absent GetField returns Nothing
            ' and the tick throws.
            If frm.GetType.Name = "MessageBoxForm" AndAlso frm.Visible Then
                Texts.Add(CStr(frm.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)))
                ' Setting DialogResult on the modal box ends its loop, so the code that showed it
                ' goes on as if Yes had been chosen.
                frm.DialogResult = DialogResult.Yes
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Once the timer is disposed, boxes that open later are no longer answered or recorded.
        tmrAnswer.Dispose()
    End Sub
End Class

''' <summary>
''' xUnit builds one MaintenanceTestDatabase for the whole class and hands it to each test's
''' constructor, so all tests share one database; they keep apart by using different ids and rows
''' (901 and 902, 911, 921).
''' </summary>
Public Class MaintenanceTests
    Implements IClassFixture(Of MaintenanceTestDatabase)

    Private ReadOnly db As MaintenanceTestDatabase

    ''' <summary>
    ''' Runs before every test and points the program's global connection, server settings and
    ''' backup folder at the fixture database.
    ''' </summary>
    Public Sub New(fixture As MaintenanceTestDatabase)
        db = fixture
        ' A failed creation fails each test here, before any form is opened.
        Assert.True(db.Created)
        DatabaseTestServer.OpenAsCurrent(db.Name)
        pub_DB_Host = DatabaseTestServer.Host
        pub_DB_Port = DatabaseTestServer.Port
        pub_DB_User = DatabaseTestServer.AdminUser
        pub_DB_Password = DatabaseTestServer.AdminPassword
        blGlobalHostedMySQLIsUsed = False
        ' Backups land in the fixture folder, which Dispose deletes.
        strGlobalBackUp_Location = db.Folder
        ' A restore connects through blConnectStatus, which starts the main window's connection
        ' timer; here it would tick on, unseen, into later tests and their closed connections.
        blGlobalDisableTimerConnection = True
    End Sub

    Private Shared Sub Run(strSQL As String)
        ' DoRunSQL must report more than zero; the SQL text is the failure message, so a failing
        ' insert shows which statement it was.
        Assert.True(DoRunSQL(strSQL, pub_DB_Server_Type) > 0, strSQL)
    End Sub

    ''' <summary>The stand-ins for cmd.exe and the MySQL client programs, and the backup account the dump logs in with.</summary>
    Private Shared Sub PrepareMySQLClientPrograms()
        ' The search climbs from the test output folder to the first ancestor that holds
        ' stubs/dos; if none exists, dir becomes Nothing and the loop throws.
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until Directory.Exists(Path.Combine(dir.FullName, "stubs", "dos"))
            dir = dir.Parent
        Loop
        ' The folder is put in front of PATH with ":" as the separator, so the programs found
        ' there are chosen before any others of the same name.
        Environment.SetEnvironmentVariable("PATH", Path.Combine(dir.FullName, "stubs", "dos") & ":" & Environment.GetEnvironmentVariable("PATH"))
        Using cn = DatabaseTestServer.AdminConnection()
            cn.Open()
            ' The account is made for any host and for localhost, so the dump can log in however
            ' it reaches the server; IF NOT EXISTS lets every run repeat this.
            For Each strHost As String In {"%", "localhost"}
                Call New MySqlCommand("CREATE USER IF NOT EXISTS 'usr_bu'@'" & strHost & "' IDENTIFIED BY 'BACKUP_PASSWORD'", cn).ExecuteNonQuery()
                ' Reading, locking tables and showing views on all databases are the rights the
                ' dump is given to read this one.
                Call New MySqlCommand("GRANT SELECT, LOCK TABLES, SHOW VIEW ON *.* TO 'usr_bu'@'" & strHost & "'", cn).ExecuteNonQuery()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub BackupIsMadeAndRestoredIntoTheChangedDatabase()
        PrepareMySQLClientPrograms()
        ' Row 901 exists only before the backup; deleting it and adding 902 afterwards makes the
        ' database differ, so the restore's effect can be seen.
        Run("INSERT INTO TBL_102 ( TITEL_ID, TITEL ) VALUES ( 901, ""Voor de back-up"" )")

        Using frm As New Frm_351, answers As New MessageBoxAnswerer
            frm.Show()
            frm.TabControl1.SelectedTab = frm.tpgMDBCreateBackUp
            frm.btnBackupMaken.PerformClick()
            Assert.Contains("De back-up is succesvol gemaakt!", answers.Texts)
            Assert.Equal(1, frm.lstvBackups.Items.Count)
            ' The second column of the one backup entry starts with BU1.
            Assert.StartsWith("BU1", frm.lstvBackups.Items(0).SubItems(1).Text)

            Run("DELETE FROM TBL_102 WHERE TITEL_ID = 901")
            Run("INSERT INTO TBL_102 ( TITEL_ID, TITEL ) VALUES ( 902, ""Na de back-up"" )")

            ' The restore acts on the selected backup entry.
            frm.lstvBackups.Items(0).Selected = True
            frm.btnBackUpAccessRestoreBackup.PerformClick()
            Assert.Contains("De back-up is succesvol teruggezet!", answers.Texts)
        End Using

        ' After the restore, row 901 is back and 902 is gone, so the database holds the state of
        ' the backup.
        Assert.Equal("Voor de back-up", DoLookUp("TITEL", "TBL_102", "TITEL_ID = 901"))
        Assert.Null(DoLookUp("TITEL", "TBL_102", "TITEL_ID = 902"))
        ' The restored database still reports version 45.
        Assert.Equal(CShort(45), Get_DB_Version("MySQL"))
    End Sub

    <Fact>
    Public Sub ArtistsAndAlbumsAreExportedToCsvAndReadBack()
        Dim intGenreID As Integer = funcCreateGenre("Blues")
        Dim artist As New class_ArtistData With {.strArtist = "Muddy Waters", .intGenreID = intGenreID}
        ModDatabaseActions.funcArtistCreate(artist)
        ' The title holds double quotes; in the CSV they come out doubled inside a quoted field,
        ' as checked further down.
        Run("INSERT INTO TBL_102 ( TITEL_ID, TITEL ) VALUES ( 911, 'Folk Singer ""Live""' )")
        ' The medium year is written as the text "1964", and the export must carry it into the
        ' album row.
        Run("INSERT INTO TBL_502 ( ALBUM_ID, ARTIEST_ID, TITEL_ID, GENRE_ID, MEDIUMJAAR ) VALUES ( 911, " & artist.intArtistID & ", 911, " & intGenreID & ", ""1964"" )")
        Dim strArtists As String = db.Folder & "Artiesten.csv"
        Dim strAlbums As String = db.Folder & "Albums.csv"

        Using frm As New Frm_410
            frm.Show()
            frm.rbArtiesten.Checked = True
            frm.txtBestand.Text = strArtists
            frm.btnExporteren.PerformClick()
            ' The result label begins with the number of exported rows.
            Assert.StartsWith("1 artiesten", frm.lblResultaat.Text)

            frm.rbAlbums.Checked = True
            frm.txtBestand.Text = strAlbums
            frm.btnExporteren.PerformClick()
            Assert.StartsWith("1 albums", frm.lblResultaat.Text)

            ' With the connection lost the export reports an error, not "0 artiesten".
            pub_MySQL_DatabaseVerbinding.Close()
            Using answers As New MessageBoxAnswerer
                frm.rbArtiesten.Checked = True
                frm.txtBestand.Text = db.Folder & "Leeg.csv"
                frm.btnExporteren.PerformClick()
                ' A lost connection leaves the result label empty and shows exactly one message
                ' box.
                Assert.Equal("", frm.lblResultaat.Text)
                Assert.Single(answers.Texts)
            End Using
            ' The connection is reopened and the lost flag cleared, so later tests in the class
            ' find the shared connection in use.
            pub_MySQL_DatabaseVerbinding.Open()
            blDatabaseConnectionLost = False
        End Using

        ' The exports are UTF-16 files (Encoding.Unicode): a header row and one row for the single
        ' artist.
        Dim artistRows() As String = File.ReadAllLines(strArtists, System.Text.Encoding.Unicode)
        Assert.Equal(2, artistRows.Length)
        ' Fields are quoted and separated by semicolons.
        Assert.StartsWith("""Artiestnaam"";", artistRows(0))
        Assert.StartsWith("""Muddy Waters"";", artistRows(1))
        Assert.Contains("""Blues""", artistRows(1))
        Dim albumRows() As String = File.ReadAllLines(strAlbums, System.Text.Encoding.Unicode)
        Assert.Equal(2, albumRows.Length)
        Assert.Contains(";""Folk Singer """"Live"""""";", albumRows(1))
        Assert.Contains("1964", albumRows(1))
    End Sub

    <Fact>
    Public Sub UnusedGenreIsRemovedAndAGenreInUseIsKept()
        Dim intUnused As Integer = funcCreateGenre("Nergens gebruikt")
        Dim intUsed As Integer = funcCreateGenre("Bij een track")
        ' Only track 921 refers to the second genre, which makes it the one in use.
        Run("INSERT INTO TBL_503 ( TRACK_ID, GENRE_ID ) VALUES ( 921, " & intUsed & " )")

        Using frm As New Frm_351, answers As New MessageBoxAnswerer
            frm.Show()
            frm.TabControl1.SelectedTab = frm.tpgMaintenance
            frm.chkDeleteUnusedAttributesGenre.Checked = True
            ' The confirmation the deletion asks for is answered Yes by the answerer.
            frm.btnDeleteUnusedAttributes.PerformClick()
        End Using

        ' DoLookUp gives Nothing when no row matches, which shows the unused genre was deleted.
        Assert.Null(DoLookUp("GENRE", "TBL_104", "GENRE_ID = " & intUnused))
        Assert.Equal("Bij een track", DoLookUp("GENRE", "TBL_104", "GENRE_ID = " & intUsed))
    End Sub

    <Fact>
    Public Sub FaultySqlStatementIsReportedNotThrown()
        Using frm As New Frm_351, answers As New MessageBoxAnswerer
            frm.Show()
            frm.TabControl1.SelectedTab = frm.tpgSQL
            frm.txtSQL.Text = "UPDATE TBL_GEEN_TABEL SET X = 1"
            frm.btnExecuteSQL.PerformClick()
            ' Two boxes appear; the second carries the server's error, which names the missing
            ' table.
            Assert.Equal(2, answers.Texts.Count)
            Assert.Contains("TBL_GEEN_TABEL", answers.Texts(1))
        End Using
    End Sub

    ''' <summary>A mono 16-bit WAV file of half a second of silence.</summary>
    Private Shared Sub WriteWave(strFile As String)
        ' 22050 data bytes at a byte rate of 44100 per second give half a second of sound.
        Dim intData As Integer = 22050
        Using bw As New BinaryWriter(File.Create(strFile))
            ' The RIFF size counts everything after its own field: 4 bytes for "WAVE", 8 for the
            ' fmt header, 16 for the fmt body, 8 for the data header, plus the data, giving 36 +
            ' 22050.
            bw.Write("RIFF".ToCharArray) : bw.Write(36 + intData) : bw.Write("WAVE".ToCharArray)
            ' The fmt chunk body is 16 bytes: format 1 (PCM), then 1 channel.
            bw.Write("fmt ".ToCharArray) : bw.Write(16) : bw.Write(CShort(1)) : bw.Write(CShort(1))
            ' 22050 samples per second, byte rate 44100 = 22050 × 1 channel × 2 bytes, block align
            ' 2, 16 bits per sample.
            bw.Write(22050) : bw.Write(44100) : bw.Write(CShort(2)) : bw.Write(CShort(16))
            ' The data is all zero bytes, which is silence for 16-bit PCM.
            bw.Write("data".ToCharArray) : bw.Write(intData) : bw.Write(New Byte(intData - 1) {})
        End Using
    End Sub

    <Fact>
    Public Sub TwoHardDiskAudioTracksAreAddedFromTheirFileNames()
        Dim strFolder As String = db.Folder & "HDA/"
        Directory.CreateDirectory(strFolder)
        ' The source folder row stores the path in the form ReturnUniformPad gives, the same form
        ' the last assertion compares with.
        Run("INSERT INTO TBL_009 ( BRONMAP_ID, BRONMAP_PATH, BRONMAP_PRIO ) VALUES ( 1, """ & ReturnUniformPad(strFolder) & """, 1 )")
        ' Split on the " - " discriminator, these names give number, artist and title parts.
        WriteWave(strFolder & "01 - Golden Earring - Radar Love.wav")
        WriteWave(strFolder & "02 - Golden Earring - Twilight Zone.wav")
        strGlobalBNI_SectionDiscriminator = " - "
        intGlobalBNI_ImportSequence = 1
        ' New hard-disk tracks get this genre.
        intGlobalHDA_TrackGenreID = funcCreateGenre("Rock")
        subAudioStartUp()

        ' Frm_402 is shown as an MDI child, so a plain form set up as MDI container serves as its
        ' parent.
        Using frmMain As New Form With {.IsMdiContainer = True}, frm As New Frm_402 With {.MdiParent = frmMain}, answers As New MessageBoxAnswerer
            ' The new files are handed over before Show, so the wizard already has them when it
            ' loads.
            frm.interface_lstNewHarddiskaudioTracks = New List(Of String) From {strFolder & "01 - Golden Earring - Radar Love.wav", strFolder & "02 - Golden Earring - Twilight Zone.wav"}
            frmMain.Show()
            frm.Show()
            ' Choosing the source folder shows it in the folder tree.
            frm.cbSourceFolder.SelectedIndex = 0
            Assert.Equal(1, frm.trvwFolders.Nodes.Count)
            frm.rbHDATrackBNI.Checked = True
            ' Choosing import from file names and pressing Next leads to the summary of the file
            ' name import.
            frm.btnCancelOrNext.PerformClick()
            Assert.True(frm.pnlFileNameImportSummary.Visible)
            ' Back and Next again: the two files are listed once, not twice.
            frm.btnBack.PerformClick()
            frm.btnCancelOrNext.PerformClick()
            Assert.True(frm.pnlFileNameImportSummary.Visible)
            ' Each of the two files is listed once.
            Assert.Equal(2, frm.lstvSelectedFiles.Items.Count)
            Assert.True(frm.btnCancelOrNext.Enabled)
            frm.btnCancelOrNext.PerformClick()
            Assert.True(frm.pnlSummaryTracks.Visible)
            ' Finishing the wizard lists both tracks as results, and no message box appears on the
            ' way.
            Assert.Equal(2, frm.lstvwResults.Items.Count)
            Assert.Empty(answers.Texts)
        End Using

        ' Both tracks are stored as hard-disk tracks in the collection.
        Assert.Equal(2, DoCount("TRACK_ID", "TBL_503", "IS_HDA = TRUE AND INVERZAMELING = TRUE", pub_DB_Server_Type))
        Dim intArtistID As Integer = CInt(DoLookUp("ARTIEST_ID", "TBL_101", "ARTIEST = ""Golden Earring"""))
        ' Both file names give the same artist, so one artist row serves both tracks.
        Assert.Equal(2, DoCount("TRACK_ID", "TBL_503", "ARTIEST_ID = " & intArtistID, pub_DB_Server_Type))
        Dim intTitleID As Integer = CInt(DoLookUp("TITEL_ID", "TBL_102", "TITEL = ""Radar Love"""))
        Assert.Equal("01 - Golden Earring - Radar Love.wav", DoLookUp("HDA_BESTAND_NAAM", "TBL_503", "TITEL_ID = " & intTitleID))
        ' The file name and the folder are stored apart on the track.
        Assert.Equal(ReturnUniformPad(strFolder), DoLookUp("HDA_BESTAND_LOCATIE", "TBL_503", "TITEL_ID = " & intTitleID))
    End Sub

    ' Bestanden beheren: a cover the database uses cannot be ticked for deletion, an unused one is deleted.
    <Fact>
    Public Sub UnusedCoverIsDeletedAndACoverInUseIsKept()
        Dim strFolder As String = db.Folder & "covers/"
        Directory.CreateDirectory(strFolder)
        ' The files are empty because only their names matter here.
        File.WriteAllText(strFolder & "inuse.jpg", "") : File.WriteAllText(strFolder & "unused.jpg", "")
        ' The image row refers to inuse.jpg, which makes that cover in use.
        Run("INSERT INTO TBL_041 ( IMAGE_COLLECTION_ID, IMAGE_NAME, IS_MAIN_IMAGE ) VALUES ( 1, ""inuse.jpg"", TRUE )")
        ' The cover folder the window lists is set to the test folder.
        strGlobalFolderAlbumCover = strFolder

        Using frm As New Frm_809, answers As New MessageBoxAnswerer
            frm.Show()
            ' Every item is ticked, but the window keeps the cover in use unticked, leaving one
            ' checked item.
            For Each lvi As ListViewItem In frm.lstvBestanden.Items
                lvi.Checked = True
            Next
            Assert.Equal(1, frm.lstvBestanden.CheckedItems.Count)
            ' Deleting removes only the checked file.
            frm.btnVerwijderen.PerformClick()
        End Using
        Assert.True(File.Exists(strFolder & "inuse.jpg"))
        Assert.False(File.Exists(strFolder & "unused.jpg"))
    End Sub
End Class
