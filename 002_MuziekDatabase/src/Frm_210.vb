Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Offered when a track gets an artist and title that other tracks already have
''' (interface_DataSet: those tracks, as found by the caller). The user picks one; on OK its data
''' (composer, genre, year, keyword, version, cover, own disc, film, flags, info, intro/end,
''' language, rating, publisher and credits) is in the interface_ properties to be copied into the
''' current track. A listed track can be opened in the track window; what is changed there is
''' shown here at once (subLocalRealTimeUpdateAttributeChanged*).
''' </summary>
Public Class Frm_210

#Region "Interface"
    ' In
    Public Property interface_intCurrentTrackID As Integer
    Public Property interface_DataSet As DataSet
    Public Property interface_frmCallingForm As Form
    ' In and out
    Public Property interface_intArtiestID As Integer
    ''' <summary>
    ''' These two are overwritten with the chosen track's artist and title IDs only when OK
    ''' succeeds; on Cancel or a failed read they keep the values the caller set.
    ''' </summary>
    Public Property interface_intTitelID As Integer
    ' Out: the data of the chosen track
    Public Property interface_strArtist As String = ""
    Public Property interface_strTitle As String = ""
    Public Property interface_intComponistID As Integer
    Public Property interface_intGenreID As Integer
    Public Property interface_strTrackJaar As String = ""
    Public Property interface_strTrefwoord As String = ""
    Public Property interface_strUitvoering As String = ""
    Public Property interface_blCover As Boolean
    Public Property interface_blOrigineleUitvoering As Boolean
    Public Property interface_intCoverArtiestID As Integer
    Public Property interface_intCoverTitelID As Integer
    Public Property interface_strCoverJaar As String = ""
    Public Property interface_blEigenSchijf As Boolean
    Public Property interface_strEigenSchijfDatum As String = ""
    ''' <summary>
    ''' Replaced by a new object on every successful read, so a caller that held the earlier
    ''' instance does not see the chosen film.
    ''' </summary>
    Public Property interface_FilmData As class_FilmData = New class_FilmData
    Public Property interface_blNummer1 As Boolean
    Public Property interface_blGeremasterd As Boolean
    Public Property interface_blOngemasterd As Boolean
    Public Property interface_blSingleVersie As Boolean
    Public Property interface_blCheck1 As Boolean
    Public Property interface_blCheck2 As Boolean
    Public Property interface_blCheck3 As Boolean
    Public Property interface_strTrackInfo As String = ""
    Public Property interface_strIntro As String = ""
    Public Property interface_strEinde As String = ""
    Public Property interface_intTaalID As Integer
    Public Property interface_intUserRating As Integer
    Public Property interface_intMuziekUitgeverID As Integer
    ''' <summary>
    ''' Replaced by a new list on every successful read rather than refilled, so a reference taken
    ''' before OK stays on the old list.
    ''' </summary>
    Public Property interface_ListOfTrackCredits As List(Of ClassTrackCredit) = New List(Of ClassTrackCredit)
#End Region

    Private Sub Frm_210_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        lstvTracks.Items.Clear()
        ' With no DataSet or no tables the list stays empty and nothing is selected, so the form
        ' can only be cancelled.
        If IsNothing(interface_DataSet) OrElse interface_DataSet.Tables.Count = 0 Then Exit Sub

        ' Only the first table is read; its rows must have the columns TRACK_ID, ARTIEST, TITEL,
        ' UITVOERING, GENRE, COMPONIST and ALBUM_ID.
        For Each drTrack As DataRow In interface_DataSet.Tables(0).Rows
            ' The track being edited may be among the matches; it is left out so it cannot be
            ' offered as its own source.
            If NZ_int(drTrack("TRACK_ID"), 0) = interface_intCurrentTrackID Then Continue For
            Dim lviTrack As New ListViewItem(NZ_str(drTrack("ARTIEST"), ""))
            lviTrack.SubItems.Add(NZ_str(drTrack("TITEL"), ""))
            lviTrack.SubItems.Add(NZ_str(drTrack("UITVOERING"), ""))
            lviTrack.SubItems.Add(NZ_str(drTrack("GENRE"), ""))
            lviTrack.SubItems.Add(NZ_str(drTrack("COMPONIST"), ""))
            ' The album title is looked up separately for every row, passing 0 as the fallback
            ' when ALBUM_ID is null.
            lviTrack.SubItems.Add(GetTitelFromAlbumOrTrack(NZ_int(drTrack("ALBUM_ID"), 0), pub_DB_Server_Type, "ALBUM"))
            ' The track ID kept here is read back with CInt by OK, by the details button and by
            ' the JustThisAlbumOrTrack update.
            lviTrack.Tag = NZ_int(drTrack("TRACK_ID"), 0)
            lstvTracks.Items.Add(lviTrack)
        Next
        InitializeBackGroundColorForListview(lstvTracks)
        subAdjustColumnWidthsOfListviews(lstvTracks)
        ' Selecting the first row raises SelectedIndexChanged, which enables OK and the details
        ' button without a click.
        If lstvTracks.Items.Count > 0 Then lstvTracks.Items(0).Selected = True
    End Sub

    Private Sub lstvTracks_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lstvTracks.SelectedIndexChanged
        ' Both buttons need exactly one selected row, which is the same condition their handlers
        ' check again.
        btnOK.Enabled = lstvTracks.SelectedItems.Count = 1
        btnTrackDetails.Enabled = lstvTracks.SelectedItems.Count = 1
    End Sub

    Private Sub lstvTracks_DoubleClick(sender As Object, e As System.EventArgs) Handles lstvTracks.DoubleClick
        ' A double click goes through the OK handler, so it gets the same read and the same error
        ' handling.
        If lstvTracks.SelectedItems.Count = 1 Then btnOK.PerformClick()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        If lstvTracks.SelectedItems.Count <> 1 Then Exit Sub
        ' Setting DialogResult closes the modal form. When the read fails, the form stays open,
        ' error 30128 is reported, and the interface_ values are left as they were.
        If funcLocalReadTrack(CInt(lstvTracks.SelectedItems(0).Tag)) Then
            Me.DialogResult = DialogResult.OK
        Else
            ErrorHandling(30128, Me.Text, Me)
        End If
    End Sub

    ''' <summary>
    ''' Reads the track into the interface_ properties. False when it could not be read.
    ''' </summary>
    Private Function funcLocalReadTrack(ByVal intTrackID As Integer) As Boolean
        ' The LEFT JOINs still return the track when its artist, title or version row is missing;
        ' those names then come back null and become "".
        Dim dtTrack As DataTable = funcParameterSelect("SELECT TBL_503.*, TBL_101.ARTIEST, TBL_102.TITEL, TBL_113.UITVOERING " &
                                                    "FROM ((TBL_503 LEFT JOIN TBL_101 ON TBL_503.ARTIEST_ID = TBL_101.ARTIEST_ID) " &
                                                    "LEFT JOIN TBL_102 ON TBL_503.TITEL_ID = TBL_102.TITEL_ID) " &
                                                    "LEFT JOIN TBL_113 ON TBL_503.UITVOERING_ID = TBL_113.UITVOERING_ID " &
                                                    "WHERE TBL_503.TRACK_ID = ?", "Frm_210.ReadTrack", intTrackID)
        ' Nothing has been written to the interface_ properties yet at this point, so a failed
        ' read changes none of them.
        If dtTrack Is Nothing OrElse dtTrack.Rows.Count = 0 Then Return False
        Dim dr As DataRow = dtTrack.Rows(0)

        ' The properties are filled from TBL_503's own columns. The joined names are used only for
        ' artist, title and version.
        interface_intArtiestID = NZ_int(dr("ARTIEST_ID"), 0)
        interface_strArtist = NZ_str(dr("ARTIEST"), "")
        interface_intTitelID = NZ_int(dr("TITEL_ID"), 0)
        interface_strTitle = NZ_str(dr("TITEL"), "")
        interface_intComponistID = NZ_int(dr("COMPONIST_ID"), 0)
        interface_intGenreID = NZ_int(dr("GENRE_ID"), 0)
        interface_strTrackJaar = NZ_str(dr("TRACKJAAR"), "")
        interface_strTrefwoord = NZ_str(dr("TREFWOORD"), "")
        interface_strUitvoering = NZ_str(dr("UITVOERING"), "")
        interface_blCover = NZ_bl(dr("COVER"), False)
        interface_blOrigineleUitvoering = NZ_bl(dr("ORIGINELE_UITVOERING"), False)
        interface_intCoverArtiestID = NZ_int(dr("COVERARTIEST_ID"), 0)
        interface_intCoverTitelID = NZ_int(dr("COVERTITEL_ID"), 0)
        interface_strCoverJaar = NZ_str(dr("COVERJAAR"), "")
        ' The column names differ from the property names here: REMSCHIJF feeds the own-disc flag,
        ' and REMSCHIJFDATUM feeds its date.
        interface_blEigenSchijf = NZ_bl(dr("REMSCHIJF"), False)
        interface_strEigenSchijfDatum = NZ_str(dr("REMSCHIJFDATUM"), "")
        interface_blNummer1 = NZ_bl(dr("NUMMER1"), False)
        interface_blGeremasterd = NZ_bl(dr("GEREMASTERD"), False)
        interface_blOngemasterd = NZ_bl(dr("ONGEMASTERD"), False)
        interface_blSingleVersie = NZ_bl(dr("SINGLEVERSIE"), False)
        interface_blCheck1 = NZ_bl(dr("CHECK_1"), False)
        interface_blCheck2 = NZ_bl(dr("CHECK_2"), False)
        interface_blCheck3 = NZ_bl(dr("CHECK_3"), False)
        interface_strTrackInfo = NZ_str(dr("TRACKINFO"), "")
        interface_strIntro = NZ_str(dr("INTRO"), "")
        interface_strEinde = NZ_str(dr("EINDE"), "")
        interface_intTaalID = NZ_int(dr("TAAL_ID"), 0)
        ' The rating is stored in the WAARDERING column.
        interface_intUserRating = NZ_int(dr("WAARDERING"), 0)
        interface_intMuziekUitgeverID = NZ_int(dr("MUZIEKUITGEVER_ID"), 0)

        ' A track without a film gives an empty film (ID 0).
        Dim intFilmID As Integer = NZ_int(dr("FILM_ID"), 0)
        If intFilmID <> 0 Then
            ' A track with a film gets the full record from FilmInfoGetByID instead of building it
            ' from this row.
            interface_FilmData = FilmInfoGetByID(intFilmID, pub_DB_Server_Type)
        Else
            interface_FilmData = New class_FilmData With {.intFilmID = 0, .strFilmName = "", .strFilmYear = "", .strFilmType = ""}
        End If

        ' A fresh list is made so that credits from an earlier read, such as after an earlier OK,
        ' cannot pile up.
        interface_ListOfTrackCredits = New List(Of ClassTrackCredit)
        ' The helper takes a ListView as well as the list. A temporary one receives the items and
        ' is disposed at End Using, so only the list is kept.
        Using lvCredits As New ListView
            ' A null CREDITVERZAMELING_ID is passed on as 0.
            subGetAlbumOrTrackCredits(NZ_int(dr("CREDITVERZAMELING_ID"), 0), lvCredits, interface_ListOfTrackCredits, "TRACK")
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Opens the chosen track in the track window, with this form as the window to keep up to date.
    ''' </summary>
    Private Sub btnTrackDetails_Click(sender As Object, e As System.EventArgs) Handles btnTrackDetails.Click
        If lstvTracks.SelectedItems.Count <> 1 Then Exit Sub
        Dim frmTrackInfo As New Frm_203
        ' The same ID is given both as the track to show and as the track being edited.
        frmTrackInfo.interface_intTrackID = CInt(lstvTracks.SelectedItems(0).Tag)
        frmTrackInfo.interface_intEditingTrackID = CInt(lstvTracks.SelectedItems(0).Tag)
        frmTrackInfo.interface_frmCallingForm = Me
        ' The track window is modal. Changes made in it reach this list through the calls below
        ' while it is open, not after it closes.
        frmTrackInfo.ShowDialog(Me)
    End Sub

#Region "Real-time updates from the track window"

    ''' <summary>
    ''' These handlers only change the text shown in the list. The values returned on OK are always
    ''' read fresh from the database.
    ''' </summary>
    Sub subLocalRealTimeUpdateAttributeChangedComposer(ByVal _ComposerOld As String, ByVal _ComposerNew As String, ByVal _Mode As String, ByVal _EditingTrackID As Integer)
        subLocalUpdateColumn(clmComponist.Index, _ComposerOld, _ComposerNew, _Mode, _EditingTrackID)
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedTitle(ByVal _TitleOld As String, ByVal _TitleNew As String, ByVal _Mode As String, ByVal _EditingTrackID As Integer)
        subLocalUpdateColumn(clmTitel.Index, _TitleOld, _TitleNew, _Mode, _EditingTrackID)
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedVersion(ByVal _VersionOld As String, ByVal _VersionNew As String, ByVal _Mode As String, ByVal _EditingTrackID As Integer)
        subLocalUpdateColumn(clmUitvoering.Index, _VersionOld, _VersionNew, _Mode, _EditingTrackID)
    End Sub

    ' Quality and language are not shown in this list: nothing to update.
    Sub subLocalRealTimeUpdateAttributeChangedQuality(ByVal _QualityOld As String, ByVal _QualityNew As String, ByVal _Mode As String, ByVal _EditingID As Integer)
    End Sub

    ''' <summary>
    ''' The language handler takes _EditingID and does nothing, as stated above.
    ''' </summary>
    Sub subLocalRealTimeUpdateAttributeChangedLanguage(ByVal _LanguageOld As String, ByVal _LanguageNew As String, ByVal _Mode As String, ByVal _EditingID As Integer)
    End Sub

    ''' <summary>
    ''' _EditingID is passed on as the track ID to match against the row tags.
    ''' </summary>
    Sub subLocalRealTimeUpdateAttributeChangedGenre(ByVal _GenreOld As String, ByVal _GenreNew As String, ByVal _Mode As String, ByVal _EditingID As Integer)
        subLocalUpdateColumn(clmGenre.Index, _GenreOld, _GenreNew, _Mode, _EditingID)
    End Sub

    ''' <summary>
    ''' "JustThisAlbumOrTrack": only the row of the edited track gets the new value.
    ''' "AllAlbumsAndTracks": every row showing the old value does.
    ''' </summary>
    Private Sub subLocalUpdateColumn(ByVal intColumn As Integer, ByVal strOld As String, ByVal strNew As String, ByVal strMode As String, ByVal intEditingTrackID As Integer)
        ' For example, with mode AllAlbumsAndTracks, old "Rock" and new "Pop", every row whose
        ' genre column reads exactly "Rock" becomes "Pop", whatever its track ID.
        For Each lviTrack As ListViewItem In lstvTracks.Items
            ' Any mode string other than these two changes no row. With JustThisAlbumOrTrack, the
            ' old value is not checked.
            If (strMode = "JustThisAlbumOrTrack" And CInt(lviTrack.Tag) = intEditingTrackID) Or
               (strMode = "AllAlbumsAndTracks" And lviTrack.SubItems(intColumn).Text = strOld) Then
                lviTrack.SubItems(intColumn).Text = strNew
            End If
        Next
    End Sub

#End Region

End Class
