Imports MuziekDatabase
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

' The wish list and the Beheer dialogs on the local MariaDB, each driven as the user does: shown,
' filled in and confirmed with its button, after which the database is read back.

''' <summary>One new music database for the wish-list tests, dropped afterwards.</summary>
Public Class WishlistTestDatabase
    Implements IDisposable
    ''' <summary>
    ''' As with the track database, a 10-hex-digit GUID suffix gives each fixture its own database
    ''' name.
    ''' </summary>
    Public ReadOnly Name As String = "wishlist_t_" & Guid.NewGuid.ToString("N").Substring(0, 10)
    Public ReadOnly Created As Boolean

    Public Sub New()
        Created = mod_Database.DoCreateMySQLDatabase(Name, New ProgressBar With {.Minimum = 0, .Maximum = 39}, DatabaseTestServer.AdminConnection())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The application's global connection, which the constructors opened on this database, is
        ' closed first. The drop then runs over a separate admin connection.
        If _MySQL_DatabaseVerbinding IsNot Nothing Then _MySQL_DatabaseVerbinding.Close()
        mod_Database.DropHostedMySQLDatabase(Name, DatabaseTestServer.AdminConnection())
    End Sub
End Class

Public Class WishlistTests
    Implements IClassFixture(Of WishlistTestDatabase)

    ''' <summary>
    ''' Unlike the track tests, no tables are emptied per test. Rows from earlier tests remain, so
    ''' each test works with its own ID ranges (90, 95, 96, 81/98) and counts rows relative to what
    ''' was there before.
    ''' </summary>
    Public Sub New(fixture As WishlistTestDatabase)
        Assert.True(fixture.Created)
        DatabaseTestServer.OpenAsCurrent(fixture.Name)
    End Sub

    ''' <summary>
    ''' The test fails, showing the statement, unless DoRunSQL returns a value greater than zero.
    ''' </summary>
    Private Shared Sub Run(strSQL As String)
        Assert.True(DoRunSQL(strSQL, pub_DB_Server_Type) > 0, strSQL)
    End Sub

    <Fact>
    Public Sub WishListItemAddedIsShownInTheOverview()
        Using frm As New Frm_225(Nothing)
            frm.Show()
            frm.txtArtiest.Text = "Kate Bush"
            frm.txtTitel.Text = "Hounds of Love"
            ' Priority index 0 must appear as "Hoog" in column 4 of the overview, and today's date
            ' must appear in column 5.
            frm.cbPrioriteit.SelectedIndex = 0
            frm.btnOK.PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Assert.True(frm.interface_intItemID > 0)
        End Using

        Using frm As New Frm_226
            frm.Show()
            ' Single also fails if the title appears twice, for example when an item from an
            ' earlier run is still in the list.
            Dim lstvItem As ListViewItem = frm.lstvVerlanglijst.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Hounds of Love")
            Assert.Equal("Kate Bush", lstvItem.Text)
            Assert.Equal("Hoog", lstvItem.SubItems(4).Text)
            Assert.Equal(Today.ToShortDateString, lstvItem.SubItems(5).Text)
        End Using
    End Sub

    <Fact>
    Public Sub EmptyWishListTitleIsRefused()
        ' The count is taken before the attempt because rows from other tests remain. A title of
        ' spaces alone must leave the count unchanged and show the message label.
        Dim intBefore As Integer = DoCount("ID", "TBL_011", "", pub_DB_Server_Type)
        Using frm As New Frm_225(Nothing)
            frm.Show()
            frm.txtArtiest.Text = "Prince"
            frm.txtTitel.Text = "   "
            frm.btnOK.PerformClick()
            Assert.NotEqual(DialogResult.OK, frm.DialogResult)
            Assert.True(frm.lblMelding.Visible)
        End Using
        Assert.Equal(intBefore, DoCount("ID", "TBL_011", "", pub_DB_Server_Type))
    End Sub

    <Fact>
    Public Sub TracksAreRenumberedInTheirOrderPerDisc()
        ' Album 90 has disc 1 with numbers 7, 3 and 9, and disc 2 with number 5. Renumbering in
        ' order per disc gives 902 the number 1, 901 the number 2 and 903 the number 3 on disc 1.
        ' Track 904 becomes 1 on disc 2. All four numbers change, so the modified count must be 4.
        Run("INSERT INTO TBL_502 ( ALBUM_ID, MEDIUMTYPE_ID ) VALUES ( 90, 0 )")
        Run("INSERT INTO TBL_503 ( TRACK_ID, ALBUM_ID, DISC_OR_SIDE, TRACKNUMMER ) VALUES " &
            "( 901, 90, 1, 7 ), ( 902, 90, 1, 3 ), ( 903, 90, 1, 9 ), ( 904, 90, 2, 5 )")

        Using frm As New Frm_401 With {.interface_intAlbumID = 90}
            frm.Show()
            Assert.Equal(4, frm.lstvTracks.Items.Count)
            frm.btnHernummeren.PerformClick()
            Assert.Equal(4, frm.interface_intCountOfTracksModified)
        End Using
        Assert.Equal(1, DoLookUp("TRACKNUMMER", "TBL_503", "TRACK_ID = 902"))
        Assert.Equal(2, DoLookUp("TRACKNUMMER", "TBL_503", "TRACK_ID = 901"))
        Assert.Equal(3, DoLookUp("TRACKNUMMER", "TBL_503", "TRACK_ID = 903"))
        Assert.Equal(1, DoLookUp("TRACKNUMMER", "TBL_503", "TRACK_ID = 904"))
    End Sub

    <Fact>
    Public Sub DuplicatedAlbumHasItsOwnIDsAndTheSameTracks()
        Run("INSERT INTO TBL_502 ( ALBUM_ID, TITEL_ID, ARTIEST_ID, MEDIUMJAAR, CREDIT_VERZAMELING_ID ) VALUES ( 95, 12, 34, '1985', 77 )")
        Run("INSERT INTO TBL_503 ( TRACK_ID, ALBUM_ID, TITEL_ID, TRACKNUMMER ) VALUES ( 951, 95, 13, 1 ), ( 952, 95, 14, 2 )")
        ' The maximums are read before duplicating. The new album must get the next album ID, and
        ' its tracks must get the next two track IDs in track order: the first for title 13, the
        ' second for title 14.
        Dim intMaxAlbum As Integer = GetMax("ALBUM_ID", "TBL_502")
        Dim intMaxTrack As Integer = GetMax("TRACK_ID", "TBL_503")

        Dim intNewAlbumID As Integer
        Using frm As New Frm_408 With {.interface_intAlbumID = 95}
            frm.Show()
            frm.btnDupliceren.PerformClick()
            intNewAlbumID = frm.interface_intNewAlbumID
        End Using
        Assert.Equal(intMaxAlbum + 1, intNewAlbumID)
        Assert.Equal(12, DoLookUp("TITEL_ID", "TBL_502", "ALBUM_ID = " & intNewAlbumID))
        Assert.Equal("1985", DoLookUp("MEDIUMJAAR", "TBL_502", "ALBUM_ID = " & intNewAlbumID))
        ' The title and the year must be copied, but the credit collection ID must not. The
        ' original album must keep its 2 tracks.
        Assert.Null(DoLookUp("CREDIT_VERZAMELING_ID", "TBL_502", "ALBUM_ID = " & intNewAlbumID))
        Assert.Equal(intMaxTrack + 1, DoLookUp("TRACK_ID", "TBL_503", "ALBUM_ID = " & intNewAlbumID & " AND TITEL_ID = 13"))
        Assert.Equal(intMaxTrack + 2, DoLookUp("TRACK_ID", "TBL_503", "ALBUM_ID = " & intNewAlbumID & " AND TITEL_ID = 14"))
        Assert.Equal(2, DoCount("TRACK_ID", "TBL_503", "ALBUM_ID = 95", pub_DB_Server_Type))
    End Sub

    <Fact>
    Public Sub MediumTypeOfAlbumAndItsTracksIsChanged()
        ' The album and both its tracks start on type 61. Changing to type 62 must move all three
        ' rows, and the form must keep returning album 96.
        Run("INSERT INTO TBL_014 ( MEDIUMTYPE_ID, NAME, MEDIUM_TYPE, COUNT_OF_DISCS_OR_SIDES ) VALUES ( 61, 'CD', 'Digitaal', 1 ), ( 62, 'LP', 'Analoog', 2 )")
        Run("INSERT INTO TBL_502 ( ALBUM_ID, MEDIUMTYPE_ID ) VALUES ( 96, 61 )")
        Run("INSERT INTO TBL_503 ( TRACK_ID, ALBUM_ID, MEDIUMTYPE_ID ) VALUES ( 961, 96, 61 ), ( 962, 96, 61 )")

        Using frm As New Frm_412 With {.intReturnAlbumID = 96}
            frm.Show()
            Assert.Equal("CD", frm.txtHuidigMediumtype.Text)
            frm.cbMediumtype.SelectedIndex = frm.cbMediumtype.FindStringExact("LP")
            frm.btnWijzigen.PerformClick()
            Assert.Equal(96, frm.intReturnAlbumID)
        End Using
        Assert.Equal(62, DoLookUp("MEDIUMTYPE_ID", "TBL_502", "ALBUM_ID = 96"))
        Assert.Equal(2, DoCount("TRACK_ID", "TBL_503", "ALBUM_ID = 96 AND MEDIUMTYPE_ID = 62", pub_DB_Server_Type))
    End Sub

    ' A medium type is added with the count typed into its box; a used one is not deleted, an unused one is.
    <Fact>
    Public Sub UsedMediumTypeIsNotDeletedAnUnusedOneIs()
        ' Track 981 uses type 81, so its deletion must be refused. The new type is used by no row,
        ' so it must be deleted.
        Run("INSERT INTO TBL_014 ( MEDIUMTYPE_ID, NAME, MEDIUM_TYPE ) VALUES ( 81, 'Cassette', 'Analoog' )")
        Run("INSERT INTO TBL_503 ( TRACK_ID, ALBUM_ID, MEDIUMTYPE_ID ) VALUES ( 981, 98, 81 )")

        Using frm As New Frm_700
            frm.Show()
            frm.txtNaam.Text = "MiniDisc"
            ' The count is typed into the box's text, and it must be stored as 2 before the
            ' deletions below.
            frm.nudAantal.Text = "2"
            frm.btnToevoegen.PerformClick()
            Assert.Equal(2, DoLookUp("COUNT_OF_DISCS_OR_SIDES", "TBL_014", "NAME = 'MiniDisc'"))
            For Each strName As String In {"Cassette", "MiniDisc"}
                ' The selection is cleared before each item is selected, so every delete click
                ' acts on exactly one type.
                frm.lstvMediumtypes.SelectedItems.Clear()
                frm.lstvMediumtypes.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = strName).Selected = True
                frm.btnVerwijderen.PerformClick()
            Next
        End Using
        Assert.Equal(1, DoCount("MEDIUMTYPE_ID", "TBL_014", "MEDIUMTYPE_ID = 81", pub_DB_Server_Type))
        Assert.Equal(0, DoCount("MEDIUMTYPE_ID", "TBL_014", "NAME = 'MiniDisc'", pub_DB_Server_Type))
    End Sub

    <Fact>
    Public Sub TextConversionToUpperCaseChangesBothValues()
        ' Of the three names, only 2 are not already upper case. Those 2 are listed, and both are
        ' converted.
        Run("INSERT INTO TBL_112 ( MUZIEKUITGEVER_ID, MUZIEKUITGEVER ) VALUES ( 1, 'emi music' ), ( 2, 'Sony Music' ), ( 3, 'BMG' )")

        Using frm As New Frm_803
            frm.Show()
            frm.cbConversie.SelectedIndex = 0
            frm.cbAttribuut.SelectedIndex = frm.cbAttribuut.FindStringExact("Muziekuitgever")
            Assert.Equal(2, frm.lstvWaarden.Items.Count)
            frm.btnUitvoeren.PerformClick()
            Assert.Equal(2, frm.interface_intCountOfValuesConverted)
        End Using
        Assert.Equal("EMI MUSIC", DoLookUp("MUZIEKUITGEVER", "TBL_112", "MUZIEKUITGEVER_ID = 1"))
        Assert.Equal("SONY MUSIC", DoLookUp("MUZIEKUITGEVER", "TBL_112", "MUZIEKUITGEVER_ID = 2"))
    End Sub
End Class
