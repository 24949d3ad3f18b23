Imports MuziekDatabase
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

' The shared edit dialogs on the local MariaDB, each driven as the user does: shown, filled in
' and confirmed with its OK button, after which the database is read back.

''' <summary>One new music database for the dialog tests, dropped afterwards.</summary>
Public Class DialogTestDatabase
    Implements IDisposable
    ''' <summary>
    ''' The name is a fixed prefix plus the first 10 hex digits of a GUID, one database per fixture.
    ''' </summary>
    Public ReadOnly Name As String = "dialogs_t_" & Guid.NewGuid.ToString("N").Substring(0, 10)
    Public ReadOnly Created As Boolean

    Public Sub New()
        Created = mod_Database.DoCreateMySQLDatabase(Name, New ProgressBar With {.Minimum = 0, .Maximum = 39}, DatabaseTestServer.AdminConnection())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The program's connection on this database is closed before a fresh admin connection
        ' drops the database.
        If _MySQL_DatabaseVerbinding IsNot Nothing Then _MySQL_DatabaseVerbinding.Close()
        mod_Database.DropHostedMySQLDatabase(Name, DatabaseTestServer.AdminConnection())
    End Sub
End Class

''' <summary>
''' xUnit makes a new DialogTests for each test, so every test reopens the shared database. Rows
''' written by one test stay for the next, and the tests work on separate IDs.
''' </summary>
Public Class DialogTests
    Implements IClassFixture(Of DialogTestDatabase)

    Public Sub New(fixture As DialogTestDatabase)
        Assert.True(fixture.Created)
        DatabaseTestServer.OpenAsCurrent(fixture.Name)
    End Sub

    Private Shared Sub Run(strSQL As String)
        ' DoRunSQL returns the affected rows, 0 for DDL and -1 on failure, so Run only suits
        ' statements that change rows. The SQL is the assert message, naming the statement that
        ' failed.
        Assert.True(DoRunSQL(strSQL, pub_DB_Server_Type) > 0, strSQL)
    End Sub

    <Fact>
    Public Sub TitleRenamedEverywhereKeepsItsIDForAllItsTracks()
        Run("INSERT INTO TBL_102 ( TITEL_ID, TITEL ) VALUES ( 71, ""Let it be"" )")
        ' Title 71 is used by two tracks, and that count is what the dialog shows when it opens.
        Run("INSERT INTO TBL_503 ( TRACK_ID, TITEL_ID ) VALUES ( 701, 71 ), ( 702, 71 )")

        Using frm As New Frm_703 With {.interface_Attribute = enumModifyAttribute.TITLE, .interface_EntityType = enumEntityType.TRACK,
                                       .interface_AttributeOldID = 71, .interface_AttributeOldValue = "Let it be",
                                       .interface_AttributeNewID = 0, .interface_AttributeNewValue = "Let It Be (Naked)"}
            frm.Show()
            Assert.Equal("In gebruik bij 2 tracks.", frm.lblGebruik.Text)
            ' Changing it everywhere renames title 71 in place, so the new ID equals the old one
            ' and both tracks keep it.
            frm.rbWijzigOveral.Checked = True
            frm.btnOK.PerformClick()

            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Assert.Equal(71, frm.interface_AttributeNewID)
            Assert.Equal(enumModifyMode.AllAlbumsAndTracks, frm.interface_ModifyMode)
        End Using
        Assert.Equal("Let It Be (Naked)", DoLookUp("TITEL", "TBL_102", "TITEL_ID = 71"))
        ' No row keeps the old text, so the rename left no copy behind.
        Assert.Equal(0, DoCount("TITEL_ID", "TBL_102", "TITEL = ""Let it be""", pub_DB_Server_Type))
    End Sub

    <Fact>
    Public Sub NewShopIsAddedForJustThisAlbumAndTheOldShopStays()
        ' Shop 5 is the only shop inserted. With NewID 0 the new value becomes a new row, and the
        ' test expects ID 6, one above the 5.
        Run("INSERT INTO TBL_109 ( WINKEL_ID, WINKEL ) VALUES ( 5, ""Free Record Shop"" )")

        Using frm As New Frm_703 With {.interface_Attribute = enumModifyAttribute.SHOP, .interface_EntityType = enumEntityType.ALBUM,
                                       .interface_AttributeOldID = 5, .interface_AttributeOldValue = "Free Record Shop",
                                       .interface_AttributeNewID = 0, .interface_AttributeNewValue = "Fnac"}
            frm.Show()
            ' No option is changed, and the default mode applies the new shop to this album only.
            frm.btnOK.PerformClick()

            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Assert.Equal(6, frm.interface_AttributeNewID)
            Assert.Equal(enumModifyMode.JustThisAlbumOrTrack, frm.interface_ModifyMode)
        End Using
        Assert.Equal("Fnac", DoLookUp("WINKEL", "TBL_109", "WINKEL_ID = 6"))
        ' The old shop row stays, since only this album moves to the new one.
        Assert.Equal("Free Record Shop", DoLookUp("WINKEL", "TBL_109", "WINKEL_ID = 5"))
    End Sub

    <Fact>
    Public Sub FilmIsSavedAndASecondOneWithTheSameNameAndTypeIsRefused()
        Dim intFilmID As Integer
        Using frm As New Frm_604 With {.interface_strFilmType = "TVSERIE", .interface_intFilmID = 0, .interface_strFilmNaam = "",
                                       .interface_strFilmJaar = "", .interface_FormMode = enumFormMode.Add}
            frm.Show()
            ' The type code TVSERIE appears in the combo box as its display text.
            Assert.Equal("TV-serie", frm.cbFilmType.Text)
            frm.txtFilmNaam.Text = "Twin Peaks"
            frm.txtFilmJaar.Text = "1990"
            frm.btnOK.PerformClick()

            Assert.Equal(DialogResult.OK, frm.DialogResult)
            ' In Add mode, the dialog hands back the ID of the row it saved.
            intFilmID = frm.interface_intFilmID
            Assert.Equal("TVSERIE", frm.interface_strFilmType)
        End Using
        Assert.True(intFilmID > 0)
        Assert.Equal("Twin Peaks", DoLookUp("FILM_NAAM", "TBL_111", "FILM_ID = " & intFilmID))
        Assert.Equal("1990", DoLookUp("FILM_JAAR", "TBL_111", "FILM_ID = " & intFilmID))
        Assert.Equal("TVSERIE", DoLookUp("FILMTYPE", "TBL_111", "FILM_ID = " & intFilmID))

        ' A second film of the same type and name is refused: the dialog does not close with OK,
        ' shows its message, and TBL_111 keeps one row of that name.
        Using frm As New Frm_604 With {.interface_strFilmType = "TVSERIE", .interface_FormMode = enumFormMode.Add}
            frm.Show()
            frm.txtFilmNaam.Text = "Twin Peaks"
            frm.btnOK.PerformClick()

            Assert.NotEqual(DialogResult.OK, frm.DialogResult)
            Assert.True(frm.lblMelding.Visible)
        End Using
        Assert.Equal(1, DoCount("FILM_ID", "TBL_111", "FILM_NAAM = ""Twin Peaks""", pub_DB_Server_Type))
    End Sub

    <Fact>
    Public Sub RemasteredFlagOfTheAlbumGoesToItsTracksThatDifferOnly()
        ' Album 80 has three tracks, one of them (802) already remastered; track 811 on album 81
        ' checks that other albums are left alone.
        Run("INSERT INTO TBL_503 ( TRACK_ID, ALBUM_ID, DISC_OR_SIDE, TRACKNUMMER, GEREMASTERD ) VALUES " &
            "( 801, 80, 1, 1, FALSE ), ( 802, 80, 1, 2, TRUE ), ( 803, 80, 2, 1, FALSE ), ( 811, 81, 1, 1, FALSE )")

        ' The new value True for GEREMASTERD is offered for album 80, an analog medium of two
        ' sides.
        Using frm As New Frm_214 With {.interface_intAlbumID = 80, .interface_strSelector = "GEREMASTERD", .interface_blNewValueID = True,
                                       .interface_Mediumtype = New ClassOfMediumType With {.Type = enumMediumType.Analoog, .CountOfDiscsOrSides = 2}}
            frm.Show()
            Assert.Equal(3, frm.lstvTracks.Items.Count)
            ' The third row, track 803 on side 2, is labelled B, the side letter of an analog
            ' medium.
            Assert.Equal("B", frm.lstvTracks.Items(2).Text)
            ' Only the tracks whose flag differs from the new value, 801 and 803, are checked, and
            ' the dialog reports those 2 as modified.
            Assert.Equal(2, frm.lstvTracks.CheckedItems.Count)
            frm.btnOK.PerformClick()

            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Assert.Equal(2, frm.interface_intCountOfTracksModified)
        End Using
        ' All three tracks of album 80 now carry the flag, and none of album 81 does.
        Assert.Equal(3, DoCount("TRACK_ID", "TBL_503", "ALBUM_ID = 80 AND GEREMASTERD = TRUE", pub_DB_Server_Type))
        Assert.Equal(0, DoCount("TRACK_ID", "TBL_503", "ALBUM_ID = 81 AND GEREMASTERD = TRUE", pub_DB_Server_Type))
    End Sub
End Class

Public Class InputPopupTests
    <Fact>
    Public Sub DiscAboveTheAlbumsCountOfDiscsIsRefused()
        ' No database is involved: the popup checks the typed disc number against
        ' intReturnMaxDiscsOrSides, 2 here.
        Using frm As New Frm_601 With {.strReturnItemType = "DISC", .strReturnItem = "1", .intReturnMaxDiscsOrSides = 2}
            frm.Show()
            frm.txtItem.Text = "3"
            frm.btnOK.PerformClick()

            ' Disc 3 is over the maximum, so the result stays None, a message appears and
            ' strReturnItem keeps its old value 1.
            Assert.Equal(DialogResult.None, frm.DialogResult)
            Assert.True(frm.lblMelding.Visible)
            Assert.Equal("1", frm.strReturnItem)

            frm.txtItem.Text = "2"
            frm.btnOK.PerformClick()
            ' Disc 2 is within the limit, so OK is set and the value is handed back.
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Assert.Equal("2", frm.strReturnItem)
        End Using
    End Sub
End Class
