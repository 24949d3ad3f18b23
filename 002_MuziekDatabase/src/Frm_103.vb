Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' "Zoeken: label": finds record labels by (part of) their name. The tracks on the albums of the
''' selected label are listed below it; a track opens in the track window (Frm_203), its album in
''' the album window (Frm_243) or the album contents window (Frm_104). Labels are added, edited
''' (Frm_201) and deleted (only when no album uses them) from here. The columns of the track list
''' are kept in TBL_017.
''' </summary>
Public Class Frm_103

    ''' <summary>
    ''' The data behind one row of the track list.
    ''' </summary>
    Public Class classTrackRow
        ''' <summary>
        ''' Set from the query's TRACK_ID in subLocalLoadTracks; a NULL becomes 0.
        ''' </summary>
        Public TRACK_ID As Integer
        ''' <summary>
        ''' Used by the album menu items; a NULL ALBUM_ID becomes 0, and subOpenAlbum then opens
        ''' nothing.
        ''' </summary>
        Public ALBUM_ID As Integer
    End Class

    ' Column name, caption and shown ("1") of the track list, as seeded in TBL_017 for Frm_103.
    Private Shared ReadOnly strColumns(,) As String = {{"ARTIESTNAAM", "Artiestnaam", "1"}, {"TITEL", "Titel", "1"}, {"UITVOERING", "Uitvoering", "0"}, {"COMPONIST", "Componist", "0"},
                                                       {"GENRE", "Genre", "0"}, {"JAAR", "Jaar", "0"}, {"TAAL", "Taal", "0"}, {"KWALITEIT", "Kwaliteit", "0"}}

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' The label list has fixed columns in this order, and funcLocalLabelItem supplies its
        ' values in the same order (label, country, city, started, ended). Only the track list
        ' takes its layout from TBL_017 and saves it on closing.
        lstvLabels.Columns.Add("Label", 200)
        lstvLabels.Columns.Add("Land", 120)
        lstvLabels.Columns.Add("Plaats", 120)
        lstvLabels.Columns.Add("Opgericht", 70)
        lstvLabels.Columns.Add("Opgeheven", 70)

    End Sub

    Private Sub Frm_103_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' funcSearchCondition only honours a box that is both checked and enabled, so disabling
        ' both boxes in Google-like mode is enough to switch them off, whatever their checked
        ' state.
        chkBegintMet.Enabled = Not blGlobalUseGoogleLikeSearch
        chkExacteWaarden.Enabled = Not blGlobalUseGoogleLikeSearch
        ' Builds the track columns in strColumns order and writes the default rows to TBL_017 on
        ' first use; subLocalLoadTracks must pass its row values in this same order.
        Frm_105.subLoadColumnLayout(lstvTracks, Me.Name, strColumns)
    End Sub

    Private Sub Frm_103_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saves under Me.Name, the same key used when loading, so the layout comes back the next
        ' time this window opens.
        Frm_105.subSaveColumnLayout(lstvTracks, Me.Name)
    End Sub

    Private Sub Frm_103_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Escape closes the window, which runs FormClosing and so saves the column layout.
        If e.KeyCode = Keys.Enter Then subLocalSearch()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

#Region "Zoeken"

    Private Sub btZoeken_Click(sender As Object, e As EventArgs) Handles btZoeken.Click
        subLocalSearch()
    End Sub

    Private Sub btAllesWissen_Click(sender As Object, e As EventArgs) Handles btAllesWissen.Click
        ' Clearing both lists and the count leaves the window as it was on opening; focus goes
        ' back to the search box.
        txtZoeken.Text = ""
        lstvLabels.Items.Clear()
        lstvTracks.Items.Clear()
        lblAantal.Text = ""
        txtZoeken.Focus()
    End Sub

    Private Sub chkBegintMet_CheckedChanged(sender As Object, e As EventArgs) Handles chkBegintMet.CheckedChanged
        ' The two options exclude each other: checking one unchecks the other, and the
        ' CheckedChanged this raises on the other box does nothing because that box is now
        ' unchecked.
        If chkBegintMet.Checked Then chkExacteWaarden.Checked = False
    End Sub

    Private Sub chkExacteWaarden_CheckedChanged(sender As Object, e As EventArgs) Handles chkExacteWaarden.CheckedChanged
        If chkExacteWaarden.Checked Then chkBegintMet.Checked = False
    End Sub

    ''' <summary>
    ''' Shared by the search and the refresh after Frm_201. It ends with a space and has no WHERE,
    ''' so callers append "WHERE ...". The LEFT JOINs keep labels without a country or city; those
    ''' cells come back NULL and show as empty text.
    ''' </summary>
    Private Const strLabelSQL As String = "SELECT TBL_105.LABEL_ID, TBL_105.LABEL, TBL_107.LAND, TBL_110.PLAATS, TBL_105.YEAR_START, TBL_105.YEAR_END " &
        "FROM (TBL_105 LEFT JOIN TBL_107 ON TBL_105.COUNTRY_ID = TBL_107.LAND_ID) " &
        "LEFT JOIN TBL_110 ON TBL_105.CITY_ID = TBL_110.PLAATS_ID "

    ''' <summary>
    ''' Fills the label list with the labels whose name matches the search text. Returns the
    ''' number found.
    ''' </summary>
    Public Function subLocalSearch() As Integer

        ' Both lists are cleared before the empty-text check, so an empty search leaves an empty
        ' window and returns 0.
        lstvLabels.Items.Clear()
        lstvTracks.Items.Clear()
        lblAantal.Text = ""
        If Trim(txtZoeken.Text).Length = 0 Then Return 0

        Dim lstValues As New List(Of Object)
        ' A single field gives one OR group. For example, "abc" with neither box checked gives
        ' "(TBL_105.LABEL LIKE @P0)" and adds "%abc%" to lstValues. In Google-like mode, "ab cd"
        ' gives two AND-ed groups that use @P0 and @P1.
        Dim strWhere As String = Frm_105.funcSearchCondition(New String() {"TBL_105.LABEL"}, Trim(txtZoeken.Text), chkBegintMet, chkExacteWaarden, lstValues)
        Dim dtResult As DataTable = funcParameterSelect(strLabelSQL & "WHERE " & strWhere & " ORDER BY TBL_105.LABEL", "Frm_103.subLocalSearch", lstValues.ToArray)
        ' A Nothing result is taken as a lost database connection and reported with error 30301.
        If IsNothing(dtResult) Then
            blDatabaseConnectionLost = True
            ErrorHandling(30301, Me.Text, Me, "")
            Return 0
        End If

        For Each dr As DataRow In dtResult.Rows
            lstvLabels.Items.Add(funcLocalLabelItem(dr))
        Next
        lblAantal.Text = dtResult.Rows.Count & " label(s)"
        Return dtResult.Rows.Count

    End Function

    ''' <summary>
    ''' The Tag holds LABEL_ID (0 when NULL). funcLocalSelectedLabelID and
    ''' subLocalRealTimeUpdateFrm_201 read it back with CInt.
    ''' </summary>
    Private Function funcLocalLabelItem(ByVal dr As DataRow) As ListViewItem
        Dim lvi As ListViewItem = Frm_105.funcCreateListViewItem(New Object() {dr("LABEL"), dr("LAND"), dr("PLAATS"), dr("YEAR_START"), dr("YEAR_END")})
        lvi.Tag = NZ_int(dr("LABEL_ID"), 0)
        Return lvi
    End Function

    Private Function funcLocalSelectedLabelID() As Integer
        ' 0 means "no label" to every caller. Only the first selected item counts.
        If lstvLabels.SelectedItems.Count = 0 Then Return 0
        Return CInt(lstvLabels.SelectedItems(0).Tag)
    End Function

    Private Sub lstvLabels_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstvLabels.SelectedIndexChanged
        Dim intLabelID As Integer = funcLocalSelectedLabelID()
        ' When the selection is removed, the ID is 0 and the track list keeps its previous rows.
        If intLabelID <> 0 Then subLocalLoadTracks(intLabelID)
    End Sub

    ''' <summary>
    ''' Lists the tracks on the albums of label _LabelID. Returns the number of tracks.
    ''' </summary>
    Public Function subLocalLoadTracks(ByVal _LabelID As Integer) As Integer

        lstvTracks.Items.Clear()
        ' The INNER JOIN with TBL_502 reaches the label through the album. The LEFT JOINs keep
        ' tracks whose artist, title or other details are missing, as empty cells. TRACKJAAR fills
        ' the JAAR column.
        Dim dtTracks As DataTable = funcParameterSelect("SELECT TBL_503.TRACK_ID, TBL_503.ALBUM_ID, TBL_101.ARTIEST, TBL_102.TITEL, TBL_113.UITVOERING, TBL_103.COMPONIST, TBL_104.GENRE, " &
            "TBL_503.TRACKJAAR, TBL_108.TAAL, TBL_106.KWALITEIT " &
            "FROM (((((((TBL_503 INNER JOIN TBL_502 ON TBL_503.ALBUM_ID = TBL_502.ALBUM_ID) " &
            "LEFT JOIN TBL_101 ON TBL_503.ARTIEST_ID = TBL_101.ARTIEST_ID) " &
            "LEFT JOIN TBL_102 ON TBL_503.TITEL_ID = TBL_102.TITEL_ID) " &
            "LEFT JOIN TBL_113 ON TBL_503.UITVOERING_ID = TBL_113.UITVOERING_ID) " &
            "LEFT JOIN TBL_103 ON TBL_503.COMPONIST_ID = TBL_103.COMPONIST_ID) " &
            "LEFT JOIN TBL_104 ON TBL_503.GENRE_ID = TBL_104.GENRE_ID) " &
            "LEFT JOIN TBL_108 ON TBL_503.TAAL_ID = TBL_108.TAAL_ID) " &
            "LEFT JOIN TBL_106 ON TBL_503.KWALITEIT_ID = TBL_106.KWALITEIT_ID " &
            "WHERE TBL_502.LABEL_ID = @LABEL_ID " &
            "ORDER BY TBL_101.ARTIEST, TBL_102.TITEL", "Frm_103.subLocalLoadTracks", _LabelID)
        ' On a failed query the list stays empty and 0 is returned, without the lost-connection
        ' handling of the search.
        If IsNothing(dtTracks) Then Return 0

        lstvTracks.BeginUpdate()
        For Each dr As DataRow In dtTracks.Rows
            Dim lvi As ListViewItem = Frm_105.funcCreateListViewItem(New Object() {dr("ARTIEST"), dr("TITEL"), dr("UITVOERING"), dr("COMPONIST"), dr("GENRE"), dr("TRACKJAAR"), dr("TAAL"), dr("KWALITEIT")})
            ' The IDs go in the Tag so the context menu can open the track or its album without
            ' another query.
            lvi.Tag = New classTrackRow With {.TRACK_ID = NZ_int(dr("TRACK_ID"), 0), .ALBUM_ID = NZ_int(dr("ALBUM_ID"), 0)}
            lstvTracks.Items.Add(lvi)
        Next
        lstvTracks.EndUpdate()
        Return dtTracks.Rows.Count

    End Function

#End Region

#Region "Contextmenu labels"

    Private Sub cmsLabel_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsLabel.Opening
        ' Editing and deleting need a selected label; adding is always available.
        tsmiLabelWijzigen.Enabled = funcLocalSelectedLabelID() <> 0
        tsmiLabelVerwijderen.Enabled = funcLocalSelectedLabelID() <> 0
    End Sub

    Private Sub lstvLabels_DoubleClick(sender As Object, e As EventArgs) Handles lstvLabels.DoubleClick
        ' Double-clicking edits the selected label; with no selection tsmiLabelWijzigen_Click
        ' returns at once.
        tsmiLabelWijzigen_Click(sender, e)
    End Sub

    Private Sub tsmiLabelWijzigen_Click(sender As Object, e As EventArgs) Handles tsmiLabelWijzigen.Click
        Dim intLabelID As Integer = funcLocalSelectedLabelID()
        If intLabelID = 0 Then Exit Sub
        subLocalOpenLabel(enumFormMode.Edit, intLabelID)
    End Sub

    Private Sub tsmiLabelToevoegen_Click(sender As Object, e As EventArgs) Handles tsmiLabelToevoegen.Click
        ' Add mode passes label ID 0.
        subLocalOpenLabel(enumFormMode.Add, 0)
    End Sub

    ''' <summary>
    ''' Frm_201 opens non-modally in the same MDI parent, with this window passed as its calling
    ''' form.
    ''' </summary>
    Private Sub subLocalOpenLabel(ByVal _FormMode As enumFormMode, ByVal _LabelID As Integer)
        Dim frmLabel As New Frm_201
        frmLabel.interface_FormMode = _FormMode
        frmLabel.interface_intLabelID = _LabelID
        frmLabel.interface_frmCallingForm = Me
        frmLabel.MdiParent = Me.MdiParent
        frmLabel.Show()
    End Sub

    ''' <summary>
    ''' Deletes the selected label after a question; a label that albums still use is kept.
    ''' </summary>
    Private Sub tsmiLabelVerwijderen_Click(sender As Object, e As EventArgs) Handles tsmiLabelVerwijderen.Click
        Dim intLabelID As Integer = funcLocalSelectedLabelID()
        If intLabelID = 0 Then Exit Sub
        ' The usage check comes before the question, so a label in use only gets the warning.
        If funcIsLabelUsed(intLabelID) Then
            CustomMessagebox(Me.Text, Me, "Dit label wordt nog bij albums gebruikt en kan niet worden verwijderd.", enumButtonType.TypeOK, enumIconType.TypeWarning)
            Exit Sub
        End If
        If CustomMessagebox(Me.Text, Me, "Wil je het label '" & lstvLabels.SelectedItems(0).Text & "' verwijderen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) Then
            ' After the delete, the row is removed locally and the track list is cleared; the
            ' search is not run again.
            funcParameterRun("DELETE FROM TBL_105 WHERE TBL_105.LABEL_ID = @LABEL_ID", intLabelID)
            lstvLabels.SelectedItems(0).Remove()
            lstvTracks.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Label _LabelID was saved in Frm_201: its row shows the new details (a new label is added
    ''' to the list) and is selected.
    ''' </summary>
    Public Sub subLocalRealTimeUpdateFrm_201(ByVal _LabelID As Integer)
        ' If the label cannot be read, the list is left unchanged.
        Dim dtLabel As DataTable = funcParameterSelect(strLabelSQL & "WHERE TBL_105.LABEL_ID = @LABEL_ID", "Frm_103.subLocalRealTimeUpdateFrm_201", _LabelID)
        If IsNothing(dtLabel) OrElse dtLabel.Rows.Count = 0 Then Exit Sub
        Dim lviNew As ListViewItem = funcLocalLabelItem(dtLabel.Rows(0))
        ' A row already in the list is replaced in place. The new item is inserted at the old
        ' index, the old one is removed, and the row keeps its position in the name-sorted list.
        ' Exit Sub is needed because the collection changed while For Each was running over it.
        For Each lvi As ListViewItem In lstvLabels.Items
            If CInt(lvi.Tag) = _LabelID Then
                lviNew = lstvLabels.Items.Insert(lvi.Index, lviNew)
                lvi.Remove()
                lviNew.Selected = True
                Exit Sub
            End If
        Next
        ' A label not in the list, such as a newly added one, is appended at the end. Selecting it
        ' raises SelectedIndexChanged, which loads its tracks.
        lstvLabels.Items.Add(lviNew).Selected = True
    End Sub

#End Region

#Region "Contextmenu tracks"

    Private Function funcLocalSelectedTrack() As classTrackRow
        ' Returns Nothing when no track is selected; every Tag in this list is a classTrackRow set
        ' in subLocalLoadTracks.
        If lstvTracks.SelectedItems.Count = 0 Then Return Nothing
        Return DirectCast(lstvTracks.SelectedItems(0).Tag, classTrackRow)
    End Function

    Private Sub cmsTrack_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsTrack.Opening
        Dim blSelected As Boolean = Not IsNothing(funcLocalSelectedTrack())
        tsmiTrackInfo.Enabled = blSelected
        tsmiAlbumInfo.Enabled = blSelected
        tsmiAlbumInhoud.Enabled = blSelected
        ' Rebuilt on each opening, so its check marks follow the current column widths.
        Frm_105.subFillColumnMenu(tsmiKolommen, lstvTracks)
    End Sub

    Private Sub lstvTracks_DoubleClick(sender As Object, e As EventArgs) Handles lstvTracks.DoubleClick
        tsmiTrackInfo_Click(sender, e)
    End Sub

    Private Sub tsmiTrackInfo_Click(sender As Object, e As EventArgs) Handles tsmiTrackInfo.Click
        Dim _Row As classTrackRow = funcLocalSelectedTrack()
        If IsNothing(_Row) Then Exit Sub
        ' If a track window for this track is already open, subOpenTrack brings it to the front
        ' instead of opening a second one.
        Frm_105.subOpenTrack(_Row.TRACK_ID, Me)
    End Sub

    Private Sub tsmiAlbumInfo_Click(sender As Object, e As EventArgs) Handles tsmiAlbumInfo.Click
        Dim _Row As classTrackRow = funcLocalSelectedTrack()
        If IsNothing(_Row) Then Exit Sub
        Frm_105.subOpenAlbum(_Row.ALBUM_ID, Me)
    End Sub

    Private Sub tsmiAlbumInhoud_Click(sender As Object, e As EventArgs) Handles tsmiAlbumInhoud.Click
        Dim _Row As classTrackRow = funcLocalSelectedTrack()
        If IsNothing(_Row) Then Exit Sub
        ' False makes Frm_104 select this track and scroll it into view.
        Dim frmAlbum As New Frm_104(_Row.ALBUM_ID, _Row.TRACK_ID, False)
        frmAlbum.interface_CallingForm = Me
        frmAlbum.MdiParent = Me.MdiParent
        frmAlbum.Show()
    End Sub

#End Region

End Class
