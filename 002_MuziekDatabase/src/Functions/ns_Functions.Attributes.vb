Namespace MuziekDatabase.Functions

    ''' <summary>
    ''' Attribute values (artist, title, version, genre, quality, language, composer, country,
    ''' city, publisher, label, medium type): look up by text or ID, create, rename in place and
    ''' remove the ones no longer used. A lookup that finds nothing returns the suggestion-list
    ''' class with ID 0 and the text Nothing. The values go to the database as parameters.
    ''' </summary>
    Partial Public Module ns_Functions

#Region " Lookup by text "

        ''' <summary>
        ''' Runs its own query instead of using funcLocalFindText, because the result also needs
        ''' ALIAS_ARTIEST_ID and the shared helper selects only the ID and the text. Empty or
        ''' Nothing text returns the new, unfilled object without touching the database.
        ''' </summary>
        Public Function GetArtistID(ByVal strArtist As String, ByVal strServerType As String) As classTextboxSuggestionListArtist
            Dim objResult As New classTextboxSuggestionListArtist
            If String.IsNullOrEmpty(strArtist) Then Return objResult
            ' Rows are sorted by ARTIEST_ID. When no row has exactly the searched text,
            ' funcLocalBestMatch then falls back to the row with the lowest ID.
            Dim dtResult As DataTable = funcParameterSelect("SELECT TBL_101.ARTIEST_ID, TBL_101.ARTIEST, TBL_101.ALIAS_ARTIEST_ID FROM TBL_101 WHERE TBL_101.ARTIEST = ? ORDER BY TBL_101.ARTIEST_ID", "ns_Functions.GetArtistID", strArtist)
            ' Example: the rows "abba" (ID 3) and "ABBA" (ID 7) both match when the database
            ' compare ignores case. Searching "ABBA" picks ID 7, while "Abba" matches neither
            ' exactly and picks ID 3, the first by ID.
            Dim drRow As DataRow = funcLocalBestMatch(dtResult, "ARTIEST", strArtist)
            If drRow IsNot Nothing Then
                ' Each column is read through NZ_int or NZ_str with 0 or "" as the fallback, and
                ' only when a row was found. Otherwise the object keeps its initial values.
                objResult.ARTIEST_ID = NZ_int(drRow("ARTIEST_ID"), 0)
                objResult.ARTIEST = NZ_str(drRow("ARTIEST"), "")
                objResult.ALIAS_ARTIEST_ID = NZ_int(drRow("ALIAS_ARTIEST_ID"), 0)
            End If
            Return objResult
        End Function

        Public Function GetTitleID(ByVal strTitle As String, ByVal strServerType As String) As classTextboxSuggestionListTitle
            Dim objResult As New classTextboxSuggestionListTitle
            ' funcLocalFindText returns Nothing both for empty text and when no row matches, so in
            ' both cases the object keeps its initial values.
            Dim drRow As DataRow = funcLocalFindText("TBL_102", "TITEL_ID", "TITEL", strTitle)
            If drRow IsNot Nothing Then
                objResult.TITEL_ID = NZ_int(drRow("TITEL_ID"), 0)
                objResult.TITEL = NZ_str(drRow("TITEL"), "")
            End If
            Return objResult
        End Function

        Public Function GetVersionID(ByVal strVersion As String, ByVal strServerType As String) As classTextboxSuggestionListVersion
            Dim objResult As New classTextboxSuggestionListVersion
            ' Same lookup pattern as the title, against TBL_113 with the UITVOERING columns.
            Dim drRow As DataRow = funcLocalFindText("TBL_113", "UITVOERING_ID", "UITVOERING", strVersion)
            If drRow IsNot Nothing Then
                objResult.UITVOERING_ID = NZ_int(drRow("UITVOERING_ID"), 0)
                objResult.UITVOERING = NZ_str(drRow("UITVOERING"), "")
            End If
            Return objResult
        End Function

        ''' <summary>
        ''' _intDefaultID is returned as GENRE_ID when the genre is not found (callers pass 0).
        ''' </summary>
        Public Function GetGenreID(ByVal strGenre As String, ByVal _intDefaultID As Integer, ByVal strServerType As String) As classTextboxSuggestionListGenre
            Dim objResult As New classTextboxSuggestionListGenre
            ' Set before the lookup so that a missing genre keeps the caller's default. A found
            ' row overwrites it, and a found row with an empty GENRE_ID gives 0 rather than the
            ' default.
            objResult.GENRE_ID = _intDefaultID
            Dim drRow As DataRow = funcLocalFindText("TBL_104", "GENRE_ID", "GENRE", strGenre)
            If drRow IsNot Nothing Then
                objResult.GENRE_ID = NZ_int(drRow("GENRE_ID"), 0)
                objResult.GENRE = NZ_str(drRow("GENRE"), "")
            End If
            Return objResult
        End Function

        Public Function GetQualityID(ByVal strQuality As String, ByVal strServerType As String) As classTextboxSuggestionListQuality
            Dim objResult As New classTextboxSuggestionListQuality
            ' The Dutch columns KWALITEIT_ID and KWALITEIT are copied into the members QUALITY_ID
            ' and QUALITY.
            Dim drRow As DataRow = funcLocalFindText("TBL_106", "KWALITEIT_ID", "KWALITEIT", strQuality)
            If drRow IsNot Nothing Then
                objResult.QUALITY_ID = NZ_int(drRow("KWALITEIT_ID"), 0)
                objResult.QUALITY = NZ_str(drRow("KWALITEIT"), "")
            End If
            Return objResult
        End Function

        Public Function GetLanguageID(ByVal strLanguage As String, ByVal strServerType As String) As classTextboxSuggestionListLanguage
            Dim objResult As New classTextboxSuggestionListLanguage
            ' The TAAL columns of TBL_108 are copied into LANGUAGE_ID and LANGUAGE. Only a found
            ' row changes the object.
            Dim drRow As DataRow = funcLocalFindText("TBL_108", "TAAL_ID", "TAAL", strLanguage)
            If drRow IsNot Nothing Then
                objResult.LANGUAGE_ID = NZ_int(drRow("TAAL_ID"), 0)
                objResult.LANGUAGE = NZ_str(drRow("TAAL"), "")
            End If
            Return objResult
        End Function

        Public Function GetComposerID(ByVal strComposer As String, ByVal strServerType As String) As classTextboxSuggestionListComposer
            Dim objResult As New classTextboxSuggestionListComposer
            Dim drRow As DataRow = funcLocalFindText("TBL_103", "COMPONIST_ID", "COMPONIST", strComposer)
            If drRow IsNot Nothing Then
                objResult.COMPOSER_ID = NZ_int(drRow("COMPONIST_ID"), 0)
                objResult.COMPOSER = NZ_str(drRow("COMPONIST"), "")
            End If
            Return objResult
        End Function

        Public Function GetCountryID(ByVal strCountry As String, ByVal strServerType As String) As classTextboxSuggestionListCountry
            Dim objResult As New classTextboxSuggestionListCountry
            ' The LAND columns of TBL_107 go into COUNTRY_ID and COUNTRY, following the same
            ' found-or-initial rule as the other lookups.
            Dim drRow As DataRow = funcLocalFindText("TBL_107", "LAND_ID", "LAND", strCountry)
            If drRow IsNot Nothing Then
                objResult.COUNTRY_ID = NZ_int(drRow("LAND_ID"), 0)
                objResult.COUNTRY = NZ_str(drRow("LAND"), "")
            End If
            Return objResult
        End Function

        Public Function GetCityID(ByVal strCity As String, ByVal strServerType As String) As classTextboxSuggestionListCity
            Dim objResult As New classTextboxSuggestionListCity
            Dim drRow As DataRow = funcLocalFindText("TBL_110", "PLAATS_ID", "PLAATS", strCity)
            If drRow IsNot Nothing Then
                objResult.CITY_ID = NZ_int(drRow("PLAATS_ID"), 0)
                objResult.CITY = NZ_str(drRow("PLAATS"), "")
            End If
            Return objResult
        End Function

        Public Function GetPublisherID(ByVal strPublisher As String, ByVal strServerType As String) As classTextboxSuggestionListPublisher
            Dim objResult As New classTextboxSuggestionListPublisher
            ' The MUZIEKUITGEVER columns of TBL_112 fill PUBLISHER_ID and PUBLISHER.
            Dim drRow As DataRow = funcLocalFindText("TBL_112", "MUZIEKUITGEVER_ID", "MUZIEKUITGEVER", strPublisher)
            If drRow IsNot Nothing Then
                objResult.PUBLISHER_ID = NZ_int(drRow("MUZIEKUITGEVER_ID"), 0)
                objResult.PUBLISHER = NZ_str(drRow("MUZIEKUITGEVER"), "")
            End If
            Return objResult
        End Function

        Public Function funcGetlabelID(ByVal strLabel As String, ByVal strServerType As String) As classTextboxSuggestionListlabel
            Dim objResult As New classTextboxSuggestionListlabel
            ' LABEL_ID and LABEL of TBL_105 are copied only when a row is found.
            Dim drRow As DataRow = funcLocalFindText("TBL_105", "LABEL_ID", "LABEL", strLabel)
            If drRow IsNot Nothing Then
                objResult.LABEL_ID = NZ_int(drRow("LABEL_ID"), 0)
                objResult.LABEL = NZ_str(drRow("LABEL"), "")
            End If
            Return objResult
        End Function

        ''' <summary>
        ''' MEDIUMTYPE_ID of the medium type with this name (TBL_014.NAME); 0 when not found.
        ''' </summary>
        Public Function GetMediumTypeID(ByVal strName As String, ByVal strServerType As String) As Integer
            ' Matches on the NAME column of TBL_014. Empty text makes the helper return Nothing,
            ' which gives 0 here.
            Dim drRow As DataRow = funcLocalFindText("TBL_014", "MEDIUMTYPE_ID", "NAME", strName)
            If drRow Is Nothing Then Return 0
            Return NZ_int(drRow("MEDIUMTYPE_ID"), 0)
        End Function

#End Region

#Region " Lookup by ID "

        ''' <summary>
        ''' The main artist of an artist (TBL_101.ALIAS_ARTIEST_ID; a main artist points at itself).
        ''' 0 when the artist is not found.
        ''' </summary>
        Public Function GetAliasArtiestID(ByVal intArtistID As Integer, ByVal strServerType As String) As Integer
            ' funcLocalFindValue skips the query for ID 0, so artist 0 yields 0 without a database
            ' call. An unknown ID or a NULL alias also comes back as Nothing before NZ_int.
            Return NZ_int(funcLocalFindValue("TBL_101", "ALIAS_ARTIEST_ID", "ARTIEST_ID", intArtistID), 0)
        End Function

        Public Function GetArtiest(ByVal intID As Integer, ByVal strServerType As String) As String
            ' An unknown ID, ID 0 and a NULL ARTIEST all come back from funcLocalFindValue as
            ' Nothing, which is handed to NZ_str with "" as fallback.
            Return NZ_str(funcLocalFindValue("TBL_101", "ARTIEST", "ARTIEST_ID", intID), "")
        End Function

        Public Function GetTitel(ByVal intID As Integer, ByVal strServerType As String) As String
            ' Same ID-to-text lookup on TBL_102, with "" for ID 0, an unknown ID or NULL.
            Return NZ_str(funcLocalFindValue("TBL_102", "TITEL", "TITEL_ID", intID), "")
        End Function

        Public Function GetGenre(ByVal intID As Integer, ByVal strServerType As String) As String
            Return NZ_str(funcLocalFindValue("TBL_104", "GENRE", "GENRE_ID", intID), "")
        End Function

        Public Function GetComponist(ByVal intID As Integer, ByVal strServerType As String) As String
            Return NZ_str(funcLocalFindValue("TBL_103", "COMPONIST", "COMPONIST_ID", intID), "")
        End Function

        Public Function GetMuziekUitgever(ByVal intID As Integer, ByVal strServerType As String) As String
            Return NZ_str(funcLocalFindValue("TBL_112", "MUZIEKUITGEVER", "MUZIEKUITGEVER_ID", intID), "")
        End Function

        Public Function GetTaalByID(ByVal intID As Integer, ByVal strServerType As String) As String
            ' Language text of TBL_108 by TAAL_ID, with the same "" result for ID 0 or no row.
            Return NZ_str(funcLocalFindValue("TBL_108", "TAAL", "TAAL_ID", intID), "")
        End Function

        ''' <summary>
        ''' The artist of an album ("ALBUM", TBL_502.ALBUM_ID) or a track ("TRACK", TBL_503.TRACK_ID).
        ''' </summary>
        Public Function GetArtiestFromAlbumOrTrack(ByVal intID As Integer, ByVal strServerType As String, ByVal strKind As String) As classTextboxSuggestionListArtist
            Dim objResult As New classTextboxSuggestionListArtist
            Dim strSQL As String
            ' Only the exact text "TRACK" picks the track query. "ALBUM", Nothing or any other
            ' value falls through to the album query.
            If strKind = "TRACK" Then
                strSQL = "SELECT TBL_101.ARTIEST_ID, TBL_101.ARTIEST, TBL_101.ALIAS_ARTIEST_ID FROM TBL_101 INNER JOIN TBL_503 ON TBL_101.ARTIEST_ID = TBL_503.ARTIEST_ID WHERE TBL_503.TRACK_ID = ?"
            Else
                strSQL = "SELECT TBL_101.ARTIEST_ID, TBL_101.ARTIEST, TBL_101.ALIAS_ARTIEST_ID FROM TBL_101 INNER JOIN TBL_502 ON TBL_101.ARTIEST_ID = TBL_502.ARTIEST_ID WHERE TBL_502.ALBUM_ID = ?"
            End If
            ' The ID is the single parameter for the one ? marker in whichever query was chosen.
            Dim dtResult As DataTable = funcParameterSelect(strSQL, "ns_Functions.GetArtiestFromAlbumOrTrack", intID)
            ' The inner join drops albums or tracks whose ARTIEST_ID has no row in TBL_101, which
            ' leaves the object with its initial values. Only the first row is read.
            If dtResult IsNot Nothing AndAlso dtResult.Rows.Count > 0 Then
                objResult.ARTIEST_ID = NZ_int(dtResult.Rows(0)("ARTIEST_ID"), 0)
                objResult.ARTIEST = NZ_str(dtResult.Rows(0)("ARTIEST"), "")
                objResult.ALIAS_ARTIEST_ID = NZ_int(dtResult.Rows(0)("ALIAS_ARTIEST_ID"), 0)
            End If
            Return objResult
        End Function

        Public Function GetTitelFromAlbumOrTrack(ByVal intID As Integer, ByVal strServerType As String, ByVal strKind As String) As String
            Dim strSQL As String
            ' Uses the same choice as GetArtiestFromAlbumOrTrack: only "TRACK" joins TBL_503, and
            ' anything else joins TBL_502.
            If strKind = "TRACK" Then
                strSQL = "SELECT TBL_102.TITEL FROM TBL_102 INNER JOIN TBL_503 ON TBL_102.TITEL_ID = TBL_503.TITEL_ID WHERE TBL_503.TRACK_ID = ?"
            Else
                strSQL = "SELECT TBL_102.TITEL FROM TBL_102 INNER JOIN TBL_502 ON TBL_102.TITEL_ID = TBL_502.TITEL_ID WHERE TBL_502.ALBUM_ID = ?"
            End If
            Dim dtResult As DataTable = funcParameterSelect(strSQL, "ns_Functions.GetTitelFromAlbumOrTrack", intID)
            ' No row (an unknown ID, or a TITEL_ID absent from TBL_102) and a Nothing table both
            ' give "".
            If dtResult Is Nothing OrElse dtResult.Rows.Count = 0 Then Return ""
            Return NZ_str(dtResult.Rows(0)("TITEL"), "")
        End Function

#End Region

#Region " Create "

        ' Each create returns the ID of the value. A value that exists already (same text, case
        ' ignored) is not added twice; its ID is returned. A new ID is the highest ID plus one.
        ' Empty text creates nothing and gives 0.

        Public Function funcCreateTitle(ByVal strTitle As String) As Integer
            ' Titles allow up to 100 characters. The limit is applied before the duplicate check,
            ' so the compared text and the stored text are the same.
            Return funcLocalCreateAttribute("TBL_102", "TITEL_ID", "TITEL", strTitle, 100)
        End Function

        Public Function funcCreateGenre(ByVal strGenre As String) As Integer
            ' Genres use a limit of 50, lower than most attributes. funcUpdateGenre passes the
            ' same 50.
            Return funcLocalCreateAttribute("TBL_104", "GENRE_ID", "GENRE", strGenre, 50)
        End Function

        Public Function funcCreateQuality(ByVal strQuality As String) As Integer
            ' Quality uses 40, the smallest limit here, matched by funcUpdateQuality.
            Return funcLocalCreateAttribute("TBL_106", "KWALITEIT_ID", "KWALITEIT", strQuality, 40)
        End Function

        Public Function funcCreateLanguage(ByVal strLanguage As String) As Integer
            Return funcLocalCreateAttribute("TBL_108", "TAAL_ID", "TAAL", strLanguage, 100)
        End Function

        Public Function funcCreateComposer(ByVal strComposer As String) As Integer
            Return funcLocalCreateAttribute("TBL_103", "COMPONIST_ID", "COMPONIST", strComposer, 100)
        End Function

        Public Function funcCreateCountry(ByVal strCountry As String) As Integer
            Return funcLocalCreateAttribute("TBL_107", "LAND_ID", "LAND", strCountry, 100)
        End Function

        Public Function funcCreateCity(ByVal strCity As String) As Integer
            Return funcLocalCreateAttribute("TBL_110", "PLAATS_ID", "PLAATS", strCity, 100)
        End Function

        Public Function funcCreateVersion(ByVal strVersion As String) As Integer
            Return funcLocalCreateAttribute("TBL_113", "UITVOERING_ID", "UITVOERING", strVersion, 100)
        End Function

        Public Function funcCreatePublisher(ByVal strPublisher As String) As Integer
            ' Publisher uses 100, as do title, language, composer, country, city and version.
            Return funcLocalCreateAttribute("TBL_112", "MUZIEKUITGEVER_ID", "MUZIEKUITGEVER", strPublisher, 100)
        End Function

#End Region

#Region " Rename in place "

        ' Each update gives the value with this ID the new text, so every album, track and artist
        ' that uses it shows the new text. True when the row was changed.

        Public Function funcUpdateTitle(ByVal strNewText As String, ByVal intID As Integer?) As Boolean
            ' A Nothing or 0 ID, or empty text, returns False without a query. The limit 100
            ' matches funcCreateTitle, so a renamed title is held to the same length as a created
            ' one.
            Return funcLocalUpdateAttribute("TBL_102", "TITEL_ID", "TITEL", strNewText, intID, 100)
        End Function

        Public Function funcUpdateGenre(ByVal strNewText As String, ByVal intID As Integer?) As Boolean
            ' Limit 50, as in funcCreateGenre.
            Return funcLocalUpdateAttribute("TBL_104", "GENRE_ID", "GENRE", strNewText, intID, 50)
        End Function

        Public Function funcUpdateComposer(ByVal strNewText As String, ByVal intID As Integer?) As Boolean
            Return funcLocalUpdateAttribute("TBL_103", "COMPONIST_ID", "COMPONIST", strNewText, intID, 100)
        End Function

        Public Function funcUpdateCountry(ByVal strNewText As String, ByVal intID As Integer?) As Boolean
            Return funcLocalUpdateAttribute("TBL_107", "LAND_ID", "LAND", strNewText, intID, 100)
        End Function

        Public Function funcUpdateCity(ByVal strNewText As String, ByVal intID As Integer?) As Boolean
            Return funcLocalUpdateAttribute("TBL_110", "PLAATS_ID", "PLAATS", strNewText, intID, 100)
        End Function

        Public Function funcUpdateVersion(ByVal strNewText As String, ByVal intID As Integer?) As Boolean
            Return funcLocalUpdateAttribute("TBL_113", "UITVOERING_ID", "UITVOERING", strNewText, intID, 100)
        End Function

        Public Function funcUpdateQuality(ByVal strNewText As String, ByVal intID As Integer?) As Boolean
            ' Limit 40, as in funcCreateQuality.
            Return funcLocalUpdateAttribute("TBL_106", "KWALITEIT_ID", "KWALITEIT", strNewText, intID, 40)
        End Function

        Public Function funcUpdatePublisher(ByVal strNewText As String, ByVal intID As Integer?) As Boolean
            Return funcLocalUpdateAttribute("TBL_112", "MUZIEKUITGEVER_ID", "MUZIEKUITGEVER", strNewText, intID, 100)
        End Function

#End Region

#Region " Clean up after deletes "

        ' After albums or tracks are deleted, the attribute values they used are removed when no
        ' other row refers to them any more (the reference rules of the maintenance screen,
        ' Frm_351.5.vb).

        Public Sub subCleanUpAttributeTitle(ByVal lstIDs As List(Of Integer))
            ' A title can be used as a track title, a track cover title or an album title. It is
            ' deleted only when the counts in all three places are 0.
            subLocalCleanUpAttribute("TBL_102", "TITEL_ID", lstIDs, {"TBL_503.TITEL_ID", "TBL_503.COVERTITEL_ID", "TBL_502.TITEL_ID"})
        End Sub

        ''' <summary>
        ''' The default genres of the hard-disk audio settings stay as well.
        ''' </summary>
        Public Sub subCleanUpAttributeGenre(ByVal lstIDs As List(Of Integer))
            ' The guard is needed here because FindAll on a Nothing list would throw before the
            ' shared helper's own guard is reached.
            If lstIDs Is Nothing Then Exit Sub
            ' Example: with the two global genre IDs 4 and 9, the list {4, 5, 9} leaves only {5}
            ' to check. The globals are read at the moment of the call.
            Dim lstCandidates As List(Of Integer) = lstIDs.FindAll(Function(x) x <> intGlobalHDA_TrackGenreID AndAlso x <> intGlobalHDA_ArtiestGenreID)
            ' Unlike titles, genres are also checked against TBL_501.
            subLocalCleanUpAttribute("TBL_104", "GENRE_ID", lstCandidates, {"TBL_503.GENRE_ID", "TBL_502.GENRE_ID", "TBL_501.GENRE_ID"})
        End Sub

        Public Sub subCleanUpAttributeKwaliteit(ByVal lstIDs As List(Of Integer))
            ' Quality is kept while any track or album still uses it.
            subLocalCleanUpAttribute("TBL_106", "KWALITEIT_ID", lstIDs, {"TBL_503.KWALITEIT_ID", "TBL_502.KWALITEIT_ID"})
        End Sub

        Public Sub subCleanUpAttributeTaal(ByVal lstIDs As List(Of Integer))
            ' Language is checked in all three tables: TBL_501, TBL_502 and TBL_503.
            subLocalCleanUpAttribute("TBL_108", "TAAL_ID", lstIDs, {"TBL_501.TAAL_ID", "TBL_502.TAAL_ID", "TBL_503.TAAL_ID"})
        End Sub

        Public Sub subCleanUpAttributeMuziekUitgever(ByVal lstIDs As List(Of Integer))
            ' Publisher, like composer below, is checked only against TBL_503, so only track
            ' references keep it.
            subLocalCleanUpAttribute("TBL_112", "MUZIEKUITGEVER_ID", lstIDs, {"TBL_503.MUZIEKUITGEVER_ID"})
        End Sub

        Public Sub subCleanUpAttributeComponist(ByVal lstIDs As List(Of Integer))
            subLocalCleanUpAttribute("TBL_103", "COMPONIST_ID", lstIDs, {"TBL_503.COMPONIST_ID"})
        End Sub

#End Region

#Region " Albums and tracks of an artist "

        ''' <summary>
        ''' True when the artist (or one of its aliases) has an album. A title ID other than -1
        ''' limits the check to albums with that title, an album ID other than 0 leaves that album
        ''' out (so an album is not its own duplicate).
        ''' </summary>
        Public Function CheckAlbum(ByVal intArtistID As Integer, ByVal intTitleID As Integer, ByVal intAlbumID As Integer, ByVal strServerType As String) As Boolean
            ' The subquery adds every artist whose ALIAS_ARTIEST_ID is the given ID. COUNT(*)
            ' counts album rows, so an album matched by both conditions is still counted once.
            Dim strSQL As String = "SELECT COUNT(*) AS AANTAL FROM TBL_502 WHERE (TBL_502.ARTIEST_ID = ? OR TBL_502.ARTIEST_ID IN (SELECT TBL_101.ARTIEST_ID FROM TBL_101 WHERE TBL_101.ALIAS_ARTIEST_ID = ?))"
            ' The artist ID is added twice because the SQL has two ? markers for it. Parameters
            ' are positional, so each later value must be added in the same order as its clause.
            Dim lstValues As New List(Of Object) From {intArtistID, intArtistID}
            ' Example: artist 5, title -1 and album 12 give the values {5, 5, 12} and add only the
            ' ALBUM_ID <> ? clause.
            If intTitleID <> -1 Then
                strSQL &= " AND TBL_502.TITEL_ID = ?"
                lstValues.Add(intTitleID)
            End If
            If intAlbumID <> 0 Then
                strSQL &= " AND TBL_502.ALBUM_ID <> ?"
                lstValues.Add(intAlbumID)
            End If
            Dim dtResult As DataTable = funcParameterSelect(strSQL, "ns_Functions.CheckAlbum", lstValues.ToArray)
            ' A Nothing table or no row reads as "no album".
            If dtResult Is Nothing OrElse dtResult.Rows.Count = 0 Then Return False
            Return NZ_int(dtResult.Rows(0)("AANTAL"), 0) > 0
        End Function

        ''' <summary>
        ''' True when the artist (or one of its aliases) has a track; a title ID other than -1
        ''' limits the check to tracks with that title.
        ''' </summary>
        Public Function CheckTrack(ByVal intArtistID As Integer, ByVal intTitleID As Integer, ByVal strServerType As String) As Boolean
            Dim strSQL As String = "SELECT COUNT(*) AS AANTAL FROM TBL_503 WHERE (TBL_503.ARTIEST_ID = ? OR TBL_503.ARTIEST_ID IN (SELECT TBL_101.ARTIEST_ID FROM TBL_101 WHERE TBL_101.ALIAS_ARTIEST_ID = ?))"
            ' Same positional rule: the values are {id, id}, or {id, id, title} when a title ID
            ' other than -1 is given.
            Dim lstValues As New List(Of Object) From {intArtistID, intArtistID}
            If intTitleID <> -1 Then
                strSQL &= " AND TBL_503.TITEL_ID = ?"
                lstValues.Add(intTitleID)
            End If
            Dim dtResult As DataTable = funcParameterSelect(strSQL, "ns_Functions.CheckTrack", lstValues.ToArray)
            If dtResult Is Nothing OrElse dtResult.Rows.Count = 0 Then Return False
            Return NZ_int(dtResult.Rows(0)("AANTAL"), 0) > 0
        End Function

        Public Function GetCountOfTrackOfAlbum(ByVal intAlbumID As Integer, ByVal strServerType As String) As Integer
            ' COUNT(TRACK_ID) counts only non-NULL track IDs of the album, so an album without
            ' tracks gives 0.
            Dim dtResult As DataTable = funcParameterSelect("SELECT COUNT(TBL_503.TRACK_ID) AS AANTAL FROM TBL_503 WHERE TBL_503.ALBUM_ID = ?", "ns_Functions.GetCountOfTrackOfAlbum", intAlbumID)
            If dtResult Is Nothing OrElse dtResult.Rows.Count = 0 Then Return 0
            Return NZ_int(dtResult.Rows(0)("AANTAL"), 0)
        End Function

#End Region

#Region " Medium types, discs and moods (album editor) "

        ''' <summary>
        ''' The properties of a medium type (TBL_014); Nothing when the ID is not found.
        ''' </summary>
        Public Function GetMediumtypePropertiesNEW(ByVal intMediumTypeID As Integer) As ClassOfMediumType
            ' Returns Nothing, not an empty object, when the ID has no row, so the result must be
            ' checked before use.
            Dim dtResult As DataTable = funcParameterSelect("SELECT TBL_014.MEDIUMTYPE_ID, TBL_014.NAME, TBL_014.MEDIUM_TYPE, TBL_014.COUNT_OF_DISCS_OR_SIDES FROM TBL_014 WHERE TBL_014.MEDIUMTYPE_ID = ?", "ns_Functions.GetMediumtypePropertiesNEW", intMediumTypeID)
            If dtResult Is Nothing OrElse dtResult.Rows.Count = 0 Then Return Nothing
            Dim drRow As DataRow = dtResult.Rows(0)
            Dim objMediumType As New ClassOfMediumType
            objMediumType.ID = NZ_int(drRow("MEDIUMTYPE_ID"), 0)
            objMediumType.Name = NZ_str(drRow("NAME"), "")
            ' The text is trimmed and upper-cased before matching, so " digitaal" maps to
            ' Digitaal. Any other text, including empty, maps to Unknown.
            Select Case NZ_str(drRow("MEDIUM_TYPE"), "").Trim.ToUpper
                Case "ANALOOG"
                    objMediumType.Type = enumMediumType.Analoog
                Case "DIGITAAL"
                    objMediumType.Type = enumMediumType.Digitaal
                Case "HARDDISK"
                    objMediumType.Type = enumMediumType.Harddisk
                Case Else
                    objMediumType.Type = enumMediumType.Unknown
            End Select
            ' A NULL count of discs or sides becomes 0 through the NZ_int fallback.
            objMediumType.CountOfDiscsOrSides = NZ_int(drRow("COUNT_OF_DISCS_OR_SIDES"), 0)
            Return objMediumType
        End Function

        ''' <summary>
        ''' The number of discs of a hard-disk audio album: its highest TBL_503.DISC_OR_SIDE, at
        ''' least 1.
        ''' </summary>
        Public Function funcGetHarddiskAudioAlbumCountOfDiscs(ByVal intAlbumID As Integer) As Integer
            ' MAX over an album without tracks is NULL, which reaches NZ_int with the fallback 0.
            Dim dtResult As DataTable = funcParameterSelect("SELECT MAX(TBL_503.DISC_OR_SIDE) AS AANTAL FROM TBL_503 WHERE TBL_503.ALBUM_ID = ?", "ns_Functions.funcGetHarddiskAudioAlbumCountOfDiscs", intAlbumID)
            Dim intCount As Integer = 0
            If dtResult IsNot Nothing AndAlso dtResult.Rows.Count > 0 Then intCount = NZ_int(dtResult.Rows(0)("AANTAL"), 0)
            ' Example: disc numbers 1, 2 and 3 give 3. No tracks, or only disc 0, give 0, which is
            ' raised to 1.
            Return Math.Max(intCount, 1)
        End Function

        ''' <summary>
        ''' The highest disc number in a list of tracks to be imported (0 for an empty list).
        ''' </summary>
        Public Function GetAmountOfDiscs(ByVal lstTracks As List(Of ClassFileNameImport)) As Short
            Dim shtMax As Short = 0
            ' A Nothing list returns 0, the same as an empty one.
            If lstTracks Is Nothing Then Return 0
            For Each objTrack As ClassFileNameImport In lstTracks
                ' Nothing entries are skipped, and only a larger number replaces the maximum, so
                ' negative disc numbers never count and the result is at least 0.
                If objTrack IsNot Nothing AndAlso objTrack.intDiscNumber > shtMax Then shtMax = objTrack.intDiscNumber
            Next
            Return shtMax
        End Function

        ''' <summary>
        ''' The number of different moods in TBL_503 (empty moods not counted).
        ''' </summary>
        Public Function DoCountMood() As Integer
            ' NULL moods and empty-string moods are both excluded, the empty string being the
            ' parameter. The inner GROUP BY leaves one row per distinct mood, which the outer
            ' COUNT(*) then counts.
            Dim dtResult As DataTable = funcParameterSelect("SELECT COUNT(*) AS AANTAL FROM (SELECT TBL_503.MOOD FROM TBL_503 WHERE TBL_503.MOOD IS NOT NULL AND TBL_503.MOOD <> ? GROUP BY TBL_503.MOOD) AS TBL_MOODS", "ns_Functions.DoCountMood", "")
            If dtResult Is Nothing OrElse dtResult.Rows.Count = 0 Then Return 0
            Return NZ_int(dtResult.Rows(0)("AANTAL"), 0)
        End Function

#End Region

#Region " Local helpers "

        ''' <summary>
        ''' The row with this text; with several rows the one with the same case is preferred.
        ''' </summary>
        Private Function funcLocalFindText(ByVal strTable As String, ByVal strIDField As String, ByVal strTextField As String, ByVal strText As String) As DataRow
            ' Empty text returns Nothing before any SQL is built.
            If String.IsNullOrEmpty(strText) Then Return Nothing
            ' Table and field names are joined into the SQL text and only the searched text is a
            ' parameter, so these names must stay the fixed strings passed in this module. Sorting
            ' by ID gives the fallback in funcLocalBestMatch a stable choice.
            Dim dtResult As DataTable = funcParameterSelect("SELECT " & strTable & "." & strIDField & ", " & strTable & "." & strTextField & " FROM " & strTable & " WHERE " & strTable & "." & strTextField & " = ? ORDER BY " & strTable & "." & strIDField, "ns_Functions.Get" & strTextField, strText)
            Return funcLocalBestMatch(dtResult, strTextField, strText)
        End Function

        Private Function funcLocalBestMatch(ByVal dtResult As DataTable, ByVal strTextField As String, ByVal strText As String) As DataRow
            If dtResult Is Nothing OrElse dtResult.Rows.Count = 0 Then Return Nothing
            ' Returns the first row whose text equals strText under this code's string comparison.
            For Each drRow As DataRow In dtResult.Rows
                If NZ_str(drRow(strTextField), "") = strText Then Return drRow
            Next
            ' With no such row, the first row by ID is taken: a row the database matched although
            ' its text differs from strText.
            Return dtResult.Rows(0)
        End Function

        ''' <summary>
        ''' The value of one field of the row with this ID; Nothing when there is none.
        ''' </summary>
        Private Function funcLocalFindValue(ByVal strTable As String, ByVal strField As String, ByVal strIDField As String, ByVal intID As Integer) As Object
            ' ID 0 means "no value" and returns Nothing with no query. Negative IDs are still
            ' looked up.
            If intID = 0 Then Return Nothing
            Dim dtResult As DataTable = funcParameterSelect("SELECT " & strTable & "." & strField & " FROM " & strTable & " WHERE " & strTable & "." & strIDField & " = ?", "ns_Functions.Get" & strField, intID)
            If dtResult Is Nothing OrElse dtResult.Rows.Count = 0 Then Return Nothing
            ' A NULL in the single selected column becomes Nothing, so callers see the same result
            ' as for a missing row.
            If IsDBNull(dtResult.Rows(0)(0)) Then Return Nothing
            Return dtResult.Rows(0)(0)
        End Function

        Private Function funcLocalCreateAttribute(ByVal strTable As String, ByVal strIDField As String, ByVal strTextField As String, ByVal strText As String, ByVal intMaxLength As Integer) As Integer
            ' Empty or Nothing text creates nothing and returns 0.
            If String.IsNullOrEmpty(strText) Then Return 0
            ' The length limit comes first so that the duplicate check below searches for the text
            ' as it would be stored.
            Dim strValue As String = ReturnMaxLengte(strText, intMaxLength)
            Dim drExisting As DataRow = funcLocalFindText(strTable, strIDField, strTextField, strValue)
            ' An existing row wins: its ID is returned and no insert is done.
            If drExisting IsNot Nothing Then Return NZ_int(drExisting(strIDField), 0)

            ' Example: with a highest ID of 41, the new row gets 42. GetMax is given "" as its
            ' third argument.
            Dim intNewID As Integer = GetMax(strIDField, strTable, "") + 1
            ' A negative result from funcParameterExecute returns 0, which callers cannot tell
            ' apart from the empty-text case.
            If funcParameterExecute("INSERT INTO " & strTable & " ( " & strIDField & ", " & strTextField & " ) VALUES ( ?, ? )", "ns_Functions.funcCreate" & strTextField, intNewID, strValue) < 0 Then
                Return 0
            End If
            Return intNewID
        End Function

        Private Function funcLocalUpdateAttribute(ByVal strTable As String, ByVal strIDField As String, ByVal strTextField As String, ByVal strNewText As String, ByVal intID As Integer?, ByVal intMaxLength As Integer) As Boolean
            If Not intID.HasValue OrElse intID.Value = 0 OrElse String.IsNullOrEmpty(strNewText) Then Return False
            ' True only when at least one row changed, so an ID that does not exist gives False.
            ' The text is limited to the same maximum as the matching create.
            Return funcParameterExecute("UPDATE " & strTable & " SET " & strTable & "." & strTextField & " = ? WHERE " & strTable & "." & strIDField & " = ?", "ns_Functions.funcUpdate" & strTextField, ReturnMaxLengte(strNewText, intMaxLength), intID.Value) > 0
        End Function

        Private Sub subLocalCleanUpAttribute(ByVal strTable As String, ByVal strIDField As String, ByVal lstIDs As List(Of Integer), ByVal arrReferences() As String)
            ' A Nothing list is ignored.
            If lstIDs Is Nothing Then Exit Sub
            ' Distinct keeps the same ID from being counted and deleted twice. ID 0 is skipped
            ' because it marks "no value".
            For Each intID As Integer In lstIDs.Distinct
                If intID = 0 Then Continue For
                Dim blInUse As Boolean = False
                For Each strReference As String In arrReferences
                    ' Each reference is "TABLE.FIELD", and the part before the first dot names the
                    ' table to count in. For example, "TBL_503.COVERTITEL_ID" counts in TBL_503.
                    Dim strRefTable As String = strReference.Substring(0, strReference.IndexOf("."c))
                    ' The reference names go into the SQL text, with the ID as the only parameter.
                    Dim dtResult As DataTable = funcParameterSelect("SELECT COUNT(*) AS AANTAL FROM " & strRefTable & " WHERE " & strReference & " = ?", "ns_Functions.subCleanUpAttribute" & strTable, intID)
                    ' A failed count keeps the value: nothing is deleted on doubt.
                    If dtResult Is Nothing OrElse dtResult.Rows.Count = 0 OrElse NZ_int(dtResult.Rows(0)("AANTAL"), 0) > 0 Then
                        blInUse = True
                        ' Checking stops at the first table that still uses the ID.
                        Exit For
                    End If
                Next
                If Not blInUse Then
                    ' Reached only when every reference counted 0 for this ID.
                    funcParameterExecute("DELETE FROM " & strTable & " WHERE " & strTable & "." & strIDField & " = ?", "ns_Functions.subCleanUpAttribute" & strTable, intID)
                End If
            Next
        End Sub

#End Region

    End Module

End Namespace
