Imports MySql.Data.MySqlClient
Imports MuziekDatabase
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

' The search windows of the main menu (Frm_102 artists, Frm_103 labels, Frm_105 albums of an
' artist) and the label window Frm_201 on a new music database in the local MariaDB.
Public Class SearchDatabase
    Implements IDisposable

    Public ReadOnly Name As String = "search_t_" & Guid.NewGuid.ToString("N").Substring(0, 10)

    Public Sub New()
        ' Creation is asserted in the fixture itself, so a failed creation fails the class before
        ' any test runs.
        Assert.True(mod_Database.DoCreateMySQLDatabase(Name, New ProgressBar With {.Maximum = 100}, DatabaseTestServer.AdminConnection()))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Using cn = DatabaseTestServer.AdminConnection()
            cn.Open()
            ' The drop goes straight through an admin connection with the name in backticks; IF
            ' EXISTS lets it run even when creation failed.
            Call New MySqlCommand("DROP DATABASE IF EXISTS `" & Name & "`", cn).ExecuteNonQuery()
        End Using
    End Sub
End Class

''' <summary>
''' All tests share one database through the fixture, so each uses names of its own, such as
''' "Zoekmans" or "Hernoembare", which no other test matches; each body runs on its own STA thread
''' through RunOnUiThread.
''' </summary>
Public Class SearchTests
    Implements IClassFixture(Of SearchDatabase)

    Private ReadOnly db As SearchDatabase

    Public Sub New(fixture As SearchDatabase)
        ' No connection is opened here; the helpers and some tests open the fixture database as
        ' current before they use it.
        db = fixture
    End Sub

    <Fact>
    Public Sub ArtistSearchFindsTheTwoArtistsWithThePartOfTheirName()
        RunOnUiThread(
            Sub()
                ' With Google-like search off, "zoekmans" matches both names that contain it,
                ' whatever the case, and the list gives them in alphabetical order: "De
                ' Zoekmansband" before "Zoekmans Een".
                blGlobalUseGoogleLikeSearch = False
                CreateArtist("Zoekmans Een")
                CreateArtist("De Zoekmansband")
                CreateArtist("Anders Genoemd")
                Dim frm As New Frm_102
                ShowAndWait(frm)
                frm.txtZoeken.Text = "zoekmans"
                frm.btZoeken.PerformClick()
                Dim lstNames As List(Of String) = frm.lstvArtiesten.Items.Cast(Of ListViewItem).Select(Function(x) x.Text).ToList()
                Assert.Equal(New List(Of String) From {"De Zoekmansband", "Zoekmans Een"}, lstNames)

                ' Begins-with narrows the same search to the name that starts with the text.
                frm.chkBegintMet.Checked = True
                frm.btZoeken.PerformClick()
                Assert.Equal("Zoekmans Een", frm.lstvArtiesten.Items.Cast(Of ListViewItem).Single().Text)
                frm.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub ArtistRenamedInTheArtistWindowIsRenamedInTheSearchList()
        RunOnUiThread(
            Sub()
                CreateArtist("Hernoembare Artiest")
                Dim frm As New Frm_102
                ShowAndWait(frm)
                frm.txtZoeken.Text = "hernoembare"
                frm.btZoeken.PerformClick()
                frm.lstvArtiesten.Items(0).Selected = True
                ' The artist window is opened from the context menu item of the selected row and
                ' then found among the open forms.
                frm.tsmiArtiestInfo.PerformClick()
                Dim frmArtist As Frm_325 = Application.OpenForms.OfType(Of Frm_325).Single()
                frmArtist.txtArtiest.Text = "Hernoemde Artiest"
                ' Making OK the active control first moves focus off the name box, as a user's
                ' click would.
                frmArtist.ActiveControl = frmArtist.btnOK
                frmArtist.btnOK.PerformClick()
                Assert.True(frmArtist.IsDisposed)
                ' Saving disposes the artist window and renames the row in the open search list.
                Assert.Equal("Hernoemde Artiest", frm.lstvArtiesten.Items(0).Text)
                frm.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub LabelSearchFindsTheLabelAndListsTheTracksOnItsAlbums()
        RunOnUiThread(
            Sub()
                ' The label functions use the program's current connection, so it is opened on the
                ' fixture database first.
                DatabaseTestServer.OpenAsCurrent(db.Name)
                Dim intLabelID As Integer = funcAddAttribute_Label(New classLabel With {.Label = "Zoekplaten"}).LabelID
                funcAddAttribute_Label(New classLabel With {.Label = "Andere Maatschappij"})
                Dim intArtistID As Integer = CreateArtist("Labelartiest")
                Dim intAlbumID As Integer = CreateAlbum(intArtistID, "Op Het Label", intLabelID)
                ' The track copies title, artist and album from the album row, which ties track
                ' 9001 to the label through its album.
                DoRunSQL("INSERT INTO TBL_503 ( TRACK_ID, TITEL_ID, ARTIEST_ID, ALBUM_ID, TRACKNUMMER ) SELECT 9001, TITEL_ID, ARTIEST_ID, ALBUM_ID, 1 FROM TBL_502 WHERE ALBUM_ID = " & intAlbumID, pub_DB_Server_Type)

                Dim frm As New Frm_103
                ShowAndWait(frm)
                frm.txtZoeken.Text = "platen"
                frm.btZoeken.PerformClick()
                Assert.Equal("Zoekplaten", frm.lstvLabels.Items.Cast(Of ListViewItem).Single().Text)
                frm.lstvLabels.Items(0).Selected = True
                ' Pending messages are pumped so the work the selection sets off has run before
                ' the track list is read.
                Application.DoEvents()
                Assert.Equal("Labelartiest", frm.lstvTracks.Items.Cast(Of ListViewItem).Single().Text)
                frm.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub AlbumsOfAnArtistIncludeThoseOfItsAliasOnly()
        RunOnUiThread(
            Sub()
                Dim intArtistID As Integer = CreateArtist("Albumartiest")
                ' The alias row points to the artist through ALIAS_ARTIEST_ID.
                DoRunSQL("INSERT INTO TBL_101 ( ARTIEST, IS_ALIAS, ALIAS_ARTIEST_ID ) VALUES ( 'Albumalias', TRUE, " & intArtistID & " )", pub_DB_Server_Type)
                CreateAlbum(intArtistID, "Eigen Plaat", 0)
                CreateAlbum(CInt(DoLookUp("ARTIEST_ID", "TBL_101", "ARTIEST = 'Albumalias'")), "Plaat Onder Alias", 0)
                ' An album of an unrelated artist must stay out of the list.
                CreateAlbum(CreateArtist("Iemand Anders"), "Niet Van Hem", 0)

                Dim frm As New Frm_105 With {.interface_intArtiestID = intArtistID}
                ShowAndWait(frm)
                ' Titles are in the second column; they are sorted before comparing, so the list's
                ' own order does not count.
                Dim lstTitles As List(Of String) = frm.lstvAlbums.Items.Cast(Of ListViewItem).Select(Function(x) x.SubItems(1).Text).OrderBy(Function(x) x).ToList()
                Assert.Equal(New List(Of String) From {"Eigen Plaat", "Plaat Onder Alias"}, lstTitles)
                Assert.Equal("Albums van Albumartiest", frm.Text)
                frm.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub AlbumContentsListsTheTracksBySideAndSelectsTheGivenOne()
        RunOnUiThread(
            Sub()
                Dim intArtistID As Integer = CreateArtist("Elpee Artiest")
                Dim intAlbumID As Integer = CreateAlbum(intArtistID, "Elpee", 0)
                ' Medium type 901 has two sides.
                DoRunSQL("INSERT INTO TBL_014 ( MEDIUMTYPE_ID, NAME, MEDIUM_TYPE, COUNT_OF_DISCS_OR_SIDES ) VALUES ( 901, 'Elpee', 'Analoog', 2 )", pub_DB_Server_Type)
                DoRunSQL("UPDATE TBL_502 SET MEDIUMTYPE_ID = 901 WHERE ALBUM_ID = " & intAlbumID, pub_DB_Server_Type)
                ' Track 9101 is on side 2 and 9102 on side 1, both with track number 1, so the
                ' list order comes from the side alone.
                DoRunSQL("INSERT INTO TBL_503 ( TRACK_ID, TITEL_ID, ARTIEST_ID, ALBUM_ID, TRACKNUMMER, DISC_OR_SIDE ) SELECT 9101, TITEL_ID, ARTIEST_ID, ALBUM_ID, 1, 2 FROM TBL_502 WHERE ALBUM_ID = " & intAlbumID, pub_DB_Server_Type)
                DoRunSQL("INSERT INTO TBL_503 ( TRACK_ID, TITEL_ID, ARTIEST_ID, ALBUM_ID, TRACKNUMMER, DISC_OR_SIDE ) SELECT 9102, TITEL_ID, ARTIEST_ID, ALBUM_ID, 1, 1 FROM TBL_502 WHERE ALBUM_ID = " & intAlbumID, pub_DB_Server_Type)

                ' Track 9101 is passed in to be selected when the window opens.
                Dim frm As New Frm_104(intAlbumID, 9101, False)
                ShowAndWait(frm)
                Assert.Equal(New List(Of String) From {"A", "B"}, frm.lstvTracks.Items.Cast(Of ListViewItem).Select(Function(x) x.Text).ToList())
                ' The selected row is side B, where track 9101 lies.
                Assert.Equal("B", frm.lstvTracks.SelectedItems(0).Text)
                Assert.Equal("Albuminhoud: Elpee Artiest - Elpee", frm.Text)
                frm.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub AddedLabelIsSavedAndItsNameCanBeEdited()
        RunOnUiThread(
            Sub()
                Dim frm As New Frm_201 With {.interface_FormMode = enumFormMode.Add}
                ShowAndWait(frm)
                frm.txtLabel.Text = "Nieuw Label"
                frm.txtJaarStart.Text = "1975"
                frm.btnOK.PerformClick()
                Assert.True(frm.IsDisposed)
                ' The new id can still be read from the window after OK has disposed it.
                Dim intLabelID As Integer = frm.interface_intLabelID
                ' CONCAT checks name and start year in one query, e.g. "Nieuw Label|1975".
                Assert.Equal("Nieuw Label|1975", db_Scalar("SELECT CONCAT(LABEL, '|', YEAR_START) FROM TBL_105 WHERE LABEL_ID = " & intLabelID))

                ' Edit mode loads the label by the id set before Show.
                Dim frmEdit As New Frm_201 With {.interface_FormMode = enumFormMode.Edit, .interface_intLabelID = intLabelID}
                ShowAndWait(frmEdit)
                Assert.Equal("Nieuw Label", frmEdit.txtLabel.Text)
                frmEdit.txtLabel.Text = "Hernoemd Label"
                frmEdit.btnOK.PerformClick()
                Assert.True(frmEdit.IsDisposed)
                Assert.Equal("Hernoemd Label|1975", db_Scalar("SELECT CONCAT(LABEL, '|', YEAR_START) FROM TBL_105 WHERE LABEL_ID = " & intLabelID))
            End Sub)
    End Sub

    <Fact>
    Public Sub EmptyOrTakenLabelNameIsRefusedAndTheWindowStaysOpen()
        RunOnUiThread(
            Sub()
                DatabaseTestServer.OpenAsCurrent(db.Name)
                funcAddAttribute_Label(New classLabel With {.Label = "Bezet Label"})
                ' The count is taken before both attempts, so any stray insert would show up.
                Dim lngCount As Long = CLng(db_Scalar("SELECT COUNT(*) FROM TBL_105"))

                Dim frm As New Frm_201 With {.interface_FormMode = enumFormMode.Add}
                ShowAndWait(frm)
                ' A name of spaces only is refused and the window stays open.
                frm.txtLabel.Text = "   "
                frm.btnOK.PerformClick()
                Assert.False(frm.IsDisposed)
                frm.txtLabel.Text = "Bezet Label"
                frm.btnOK.PerformClick()
                Assert.False(frm.IsDisposed)
                ' The row count is unchanged, so neither refused name was saved.
                Assert.Equal(lngCount, CLng(db_Scalar("SELECT COUNT(*) FROM TBL_105")))
                frm.Close()
            End Sub)
    End Sub

#Region "Helpers"
    Private Function db_Scalar(strSQL As String) As Object
        ' The value is read through the test server on the fixture database, apart from the
        ' program's own connection.
        Return DatabaseTestServer.Scalar(db.Name, strSQL)
    End Function

    Private Function CreateArtist(strName As String) As Integer
        DatabaseTestServer.OpenAsCurrent(db.Name)
        ' The artist gets the existing genre Pop; when GetGenreID gives id 0, Pop is created
        ' first.
        Dim objGenre = GetGenreID("Pop", 0, pub_DB_Server_Type)
        Dim objData As New class_ArtistData With {.strArtist = strName, .blIsPerson = True, .strState = "GECONTROLEERD",
                                                  .intGenreID = If(objGenre.GENRE_ID <> 0, objGenre.GENRE_ID, funcCreateGenre("Pop"))}
        ModDatabaseActions.funcArtistCreate(objData)
        ' funcArtistCreate fills intArtistID on the object passed to it.
        Return CInt(objData.intArtistID)
    End Function

    Private Function CreateAlbum(intArtistID As Integer, strTitle As String, intLabelID As Integer) As Integer
        ' New ids are the current maximum plus one, for the title and then for the album.
        Dim intTitleID As Integer = GetMax("TITEL_ID", "TBL_102") + 1
        DoRunSQL("INSERT INTO TBL_102 ( TITEL_ID, TITEL ) VALUES ( " & intTitleID & ", '" & strTitle & "' )", pub_DB_Server_Type)
        Dim intAlbumID As Integer = GetMax("ALBUM_ID", "TBL_502") + 1
        ' A label id of 0 is stored as NULL, so the album has no label.
        DoRunSQL("INSERT INTO TBL_502 ( ALBUM_ID, TITEL_ID, ARTIEST_ID, LABEL_ID ) VALUES ( " & intAlbumID & ", " & intTitleID & ", " & intArtistID & ", " & If(intLabelID = 0, "NULL", CStr(intLabelID)) & " )", pub_DB_Server_Type)
        Return intAlbumID
    End Function

    Private Sub ShowAndWait(frm As Form)
        DatabaseTestServer.OpenAsCurrent(db.Name)
        frm.Show()
        ' Twenty passes of DoEvents let the load and other queued messages run before the test
        ' touches the controls.
        For i As Integer = 1 To 20
            Application.DoEvents()
        Next
    End Sub

    ' Every message box of the program is answered with OK.
    Private Shared Sub RunOnUiThread(body As Action)
        ' An exception on the worker thread cannot reach the test thread by itself, so it is kept
        ' here and thrown again after Join.
        Dim exError As Exception = Nothing
        Dim t As New Threading.Thread(
            Sub()
                ' The timer is made on the worker thread, so it ticks in that thread's message
                ' loops, including the loops of modal dialogs.
                Dim tmrAnswer As New Timer With {.Interval = 200}
                AddHandler tmrAnswer.Tick,
                    Sub()
                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                            ' Setting DialogResult on a modal form ends its ShowDialog with OK.
                            If f.Modal Then f.DialogResult = DialogResult.OK
                        Next
                    End Sub
                tmrAnswer.Start()
                Try
                    body()
                Catch ex As Exception
                    exError = ex
                Finally
                    tmrAnswer.Dispose()
                End Try
            End Sub)
        ' Windows Forms needs a single-threaded apartment, so the thread is set to STA before it
        ' starts.
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        ' The test waits until the body has finished on the worker thread.
        t.Join()
        ' The kept exception becomes the inner exception, so the test fails with the original
        ' message and stack.
        If exError IsNot Nothing Then Throw New Exception(exError.Message, exError)
    End Sub
#End Region

End Class
