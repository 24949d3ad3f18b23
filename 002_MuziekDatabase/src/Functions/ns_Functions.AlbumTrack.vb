Namespace MuziekDatabase.Functions

    ''' <summary>
    ''' Saving new albums (TBL_502) and tracks (TBL_503), and the album and track credits:
    ''' album credits are TBL_502.CREDIT_VERZAMELING_ID → TBL_031 (collection) → TBL_032
    ''' (credit: artist and role), track credits TBL_503.CREDITVERZAMELING_ID → TBL_033 → TBL_034.
    ''' In the forms a credit is one ClassTrackCredit per artist with its roles; each role is one
    ''' credit row. A credit list view shows the artist and the roles, its item Tag holds the
    ''' ClassTrackCredit.
    ''' </summary>
    Partial Public Module ns_Functions

#Region " Album and track "

        ''' <summary>
        ''' Adds a new album to TBL_502 and returns its ALBUM_ID (0 when the insert failed). IDs of 0
        ''' (or Nothing) are stored as NULL; the dates are the "dd-MM-yyyy" texts of the form and
        ''' the price the shown text ("€ 12,50").
        ''' </summary>
        Public Function DoSaveAlbumGegevens(ByVal _intTitelID As Integer, ByVal _intArtiestID As Integer, ByVal _intGenreID As Integer?,
                                            ByVal _blIncompleet As Boolean, ByVal _blGeremasterd As Boolean, ByVal _blInVerzameling As Boolean, ByVal _blOngemasterd As Boolean,
                                            ByVal _blCheck1 As Boolean, ByVal _blCheck2 As Boolean, ByVal _blCheck3 As Boolean, ByVal _blCheck4 As Boolean, ByVal _blCheck5 As Boolean,
                                            ByVal _intMediumTypeID As Integer?, ByVal _intMediumNummer As Integer?, ByVal _intLabelID As Integer?, ByVal _intKwaliteitID As Integer?,
                                            ByVal _intCreditVerzamelingID As Integer?, ByVal _intFilmID As Integer?, ByVal _strJaar As String,
                                            ByVal _strAanschafDatum As String, ByVal _strOntvangstDatum As String, ByVal _strAanschafPrijs As String,
                                            ByVal _intWinkelID As Integer?, ByVal _strBestelNummer As String, ByVal _intUitvoeringID As Integer?, ByVal _strLocatie As String,
                                            ByVal _intTaalID As Integer?, ByVal _strInfo As String, ByVal _intWaardering As Integer?, ByVal _intDiscogsID As Integer?,
                                            ByVal _strOpnameDatum As String, ByVal _blIsHDA As Boolean, ByVal _strHDALocatie As String) As Integer

            ' The new ID is one above the highest ALBUM_ID now in TBL_502, read just before the
            ' insert. Tracks, credits and credit collections below use the same GetMax-plus-one
            ' pattern.
            Dim intNewAlbumID As Integer = GetMax("ALBUM_ID", "TBL_502", "") + 1
            ' One timestamp feeds both DATUM_IN and DATUM_WIJZIG, so a new album starts with equal
            ' creation and change times.
            Dim dtNow As Date = funcLocalNow()
            Dim decPrice As Decimal
            Dim objPrice As Object = Nothing
            ' When the price text cannot be parsed, objPrice stays Nothing and AANSCHAFPRIJS is
            ' stored as NULL rather than 0.
            If funcLocalParsePrice(_strAanschafPrijs, decPrice) Then objPrice = decPrice

            ' The "?" placeholders are positional. The arguments of funcParameterExecute below
            ' must follow this 36-column list exactly, so a new column needs a matching argument
            ' at the same place.
            Dim strSQL As String = "INSERT INTO TBL_502 ( ALBUM_ID, TITEL_ID, ARTIEST_ID, MEDIUMTYPE_ID, MEDIUMNUMMER, MEDIUMJAAR, GENRE_ID, LABEL_ID, DATUM_IN, DATUM_WIJZIG, " &
                "AANSCHAFPRIJS, INCOMPLEET, GEREMASTERD, BESTELNUMMER, KWALITEIT_ID, IN_VERZAMELING, CREDIT_VERZAMELING_ID, INFO, ONGEMASTERD, " &
                "CHECK_1, CHECK_2, CHECK_3, CHECK_4, CHECK_5, LOCATIE, IS_HDA, HDA_LOCATIE, TAAL_ID, WINKEL_ID, FILM_ID, WAARDERING, " &
                "AANSCHAFDATUM_SYS, ONTVANGSTDATUM_SYS, DISCOGS_ID, OPNAME_DATUM_SYS, UITVOERING_ID ) " &
                "VALUES ( ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ? )"

            ' Free text is cut to the column widths (year 4, order number 50, location 100) before
            ' binding, and Nothing becomes an empty string through NZ_str. For example,
            ' _intWaardering = 0 and _intGenreID = Nothing both end up as NULL through
            ' funcLocalID.
            Dim intRows As Integer = funcParameterExecute(strSQL, "ns_Functions.DoSaveAlbumGegevens",
                intNewAlbumID, funcLocalID(_intTitelID), funcLocalID(_intArtiestID), funcLocalID(_intMediumTypeID), funcLocalID(_intMediumNummer),
                ReturnMaxLengte(NZ_str(_strJaar, ""), 4), funcLocalID(_intGenreID), funcLocalID(_intLabelID), dtNow, dtNow,
                objPrice, _blIncompleet, _blGeremasterd, ReturnMaxLengte(NZ_str(_strBestelNummer, ""), 50), funcLocalID(_intKwaliteitID), _blInVerzameling,
                funcLocalID(_intCreditVerzamelingID), NZ_str(_strInfo, ""), _blOngemasterd,
                _blCheck1, _blCheck2, _blCheck3, _blCheck4, _blCheck5, ReturnMaxLengte(NZ_str(_strLocatie, ""), 100), _blIsHDA,
                funcReturnNullableString(_strHDALocatie), funcLocalID(_intTaalID), funcLocalID(_intWinkelID), funcLocalID(_intFilmID), funcLocalID(_intWaardering),
                funcLocalDateValue(_strAanschafDatum), funcLocalDateValue(_strOntvangstDatum), funcLocalID(_intDiscogsID), funcLocalDateValue(_strOpnameDatum),
                funcLocalID(_intUitvoeringID))

            ' When no row was inserted, the caller gets 0 instead of the new ID.
            If intRows < 1 Then Return 0
            Return intNewAlbumID
        End Function

        ''' <summary>
        ''' Adds a new track to TBL_503 and returns its TRACK_ID (0 when the insert failed). IDs of 0
        ''' (or Nothing) are stored as NULL, the track time is in seconds and an empty disc or side
        ''' number becomes 1. _blNotUsed1 and _blNotUsed2 are always False at the callers and have
        ''' no column.
        ''' </summary>
        Public Function DoSaveTrackGegevens(ByVal _intArtiestID As Integer, ByVal _intTitelID As Integer, ByVal _intAlbumID As Integer?, ByVal _intMediumTypeID As Integer?,
                                            ByVal _intMediumNummer As Integer?, ByVal _intTrackNummer As Integer?, ByVal _strTrackJaar As String, ByVal _intComponistID As Integer?,
                                            ByVal _intGenreID As Integer?, ByVal _intTrackTijd As Integer?, ByVal _strTrackInfo As String, ByVal _intUitvoeringID As Integer?,
                                            ByVal _intDiscOrSide As Integer?, ByVal _blGeremasterd As Boolean, ByVal _blNummer1 As Boolean, ByVal _blCover As Boolean,
                                            ByVal _intCoverArtiestID As Integer?, ByVal _intCoverTitelID As Integer?, ByVal _strCoverJaar As String,
                                            ByVal _blEigenSchijf As Boolean, ByVal _strEigenSchijfDatum As String, ByVal _blInVerzameling As Boolean,
                                            ByVal _intKwaliteitID As Integer?, ByVal _intCreditVerzamelingID As Integer?, ByVal _strTrefwoord As String,
                                            ByVal _blSingleVersie As Boolean, ByVal _blOrigineleUitvoering As Boolean, ByVal _blOngemasterd As Boolean, ByVal _blNotUsed1 As Boolean,
                                            ByVal _strIntro As String, ByVal _strEinde As String,
                                            ByVal _blCheck1 As Boolean, ByVal _blCheck2 As Boolean, ByVal _blCheck3 As Boolean, ByVal _blCheck4 As Boolean, ByVal _blCheck5 As Boolean,
                                            ByVal _blNotUsed2 As Boolean, ByVal _blIsHDA As Boolean, ByVal _strHDALocatie As String, ByVal _strHDABestandsNaam As String,
                                            ByVal _intTaalID As Integer?, ByVal _intSoundID As Integer?, ByVal _intFilmID As Integer?, ByVal _intWaardering As Integer?,
                                            ByVal _intMuziekUitgeverID As Integer?, ByVal _strMood As String) As Integer

            ' One above the highest TRACK_ID now in TBL_503.
            Dim intNewTrackID As Integer = GetMax("TRACK_ID", "TBL_503", "") + 1
            Dim dtNow As Date = funcLocalNow()
            Dim intDiscOrSide As Integer = 1
            ' Worked values: Nothing, 0 or -1 give disc/side 1, and 2 gives 2.
            If _intDiscOrSide.HasValue AndAlso _intDiscOrSide.Value > 0 Then intDiscOrSide = _intDiscOrSide.Value
            Dim objTrackTijd As Object = Nothing
            ' Unlike the IDs, a track time of 0 seconds is stored as 0; only Nothing gives NULL.
            If _intTrackTijd.HasValue Then objTrackTijd = _intTrackTijd.Value
            Dim objHDALocatie As Object = Nothing
            Dim objHDABestandsNaam As Object = Nothing
            ' Location and file name are stored only as a pair: if either is empty, both columns
            ' get NULL.
            If Not String.IsNullOrEmpty(_strHDALocatie) AndAlso Not String.IsNullOrEmpty(_strHDABestandsNaam) Then
                objHDALocatie = _strHDALocatie
                ' Normalize without arguments converts the file name to Unicode form C, so
                ' composed and decomposed accented characters are stored the same way.
                objHDABestandsNaam = _strHDABestandsNaam.Normalize
            End If

            Dim strSQL As String = "INSERT INTO TBL_503 ( TRACK_ID, TITEL_ID, ARTIEST_ID, ALBUM_ID, MEDIUMTYPE_ID, MEDIUMNUMMER, TRACKNUMMER, TRACKJAAR, COMPONIST_ID, GENRE_ID, " &
                "TRACKTIJD, DATUM_IN, DATUM_WIJZIG, TRACKINFO, GEREMASTERD, NUMMER1, COVER, COVERARTIEST_ID, COVERTITEL_ID, COVERJAAR, REMSCHIJF, REMSCHIJFDATUM, " &
                "INVERZAMELING, KWALITEIT_ID, CREDITVERZAMELING_ID, TREFWOORD, SINGLEVERSIE, ORIGINELE_UITVOERING, ONGEMASTERD, INTRO, EINDE, " &
                "CHECK_1, CHECK_2, CHECK_3, CHECK_4, CHECK_5, IS_HDA, HDA_BESTAND_LOCATIE, HDA_BESTAND_NAAM, TAAL_ID, SOUND_ID, FILM_ID, WAARDERING, " &
                "REMSCHIJFDATUM_SYS, MUZIEKUITGEVER_ID, MOOD, UITVOERING_ID, DISC_OR_SIDE ) " &
                "VALUES ( ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ? )"

            ' Bound in the order of the 48-column list above. The eigen-schijf date goes in twice:
            ' as text cut to 10 characters in REMSCHIJFDATUM, and as a parsed date (or NULL) in
            ' REMSCHIJFDATUM_SYS. A track number of 0 becomes NULL like the IDs, while
            ' DISC_OR_SIDE always gets a number.
            Dim intRows As Integer = funcParameterExecute(strSQL, "ns_Functions.DoSaveTrackGegevens",
                intNewTrackID, funcLocalID(_intTitelID), funcLocalID(_intArtiestID), funcLocalID(_intAlbumID), funcLocalID(_intMediumTypeID), funcLocalID(_intMediumNummer),
                funcLocalID(_intTrackNummer), ReturnMaxLengte(NZ_str(_strTrackJaar, ""), 4), funcLocalID(_intComponistID), funcLocalID(_intGenreID),
                objTrackTijd, dtNow, dtNow, NZ_str(_strTrackInfo, ""), _blGeremasterd, _blNummer1, _blCover, funcLocalID(_intCoverArtiestID), funcLocalID(_intCoverTitelID),
                ReturnMaxLengte(NZ_str(_strCoverJaar, ""), 4), _blEigenSchijf, ReturnMaxLengte(NZ_str(_strEigenSchijfDatum, ""), 10),
                _blInVerzameling, funcLocalID(_intKwaliteitID), funcLocalID(_intCreditVerzamelingID), ReturnMaxLengte(NZ_str(_strTrefwoord, ""), 100),
                _blSingleVersie, _blOrigineleUitvoering, _blOngemasterd, ReturnMaxLengte(NZ_str(_strIntro, ""), 30), ReturnMaxLengte(NZ_str(_strEinde, ""), 30),
                _blCheck1, _blCheck2, _blCheck3, _blCheck4, _blCheck5, _blIsHDA, objHDALocatie, objHDABestandsNaam,
                funcLocalID(_intTaalID), funcLocalID(_intSoundID), funcLocalID(_intFilmID), funcLocalID(_intWaardering),
                funcLocalDateValue(_strEigenSchijfDatum), funcLocalID(_intMuziekUitgeverID), funcReturnNullableString(ReturnMaxLengte(NZ_str(_strMood, ""), 25)),
                funcLocalID(_intUitvoeringID), intDiscOrSide)

            ' A failed insert is reported as 0 instead of the new ID.
            If intRows < 1 Then Return 0
            Return intNewTrackID
        End Function

#End Region

#Region " Credits: database "

        ''' <summary>
        ''' Reads the credits of a credit collection ("ALBUM": TBL_031/TBL_032, "TRACK":
        ''' TBL_033/TBL_034) into lstCredits (one entry per artist) and shows them in lvCredits.
        ''' </summary>
        Public Sub subGetAlbumOrTrackCredits(ByVal intCreditVerzamelingID As Integer, ByVal lvCredits As ListView, ByRef lstCredits As List(Of ClassTrackCredit), ByVal strKind As String)
            ' The list is ByRef, so a caller that passes Nothing gets a new list back. Existing
            ' entries are always cleared, so an ID of 0 leaves an empty list and an empty list
            ' view.
            If lstCredits Is Nothing Then lstCredits = New List(Of ClassTrackCredit)
            lstCredits.Clear()

            If intCreditVerzamelingID <> 0 Then
                ' Any kind other than "TRACK" reads the album tables.
                Dim strCollection As String = If(strKind = "TRACK", "TBL_033", "TBL_031")
                Dim strCredit As String = If(strKind = "TRACK", "TBL_034", "TBL_032")
                ' The INNER JOIN with TBL_101 leaves out credits whose artist is not in TBL_101.
                ' The LEFT JOIN keeps credits without a matching role, which then get an empty
                ' role text. The sort by artist and role gives the list view its order.
                Dim strSQL As String = "SELECT " & strCredit & ".CREDIT_ID, " & strCredit & ".ARTIEST_ID, " & strCredit & ".ROL_ID, TBL_101.ARTIEST, TBL_026.ROL " &
                    "FROM ((" & strCollection & " INNER JOIN " & strCredit & " ON " & strCollection & ".CREDIT_ID = " & strCredit & ".CREDIT_ID) " &
                    "INNER JOIN TBL_101 ON " & strCredit & ".ARTIEST_ID = TBL_101.ARTIEST_ID) " &
                    "LEFT JOIN TBL_026 ON " & strCredit & ".ROL_ID = TBL_026.ROL_ID " &
                    "WHERE " & strCollection & ".CREDIT_VERZAMELING_ID = ? ORDER BY TBL_101.ARTIEST, TBL_026.ROL"
                Dim dtCredits As DataTable = funcParameterSelect(strSQL, "ns_Functions.subGetAlbumOrTrackCredits", intCreditVerzamelingID)
                If dtCredits IsNot Nothing Then
                    For Each drRow As DataRow In dtCredits.Rows
                        Dim intArtistID As Integer = NZ_int(drRow("ARTIEST_ID"), 0)
                        ' Rows are grouped per artist: two rows for the same ARTIEST_ID, such as
                        ' guitar and vocals, give one ClassTrackCredit with two role items.
                        Dim objCredit As ClassTrackCredit = lstCredits.Find(Function(x) x.ArtistID = intArtistID)
                        If objCredit Is Nothing Then
                            objCredit = New ClassTrackCredit
                            objCredit.ArtistID = intArtistID
                            objCredit.Artist = NZ_str(drRow("ARTIEST"), "")
                            objCredit.DatabaseAction = enumDatabaseAction.NotModified
                            ' Loaded entries are marked initial and NotModified, so only later
                            ' edits lead to database actions on save.
                            objCredit.IsInitialitem = True
                            objCredit.AddAlbumCreditToAlbumTracks = False
                            lstCredits.Add(objCredit)
                        End If
                        Dim objRole As New classTrackCreditRoleItem
                        ' Each role keeps its own CREDIT_ID, the key the save uses to delete that
                        ' role's rows.
                        objRole.CreditID = NZ_int(drRow("CREDIT_ID"), 0)
                        objRole.RoleID = NZ_int(drRow("ROL_ID"), 0)
                        objRole.Role = NZ_str(drRow("ROL"), "")
                        objRole.DatabaseAction = enumDatabaseAction.NotModified
                        objRole.IsInitialitem = True
                        objCredit.ListOfRollen.Add(objRole)
                    Next
                End If
            End If

            ' This runs even when nothing was read, so the old list view content is always
            ' replaced.
            subLocalFillCreditListview(lvCredits, lstCredits)
        End Sub

        ''' <summary>
        ''' Writes the changes in lstCredits for album ("ALBUM") or track ("TRACK") intID: deleted
        ''' roles and credits are removed, new ones added. A collection is made when the first
        ''' credit comes and the album/track row then points at it; when the last credit goes the
        ''' row points at nothing (NULL). intCreditVerzamelingID follows. Afterwards the list holds
        ''' only what is in the database, all marked NotModified.
        ''' </summary>
        Public Sub subSaveAlbumOrTrackCredits(ByVal intID As Integer, ByRef intCreditVerzamelingID As Integer, ByVal lstCredits As List(Of ClassTrackCredit), ByVal strKind As String)
            ' Without a list or an owner row ID there is nothing to save, and the collection ID is
            ' left as it is.
            If lstCredits Is Nothing OrElse intID = 0 Then Exit Sub

            Dim blTrack As Boolean = (strKind = "TRACK")
            Dim strCollection As String = If(blTrack, "TBL_033", "TBL_031")
            Dim strCredit As String = If(blTrack, "TBL_034", "TBL_032")
            ' The owner row is the album or track whose field points at the collection; the field
            ' name differs between TBL_502 and TBL_503.
            Dim strOwnerTable As String = If(blTrack, "TBL_503", "TBL_502")
            Dim strOwnerField As String = If(blTrack, "CREDITVERZAMELING_ID", "CREDIT_VERZAMELING_ID")
            Dim strOwnerID As String = If(blTrack, "TRACK_ID", "ALBUM_ID")

            ' 1. Deleted roles and credits.
            For Each objCredit As ClassTrackCredit In lstCredits
                For Each objRole As classTrackCreditRoleItem In objCredit.ListOfRollen
                    ' A role's rows are deleted when either the role or its whole credit is marked
                    ' deleted, but only if the role was stored (CreditID not 0).
                    If (objCredit.DatabaseAction = enumDatabaseAction.Deleted OrElse objRole.DatabaseAction = enumDatabaseAction.Deleted) AndAlso objRole.CreditID <> 0 Then
                        funcLocalDeleteCredit(strCollection, strCredit, objRole.CreditID)
                        ' Resetting CreditID lets step 4 drop the role from the list.
                        objRole.CreditID = 0
                    End If
                Next
            Next

            ' 2. New roles and credits.
            For Each objCredit As ClassTrackCredit In lstCredits
                If objCredit.DatabaseAction = enumDatabaseAction.Deleted Then Continue For
                For Each objRole As classTrackCreditRoleItem In objCredit.ListOfRollen
                    ' A CreditID other than 0 means the role is already stored, so revived roles
                    ' that were never deleted are not inserted a second time.
                    If objRole.DatabaseAction = enumDatabaseAction.Deleted OrElse objRole.CreditID <> 0 Then Continue For
                    If intCreditVerzamelingID = 0 Then
                        ' The first new role for an owner without a collection creates the
                        ' collection and points the owner row at it; later roles in this loop
                        ' reuse that ID through the ByRef argument.
                        intCreditVerzamelingID = funcLocalNewCreditCollection(strCollection, strOwnerTable, strOwnerField, strOwnerID, intID)
                        ' If the owner row cannot be updated, the sub returns before steps 3 and
                        ' 4, so the list keeps its marks.
                        If intCreditVerzamelingID = 0 Then Exit Sub
                    End If
                    ' A failed insert gives CreditID 0, which makes step 4 drop the role from the
                    ' list.
                    objRole.CreditID = funcLocalAddCredit(strCollection, strCredit, intCreditVerzamelingID, objCredit.ArtistID, objRole.RoleID)
                Next
            Next

            ' 3. A collection without credits is let go.
            If intCreditVerzamelingID <> 0 Then
                ' A collection has no row of its own and exists only through its link rows, so a
                ' count of 0 means every credit in it was removed.
                Dim dtCount As DataTable = funcParameterSelect("SELECT COUNT(*) AS AANTAL FROM " & strCollection & " WHERE " & strCollection & ".CREDIT_VERZAMELING_ID = ?", "ns_Functions.subSaveAlbumOrTrackCredits", intCreditVerzamelingID)
                If dtCount IsNot Nothing AndAlso dtCount.Rows.Count > 0 AndAlso NZ_int(dtCount.Rows(0)("AANTAL"), 0) = 0 Then
                    ' Worked example: the last credit of album 12, in collection 40, was deleted
                    ' in step 1. The count is 0, so album 12 gets NULL and intCreditVerzamelingID
                    ' becomes 0.
                    funcParameterExecute("UPDATE " & strOwnerTable & " SET " & strOwnerTable & "." & strOwnerField & " = NULL WHERE " & strOwnerTable & "." & strOwnerID & " = ?", "ns_Functions.subSaveAlbumOrTrackCredits", intID)
                    intCreditVerzamelingID = 0
                End If
            End If

            ' 4. The list now mirrors the database.
            lstCredits.RemoveAll(Function(x) x.DatabaseAction = enumDatabaseAction.Deleted)
            For Each objCredit As ClassTrackCredit In lstCredits
                ' Roles that are marked deleted or have no CREDIT_ID (deleted in step 1 or failed
                ' in step 2) are not in the database, so they leave the list.
                objCredit.ListOfRollen.RemoveAll(Function(x) x.DatabaseAction = enumDatabaseAction.Deleted OrElse x.CreditID = 0)
                objCredit.DatabaseAction = enumDatabaseAction.NotModified
                For Each objRole As classTrackCreditRoleItem In objCredit.ListOfRollen
                    objRole.DatabaseAction = enumDatabaseAction.NotModified
                Next
            Next
            ' A credit left with no roles, for instance because every insert failed, leaves the
            ' list too.
            lstCredits.RemoveAll(Function(x) x.ListOfRollen.Count = 0)
        End Sub

        ''' <summary>
        ''' Gives every track of the album the album credits marked "also for the tracks"
        ''' (AddAlbumCreditToAlbumTracks): each artist/role pair a track does not have yet is added
        ''' to its track credits. The mark is cleared afterwards.
        ''' </summary>
        Public Sub subCopyAlbumCreditToAlbumTracks(ByVal lstCredits As List(Of ClassTrackCredit), ByVal intAlbumID As Integer)
            ' Nothing is copied without a list or a saved album ID.
            If lstCredits Is Nothing OrElse intAlbumID = 0 Then Exit Sub
            ' Deleted credits are never copied, even when they still carry the mark.
            Dim lstToCopy As List(Of ClassTrackCredit) = lstCredits.FindAll(Function(x) x.AddAlbumCreditToAlbumTracks AndAlso x.DatabaseAction <> enumDatabaseAction.Deleted)
            If lstToCopy.Count = 0 Then Exit Sub

            ' Tracks are found through their ALBUM_ID, so only tracks already saved with this
            ' album receive the credits.
            Dim dtTracks As DataTable = funcParameterSelect("SELECT TBL_503.TRACK_ID, TBL_503.CREDITVERZAMELING_ID FROM TBL_503 WHERE TBL_503.ALBUM_ID = ?", "ns_Functions.subCopyAlbumCreditToAlbumTracks", intAlbumID)
            If dtTracks Is Nothing Then Exit Sub

            For Each drTrack As DataRow In dtTracks.Rows
                Dim intTrackID As Integer = NZ_int(drTrack("TRACK_ID"), 0)
                ' 0 (NULL in the database) means the track has no credit collection yet.
                Dim intCollectionID As Integer = NZ_int(drTrack("CREDITVERZAMELING_ID"), 0)
                For Each objCredit As ClassTrackCredit In lstToCopy
                    For Each objRole As classTrackCreditRoleItem In objCredit.ListOfRollen
                        If objRole.DatabaseAction = enumDatabaseAction.Deleted Then Continue For
                        If intCollectionID <> 0 Then
                            Dim dtExisting As DataTable = funcParameterSelect("SELECT COUNT(*) AS AANTAL FROM TBL_033 INNER JOIN TBL_034 ON TBL_033.CREDIT_ID = TBL_034.CREDIT_ID " &
                                "WHERE TBL_033.CREDIT_VERZAMELING_ID = ? AND TBL_034.ARTIEST_ID = ? AND TBL_034.ROL_ID = ?", "ns_Functions.subCopyAlbumCreditToAlbumTracks", intCollectionID, objCredit.ArtistID, objRole.RoleID)
                            ' The pair is skipped when the track already has it, and also when the
                            ' count query fails.
                            If dtExisting Is Nothing OrElse dtExisting.Rows.Count = 0 OrElse NZ_int(dtExisting.Rows(0)("AANTAL"), 0) > 0 Then Continue For
                        Else
                            ' The new collection ID stays in intCollectionID, so further roles for
                            ' this track go into the same collection. If creating it fails, the
                            ' next role tries again.
                            intCollectionID = funcLocalNewCreditCollection("TBL_033", "TBL_503", "CREDITVERZAMELING_ID", "TRACK_ID", intTrackID)
                            If intCollectionID = 0 Then Continue For
                        End If
                        ' Worked example: an album credit for artist 7 with roles 3 and 5, and a
                        ' track that already has artist 7 with role 3. Only role 5 is added to
                        ' that track.
                        funcLocalAddCredit("TBL_033", "TBL_034", intCollectionID, objCredit.ArtistID, objRole.RoleID)
                    Next
                Next
            Next

            ' Clearing the mark makes a later run skip these credits. It is cleared even when some
            ' inserts failed.
            For Each objCredit As ClassTrackCredit In lstToCopy
                objCredit.AddAlbumCreditToAlbumTracks = False
            Next
        End Sub

        ''' <summary>
        ''' A new credit collection ID (one above the highest in use) that the album/track row is
        ''' pointed at; 0 when that fails.
        ''' </summary>
        Private Function funcLocalNewCreditCollection(ByVal strCollection As String, ByVal strOwnerTable As String, ByVal strOwnerField As String, ByVal strOwnerID As String, ByVal intID As Integer) As Integer
            ' Taking the maximum of both tables keeps the new ID from matching one that a link row
            ' or an owner row already uses. Example: highest link ID 40 and highest owner field 42
            ' give 43.
            Dim intNewID As Integer = Math.Max(GetMax("CREDIT_VERZAMELING_ID", strCollection, ""), GetMax(strOwnerField, strOwnerTable, "")) + 1
            ' The owner row points at the ID before any link row exists. If no row is updated, as
            ' with a missing owner, the result is 0 and no collection is made.
            If funcParameterExecute("UPDATE " & strOwnerTable & " SET " & strOwnerTable & "." & strOwnerField & " = ? WHERE " & strOwnerTable & "." & strOwnerID & " = ?", "ns_Functions.funcLocalNewCreditCollection", intNewID, intID) < 1 Then
                Return 0
            End If
            Return intNewID
        End Function

        ''' <summary>
        ''' Adds one credit (artist and role) to a collection; returns the new CREDIT_ID, 0 on
        ''' failure.
        ''' </summary>
        Private Function funcLocalAddCredit(ByVal strCollection As String, ByVal strCredit As String, ByVal intCollectionID As Integer, ByVal intArtistID As Integer, ByVal intRoleID As Integer) As Integer
            ' One above the highest CREDIT_ID in the credit table; a role ID of 0 is stored as
            ' NULL.
            Dim intNewCreditID As Integer = GetMax("CREDIT_ID", strCredit, "") + 1
            If funcParameterExecute("INSERT INTO " & strCredit & " ( CREDIT_ID, ARTIEST_ID, ROL_ID ) VALUES ( ?, ?, ? )", "ns_Functions.funcLocalAddCredit", intNewCreditID, intArtistID, funcLocalID(intRoleID)) < 1 Then
                Return 0
            End If
            If funcParameterExecute("INSERT INTO " & strCollection & " ( CREDIT_VERZAMELING_ID, CREDIT_ID ) VALUES ( ?, ? )", "ns_Functions.funcLocalAddCredit", intCollectionID, intNewCreditID) < 1 Then
                ' When linking fails, the credit row just inserted is removed again, so no credit
                ' row is left outside a collection.
                funcParameterExecute("DELETE FROM " & strCredit & " WHERE " & strCredit & ".CREDIT_ID = ?", "ns_Functions.funcLocalAddCredit", intNewCreditID)
                Return 0
            End If
            Return intNewCreditID
        End Function

        Private Sub funcLocalDeleteCredit(ByVal strCollection As String, ByVal strCredit As String, ByVal intCreditID As Integer)
            ' The link row goes first, so no collection row refers to a credit that is already
            ' gone.
            funcParameterExecute("DELETE FROM " & strCollection & " WHERE " & strCollection & ".CREDIT_ID = ?", "ns_Functions.funcLocalDeleteCredit", intCreditID)
            funcParameterExecute("DELETE FROM " & strCredit & " WHERE " & strCredit & ".CREDIT_ID = ?", "ns_Functions.funcLocalDeleteCredit", intCreditID)
        End Sub

#End Region

#Region " Credits: list views "

        ''' <summary>
        ''' Asks for an artist and its roles and adds them to lstCredits and lvCredits. An artist
        ''' that is in the list already gets the new roles. With blAlbumCredit the user can also
        ''' mark the credit for the tracks of the album.
        ''' </summary>
        Public Sub subCreditAddToListview(ByVal lvCredits As ListView, ByRef lstCredits As List(Of ClassTrackCredit), ByVal frmCaller As Form, ByVal strKind As String, ByVal blAlbumCredit As Boolean)
            ' ByRef, so a Nothing list is replaced by a new one that the caller receives.
            If lstCredits Is Nothing Then lstCredits = New List(Of ClassTrackCredit)

            Dim strArtist As String = ""
            Dim lstRoleIDs As New List(Of Integer)
            Dim blForTracks As Boolean = False
            ' Cancelling or invalid input in the dialog leaves the list and the list view
            ' unchanged.
            If Not funcLocalCreditDialog(frmCaller, strKind, blAlbumCredit, True, strArtist, lstRoleIDs, blForTracks) Then Exit Sub

            ' The typed name must match an existing artist; an ARTIEST_ID of 0 means no match was
            ' found.
            Dim objArtist As classTextboxSuggestionListArtist = GetArtistID(strArtist, pub_DB_Server_Type)
            If objArtist.ARTIEST_ID = 0 Then
                CustomMessagebox(funcLocalFormTitle(frmCaller), frmCaller, "De artiest """ & strArtist & """ bestaat niet in de database. Voeg de artiest eerst toe.", enumButtonType.TypeOK, enumIconType.TypeWarning)
                Exit Sub
            End If

            ' An artist already in the list gets the new roles on its existing entry instead of a
            ' second entry.
            Dim objCredit As ClassTrackCredit = lstCredits.Find(Function(x) x.ArtistID = objArtist.ARTIEST_ID)
            If objCredit Is Nothing Then
                objCredit = New ClassTrackCredit
                objCredit.ArtistID = objArtist.ARTIEST_ID
                objCredit.Artist = objArtist.ARTIEST
                objCredit.IsInitialitem = False
                objCredit.DatabaseAction = enumDatabaseAction.Created
                lstCredits.Add(objCredit)
            ElseIf objCredit.DatabaseAction = enumDatabaseAction.Deleted Then
                ' A credit deleted earlier in this editing session is brought back. Its roles stay
                ' deleted except those chosen again; see subLocalApplyRoles.
                objCredit.DatabaseAction = enumDatabaseAction.Updated
            End If
            ' Or keeps an earlier "also for the tracks" mark when the box was left unticked this
            ' time.
            objCredit.AddAlbumCreditToAlbumTracks = objCredit.AddAlbumCreditToAlbumTracks Or blForTracks

            ' False: roles not chosen now are kept.
            subLocalApplyRoles(objCredit, lstRoleIDs, False)
            subLocalFillCreditListview(lvCredits, lstCredits)
        End Sub

        ''' <summary>
        ''' Lets the user change the roles of the selected credit. Roles taken away are marked
        ''' deleted (new ones are dropped); a credit without roles is deleted.
        ''' </summary>
        Public Sub subCreditEditListview(ByVal lvCredits As ListView, ByRef lstCredits As List(Of ClassTrackCredit), ByVal frmCaller As Form, ByVal strKind As String, ByVal blAlbumCredit As Boolean)
            ' Editing works only when exactly one row is selected.
            If lvCredits Is Nothing OrElse lvCredits.SelectedItems.Count <> 1 Then Exit Sub
            ' The row's Tag is the ClassTrackCredit that subLocalFillCreditListview put there.
            Dim objCredit As ClassTrackCredit = TryCast(lvCredits.SelectedItems(0).Tag, ClassTrackCredit)
            If objCredit Is Nothing Then Exit Sub
            If lstCredits Is Nothing Then lstCredits = New List(Of ClassTrackCredit)

            Dim strArtist As String = objCredit.Artist
            ' The dialog starts with the roles that are not marked deleted.
            Dim lstRoleIDs As List(Of Integer) = objCredit.ListOfRollen.FindAll(Function(x) x.DatabaseAction <> enumDatabaseAction.Deleted).ConvertAll(Function(x) x.RoleID)
            Dim blForTracks As Boolean = objCredit.AddAlbumCreditToAlbumTracks
            ' In edit mode the dialog also returns True with no role ticked, which ends below as
            ' deleting the credit.
            If Not funcLocalCreditDialog(frmCaller, strKind, blAlbumCredit, False, strArtist, lstRoleIDs, blForTracks) Then Exit Sub

            objCredit.AddAlbumCreditToAlbumTracks = blForTracks
            ' True: roles that are no longer ticked are taken away.
            subLocalApplyRoles(objCredit, lstRoleIDs, True)

            If objCredit.ListOfRollen.FindAll(Function(x) x.DatabaseAction <> enumDatabaseAction.Deleted).Count = 0 Then
                ' A credit that was never saved simply leaves the list. A saved one stays, marked
                ' deleted, so the next save removes its rows.
                If objCredit.DatabaseAction = enumDatabaseAction.Created Then
                    lstCredits.Remove(objCredit)
                Else
                    objCredit.DatabaseAction = enumDatabaseAction.Deleted
                End If
            End If

            subLocalFillCreditListview(lvCredits, lstCredits)
        End Sub

        ''' <summary>
        ''' Removes the selected credits: a credit that is not saved yet leaves the list, a saved
        ''' one is marked deleted (with its roles) and goes on the next save.
        ''' </summary>
        Public Sub subDeleteTrackCreditFromListview(ByVal lvCredits As ListView, ByVal lstCredits As List(Of ClassTrackCredit))
            If lvCredits Is Nothing OrElse lvCredits.SelectedItems.Count = 0 Then Exit Sub
            ' The list view is refilled only after the loop, so the selection does not change
            ' while it is enumerated.
            For Each lviItem As ListViewItem In lvCredits.SelectedItems
                Dim objCredit As ClassTrackCredit = TryCast(lviItem.Tag, ClassTrackCredit)
                ' Without a list nothing is removed, but the list view is still refilled.
                If objCredit Is Nothing OrElse lstCredits Is Nothing Then Continue For
                If objCredit.DatabaseAction = enumDatabaseAction.Created Then
                    lstCredits.Remove(objCredit)
                Else
                    ' Marking the roles too makes step 1 of the save delete each stored role row.
                    objCredit.DatabaseAction = enumDatabaseAction.Deleted
                    For Each objRole As classTrackCreditRoleItem In objCredit.ListOfRollen
                        objRole.DatabaseAction = enumDatabaseAction.Deleted
                    Next
                End If
            Next
            subLocalFillCreditListview(lvCredits, lstCredits)
        End Sub

        ''' <summary>
        ''' Makes the roles of a credit equal to lstRoleIDs: missing roles are added (or revived),
        ''' with blRemoveOthers the other roles are taken away.
        ''' </summary>
        Private Sub subLocalApplyRoles(ByVal objCredit As ClassTrackCredit, ByVal lstRoleIDs As List(Of Integer), ByVal blRemoveOthers As Boolean)
            Dim blChanged As Boolean = False
            ' All roles are read here to look up the names of newly added roles; if the query
            ' fails, new roles get an empty name.
            Dim dtRoles As DataTable = funcParameterSelect("SELECT TBL_026.ROL_ID, TBL_026.ROL FROM TBL_026", "ns_Functions.subLocalApplyRoles")

            For Each intRoleID As Integer In lstRoleIDs
                ' Local copy captured by the lambda passed to Find.
                Dim intFindID As Integer = intRoleID
                ' A role already on the credit, even one marked deleted, is reused rather than
                ' added twice.
                Dim objRole As classTrackCreditRoleItem = objCredit.ListOfRollen.Find(Function(x) x.RoleID = intFindID)
                If objRole Is Nothing Then
                    objRole = New classTrackCreditRoleItem
                    objRole.RoleID = intRoleID
                    objRole.CreditID = 0
                    objRole.IsInitialitem = False
                    objRole.DatabaseAction = enumDatabaseAction.Created
                    objRole.Role = ""
                    If dtRoles IsNot Nothing Then
                        For Each drRole As DataRow In dtRoles.Rows
                            If NZ_int(drRole("ROL_ID"), 0) = intRoleID Then objRole.Role = NZ_str(drRole("ROL"), "")
                        Next
                    End If
                    objCredit.ListOfRollen.Add(objRole)
                    blChanged = True
                ElseIf objRole.DatabaseAction = enumDatabaseAction.Deleted Then
                    ' A revived role that has a CREDIT_ID is still in the database and needs no
                    ' action. One without a CREDIT_ID was never saved and becomes Created again.
                    objRole.DatabaseAction = If(objRole.CreditID = 0, enumDatabaseAction.Created, enumDatabaseAction.NotModified)
                    blChanged = True
                End If
            Next

            If blRemoveOthers Then
                ' ToArray lets roles be removed from ListOfRollen inside this loop.
                For Each objRole As classTrackCreditRoleItem In objCredit.ListOfRollen.ToArray
                    If Not lstRoleIDs.Contains(objRole.RoleID) AndAlso objRole.DatabaseAction <> enumDatabaseAction.Deleted Then
                        ' An unsaved role just leaves the list; a saved one is marked deleted so
                        ' the save removes its rows.
                        If objRole.CreditID = 0 Then
                            objCredit.ListOfRollen.Remove(objRole)
                        Else
                            objRole.DatabaseAction = enumDatabaseAction.Deleted
                        End If
                        blChanged = True
                    End If
                Next
            End If

            ' A new credit stays Created; any other credit whose roles changed becomes Updated.
            If blChanged AndAlso objCredit.DatabaseAction <> enumDatabaseAction.Created Then objCredit.DatabaseAction = enumDatabaseAction.Updated
        End Sub

        ''' <summary>
        ''' Shows the credits that are not deleted: artist in the first column, roles (comma
        ''' separated) in the second, rows in alternating colours.
        ''' </summary>
        Private Sub subLocalFillCreditListview(ByVal lvCredits As ListView, ByVal lstCredits As List(Of ClassTrackCredit))
            If lvCredits Is Nothing Then Exit Sub
            ' Columns are added only when the list view has none, so existing columns are kept.
            If lvCredits.Columns.Count = 0 Then
                lvCredits.Columns.Add("Artiest")
                lvCredits.Columns.Add("Rol(len)")
            End If
            ' BeginUpdate and EndUpdate stop the list view from redrawing for each row added.
            lvCredits.BeginUpdate()
            lvCredits.Items.Clear()
            If lstCredits IsNot Nothing Then
                For Each objCredit As ClassTrackCredit In lstCredits.FindAll(Function(x) x.DatabaseAction <> enumDatabaseAction.Deleted)
                    Dim lviCredit As New ListViewItem(objCredit.Artist)
                    lviCredit.Tag = objCredit
                    ' Worked example: the roles guitar (kept) and vocals (marked deleted) show as
                    ' "guitar".
                    Dim lstRoles As List(Of String) = objCredit.ListOfRollen.FindAll(Function(x) x.DatabaseAction <> enumDatabaseAction.Deleted).ConvertAll(Function(x) x.Role)
                    lviCredit.SubItems.Add(String.Join(", ", lstRoles))
                    lvCredits.Items.Add(lviCredit)
                Next
            End If
            lvCredits.EndUpdate()
            ' Called after filling, so the colouring applies to the rows just added.
            InitializeBackGroundColorForListview(lvCredits)
        End Sub

        ''' <summary>
        ''' The credit dialog: an artist (typed with suggestions from TBL_101, fixed when editing),
        ''' the roles of TBL_026 to tick and, for album credits, "also for the tracks of this
        ''' album". True on OK with an artist and at least one role.
        ''' </summary>
        Private Function funcLocalCreditDialog(ByVal frmCaller As Form, ByVal strKind As String, ByVal blAlbumCredit As Boolean, ByVal blNewCredit As Boolean,
                                               ByRef strArtist As String, ByRef lstRoleIDs As List(Of Integer), ByRef blForTracks As Boolean) As Boolean
            ' If the roles cannot be read, no dialog is shown and the result is False.
            Dim dtRoles As DataTable = funcParameterSelect("SELECT TBL_026.ROL_ID, TBL_026.ROL FROM TBL_026 ORDER BY TBL_026.ROL", "ns_Functions.funcLocalCreditDialog")
            If dtRoles Is Nothing Then Return False

            ' Using disposes the dialog once its controls have been read, also when one of the
            ' Returns inside is taken.
            Using frmDialog As New Form
                frmDialog.Text = If(strKind = "TRACK", "Trackcredit", "Albumcredit") & If(blNewCredit, " toevoegen", " wijzigen")
                frmDialog.FormBorderStyle = FormBorderStyle.FixedDialog
                frmDialog.MinimizeBox = False
                frmDialog.MaximizeBox = False
                frmDialog.ShowInTaskbar = False
                ' The 25 extra pixels for album credits make room for the tracks check box.
                frmDialog.ClientSize = New Size(320, If(blAlbumCredit, 360, 335))

                Dim lblArtist As New Label With {.Text = "Artiest", .Location = New Point(10, 12), .AutoSize = True}
                Dim cbArtist As New ComboBox With {.Location = New Point(10, 30), .Width = 300, .Text = strArtist}
                ' For a new credit the artist is free text with suggestions from all artist names;
                ' the caller checks the name against the database.
                If blNewCredit Then
                    cbArtist.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                    cbArtist.AutoCompleteSource = AutoCompleteSource.ListItems
                    Dim dtArtists As DataTable = funcParameterSelect("SELECT TBL_101.ARTIEST FROM TBL_101 ORDER BY TBL_101.ARTIEST", "ns_Functions.funcLocalCreditDialog")
                    If dtArtists IsNot Nothing Then
                        For Each drArtist As DataRow In dtArtists.Rows
                            cbArtist.Items.Add(NZ_str(drArtist("ARTIEST"), ""))
                        Next
                    End If
                Else
                    ' When editing, a DropDownList holding only the current artist keeps the
                    ' artist from being changed.
                    cbArtist.DropDownStyle = ComboBoxStyle.DropDownList
                    cbArtist.Items.Add(strArtist)
                    cbArtist.SelectedIndex = 0
                End If

                Dim lblRoles As New Label With {.Text = "Rol(len)", .Location = New Point(10, 62), .AutoSize = True}
                Dim clbRoles As New CheckedListBox With {.Location = New Point(10, 80), .Size = New Size(300, 210), .CheckOnClick = True}
                For Each drRole As DataRow In dtRoles.Rows
                    Dim intIndex As Integer = clbRoles.Items.Add(New classComboBoxItemLocalRole(NZ_int(drRole("ROL_ID"), 0), NZ_str(drRole("ROL"), "")))
                    ' Roles already on the credit start ticked.
                    If lstRoleIDs IsNot Nothing AndAlso lstRoleIDs.Contains(NZ_int(drRole("ROL_ID"), 0)) Then clbRoles.SetItemChecked(intIndex, True)
                Next

                Dim chkForTracks As New CheckBox With {.Text = "Ook toevoegen aan de tracks van dit album", .Location = New Point(10, 296), .AutoSize = True, .Checked = blForTracks, .Visible = blAlbumCredit}

                ' The buttons sit 35 pixels above the bottom: at 325 with the check box and at 300
                ' without it.
                Dim intButtonTop As Integer = frmDialog.ClientSize.Height - 35
                ' Each button's DialogResult closes the dialog with that result, and AcceptButton
                ' and CancelButton below tie them to Enter and Escape.
                Dim btnOK As New Button With {.Text = "OK", .Location = New Point(154, intButtonTop), .Width = 75, .DialogResult = DialogResult.OK}
                Dim btnCancel As New Button With {.Text = "Annuleren", .Location = New Point(235, intButtonTop), .Width = 75, .DialogResult = DialogResult.Cancel}
                frmDialog.Controls.AddRange(New Control() {lblArtist, cbArtist, lblRoles, clbRoles, chkForTracks, btnOK, btnCancel})
                frmDialog.AcceptButton = btnOK
                frmDialog.CancelButton = btnCancel

                If frmCaller IsNot Nothing Then DoCenterPopupForm(frmDialog, frmCaller)
                ' Any close other than OK leaves the ByRef arguments unchanged.
                If frmDialog.ShowDialog(frmCaller) <> DialogResult.OK Then Return False

                Dim lstChecked As New List(Of Integer)
                For Each objItem As Object In clbRoles.CheckedItems
                    lstChecked.Add(CType(objItem, classComboBoxItemLocalRole).RoleID)
                Next
                ' Only a new credit is refused without an artist or a role. Editing passes an
                ' empty role list on, and the caller turns that into deleting the credit.
                If cbArtist.Text.Trim.Length = 0 OrElse lstChecked.Count = 0 Then
                    If blNewCredit Then
                        CustomMessagebox(frmDialog.Text, frmCaller, "Kies een artiest en ten minste één rol.", enumButtonType.TypeOK, enumIconType.TypeWarning)
                        Return False
                    End If
                End If

                ' The ByRef results are written only here, after an accepted dialog.
                strArtist = cbArtist.Text.Trim
                lstRoleIDs = lstChecked
                blForTracks = chkForTracks.Checked
                Return True
            End Using
        End Function

        ''' <summary>
        ''' A role in the list of the credit dialog.
        ''' </summary>
        Private Class classComboBoxItemLocalRole
            Public ReadOnly RoleID As Integer
            Public ReadOnly Role As String
            Public Sub New(ByVal _RoleID As Integer, ByVal _Role As String)
                RoleID = _RoleID
                Role = _Role
            End Sub
            ''' <summary>
            ''' The CheckedListBox displays the role name through ToString, while RoleID is read
            ''' back from the checked items.
            ''' </summary>
            Public Overrides Function ToString() As String
                Return Role
            End Function
        End Class

#End Region

#Region " Local values "

        ''' <summary>
        ''' An ID as database value: 0 or Nothing is NULL.
        ''' </summary>
        Private Function funcLocalID(ByVal intID As Integer?) As Object
            ' Worked example: Nothing or 0 give Nothing, which is stored as NULL, and 17 gives a
            ' boxed 17.
            If Not intID.HasValue OrElse intID.Value = 0 Then Return Nothing
            Return intID.Value
        End Function

        ''' <summary>
        ''' A "dd-MM-yyyy" text as date value; NULL when empty or not a date.
        ''' </summary>
        Private Function funcLocalDateValue(ByVal strDate As String) As Object
            Dim dtDate As Date
            ' Returns a boxed Date when funcLocalParseDate accepts the text, otherwise Nothing.
            If funcLocalParseDate(strDate, dtDate) Then Return dtDate
            Return Nothing
        End Function

        ''' <summary>
        ''' The current time in whole seconds (Access refuses fractions in a date parameter).
        ''' </summary>
        Private Function funcLocalNow() As Date
            Dim dtNow As Date = Now
            ' Worked example: 14:03:27.815 becomes 14:03:27; the Kind of the result is
            ' Unspecified.
            Return New Date(dtNow.Year, dtNow.Month, dtNow.Day, dtNow.Hour, dtNow.Minute, dtNow.Second)
        End Function

#End Region

    End Module

End Namespace
