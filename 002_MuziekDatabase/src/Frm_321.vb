Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Lists the other tracks with the same title (all tracks with TITEL_ID but the current one) so
''' the user picks the original recording of a cover or new version. On OK
''' interface_intCoverArtiestID, interface_intCoverTitelID and interface_strCoverJaar hold the
''' artist, title and year of the chosen track. A track can be opened in the track window; what is
''' changed there is shown here at once (subLocalRealTimeUpdateAttributeChanged*).
''' </summary>
Public Class Frm_321

    Public Property interface_frmCallingForm As Form
    ''' <summary>
    ''' Filled only by btnOK_Click from the chosen row's classCoverCandidate. Until OK is pressed
    ''' they keep 0, 0 and "", so the caller should read them only after a DialogResult of OK.
    ''' </summary>
    Public Property interface_intCoverArtiestID As Integer
    Public Property interface_intCoverTitelID As Integer
    Public Property interface_strCoverJaar As String = ""

    ''' <summary>
    ''' Set once by the constructor: the title whose tracks are listed, the track to leave out of
    ''' the list, and the mode that only Frm_321_Load looks at.
    ''' </summary>
    Private ReadOnly intTitelID As Integer
    Private ReadOnly intTrackID As Integer
    Private ReadOnly strMode As String

    ''' <summary>
    ''' The data of one listed track.
    ''' </summary>
    Private Class classCoverCandidate
        Public TRACK_ID As Integer
        Public ARTIEST_ID As Integer
        Public TITEL_ID As Integer
        Public TRACKJAAR As String
    End Class

    ''' <summary>
    ''' _Tag is stored in Me.Tag as it is given; nothing in this form reads it back.
    ''' </summary>
    Public Sub New(ByVal _TitelID As Integer, ByVal _TrackID As Integer, ByVal _Mode As String, ByVal _Tag As Object)
        InitializeComponent()
        intTitelID = _TitelID
        intTrackID = _TrackID
        strMode = _Mode
        Me.Tag = _Tag
    End Sub

    Private Sub Frm_321_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Only the mode "COVER" puts the title into the explanation label. Any other mode keeps
        ' the label text from the designer.
        If strMode = "COVER" Then
            lblUitleg.Text = "Kies de originele uitvoering van """ & GetTitel(intTitelID, pub_DB_Server_Type) & """:"
        End If
        subLocalFillList()
    End Sub

    Private Sub subLocalFillList()
        ' Clearing first keeps a second call from listing every track twice.
        lstvTracks.Items.Clear()
        ' All joins are LEFT JOINs, so a track with a missing lookup row is still listed with
        ' empty cells. The album title comes from TBL_102 joined a second time as TBL_102_1
        ' through TBL_502. The two ? placeholders are positional and take intTitelID and then
        ' intTrackID. Rows are sorted by TRACKJAAR first and then by ARTIEST.
        Dim strSQL As String = "SELECT TBL_503.TRACK_ID, TBL_503.ARTIEST_ID, TBL_503.TITEL_ID, TBL_503.TRACKJAAR, TBL_101.ARTIEST, TBL_102.TITEL, " &
            "TBL_113.UITVOERING, TBL_104.GENRE, TBL_103.COMPONIST, TBL_106.KWALITEIT, TBL_108.TAAL, TBL_102_1.TITEL AS ALBUM " &
            "FROM (((((((TBL_503 LEFT JOIN TBL_101 ON TBL_503.ARTIEST_ID = TBL_101.ARTIEST_ID) " &
            "LEFT JOIN TBL_102 ON TBL_503.TITEL_ID = TBL_102.TITEL_ID) " &
            "LEFT JOIN TBL_113 ON TBL_503.UITVOERING_ID = TBL_113.UITVOERING_ID) " &
            "LEFT JOIN TBL_104 ON TBL_503.GENRE_ID = TBL_104.GENRE_ID) " &
            "LEFT JOIN TBL_103 ON TBL_503.COMPONIST_ID = TBL_103.COMPONIST_ID) " &
            "LEFT JOIN TBL_106 ON TBL_503.KWALITEIT_ID = TBL_106.KWALITEIT_ID) " &
            "LEFT JOIN TBL_108 ON TBL_503.TAAL_ID = TBL_108.TAAL_ID) " &
            "LEFT JOIN (TBL_502 LEFT JOIN TBL_102 AS TBL_102_1 ON TBL_502.TITEL_ID = TBL_102_1.TITEL_ID) ON TBL_503.ALBUM_ID = TBL_502.ALBUM_ID " &
            "WHERE TBL_503.TITEL_ID = ? AND TBL_503.TRACK_ID <> ? ORDER BY TBL_503.TRACKJAAR, TBL_101.ARTIEST"
        Dim dtTracks As DataTable = funcParameterSelect(strSQL, "Frm_321.Load", intTitelID, intTrackID)
        ' When funcParameterSelect returns Nothing the list stays empty, so OK and track details
        ' can never be enabled.
        If dtTracks Is Nothing Then Exit Sub

        For Each drTrack As DataRow In dtTracks.Rows
            Dim objCandidate As New classCoverCandidate
            ' NULL IDs become 0 and a NULL year becomes "". The candidate then never holds DBNull.
            objCandidate.TRACK_ID = NZ_int(drTrack("TRACK_ID"), 0)
            objCandidate.ARTIEST_ID = NZ_int(drTrack("ARTIEST_ID"), 0)
            objCandidate.TITEL_ID = NZ_int(drTrack("TITEL_ID"), 0)
            objCandidate.TRACKJAAR = NZ_str(drTrack("TRACKJAAR"), "")

            ' ARTIEST fills the item text and the loop adds the subitems in a fixed order, so a
            ' column's position here is its SubItems index. For example, COMPONIST is subitem 6,
            ' so clmComponist.Index must also be 6 for subLocalUpdateColumn to change the right
            ' cell.
            Dim lviTrack As New ListViewItem(NZ_str(drTrack("ARTIEST"), ""))
            For Each strColumn As String In {"TITEL", "UITVOERING", "TRACKJAAR", "ALBUM", "GENRE", "COMPONIST", "KWALITEIT", "TAAL"}
                lviTrack.SubItems.Add(NZ_str(drTrack(strColumn), ""))
            Next
            ' The candidate travels in Tag. OK, track details and the real-time updates all read
            ' it back from there instead of parsing cell text.
            lviTrack.Tag = objCandidate
            lstvTracks.Items.Add(lviTrack)
        Next
        ' Colours and widths are set after every row is added, so the widths fit the longest
        ' texts.
        InitializeBackGroundColorForListview(lstvTracks)
        subAdjustColumnWidthsOfListviews(lstvTracks)
    End Sub

    Private Sub lstvTracks_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lstvTracks.SelectedIndexChanged
        ' Exactly one selected row is required. With none or several, both buttons are off.
        btnOK.Enabled = lstvTracks.SelectedItems.Count = 1
        btnTrackDetails.Enabled = lstvTracks.SelectedItems.Count = 1
    End Sub

    Private Sub lstvTracks_DoubleClick(sender As Object, e As System.EventArgs) Handles lstvTracks.DoubleClick
        ' A double click goes through btnOK_Click, so it takes the same path and guard as the
        ' button.
        If lstvTracks.SelectedItems.Count = 1 Then btnOK.PerformClick()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        ' This guard also covers PerformClick and a click with no single selection.
        If lstvTracks.SelectedItems.Count <> 1 Then Exit Sub
        Dim objCandidate As classCoverCandidate = lstvTracks.SelectedItems(0).Tag
        interface_intCoverArtiestID = objCandidate.ARTIEST_ID
        interface_intCoverTitelID = objCandidate.TITEL_ID
        interface_strCoverJaar = objCandidate.TRACKJAAR
        ' On a form shown with ShowDialog, setting DialogResult closes it and returns OK to the
        ' caller.
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Opens the chosen track in the track window, with this form as the window to keep up to date.
    ''' </summary>
    Private Sub btnTrackDetails_Click(sender As Object, e As System.EventArgs) Handles btnTrackDetails.Click
        If lstvTracks.SelectedItems.Count <> 1 Then Exit Sub
        Dim objCandidate As classCoverCandidate = lstvTracks.SelectedItems(0).Tag
        Dim frmTrackInfo As New Frm_203
        ' The same track is passed both as the one to show and as the one being edited.
        frmTrackInfo.interface_intTrackID = objCandidate.TRACK_ID
        frmTrackInfo.interface_intEditingTrackID = objCandidate.TRACK_ID
        frmTrackInfo.interface_frmCallingForm = Me
        ' The window is modal, so the list is refreshed only through the callbacks below while it
        ' is open.
        frmTrackInfo.ShowDialog(Me)
    End Sub

#Region "Real-time updates from the track window"

    ''' <summary>
    ''' Each wrapper only supplies the column index of its attribute. The ID passed in is compared
    ''' with the candidate's TRACK_ID, even where the parameter is named _EditingID.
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

    Sub subLocalRealTimeUpdateAttributeChangedQuality(ByVal _QualityOld As String, ByVal _QualityNew As String, ByVal _Mode As String, ByVal _EditingID As Integer)
        subLocalUpdateColumn(clmKwaliteit.Index, _QualityOld, _QualityNew, _Mode, _EditingID)
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedLanguage(ByVal _LanguageOld As String, ByVal _LanguageNew As String, ByVal _Mode As String, ByVal _EditingID As Integer)
        subLocalUpdateColumn(clmTaal.Index, _LanguageOld, _LanguageNew, _Mode, _EditingID)
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedGenre(ByVal _GenreOld As String, ByVal _GenreNew As String, ByVal _Mode As String, ByVal _EditingID As Integer)
        subLocalUpdateColumn(clmGenre.Index, _GenreOld, _GenreNew, _Mode, _EditingID)
    End Sub

    ''' <summary>
    ''' "JustThisAlbumOrTrack": only the row of the edited track gets the new value.
    ''' "AllAlbumsAndTracks": every row showing the old value does.
    ''' </summary>
    Private Sub subLocalUpdateColumn(ByVal intColumn As Integer, ByVal strOld As String, ByVal strNew As String, ByVal strMode As String, ByVal intEditingTrackID As Integer)
        For Each lviTrack As ListViewItem In lstvTracks.Items
            Dim objCandidate As classCoverCandidate = lviTrack.Tag
            ' A mode other than the two known strings changes nothing. In "AllAlbumsAndTracks" the
            ' whole cell text must equal strOld: renaming genre "Pop" to "Rock" changes cells
            ' reading "Pop" but leaves "Pop Rock" alone.
            If (strMode = "JustThisAlbumOrTrack" And objCandidate.TRACK_ID = intEditingTrackID) Or
               (strMode = "AllAlbumsAndTracks" And lviTrack.SubItems(intColumn).Text = strOld) Then
                ' Only the visible cell changes. The classCoverCandidate in Tag keeps its IDs and
                ' year, so what OK returns does not depend on these updates.
                lviTrack.SubItems(intColumn).Text = strNew
            End If
        Next
    End Sub

#End Region

End Class
