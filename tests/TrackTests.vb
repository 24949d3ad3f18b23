Imports MySql.Data.MySqlClient
Imports MuziekDatabase
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

' Track details (Frm_203), album details (Frm_243), track search (Frm_101) and the advanced search
' with its stored searches (Frm_108, Frm_806), on a music database of their own in the local MariaDB.

''' <summary>One new version-45 database for the track tests, dropped afterwards.</summary>
Public Class TrackTestDatabase
    Implements IDisposable

    ''' <summary>
    ''' The tests' own connection in the constructor uses these same host and account constants as
    ''' the fixture's create and drop, so all three reach the same server as the same user.
    ''' </summary>
    Friend Const Host As String = "127.0.0.1"
    Friend Const AdminUser As String = "md_app_admin"
    Friend Const AdminPassword As String = "YOUR_MYSQL_ADMIN_PASSWORD"
    ''' <summary>
    ''' The suffix is the first 10 hex digits of a new GUID, such as "tracks_t_" plus 10 characters.
    ''' Each fixture therefore gets its own database, and the name holds only letters, digits and
    ''' underscores, so Dispose can put it between backticks as it is.
    ''' </summary>
    Public ReadOnly Name As String = "tracks_t_" & Guid.NewGuid.ToString("N").Substring(0, 10)
    ''' <summary>
    ''' This holds the result of the creation call. Every test's constructor asserts it, so a failed
    ''' setup stops each test at its start instead of failing later on missing tables.
    ''' </summary>
    Public ReadOnly Created As Boolean

    Public Sub New()
        ' The creation call needs a progress bar, so a new one is passed here. It is not stored,
        ' and nothing reads it afterwards.
        Created = mod_Database.DoCreateMySQLDatabase(Name, New ProgressBar With {.Maximum = 100}, AdminConnection())
    End Sub

    ''' <summary>
    ''' Each call returns a new, unopened connection to the server's own mysql schema rather than to
    ''' the test database. It therefore works before the test database exists and while it is being
    ''' dropped. With Pooling=false, disposing the connection closes it instead of keeping it in a
    ''' pool.
    ''' </summary>
    Friend Shared Function AdminConnection() As MySqlConnection
        Return New MySqlConnection("Server=" & Host & ";Port=3306;Database=mysql;Uid=" & AdminUser & ";Pwd=" & AdminPassword & ";Pooling=false;")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The drop uses a fresh admin connection instead of the application's connection. IF
        ' EXISTS keeps Dispose from failing when the creation did not succeed.
        Using cn = AdminConnection()
            cn.Open()
            Call New MySqlCommand("DROP DATABASE IF EXISTS `" & Name & "`", cn).ExecuteNonQuery()
        End Using
    End Sub
End Class

Public Class TrackTests
    Implements IClassFixture(Of TrackTestDatabase)

    Private ReadOnly db As TrackTestDatabase

    ' Tracks: 1 and 2 are Queen - Bohemian Rhapsody (1 on album 1), 3 Queen - Radio Ga Ga (album 1),
    ' 4 Abba - Waterloo, 5 Abba - Dancing Queen.
    Public Sub New(fixture As TrackTestDatabase)
        ' xUnit builds the fixture once for the class but builds this class again for every test.
        ' The connection, the global settings and the seed rows below are therefore set up anew
        ' before each test.
        db = fixture
        Assert.True(db.Created)
        Assert.True(mod_Database.funcOpenConnectionWithDatabase("MySQL", "", TrackTestDatabase.Host, "3306", db.Name, TrackTestDatabase.AdminUser, TrackTestDatabase.AdminPassword, "", Nothing))
        ' These are the application's globals that the forms and helpers read. Resetting the
        ' search mode to plain substring matching here means a test that turns it on does not
        ' affect the next test.
        pub_DB_Server_Type = "MySQL"
        pub_DB_DatabaseName = db.Name
        _blConnectStatus = True
        blGlobalUseGoogleLikeSearch = False
        ' Every test starts from the same five tracks because these tables are emptied and
        ' refilled. The deletes run tracks before albums, and albums before artists, titles and
        ' genres, so rows that carry other rows' IDs go first. Track 2 has no album and an empty
        ' year, and title 5 is used only by album 1.
        For Each strSQL As String In New String() {
            "DELETE FROM TBL_020", "DELETE FROM TBL_503", "DELETE FROM TBL_502", "DELETE FROM TBL_501", "DELETE FROM TBL_101", "DELETE FROM TBL_102", "DELETE FROM TBL_104", "DELETE FROM TBL_108",
            "INSERT INTO TBL_108 (TAAL_ID, TAAL) VALUES (1, 'Nederlands')",
            "INSERT INTO TBL_101 (ARTIEST_ID, ARTIEST, IS_ALIAS, ALIAS_ARTIEST_ID) VALUES (1, 'Queen', 0, 1), (2, 'Abba', 0, 2)",
            "INSERT INTO TBL_501 (ARTIEST_ID, PERSOON) VALUES (1, 0), (2, 0)",
            "INSERT INTO TBL_102 (TITEL_ID, TITEL) VALUES (1, 'Bohemian Rhapsody'), (2, 'Waterloo'), (3, 'Radio Ga Ga'), (4, 'Dancing Queen'), (5, 'Greatest Hits')",
            "INSERT INTO TBL_104 (GENRE_ID, GENRE) VALUES (1, 'Rock'), (2, 'Pop')",
            "INSERT INTO TBL_502 (ALBUM_ID, TITEL_ID, ARTIEST_ID, GENRE_ID) VALUES (1, 5, 1, 1)",
            "INSERT INTO TBL_503 (TRACK_ID, ARTIEST_ID, TITEL_ID, GENRE_ID, ALBUM_ID, TRACKNUMMER, TRACKJAAR) VALUES (1, 1, 1, 1, 1, 1, '1975'), (2, 1, 1, 1, NULL, NULL, ''), (3, 1, 3, 1, 1, 2, '1984'), (4, 2, 2, 2, NULL, NULL, '1974'), (5, 2, 4, 2, NULL, NULL, '2001')"}
            ' Each statement runs on the connection opened above, in array order.
            DoRunSQL(strSQL, pub_DB_Server_Type)
        Next
    End Sub

    ''' <summary>
    ''' This reads one column of one track straight from the table. The assertions therefore check
    ''' what was stored, not what a window shows.
    ''' </summary>
    Private Shared Function TrackValue(strField As String, intTrackID As Integer) As Object
        Return DoLookUp(strField, "TBL_503", "TRACK_ID = " & intTrackID)
    End Function

    ''' <summary>
    ''' The track ID and the editing ID are given the same value. A new form named "TrackTests" is
    ''' passed as the calling form. Show followed by DoEvents lets the load handlers run, so the
    ''' boxes are filled before the caller reads them.
    ''' </summary>
    Private Shared Function OpenTrack(intTrackID As Integer) As Frm_203
        Dim frm As New Frm_203
        frm.interface_intTrackID = intTrackID
        frm.interface_intEditingTrackID = intTrackID
        frm.interface_frmCallingForm = New Form With {.Name = "TrackTests"}
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ' A track is read into the window; a new title and genre are validated and saved.
    <Fact>
    Public Sub TrackTitleAndGenreChangedAreSavedAndReadBack()
        ' Every test that creates windows goes through RunOnUiThread, which runs the body on an
        ' STA thread.
        RunOnUiThread(
            Sub()
                Dim frm = OpenTrack(3)
                Assert.Equal("Radio Ga Ga", frm.txtTitle.Text)
                Assert.Equal("Rock", frm.txtGenre.Text)
                Assert.True(frm.cbTaal.Items.Contains("Nederlands"))
                Assert.Equal("Greatest Hits", frm.txtAlbum.Text)

                ' Both new values already exist as names in the lookup tables: title 2 and genre
                ' 2. The stored IDs must therefore both become 2, as asserted below.
                frm.txtTitle.Text = "Waterloo"
                frm.txtGenre.Text = "Pop"
                ' With False only this track is saved, and the test expects the window to have
                ' closed itself after a successful save.
                frm.subLocalSaveTrackDetails(False)

                Assert.True(frm.IsDisposed)
                Assert.Equal(2, NZ_int(TrackValue("TITEL_ID", 3)))
                Assert.Equal(2, NZ_int(TrackValue("GENRE_ID", 3)))
                Dim frmAgain = OpenTrack(3)
                Assert.Equal("Waterloo", frmAgain.txtTitle.Text)
                Assert.Equal("Pop", frmAgain.txtGenre.Text)
                frmAgain.Close()
            End Sub)
    End Sub

    ' "Apply to all tracks with the same artist and title" changes the genre of track 2 too, and
    ' nothing of track 3 (same artist, other title).
    <Fact>
    Public Sub ApplyToSameArtistAndTitleChangesOnlyThoseTracks()
        RunOnUiThread(
            Sub()
                ' The global genre setting is set before the window opens, and the multi-track
                ' button must then be visible. Finally clears the setting even when an assertion
                ' fails. Track 3, opened after the reset, must show the button hidden.
                strGlobalModifyMultipleTracks_GENRE = "Vervangen"
                Try
                    Dim frm = OpenTrack(1)
                    Assert.True(frm.btnOKModifyMultipleTracks.Visible)
                    frm.txtGenre.Text = "Pop"
                    ' ValidateChildren runs the Validating handlers of the changed box before the
                    ' save.
                    frm.ValidateChildren()
                    ' With True, genre 2 must reach every track with artist 1 and title 1. In the
                    ' seed those are tracks 1 and 2. Track 3 has the same artist but title 3, so
                    ' its genre stays 1.
                    frm.subLocalSaveTrackDetails(True)

                    Assert.Equal(2, NZ_int(TrackValue("GENRE_ID", 1)))
                    Assert.Equal(2, NZ_int(TrackValue("GENRE_ID", 2)))
                    Assert.Equal(1, NZ_int(TrackValue("GENRE_ID", 3)))
                Finally
                    strGlobalModifyMultipleTracks_GENRE = ""
                End Try
                Dim frmSingle = OpenTrack(3)
                Assert.False(frmSingle.btnOKModifyMultipleTracks.Visible)
                frmSingle.Close()
            End Sub)
    End Sub

    ' Deleting a track removes its row and its title when no other track or album uses it; a
    ' genre still in use stays.
    <Fact>
    Public Sub DeletedTrackTakesItsUnusedTitleAlong()
        ' In the seed, track 5 is the only row with title 4, so the title row must go too. Genre 2
        ' is still used by track 4, so it must stay. This test opens no window, so it needs no UI
        ' thread.
        funcTrackDelete(New List(Of Integer) From {5}, True, "MySQL")
        Assert.Equal(0, DoCount("TRACK_ID", "TBL_503", "TRACK_ID = 5", pub_DB_Server_Type))
        Assert.Equal(0, DoCount("TITEL_ID", "TBL_102", "TITEL_ID = 4", pub_DB_Server_Type))
        Assert.Equal(1, DoCount("GENRE_ID", "TBL_104", "GENRE_ID = 2", pub_DB_Server_Type))
    End Sub

    ' The album window shows the album with its tracks; a purchase date is saved and read back.
    <Fact>
    Public Sub AlbumDetailsShowTracksAndSaveAPurchaseDate()
        RunOnUiThread(
            Sub()
                ' The seed puts tracks 1 and 3 on album 1, which gives the first tree node 2
                ' children.
                Dim frm As New Frm_243 With {.interface_intAlbumID = 1}
                frm.Show()
                Application.DoEvents()
                Assert.Equal("Greatest Hits", frm.txtTitle.Text)
                Assert.Equal(2, frm.trvwAlbumInhoud.Nodes(0).Nodes.Count)

                ' The date is typed day first, while the VB literal in the assertion below is
                ' month first, so both denote the same day. The window must show it again in the
                ' typed form when it is reopened.
                frm.txtAanschafDatum.Text = "05-03-2021"
                Assert.True(frm.subLocalSaveAlbumDetails())
                frm.Close()
                Assert.Equal(#3/5/2021#, CDate(DoLookUp("AANSCHAFDATUM_SYS", "TBL_502", "ALBUM_ID = 1")))

                Dim frmAgain As New Frm_243 With {.interface_intAlbumID = 1}
                frmAgain.Show()
                Assert.Equal("05-03-2021", frmAgain.txtAanschafDatum.Text)
                frmAgain.Close()

                ' Of two images the first is deleted: the first box shows the second, with its label.
                DoRunSQL("DELETE FROM TBL_041", pub_DB_Server_Type)
                DoRunSQL("INSERT INTO TBL_041 (IMAGE_ID, IMAGE_COLLECTION_ID, IMAGE_NAME, LABEL) VALUES (1, 1, 'a.jpg', 'Rood'), (2, 1, 'b.jpg', 'Blauw')", pub_DB_Server_Type)
                DoRunSQL("UPDATE TBL_502 SET IMAGE_COLLECTION_ID = 1 WHERE ALBUM_ID = 1", pub_DB_Server_Type)
                Dim frmImages As New Frm_243 With {.interface_intAlbumID = 1}
                frmImages.Show()
                ' Box 1 is put in the context menu's Tag before the delete click. After image 1 is
                ' deleted, box 1 must hold image 2 and show image 2's label.
                frmImages.cmsImageCollection.Tag = funcGetImageCollectionPicturebox(1, frmImages.tpgImages)
                frmImages.tsmiImageCollectionDelete.PerformClick()
                Assert.Equal(2, DirectCast(funcGetImageCollectionPicturebox(1, frmImages.tpgImages).Tag, class_AlbumImage).ImageID)
                Assert.Equal("Blauw", funcGetImageCollectionLabel(1, frmImages.tpgImages).Text)

                ' An image added in the dialog becomes main; when "Blauw" is set as main instead, saving
                ' still inserts the new image.
                strGlobalFolderAlbumCover = IO.Path.GetTempPath() & "covers_" & db.Name & "/"
                IO.Directory.CreateDirectory(strGlobalFolderAlbumCover)
                Dim strNewImage As String = IO.Path.GetTempPath() & db.Name & ".png"
                ' A small real bitmap is written to the temporary path so the add dialog has an
                ' image file to pick.
                Using bmp As New Drawing.Bitmap(4, 4)
                    bmp.Save(strNewImage)
                End Using
                ' The add click opens a modal file dialog that blocks this thread. The timer still
                ' ticks inside that dialog's message loop. Each tick reads private FileDialog
                ' fields by reflection and returns until the dialog's form is visible. The first
                ' tick that finds it visible stops the timer, enters the file path and clicks the
                ' open button.
                Using tmrDialog As New Timer With {.Interval = 100}
                    AddHandler tmrDialog.Tick, Sub()
                                                   Dim fdType = GetType(FileDialog), flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                                                   If Not DirectCast(fdType.GetField("form", flags).GetValue(frmImages.OpenFileDialog1), Form).Visible Then Exit Sub
                                                   tmrDialog.Stop()
                                                   DirectCast(fdType.GetField("fileNameComboBox", flags).GetValue(frmImages.OpenFileDialog1), ComboBox).Text = strNewImage
                                                   DirectCast(fdType.GetField("openSaveButton", flags).GetValue(frmImages.OpenFileDialog1), Button).PerformClick()
                                               End Sub
                    tmrDialog.Start()
                    ' This call returns only after the timer has answered and closed the dialog.
                    ' Leaving the Using block then disposes the timer.
                    frmImages.tsmiImageCollectionAdd.PerformClick()
                End Using
                ' Image 2 is made main after the new image was added. The save must still insert
                ' the new image, giving 2 rows: image 2 plus the new one, since image 1 was
                ' deleted.
                frmImages.cmsImageCollection.Tag = funcGetImageCollectionPicturebox(1, frmImages.tpgImages)
                frmImages.tsmiImageCollectionSetAsMainImage.PerformClick()
                Assert.True(frmImages.subLocalSaveAlbumDetails())
                Assert.Equal(2, DoCount("IMAGE_ID", "TBL_041", "", pub_DB_Server_Type))
                frmImages.Close()
                IO.Directory.Delete(strGlobalFolderAlbumCover, True)
                IO.File.Delete(strNewImage)

                ' A removal from the Discogs collection that fails keeps the album's link and its sync row.
                DoRunSQL("INSERT INTO TBL_035 (DISCOGS_ID, RELEASE_CODE, FOLDER_ID, INSTANCE_ID, IN_COLLECTION) VALUES (5, 123, 1, 9, 1)", pub_DB_Server_Type)
                DoRunSQL("UPDATE TBL_502 SET DISCOGS_ID = 5 WHERE ALBUM_ID = 1", pub_DB_Server_Type)
                ' The API URL variable is pointed at a local port where the request cannot
                ' succeed, so the removal from the collection fails.
                Environment.SetEnvironmentVariable("MUZIEKDATABASE_DISCOGS_API_URL", "http://127.0.0.1:9")
                ' The current user name is kept so it can be restored after the check. A non-empty
                ' name is set for the removal attempt.
                Dim strDiscogsUser As String = strGlobalDiscogsUserName
                strGlobalDiscogsUserName = "verzamelaar"
                ' The failed removal must show exactly one message.
                Using frmDiscogs As New Frm_243 With {.interface_intAlbumID = 1}, answers As New MessageBoxAnswerer
                    frmDiscogs.Show()
                    frmDiscogs.TabControl1.SelectedTab = frmDiscogs.tpgDiscogs
                    frmDiscogs.chkDiscogsCollectionDelete.Checked = True
                    frmDiscogs.btnDiscogsCollectionDelete.PerformClick()
                    Assert.Single(answers.Texts)
                End Using
                Environment.SetEnvironmentVariable("MUZIEKDATABASE_DISCOGS_API_URL", Nothing)
                strGlobalDiscogsUserName = strDiscogsUser
                ' After the failure, the album must still hold ID 5 and its sync row must remain.
                ' TBL_035 is not cleared by the constructor, so both are removed here by hand.
                Assert.Equal(5, CInt(DoLookUp("DISCOGS_ID", "TBL_502", "ALBUM_ID = 1")))
                Assert.Equal(1, DoCount("ID", "TBL_035", "DISCOGS_ID = 5", pub_DB_Server_Type))
                DoRunSQL("UPDATE TBL_502 SET DISCOGS_ID = NULL WHERE ALBUM_ID = 1", pub_DB_Server_Type)
                DoRunSQL("DELETE FROM TBL_035", pub_DB_Server_Type)
            End Sub)
    End Sub

    ' Searching by part of a title: "Rhapsody" finds the two Bohemian Rhapsody tracks (one on an
    ' album, one without), "Queen" only the title with Queen in it, not Queen's tracks.
    <Fact>
    Public Sub TrackSearchByPartOfTitle()
        RunOnUiThread(
            Sub()
                ' The constructor must report no connection error during load, and this is checked
                ' before the window is shown.
                Dim frm As New Frm_101("", "")
                Assert.False(frm.interface_blConnectionErrorDuringLoad)
                frm.Show()
                frm.txtArgumentTitel.Text = "Rhapsody"
                ' subLocalSearch returns the number of hits. "Rhapsody" matches title 1, which
                ' tracks 1 and 2 both use, so both the count and the number of top-level nodes are
                ' 2.
                Assert.Equal(2, frm.subLocalSearch())
                Assert.Equal(2, frm.ftvZoekResultaat.Nodes.Count)

                frm.txtArgumentTitel.Text = "Queen"
                ' Only titles are matched, so "Queen" finds title 4, which belongs to artist 2,
                ' and none of artist 1's tracks.
                Assert.Equal(1, frm.subLocalSearch())
                Assert.Equal("Abba", DirectCast(frm.ftvZoekResultaat.Nodes(0), GroupableTracksClass.GroupableTrackNode).nArtiest)

                frm.txtArgumentTitel.Text = "Yesterday"
                Assert.Equal(0, frm.subLocalSearch())
                Assert.Equal(0, frm.ftvZoekResultaat.Nodes.Count)
                frm.Close()

                ' Google-like: the words of the title may stand anywhere in it.
                blGlobalUseGoogleLikeSearch = True
                Dim frmGoogleLike As New Frm_101("", "")
                frmGoogleLike.Show()
                frmGoogleLike.txtArgumentTitel.Text = "ga radio"
                Assert.Equal(1, frmGoogleLike.subLocalSearch())
                frmGoogleLike.Close()
            End Sub)
    End Sub

    ''' <summary>
    ''' The value goes into both the text box and the private strValueTrack field, the latter set by
    ''' reflection. funcAddRuleTrack must then accept the rule.
    ''' </summary>
    Private Shared Sub AddTrackRule(frm As Frm_108, strField As String, strCondition As String, strValue As String)
        frm.cbFieldTrack.SelectedItem = strField
        frm.cbConditionTrack.SelectedItem = strCondition
        frm.txtValueTrack.Text = strValue
        GetType(Frm_108).GetField("strValueTrack", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, strValue)
        Assert.True(frm.funcAddRuleTrack())
    End Sub

    ' Two track rules joined with "En": Queen's tracks whose title contains "Radio".
    <Fact>
    Public Sub AdvancedSearchWithTwoRules()
        RunOnUiThread(
            Sub()
                Dim frm As New Frm_108
                frm.Show()
                frm.tbcMain.SelectedTab = frm.tbpTrack
                AddTrackRule(frm, "Artiest", "Is gelijk aan", "Queen")
                ' The operator box must be visible once the first rule exists. Joining with "En"
                ' leaves only artist 1's track whose title contains "Radio", which is track 3.
                ' Column 1 of the result list holds the title.
                Assert.True(frm.cbOperatorTrack.Visible)
                frm.cbOperatorTrack.SelectedItem = "En"
                AddTrackRule(frm, "Titel", "Bevat", "Radio")
                frm.btnSearchTrack.PerformClick()

                Assert.Equal(1, frm.lstvSearchResultsTrack.Items.Count)
                Assert.Equal("Radio Ga Ga", frm.lstvSearchResultsTrack.Items(0).SubItems(1).Text)
                frm.Close()

                ' A year before 1976: the tracks of 1974 and 1975, not the one without a year.
                Dim frmYear As New Frm_108
                frmYear.Show()
                frmYear.tbcMain.SelectedTab = frmYear.tbpTrack
                ' Years earlier than 1976 are 1975 (track 1) and 1974 (track 4). Track 2 has an
                ' empty year and is not counted, so the expected count is 2.
                AddTrackRule(frmYear, "Jaar", "Ligt voor", "1976")
                frmYear.btnSearchTrack.PerformClick()
                Assert.Equal(2, frmYear.lstvSearchResultsTrack.Items.Count)
                frmYear.Close()

                ' A value with double quotes is searched as typed: no title is so named.
                Dim tmrDialogs As New Timer With {.Interval = 200}
                ' Every 200 ms any open modal window is closed, so a message shown during the
                ' search cannot block this thread.
                AddHandler tmrDialogs.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList().ForEach(Sub(f) f.Close())
                tmrDialogs.Start()
                Dim frmQuote As New Frm_108
                frmQuote.Show()
                frmQuote.tbcMain.SelectedTab = frmQuote.tbpTrack
                ' No title equals the quoted text, so "Is niet gelijk aan" must return all 5
                ' tracks.
                AddTrackRule(frmQuote, "Titel", "Is niet gelijk aan", "Radio ""Ga Ga""")
                frmQuote.btnSearchTrack.PerformClick()
                tmrDialogs.Dispose()
                Assert.Equal(5, frmQuote.lstvSearchResultsTrack.Items.Count)
                frmQuote.Close()
            End Sub)
    End Sub

    ' An invalid time in a "Tijd" rule is refused with a message: no rule is added, nothing throws.
    <Fact>
    Public Sub InvalidTimeRuleIsRefused()
        RunOnUiThread(
            Sub()
                Dim tmrDialogs As New Timer With {.Interval = 200}
                ' The timer closes the refusal message so the test can continue. Finally stops and
                ' disposes the timer even when an assertion fails.
                AddHandler tmrDialogs.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList().ForEach(Sub(f) f.Close())
                tmrDialogs.Start()
                Try
                    Dim frm As New Frm_108
                    frm.Show()
                    frm.tbcMain.SelectedTab = frm.tbpTrack
                    frm.cbFieldTrack.SelectedItem = "Tijd"
                    frm.cbConditionTrack.SelectedItem = "Is gelijk aan"
                    frm.txtValueTrack.Text = "abc"
                    ' The private Leave handler is called by reflection with the text box as
                    ' sender. "abc" is not a time, so the rule must be refused and the rule list
                    ' must stay empty.
                    GetType(Frm_108).GetMethod("txtValueTrack_Leave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {frm.txtValueTrack, EventArgs.Empty})
                    Assert.False(frm.funcAddRuleTrack())
                    Assert.Equal(0, frm.lstvRulesTrack.Items.Count)
                    frm.Close()
                Finally
                    tmrDialogs.Stop()
                    tmrDialogs.Dispose()
                End Try
            End Sub)
    End Sub

    ' The rules are stored under a name (Frm_806) and, after the window is emptied, opened again:
    ' the same rules give the same result.
    <Fact>
    Public Sub StoredSearchIsSavedAndOpenedAgain()
        RunOnUiThread(
            Sub()
                Dim tmrDialogs As New Timer With {.Interval = 200}
                ' One timer answers both stored-search dialogs. In "Save" mode it types the name.
                ' In the other mode it selects the entry with that name, skipping the tick while
                ' the list does not yet hold it. It then clicks OK. Any other modal window it
                ' finds is closed.
                AddHandler tmrDialogs.Tick,
                    Sub()
                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                            If TypeOf f Is Frm_806 AndAlso f.Visible Then
                                Dim dlg = DirectCast(f, Frm_806)
                                If dlg.interface_strMethod = "Save" Then
                                    dlg.txtName.Text = "Queen radio"
                                Else
                                    Dim itm = dlg.lstvStoredSearches.Items.Cast(Of ListViewItem).FirstOrDefault(Function(x) x.Text = "Queen radio")
                                    If itm Is Nothing Then Continue For
                                    itm.Selected = True
                                End If
                                dlg.btnOK.PerformClick()
                            ElseIf f.Modal Then
                                f.Close()
                            End If
                        Next
                    End Sub
                tmrDialogs.Start()
                Try
                    Dim frm As New Frm_108
                    frm.Show()
                    frm.tbcMain.SelectedTab = frm.tbpTrack
                    AddTrackRule(frm, "Artiest", "Is gelijk aan", "Queen")
                    frm.cbOperatorTrack.SelectedItem = "En"
                    AddTrackRule(frm, "Titel", "Bevat", "Radio")
                    frm.btnRulesSaveTrack.PerformClick()
                    ' The constructor empties TBL_020, so exactly one stored search with this name
                    ' and type "track" is expected.
                    Assert.Equal(1, DoCount("ID", "TBL_020", "NAME = 'Queen radio' AND TYPE = 'track'", pub_DB_Server_Type))

                    ' Emptying the window removes both rules. Opening the stored search must bring
                    ' both back and add its name to the window title.
                    frm.SetFormToInitialState()
                    Assert.Equal(0, frm.lstvRulesTrack.Items.Count)
                    frm.btnRulesOpenTrack.PerformClick()
                    Assert.Equal(2, frm.lstvRulesTrack.Items.Count)
                    Assert.Equal("Geavanceerd zoeken: Queen radio", frm.Text)

                    frm.btnSearchTrack.PerformClick()
                    Assert.Equal(1, frm.lstvSearchResultsTrack.Items.Count)
                    Assert.Equal("Radio Ga Ga", frm.lstvSearchResultsTrack.Items(0).SubItems(1).Text)
                    frm.Close()
                Finally
                    tmrDialogs.Stop()
                    tmrDialogs.Dispose()
                End Try
            End Sub)
    End Sub

    ' A track without a title is not saved: a message is shown and the window stays open.
    <Fact>
    Public Sub EmptyTitleIsRefused()
        RunOnUiThread(
            Sub()
                Dim strShown As String = Nothing
                Dim tmrDialogs As New Timer With {.Interval = 200}
                AddHandler tmrDialogs.Tick,
                    Sub()
                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                            If f.Modal Then
                                ' The caption of the closed modal window is recorded, so a
                                ' non-null value proves that a message was shown.
                                strShown = f.Text
                                f.Close()
                            End If
                        Next
                    End Sub
                tmrDialogs.Start()
                Try
                    Dim frm = OpenTrack(4)
                    ' Track 4's title is cleared before the save. The refusal must leave the
                    ' window open and the stored TITEL_ID at 2.
                    frm.txtTitle.Text = ""
                    frm.ValidateChildren()
                    frm.subLocalSaveTrackDetails(False)

                    Assert.NotNull(strShown)
                    Assert.False(frm.IsDisposed)
                    Assert.Equal(2, NZ_int(TrackValue("TITEL_ID", 4)))
                    frm.Close()
                Finally
                    tmrDialogs.Stop()
                    tmrDialogs.Dispose()
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' The body runs on a new STA thread because windows and modal dialogs need that apartment. An
    ''' exception thrown on that thread would not reach xUnit, so it is caught there. Join waits for
    ''' the thread to end, and the exception is then rethrown on the test thread.
    ''' </summary>
    Private Shared Sub RunOnUiThread(body As Action)
        Dim exError As Exception = Nothing
        Dim t As New Threading.Thread(
            Sub()
                Try
                    body()
                Catch ex As Exception
                    exError = ex
                End Try
            End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        t.Join()
        ' The exception is rethrown with the same message and the original as InnerException,
        ' which keeps its stack trace.
        If exError IsNot Nothing Then Throw New Exception(exError.Message, exError)
    End Sub

End Class
