Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' "Albuminhoud": the tracks of one album in disc/side and track order. Opened for a whole album
''' (track 0, True) or for one of its tracks (that track is selected, False). A track opens in the
''' track window (Frm_203), its artist in the artist window (Frm_325); both report their changes
''' back through the subLocalRealTimeUpdate* subs below. The columns are kept in TBL_017.
''' </summary>
Public Class Frm_104

    ''' <summary>
    ''' The data behind one row of the list.
    ''' </summary>
    Public Class classTrackRow
        ''' <summary>
        ''' Read back by the track menu items through funcLocalSelectedRow; a NULL becomes 0.
        ''' </summary>
        Public TRACK_ID As Integer
        ''' <summary>
        ''' The track's own artist, passed to subOpenArtist as the artist or alias to edit.
        ''' </summary>
        Public ARTIEST_ID As Integer
        ''' <summary>
        ''' Read from TBL_101 for the track's artist and passed to subOpenArtist as the main artist.
        ''' When it is 0, no artist window opens.
        ''' </summary>
        Public ALIAS_ARTIEST_ID As Integer
    End Class

    ' Column name, caption and shown ("1"), as seeded in TBL_017 for FRM_104.
    Private Shared ReadOnly strColumns(,) As String = {{"DISC_KANT", "Disc / kant", "1"}, {"TRACKNUMMER", "Track", "1"}, {"ARTIESTNAAM", "Artiestnaam", "1"}, {"TITEL", "Titel", "1"},
                                                       {"UITVOERING", "Uitvoering", "0"}, {"COMPONIST", "Componist", "0"}, {"GENRE", "Genre", "0"}, {"JAAR", "Jaar", "0"},
                                                       {"TAAL", "Taal", "0"}, {"KWALITEIT", "Kwaliteit", "0"}}

    ''' <summary>
    ''' Set only in the constructor; the album heading, tracks query and album menu item all use it.
    ''' </summary>
    Private intAlbumID As Integer
    ''' <summary>
    ''' 0 means no track is selected after loading.
    ''' </summary>
    Private intSelectTrackID As Integer
    ''' <summary>
    ''' Only stored here and returned by interface_CallingForm.
    ''' </summary>
    Private frmCallingForm As Form

#Region "Public interface properties"

    ''' <summary>
    ''' The window that opened this one.
    ''' </summary>
    Public Property interface_CallingForm As Form
        Get
            Return frmCallingForm
        End Get
        Set(value As Form)
            frmCallingForm = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only because the album is fixed when the window is constructed.
    ''' </summary>
    Public ReadOnly Property interface_intAlbumID As Integer
        Get
            Return intAlbumID
        End Get
    End Property

#End Region

    ''' <summary>
    ''' _blWholeAlbum True shows the album without a selected track; False selects _TrackID.
    ''' </summary>
    Public Sub New(ByVal _AlbumID As Integer, ByVal _TrackID As Integer, ByVal _blWholeAlbum As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        intAlbumID = _AlbumID
        ' For example, New(12, 34, True) stores 0 and selects nothing, and New(12, 34, False)
        ' selects track 34 if it is on album 12.
        intSelectTrackID = If(_blWholeAlbum, 0, _TrackID)

    End Sub

    Private Sub Frm_104_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The columns are built before the data loads, so the row values in subLocalLoadAlbum land
        ' in strColumns order.
        Frm_105.subLoadColumnLayout(lstvTracks, Me.Name, strColumns)
        subLocalLoadAlbum()
    End Sub

    Private Sub Frm_104_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saves under Me.Name, the key that subLoadColumnLayout reads on the next opening.
        Frm_105.subSaveColumnLayout(lstvTracks, Me.Name)
    End Sub

    Private Sub Frm_104_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the album heading and its tracks. Returns the number of tracks.
    ''' </summary>
    Public Function subLocalLoadAlbum() As Integer

        ' The list is cleared first; the heading labels are only overwritten once the album row is
        ' found.
        lstvTracks.Items.Clear()
        ' The LEFT JOINs keep the album row even without an artist, title, label or medium type;
        ' the missing values show as empty text.
        Dim dtAlbum As DataTable = funcParameterSelect("SELECT TBL_101.ARTIEST, TBL_102.TITEL, TBL_502.MEDIUMJAAR, TBL_105.LABEL, TBL_014.NAME, TBL_014.MEDIUM_TYPE, TBL_014.COUNT_OF_DISCS_OR_SIDES " &
            "FROM (((TBL_502 LEFT JOIN TBL_101 ON TBL_502.ARTIEST_ID = TBL_101.ARTIEST_ID) " &
            "LEFT JOIN TBL_102 ON TBL_502.TITEL_ID = TBL_102.TITEL_ID) " &
            "LEFT JOIN TBL_105 ON TBL_502.LABEL_ID = TBL_105.LABEL_ID) " &
            "LEFT JOIN TBL_014 ON TBL_502.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID " &
            "WHERE TBL_502.ALBUM_ID = @ALBUM_ID", "Frm_104.subLocalLoadAlbum", intAlbumID)
        ' A Nothing result is taken as a lost database connection and reported with error 30301.
        If IsNothing(dtAlbum) Then
            blDatabaseConnectionLost = True
            ErrorHandling(30301, Me.Text, Me, "")
            Return 0
        End If
        ' An unknown album ID returns 0 and leaves the list empty.
        If dtAlbum.Rows.Count = 0 Then Return 0

        Dim drAlbum As DataRow = dtAlbum.Rows(0)
        ' The heading has the form "artist - title"; subLocalRealTimeUpdateFrm_325 depends on this
        ' prefix to rename the artist.
        lblAlbum.Text = NZ_str(drAlbum("ARTIEST"), "") & " - " & NZ_str(drAlbum("TITEL"), "")
        Dim lstDetails As New List(Of String)
        ' Only non-empty details are joined. For example, year 1979, no label and a medium name
        ' give "1979 | " followed by the medium name.
        For Each strDetail As String In New String() {NZ_str(drAlbum("MEDIUMJAAR"), ""), NZ_str(drAlbum("LABEL"), ""), NZ_str(drAlbum("NAME"), "")}
            If strDetail.Length > 0 Then lstDetails.Add(strDetail)
        Next
        lblAlbumDetails.Text = String.Join(" | ", lstDetails)
        Me.Text = "Albuminhoud: " & lblAlbum.Text

        ' Sides of analog media show as letters (1 = A), discs as numbers; one disc or side shows none.
        Dim blAnalog As Boolean = NZ_str(drAlbum("MEDIUM_TYPE"), "") = enumMediumType.Analoog.ToString
        ' A count of 0, 1 or NULL leaves the disc/side column empty.
        Dim blMoreDiscs As Boolean = NZ_int(drAlbum("COUNT_OF_DISCS_OR_SIDES"), 0) > 1

        ' Ordered by disc or side, then track number, so the rows follow the album. ALBUM_ID is on
        ' TBL_503, so no join to TBL_502 is needed here.
        Dim dtTracks As DataTable = funcParameterSelect("SELECT TBL_503.TRACK_ID, TBL_503.ARTIEST_ID, TBL_101.ALIAS_ARTIEST_ID, TBL_503.DISC_OR_SIDE, TBL_503.TRACKNUMMER, TBL_101.ARTIEST, TBL_102.TITEL, " &
            "TBL_113.UITVOERING, TBL_103.COMPONIST, TBL_104.GENRE, TBL_503.TRACKJAAR, TBL_108.TAAL, TBL_106.KWALITEIT " &
            "FROM ((((((TBL_503 LEFT JOIN TBL_101 ON TBL_503.ARTIEST_ID = TBL_101.ARTIEST_ID) " &
            "LEFT JOIN TBL_102 ON TBL_503.TITEL_ID = TBL_102.TITEL_ID) " &
            "LEFT JOIN TBL_113 ON TBL_503.UITVOERING_ID = TBL_113.UITVOERING_ID) " &
            "LEFT JOIN TBL_103 ON TBL_503.COMPONIST_ID = TBL_103.COMPONIST_ID) " &
            "LEFT JOIN TBL_104 ON TBL_503.GENRE_ID = TBL_104.GENRE_ID) " &
            "LEFT JOIN TBL_108 ON TBL_503.TAAL_ID = TBL_108.TAAL_ID) " &
            "LEFT JOIN TBL_106 ON TBL_503.KWALITEIT_ID = TBL_106.KWALITEIT_ID " &
            "WHERE TBL_503.ALBUM_ID = @ALBUM_ID " &
            "ORDER BY TBL_503.DISC_OR_SIDE, TBL_503.TRACKNUMMER", "Frm_104.subLocalLoadAlbum", intAlbumID)
        If IsNothing(dtTracks) Then Return 0

        lstvTracks.BeginUpdate()
        For Each dr As DataRow In dtTracks.Rows
            ' A NULL disc or side counts as 1.
            Dim intDiscOrSide As Integer = NZ_int(dr("DISC_OR_SIDE"), 1)
            ' Chr(64 + n) turns 1 into "A" and 2 into "B". For example, disc or side 3 shows "C"
            ' on an analog album with several sides and "3" on other media.
            Dim strDiscOrSide As String = If(Not blMoreDiscs, "", If(blAnalog, Chr(64 + intDiscOrSide).ToString, intDiscOrSide.ToString))
            ' Values in strColumns order; TRACKJAAR fills the JAAR column.
            Dim lvi As ListViewItem = Frm_105.funcCreateListViewItem(New Object() {strDiscOrSide, dr("TRACKNUMMER"), dr("ARTIEST"), dr("TITEL"), dr("UITVOERING"), dr("COMPONIST"),
                                                                                  dr("GENRE"), dr("TRACKJAAR"), dr("TAAL"), dr("KWALITEIT")})
            Dim _Row As New classTrackRow
            _Row.TRACK_ID = NZ_int(dr("TRACK_ID"), 0)
            _Row.ARTIEST_ID = NZ_int(dr("ARTIEST_ID"), 0)
            _Row.ALIAS_ARTIEST_ID = NZ_int(dr("ALIAS_ARTIEST_ID"), 0)
            lvi.Tag = _Row
            lstvTracks.Items.Add(lvi)
            ' The stored ID is 0 for a whole album, so no row is selected. EnsureVisible scrolls
            ' the matching row into view.
            If intSelectTrackID <> 0 And _Row.TRACK_ID = intSelectTrackID Then
                lvi.Selected = True
                lvi.EnsureVisible()
            End If
        Next
        lstvTracks.EndUpdate()
        Return dtTracks.Rows.Count

    End Function

#Region "Contextmenu"

    Private Function funcLocalSelectedRow() As classTrackRow
        If lstvTracks.SelectedItems.Count = 0 Then Return Nothing
        ' Returns Nothing when no row is selected; every Tag here is a classTrackRow.
        Return DirectCast(lstvTracks.SelectedItems(0).Tag, classTrackRow)
    End Function

    Private Sub cmsTrack_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsTrack.Opening
        ' The album item is not toggled because it uses intAlbumID and needs no selected row.
        Dim blSelected As Boolean = Not IsNothing(funcLocalSelectedRow())
        tsmiTrackInfo.Enabled = blSelected
        tsmiArtiestInfo.Enabled = blSelected
        Frm_105.subFillColumnMenu(tsmiKolommen, lstvTracks)
    End Sub

    Private Sub lstvTracks_DoubleClick(sender As Object, e As EventArgs) Handles lstvTracks.DoubleClick
        tsmiTrackInfo_Click(sender, e)
    End Sub

    Private Sub tsmiTrackInfo_Click(sender As Object, e As EventArgs) Handles tsmiTrackInfo.Click
        Dim _Row As classTrackRow = funcLocalSelectedRow()
        If IsNothing(_Row) Then Exit Sub
        Frm_105.subOpenTrack(_Row.TRACK_ID, Me)
    End Sub

    Private Sub tsmiArtiestInfo_Click(sender As Object, e As EventArgs) Handles tsmiArtiestInfo.Click
        Dim _Row As classTrackRow = funcLocalSelectedRow()
        If IsNothing(_Row) Then Exit Sub
        ' ALIAS_ARTIEST_ID chooses the artist window to find or open, and ARTIEST_ID the artist or
        ' alias to edit in it.
        Frm_105.subOpenArtist(_Row.ALIAS_ARTIEST_ID, _Row.ARTIEST_ID, Me)
    End Sub

    Private Sub tsmiAlbumInfo_Click(sender As Object, e As EventArgs) Handles tsmiAlbumInfo.Click
        ' Opens the album of this window; an album window for it that is already open is brought
        ' to the front.
        Frm_105.subOpenAlbum(intAlbumID, Me)
    End Sub

#End Region

#Region "Realtime updates vanuit andere vensters"

    ''' <summary>
    ''' "JustThisAlbumOrTrack" changes the row of track _EditingTrackID; "AllAlbumsAndTracks"
    ''' changes every row that shows the old value.
    ''' </summary>
    Private Sub subLocalRealTimeUpdateColumn(ByVal intColumn As Integer, ByVal _Old As String, ByVal _New As String, ByVal _Mode As String, ByVal _EditingTrackID As Integer)
        ' intColumn counts subitems in strColumns order, whatever the display order.
        ' JustThisAlbumOrTrack changes only the row with that TRACK_ID. AllAlbumsAndTracks
        ' compares cell text exactly, so Old "Rock" and New "Pop" change every "Rock" cell in that
        ' column. Any other mode string changes nothing.
        For Each lvi As ListViewItem In lstvTracks.Items
            If _Mode = enumModifyMode.JustThisAlbumOrTrack.ToString Then
                If DirectCast(lvi.Tag, classTrackRow).TRACK_ID = _EditingTrackID Then lvi.SubItems(intColumn).Text = _New
            ElseIf _Mode = enumModifyMode.AllAlbumsAndTracks.ToString Then
                If lvi.SubItems(intColumn).Text = _Old Then lvi.SubItems(intColumn).Text = _New
            End If
        Next
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedTitle(_TitleOld As String, _TitleNew As String, _Mode As String, _EditingTrackID As Integer)
        ' Column 3 is TITEL in strColumns.
        subLocalRealTimeUpdateColumn(3, _TitleOld, _TitleNew, _Mode, _EditingTrackID)
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedVersion(_VersionOld As String, _VersionNew As String, _Mode As String, _EditingTrackID As Integer)
        ' Column 4 is UITVOERING.
        subLocalRealTimeUpdateColumn(4, _VersionOld, _VersionNew, _Mode, _EditingTrackID)
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedComposer(_ComposerOld As String, _ComposerNew As String, _Mode As String, _EditingTrackID As Integer)
        ' Column 5 is COMPONIST.
        subLocalRealTimeUpdateColumn(5, _ComposerOld, _ComposerNew, _Mode, _EditingTrackID)
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedLanguage(_LanguageOld As String, _LanguageNew As String, _Mode As String, _EditingTrackID As Integer)
        ' Column 8 is TAAL.
        subLocalRealTimeUpdateColumn(8, _LanguageOld, _LanguageNew, _Mode, _EditingTrackID)
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedQuality(_QualityOld As String, _QualityNew As String, _Mode As String, _EditingTrackID As Integer)
        ' Column 9 is KWALITEIT.
        subLocalRealTimeUpdateColumn(9, _QualityOld, _QualityNew, _Mode, _EditingTrackID)
    End Sub

    ''' <summary>
    ''' An artist was renamed in the artist window: the rows (and heading) with the old name show
    ''' the new one.
    ''' </summary>
    Sub subLocalRealTimeUpdateFrm_325(ByVal _ArtistNameNew As String, ByVal _ArtistNameOld As String)
        ' Column 2 is ARTIESTNAAM. The match is on the exact old name, so other artists with that
        ' same name are renamed too.
        For Each lvi As ListViewItem In lstvTracks.Items
            If lvi.SubItems(2).Text = _ArtistNameOld Then lvi.SubItems(2).Text = _ArtistNameNew
        Next
        ' Only a heading that starts with the old name followed by " - " changes. Substring keeps
        ' the " - title" part, so old "Abc" and new "Xyz" turn "Abc - Song" into "Xyz - Song". The
        ' window title is then rebuilt as in subLocalLoadAlbum.
        If lblAlbum.Text.StartsWith(_ArtistNameOld & " - ") Then
            lblAlbum.Text = _ArtistNameNew & lblAlbum.Text.Substring(_ArtistNameOld.Length)
            Me.Text = "Albuminhoud: " & lblAlbum.Text
        End If
    End Sub

#End Region

End Class
