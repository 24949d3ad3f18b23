Imports System.IO
Imports System.Reflection
Imports MySql.Data.MySqlClient
Imports MuziekDatabase
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

''' <summary>
''' One MariaDB database (frm204_albums) for the album wizard tests, made with the program's own
''' DDL and a few seeded names: an artist, a genre, two medium types and some titles.
''' </summary>
Public Class AlbumDatabaseFixture
    Implements IDisposable

    ''' <summary>
    ''' Fixed name, so each fixture drops and recreates the same database; a copy left by an earlier
    ''' run is dropped first.
    ''' </summary>
    Public Const DatabaseName As String = "frm204_albums"
    ''' <summary>
    ''' These admin credentials serve both the server-level connection that creates the database and
    ''' the program's own connection opened with funcOpenConnectionWithDatabase.
    ''' </summary>
    Public Const AdminUser As String = "md_app_admin"
    Public Const AdminPassword As String = "YOUR_MYSQL_ADMIN_PASSWORD"
    ''' <summary>
    ''' Unique per fixture: a GUID in "N" format is 32 hex digits without hyphens, so repeated runs
    ''' never share a folder. Dispose deletes it with all its contents.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "frm204_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' This connection names no database, so it can drop and create one. It is closed at End
        ' Using, before the program's own connection is opened on the new database.
        Using cn As New MySqlConnection("Server=127.0.0.1;Port=3306;Uid=" & AdminUser & ";Pwd=" & AdminPassword & ";")
            cn.Open()
            Using cmd As New MySqlCommand("DROP DATABASE IF EXISTS " & DatabaseName, cn)
                cmd.ExecuteNonQuery()
            End Using
            ' The schema comes from the program's own DDL, run over this server connection. The
            ' ProgressBar passed in is a fresh control that is never shown.
            Assert.True(mod_Database.DoCreateMySQLDatabase(DatabaseName, New ProgressBar, cn))
        End Using
        ' Run and Rows below go through pub_MySQL_DatabaseVerbinding, so all seeding depends on
        ' this open succeeding.
        Assert.True(mod_Database.funcOpenConnectionWithDatabase("MySQL", "", "127.0.0.1", "3306", DatabaseName, AdminUser, AdminPassword, "", Nothing))
        pub_DB_Server_Type = "MySQL"
        _blConnectStatus = True

        ' The two medium types differ in disc count: "CD" has one disc and "2CD" has two. The
        ' name-pattern test needs two discs for its disc 1 and disc 2 tracks.
        Run("INSERT INTO TBL_014 (MEDIUMTYPE_ID, NAME, MEDIUM_TYPE, SYS_MEDIUMTYPE, COUNT_OF_DISCS_OR_SIDES) VALUES (1, 'CD', 'Digitaal', 0, 1), (2, '2CD', 'Digitaal', 0, 2)")
        ' Genre 1 is the only genre. The HDA genre globals below and the "Rock" typed in the tests
        ' both refer to it.
        Run("INSERT INTO TBL_104 (GENRE_ID, GENRE) VALUES (1, 'Rock')")
        ' The artist is its own alias target (ALIAS_ARTIEST_ID equals ARTIEST_ID), and its name is
        ' the one the tests type into the artist boxes.
        Run("INSERT INTO TBL_101 (ARTIEST_ID, ARTIEST, IS_ALIAS, ALIAS_ARTIEST_ID) VALUES (1, 'Frm204 Artiest', 0, 1)")
        Run("INSERT INTO TBL_501 (ARTIEST_ID, GENRE_ID, PERSOON) VALUES (1, 1, 1)")
        ' The manually typed album and track titles already exist here. The imported titles in the
        ' last tests are not among them, which is why those boxes show red.
        Run("INSERT INTO TBL_102 (TITEL_ID, TITEL) VALUES (1, 'Frm204 Album'), (2, 'Song One'), (3, 'Song Two'), (4, 'Old Album'), (5, 'Song Three')")
        ' Album 50 is "Old Album" (title 4) by artist 1, in the collection and marked incomplete
        ' (INCOMPLEET = 1). CompleteAnExistingAlbum finds it by search and expects the flag
        ' cleared after a track is added.
        Run("INSERT INTO TBL_502 (ALBUM_ID, TITEL_ID, ARTIEST_ID, GENRE_ID, MEDIUMTYPE_ID, MEDIUMNUMMER, IN_VERZAMELING, INCOMPLEET, IS_HDA) VALUES (50, 4, 1, 1, 1, 7, 1, 1, 0)")

        ' The text editor's font comes from the new database, as at the program's first start.
        strGlobalTxtEditor_Font = "" : strGlobalTxtEditor_FontSize = ""
        ParameterCheckAndConvert()
        ' The file-name import splits on this separator. "1 - 12 - Frm204 Namer - Late Song" gives
        ' disc 1, track 12, artist "Frm204 Namer" and title "Late Song", as
        ' FileNameImportOfANamePattern expects.
        strGlobalBNI_SectionDiscriminator = " - "
        intGlobalBNI_ImportSequence = 1
        ' Both hard-disk-audio genre ids point at the seeded genre 1, "Rock".
        intGlobalHDA_ArtiestGenreID = 1
        intGlobalHDA_TrackGenreID = 1
        ' The audio engine is started as the program's start does.
        subAudioStartUp()
        ' Fixed host and user names are put into these globals in place of the machine's own.
        strHostnameCurrentSystem = "frm204-test"
        strWindowsUser = "frm204"
        ' This is the root for the audio folders that NewFolder creates beneath it.
        Directory.CreateDirectory(Folder)
    End Sub

    ''' <summary>
    ''' Runs a statement without parameters on the program's global connection rather than one of
    ''' its own, so it acts on whichever database the program has open.
    ''' </summary>
    Public Sub Run(strSQL As String)
        Using cmd As New MySqlCommand(strSQL, pub_MySQL_DatabaseVerbinding)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Rows(strSQL As String, ParamArray values() As Object) As DataTable
        Dim dt As New DataTable
        Using cmd As New MySqlCommand(strSQL, pub_MySQL_DatabaseVerbinding)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Using da As New MySqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Every error is swallowed, so teardown cannot fail the run. If the drop throws, the folder
    ''' delete is skipped as well.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Run("DROP DATABASE IF EXISTS " & DatabaseName)
            Directory.Delete(Folder, True)
        Catch
        End Try
    End Sub
End Class

''' <summary>
''' The album wizard Frm_204 as the main window opens it: add an album with tracks, complete an
''' existing album, hard-disk audio files read by their tags, file-name import.
''' </summary>
Public Class AlbumTests
    Implements IClassFixture(Of AlbumDatabaseFixture)

    ''' <summary>
    ''' xUnit builds this fixture once for the class, so all tests share its database and seeded
    ''' rows. TracksOf matches on album title, so each test stores a title no other test uses.
    ''' </summary>
    Private ReadOnly db As AlbumDatabaseFixture

    Public Sub New(fixture As AlbumDatabaseFixture)
        db = fixture
    End Sub

    ''' <summary>
    ''' The form is shown because WinForms reports Visible as False for any control on a form that
    ''' is not shown, and the tests assert on visible panels and group boxes. Album id 0 means no
    ''' album yet. blCompleteren selects "Album aanvullen" rather than "Album toevoegen", as the
    ''' title asserts show.
    ''' </summary>
    Private Shared Function OpenWizard(blCompleteren As Boolean) As Frm_204
        Dim f As New Frm_204
        f.interface_intAlbumID = 0
        f.interface_blAddHDAAlbum = False
        f.interface_blWizardCompleteren = blCompleteren
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Invokes the non-public instance method named strMethod, with the form itself as sender and
    ''' EventArgs.Empty when e is omitted. A misspelt name makes GetMethod return Nothing, so the
    ''' call fails with NullReferenceException. An exception inside the handler arrives wrapped in
    ''' TargetInvocationException.
    ''' </summary>
    Private Shared Sub CallPrivateHandler(f As Frm_204, strMethod As String, Optional e As EventArgs = Nothing)
        GetType(Frm_204).GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f, If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' The save prompts on leaving a node are switched off, as the form itself can do.
    ''' </summary>
    Private Shared Sub SkipSavePrompts(f As Frm_204)
        ' GetField returns Nothing for a misspelt name, so a rename of the private flag surfaces
        ' here as a NullReferenceException.
        GetType(Frm_204).GetField("blSkipCheckIfTrackIsModified", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, True)
    End Sub

    ' "Voeg meerdere tracks toe": the number is typed into the dialog (Frm_242), then OK.
    Private Shared Sub AddTracksThroughTheDialog(f As Frm_204, strTyped As String)
        ' A form timer ticks on this thread whenever messages are pumped, so it can reach a
        ' Frm_242 that the handler opens and waits on. Every 50 ms, each open Frm_242 gets the
        ' typed count and an OK click. For example, "2" on an album with one track node gives
        ' three nodes. End Using stops the timer once the handler returns.
        Using tmrDialog As New Timer With {.Interval = 50}
            AddHandler tmrDialog.Tick, Sub()
                                           For Each dlg As Frm_242 In Application.OpenForms.OfType(Of Frm_242).ToList
                                               dlg.nudAantal.Text = strTyped
                                               dlg.btnOK.PerformClick()
                                           Next
                                       End Sub
            tmrDialog.Start()
            CallPrivateHandler(f, "tsmiAddMoreTracks_Click")
        End Using
    End Sub

    ''' <summary>
    ''' Setting Text does not raise DropDownClosed, so the handler is called directly to make the
    ''' form act on the choice. The in-collection option is checked first, and btnNext must be
    ''' enabled afterwards or the wizard cannot go on.
    ''' </summary>
    Private Shared Sub ChooseMediumType(f As Frm_204, strName As String)
        f.rbInCollectionTrue.Checked = True
        f.cbMediumType.Text = strName
        CallPrivateHandler(f, "cbMediumType_DropDownClosed")
        Assert.True(f.btnNext.Enabled)
    End Sub

    ' The wizard up to the choice of how the tracks are added, for a physical album whose data
    ' comes from the names of the given files.
    Private Shared Function ImportByFileNames(strMediumType As String, ParamArray strFiles() As String) As Frm_204
        ' The steps are: physical album, medium type, external data, file-name import of strFiles,
        ' then an album with tracks. The caller picks how the tracks are added. Each btnNext click
        ' relies on the previous step having enabled it, and the asserts check this at the two
        ' steps that can refuse.
        Dim f As Frm_204 = OpenWizard(False)
        f.rbPhysicalAlbum.Checked = True
        f.btnNext.PerformClick()
        ChooseMediumType(f, strMediumType)
        f.btnNext.PerformClick()
        f.rbExterneGegevens.Checked = True
        f.btnNext.PerformClick()
        Assert.True(f.gbGetExternalData.Visible)
        f.rbGetExternalDataBNI.Checked = True
        ' The paths go straight to the import in the order given. FileNameImportOfANamePattern
        ' passes the disc 2 file first.
        f.subLocalExecuteFileNameImport(strFiles.ToList)
        Assert.True(f.btnNext.Enabled)
        f.btnNext.PerformClick()
        f.rbAlbumWithTracks.Checked = True
        f.btnNext.PerformClick()
        Return f
    End Function

    Private Shared Sub WriteWav(strPath As String, strArtist As String, strTitle As String)
        ' This writes a minimal PCM WAV. 8820 data bytes at 44100 Hz, mono, 16 bit (88200 bytes
        ' per second) make 0.1 s of silence. The RIFF size 36 + 8820 covers the 4-byte "WAVE" id,
        ' the 24-byte fmt chunk and the 8-byte data header, plus the data.
        Dim intBytes As Integer = 8820
        Using bw As New BinaryWriter(File.Create(strPath))
            bw.Write(System.Text.Encoding.ASCII.GetBytes("RIFF")) : bw.Write(36 + intBytes) : bw.Write(System.Text.Encoding.ASCII.GetBytes("WAVE"))
            bw.Write(System.Text.Encoding.ASCII.GetBytes("fmt ")) : bw.Write(16) : bw.Write(CShort(1)) : bw.Write(CShort(1))
            ' These are sample rate, byte rate (44100 × 1 channel × 2 bytes), block align 2 and 16
            ' bits per sample. BinaryWriter writes them little-endian, as the format requires.
            bw.Write(44100) : bw.Write(88200) : bw.Write(CShort(2)) : bw.Write(CShort(16))
            bw.Write(System.Text.Encoding.ASCII.GetBytes("data")) : bw.Write(intBytes) : bw.Write(New Byte(intBytes - 1) {})
        End Using
        ' With no artist the file stays untagged, so a file-name import has only the name to go
        ' on.
        If strArtist IsNot Nothing Then
            Using tf As TagLib.File = TagLib.File.Create(strPath)
                ' Passing True to GetTag adds an ID3v2 tag when the file has none. The tag test
                ' expects these titles on the stored tracks.
                Dim t As TagLib.Tag = tf.GetTag(TagLib.TagTypes.Id3v2, True)
                t.Performers = {strArtist}
                t.Title = strTitle
                tf.Save()
            End Using
        End If
    End Sub

    Private Function NewFolder(strName As String) As String
        ' Test folders are named "artist - album". subLocalGetAlbumArtistAndTitleFromFolderName
        ' turns "Frm204 Tagger - Tagged Album" into the album title "Tagged Album".
        Dim strFolder As String = Path.Combine(db.Folder, strName)
        Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

    Private Function TracksOf(strAlbumTitle As String) As DataTable
        ' TBL_102 is joined twice: as T for the track title and as AT for the album title that the
        ' WHERE clause matches. Rows come back ordered by disc, then track, so disc 1 track 12
        ' precedes disc 2 track 5 whatever order the tracks were inserted in.
        Return db.Rows("SELECT TBL_503.DISC_OR_SIDE, TBL_503.TRACKNUMMER, T.TITEL, TBL_503.HDA_BESTAND_NAAM FROM (TBL_503 INNER JOIN TBL_102 AS T ON TBL_503.TITEL_ID = T.TITEL_ID) " &
                       "INNER JOIN (TBL_502 INNER JOIN TBL_102 AS AT ON TBL_502.TITEL_ID = AT.TITEL_ID) ON TBL_503.ALBUM_ID = TBL_502.ALBUM_ID " &
                       "WHERE AT.TITEL = @p0 ORDER BY TBL_503.DISC_OR_SIDE, TBL_503.TRACKNUMMER", strAlbumTitle)
    End Function

    <Fact>
    Public Sub AddAlbumWithTwoTracksThroughTheWizard()
        Dim f As Frm_204 = OpenWizard(False)
        Try
            Assert.Equal("Album toevoegen", f.Text)
            Assert.True(f.gbSelectAlbumType.Visible)
            f.rbPhysicalAlbum.Checked = True
            f.btnNext.PerformClick()
            ChooseMediumType(f, "CD")
            f.btnNext.PerformClick()
            f.rbHandmatig.Checked = True
            f.btnNext.PerformClick()
            f.rbAlbumWithTracks.Checked = True
            f.btnNext.PerformClick()
            Assert.True(f.pnlStep2.Visible)
            SkipSavePrompts(f)

            Dim ndAlbum As cstmTreeNode = f.trvwAlbum.Nodes(0)
            f.txtAlbumArtist.Text = "Frm204 Artiest"
            f.txtAlbumTitle.Text = "Frm204 Album"
            f.txtAlbumGenre.Text = "Rock"
            ' After this save, interface_intAlbumID holds the new album's id and the root node
            ' counts as EXISTING.
            f.ProcessAlbumData(False)
            Assert.NotEqual(0, f.interface_intAlbumID)
            Assert.Equal(cstmTreeNode.enumDatabaseState.EXISTING, ndAlbum.DatabaseState)

            ' The first title goes into the track node the wizard made. Before the second, two
            ' nodes are added through the dialog (1 + 2 = 3), and the second title goes into node
            ' 1. Node 2 stays empty and is expected not to be stored, since only two rows come
            ' back.
            For Each strTitle As String In {"Song One", "Song Two"}
                If strTitle = "Song Two" Then
                    f.trvwAlbum.SelectedNode = ndAlbum
                    AddTracksThroughTheDialog(f, "2")
                    Assert.Equal(3, ndAlbum.Nodes.Count)
                End If
                f.trvwAlbum.SelectedNode = ndAlbum.Nodes(If(strTitle = "Song One", 0, 1))
                Assert.True(f.gbTrackData.Visible)
                ' The film type combo must accept "TV-serie" as a selection; it is then cleared
                ' again before the save.
                f.cbTrackFilmType.SelectedItem = "TV-serie"
                Assert.Equal("TV-serie", f.cbTrackFilmType.Text)
                f.cbTrackFilmType.SelectedItem = ""
                f.txtTrackArtist.Text = "Frm204 Artiest"
                f.txtTrackTitle.Text = strTitle
                f.txtTrackGenre.Text = "Rock"
                Assert.True(f.ProcessTrackData(False))
            Next

            Dim dtTracks As DataTable = TracksOf("Frm204 Album")
            Assert.Equal(2, dtTracks.Rows.Count)
            Assert.Equal("Song One", dtTracks.Rows(0).Item("TITEL"))
            Assert.Equal(1, CInt(dtTracks.Rows(0).Item("TRACKNUMMER")))
            Assert.Equal("Song Two", dtTracks.Rows(1).Item("TITEL"))
            Assert.Equal(2, CInt(dtTracks.Rows(1).Item("TRACKNUMMER")))

            ' Back on the first track, the track box is filled from the database.
            f.trvwAlbum.SelectedNode = ndAlbum.FirstNode
            Assert.Equal("Song One", f.txtTrackTitle.Text)
            Assert.Equal("1", f.txtTrackNummer.Text)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CompleteAnExistingAlbum()
        Dim f As Frm_204 = OpenWizard(True)
        Try
            Assert.Equal("Album aanvullen", f.Text)
            Assert.True(f.gbSelectAlbum.Visible)
            f.txtSearchForAlbumToBeCompletedArtist.Text = "Frm204 Artiest"
            f.txtSearchForAlbumToBeCompletedTitle.Text = "Old Album"
            ' Only the seeded album 50 matches both artist and title. Selecting it and pressing
            ' Next makes it the wizard's album.
            f.btnSearchForAlbumToBeCompleted.PerformClick()
            Assert.Equal(1, f.lstvAlbumsToBeCompleted.Items.Count)
            f.lstvAlbumsToBeCompleted.Items(0).Selected = True
            f.btnNext.PerformClick()
            Assert.Equal(50, f.interface_intAlbumID)
            f.rbHandmatig.Checked = True
            f.btnNext.PerformClick()
            Assert.True(f.pnlStep2.Visible)
            SkipSavePrompts(f)

            Dim ndAlbum As cstmTreeNode = f.trvwAlbum.Nodes(0)
            ' The root node is EXISTING from the start, because album 50 is already stored.
            Assert.Equal(cstmTreeNode.enumDatabaseState.EXISTING, ndAlbum.DatabaseState)
            Assert.Equal("Old Album", f.txtAlbumTitle.Text)

            ' Album 50 has no tracks yet, so the track stored from node 0 is its only one.
            f.trvwAlbum.SelectedNode = ndAlbum.Nodes(0)
            f.txtTrackArtist.Text = "Frm204 Artiest"
            f.txtTrackTitle.Text = "Song Three"
            f.txtTrackGenre.Text = "Rock"
            Assert.True(f.ProcessTrackData(False))

            Dim dtTracks As DataTable = TracksOf("Old Album")
            Assert.Equal(1, dtTracks.Rows.Count)
            Assert.Equal("Song Three", dtTracks.Rows(0).Item("TITEL"))
            ' Album 50 was seeded with INCOMPLEET = 1; after the track is added the flag is
            ' expected to read 0.
            Assert.False(CBool(db.Rows("SELECT INCOMPLEET FROM TBL_502 WHERE ALBUM_ID = 50").Rows(0).Item(0)))
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ImportHardDiskAudioFilesByTheirTags()
        Dim strFolder As String = NewFolder("Frm204 Tagger - Tagged Album")
        WriteWav(Path.Combine(strFolder, "a.wav"), "Frm204 Tagger", "Tag Song A")
        WriteWav(Path.Combine(strFolder, "b.wav"), "Frm204 Tagger", "Tag Song B")

        Dim f As Frm_204 = OpenWizard(False)
        Try
            f.rbHarddiskAudioAlbum.Checked = True
            f.btnNext.PerformClick()
            f.rbHDAAlbumTags.Checked = True
            f.btnNext.PerformClick()
            Assert.True(f.gbSelectAudioFiles.Visible)
            ' Two drops: each file is added once, numbered by its place in the list.
            Assert.Equal(0, f.funcLocalExecuteDragAndDropTags(New List(Of String) From {Path.Combine(strFolder, "a.wav")}))
            Assert.Equal(0, f.funcLocalExecuteDragAndDropTags(New List(Of String) From {Path.Combine(strFolder, "b.wav")}))
            f.subLocalGetAlbumArtistAndTitleFromFolderName()
            Assert.Equal("Tagged Album", f.txtSelectAudioFilesAlbumTitle.Text)
            f.btnNext.PerformClick()
            ' All tracks are stored in one step, so the rows can be read right after this Next
            ' click.
            f.rbAddAllTracksAtOnce.Checked = True
            f.btnNext.PerformClick()

            Dim dtTracks As DataTable = TracksOf("Tagged Album")
            Assert.Equal(2, dtTracks.Rows.Count)
            Assert.Equal("Tag Song A", dtTracks.Rows(0).Item("TITEL"))
            ' Only the file name is stored in HDA_BESTAND_NAAM, without its folder.
            Assert.Equal("a.wav", dtTracks.Rows(0).Item("HDA_BESTAND_NAAM"))
            Assert.Equal("Tag Song B", dtTracks.Rows(1).Item("TITEL"))
            Assert.Equal(2, CInt(dtTracks.Rows(1).Item("TRACKNUMMER")))
            Assert.True(CBool(db.Rows("SELECT TBL_502.IS_HDA FROM TBL_502 INNER JOIN TBL_102 ON TBL_502.TITEL_ID = TBL_102.TITEL_ID WHERE TBL_102.TITEL = @p0", "Tagged Album").Rows(0).Item(0)))
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' "disc - track - artist - title": two discs, and disc 1 track 12 stays before disc 2 track 5.
    ''' </summary>
    <Fact>
    Public Sub FileNameImportOfANamePattern()
        Dim strFolder As String = NewFolder("Frm204 Namer - Named Album")
        Dim strLate As String = Path.Combine(strFolder, "1 - 12 - Frm204 Namer - Late Song.wav")
        ' The import must drop the leading zero in "05": track 5 is expected.
        Dim strEarly As String = Path.Combine(strFolder, "2 - 05 - Frm204 Namer - Early Song.wav")
        ' The files are untagged, so every value has to come from the name.
        WriteWav(strLate, Nothing, Nothing)
        WriteWav(strEarly, Nothing, Nothing)

        ' "2CD" allows two discs. The disc 2 file is passed first, so the stored disc numbers can
        ' only come from the names, not the list order.
        Dim f As Frm_204 = ImportByFileNames("2CD", strEarly, strLate)
        Try
            f.rbAddAllTracksAtOnce.Checked = True
            f.btnNext.PerformClick()

            Dim dtTracks As DataTable = TracksOf("Named Album")
            Assert.Equal(2, dtTracks.Rows.Count)
            Assert.Equal("Late Song", dtTracks.Rows(0).Item("TITEL"))
            Assert.Equal(1, CInt(dtTracks.Rows(0).Item("DISC_OR_SIDE")))
            Assert.Equal(12, CInt(dtTracks.Rows(0).Item("TRACKNUMMER")))
            Assert.Equal("Early Song", dtTracks.Rows(1).Item("TITEL"))
            Assert.Equal(2, CInt(dtTracks.Rows(1).Item("DISC_OR_SIDE")))
            Assert.Equal(5, CInt(dtTracks.Rows(1).Item("TRACKNUMMER")))
        Finally
            f.Dispose()
        End Try
    End Sub

    ' Names filled in by an import are not yet in the database: the boxes show red, leaving one
    ' asks to add the name, and the album and track are stored under exactly that name.
    <Fact>
    Public Sub ImportedNewTitlesAreAddedWhenTheirBoxIsLeft()
        Dim strFolder As String = NewFolder("Frm204 Artiest - Imported Album")
        Dim strFile As String = Path.Combine(strFolder, "1 - 03 - Frm204 Artiest - Imported Song.wav")
        WriteWav(strFile, Nothing, Nothing)

        ' One untagged file on a CD. Neither "Imported Album" nor "Imported Song" is among the
        ' seeded titles.
        Dim f As Frm_204 = ImportByFileNames("CD", strFile)
        Try
            ' In track-by-track mode each track is saved by ProcessTrackData, not on this Next
            ' click.
            f.rbAddTrackByTrack.Checked = True
            f.btnNext.PerformClick()
            SkipSavePrompts(f)

            Dim ndAlbum As cstmTreeNode = f.trvwAlbum.Nodes(0)
            Assert.Equal(Color.Red, f.txtAlbumTitle.ForeColor)
            ' answers.Texts is expected to hold two entries at the end, one for each of the two
            ' Validating handlers called inside this block.
            Using answers As New MessageBoxAnswerer
                CallPrivateHandler(f, "txtAlbumTitle_Validating", New ComponentModel.CancelEventArgs)
                f.txtAlbumGenre.Text = "Rock"
                f.ProcessAlbumData(False)
                ' LastNode is the single imported track. Its title box is filled from the file
                ' name and shows red because that title is new.
                f.trvwAlbum.SelectedNode = ndAlbum.LastNode
                Assert.Equal("Imported Song", f.txtTrackTitle.Text)
                Assert.Equal(Color.Red, f.txtTrackTitle.ForeColor)
                CallPrivateHandler(f, "txtTrackTitle_Validating", New ComponentModel.CancelEventArgs)
                f.txtTrackGenre.Text = "Rock"
                Assert.True(f.ProcessTrackData(False))
                Assert.Equal(2, answers.Texts.Count)
            End Using

            Dim dtTracks As DataTable = TracksOf("Imported Album")
            Assert.Equal(1, dtTracks.Rows.Count)
            Assert.Equal("Imported Song", dtTracks.Rows(0).Item("TITEL"))
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AnEmptyAlbumTitleIsRefused()
        Dim strFolder As String = NewFolder("Frm204 Artiest - Untitled Album")
        WriteWav(Path.Combine(strFolder, "c.wav"), "Frm204 Artiest", "Tag Song C")

        Dim f As Frm_204 = OpenWizard(False)
        Try
            f.rbHarddiskAudioAlbum.Checked = True
            f.btnNext.PerformClick()
            f.rbHDAAlbumTags.Checked = True
            f.btnNext.PerformClick()
            f.funcLocalExecuteDragAndDropTags(New List(Of String) From {Path.Combine(strFolder, "c.wav")})
            f.subLocalGetAlbumArtistAndTitleFromFolderName()
            Assert.True(f.btnNext.Enabled)

            ' Clearing the title disables Next at once. PerformClick on a disabled button does
            ' nothing, so the wizard stays on the file step.
            f.txtSelectAudioFilesAlbumTitle.Text = ""
            Assert.False(f.btnNext.Enabled)
            f.btnNext.PerformClick()
            Assert.True(f.gbSelectAudioFiles.Visible)
            ' No album row may exist under the folder's title "Untitled Album".
            Assert.Equal(0, db.Rows("SELECT TBL_502.ALBUM_ID FROM TBL_502 INNER JOIN TBL_102 ON TBL_502.TITEL_ID = TBL_102.TITEL_ID WHERE TBL_102.TITEL = @p0", "Untitled Album").Rows.Count)
        Finally
            f.Dispose()
        End Try
    End Sub

End Class
