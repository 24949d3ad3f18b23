Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' "Zoeken: artiest": finds artists and aliases by (part of) their name. A found artist opens in
''' the artist window (Frm_325), which reports its changes back through
''' subLocalRealTimeUpdateFrm_325 and subLocalRealTimeUpdateAliasFrm_325; its albums open in
''' Frm_105 and its tracks in Frm_101.
''' </summary>
Public Class Frm_102

    ''' <summary>
    ''' The data behind one row of the list: the artist or alias and its main artist.
    ''' </summary>
    Public Class classArtistRow
        ''' <summary>
        ''' Id of the listed artist or alias itself. The realtime update routines match rows on this
        ''' id. Rows from the search get 0 when the column is null.
        ''' </summary>
        Public ARTIEST_ID As Integer
        ''' <summary>
        ''' Id of the main artist. The query takes genre, dates and countries through this id, so an
        ''' alias row shows its main artist's details. Albums and tracks also open with this id.
        ''' </summary>
        Public ALIAS_ARTIEST_ID As Integer
        Public IS_ALIAS As Boolean
    End Class

    ''' <summary>
    ''' Columns are created in code, in the same order as the value array built in subLocalSearch.
    ''' The realtime update addresses them by index, SubItems(1) to SubItems(7).
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        For Each strColumn As String In New String() {"Artiest", "Eigen naam", "Genre", "Datum A", "Datum B", "Land A", "Land B", "Type"}
            ' "Artiest" and "Type" get width 160, and every other column gets 90.
            lstvArtiesten.Columns.Add(strColumn, If(strColumn = "Artiest" Or strColumn = "Type", 160, 90))
        Next

    End Sub

    Private Sub Frm_102_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' With the global Google-like search on, both match options are disabled but keep whatever
        ' checked state they already have.
        chkBegintMet.Enabled = Not blGlobalUseGoogleLikeSearch
        chkExacteWaarden.Enabled = Not blGlobalUseGoogleLikeSearch
    End Sub

    Private Sub Frm_102_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Enter runs the same search as the Zoeken button, and Escape closes the form.
        If e.KeyCode = Keys.Enter Then subLocalSearch()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

#Region "Zoeken"

    Private Sub btZoeken_Click(sender As Object, e As EventArgs) Handles btZoeken.Click
        subLocalSearch()
    End Sub

    Private Sub btAllesWissen_Click(sender As Object, e As EventArgs) Handles btAllesWissen.Click
        txtZoeken.Text = ""
        lstvArtiesten.Items.Clear()
        lblAantal.Text = ""
        txtZoeken.Focus()
    End Sub

    Private Sub chkBegintMet_CheckedChanged(sender As Object, e As EventArgs) Handles chkBegintMet.CheckedChanged
        ' The two options are mutually exclusive. Unchecking one leaves the other as it is, so
        ' both may be off.
        If chkBegintMet.Checked Then chkExacteWaarden.Checked = False
    End Sub

    Private Sub chkExacteWaarden_CheckedChanged(sender As Object, e As EventArgs) Handles chkExacteWaarden.CheckedChanged
        If chkExacteWaarden.Checked Then chkBegintMet.Checked = False
    End Sub

    ''' <summary>
    ''' Fills the list with the artists and aliases whose name matches the search text, each with
    ''' the details of its main artist. Returns the number found.
    ''' </summary>
    Public Function subLocalSearch() As Integer

        ' The list is cleared before the empty-text check, so a blank or whitespace-only search
        ' ends with an empty list and returns 0 without querying.
        lstvArtiesten.Items.Clear()
        lblAantal.Text = ""
        If Trim(txtZoeken.Text).Length = 0 Then Return 0

        Me.Cursor = Cursors.WaitCursor

        Dim lstValues As New List(Of Object)
        ' lstValues is filled here and later passed as the parameter array of funcParameterSelect,
        ' so the condition and its values must come from this one call.
        Dim strWhere As String = Frm_105.funcSearchCondition(New String() {"TBL_101.ARTIEST"}, Trim(txtZoeken.Text), chkBegintMet, chkExacteWaarden, lstValues)
        ' The self-join HOOFD supplies the main artist's name for aliases. Every other table hangs
        ' off ALIAS_ARTIEST_ID. Left joins keep artists that have no TBL_501, genre or country
        ' row; those fields then come back null.
        Dim strSQL As String = "SELECT TBL_101.ARTIEST_ID, TBL_101.ARTIEST, TBL_101.IS_ALIAS, TBL_101.ALIAS_ARTIEST_ID, HOOFD.ARTIEST AS HOOFDARTIEST, TBL_501.ORIGINELENAAM, TBL_104.GENRE, " &
            "TBL_501.DATUMA, TBL_501.DATUMB, LANDA.LAND AS LAND_A, LANDB.LAND AS LAND_B, TBL_501.PERSOON " &
            "FROM ((((TBL_101 LEFT JOIN TBL_101 AS HOOFD ON TBL_101.ALIAS_ARTIEST_ID = HOOFD.ARTIEST_ID) " &
            "LEFT JOIN TBL_501 ON TBL_101.ALIAS_ARTIEST_ID = TBL_501.ARTIEST_ID) " &
            "LEFT JOIN TBL_104 ON TBL_501.GENRE_ID = TBL_104.GENRE_ID) " &
            "LEFT JOIN TBL_107 AS LANDA ON TBL_501.LAND_A_ID = LANDA.LAND_ID) " &
            "LEFT JOIN TBL_107 AS LANDB ON TBL_501.LAND_B_ID = LANDB.LAND_ID " &
            "WHERE " & strWhere & " " &
            "ORDER BY TBL_101.ARTIEST"

        Dim dtResult As DataTable = funcParameterSelect(strSQL, "Frm_102.subLocalSearch", lstValues.ToArray)
        ' A Nothing result is treated as a lost database connection. The cursor is reset first
        ' because the method returns early here.
        If IsNothing(dtResult) Then
            Me.Cursor = Cursors.Arrow
            blDatabaseConnectionLost = True
            ErrorHandling(30301, Me.Text, Me, "")
            Return 0
        End If

        ' Redrawing is suspended while rows are added, and EndUpdate below resumes it.
        lstvArtiesten.BeginUpdate()
        For Each dr As DataRow In dtResult.Rows
            Dim _Row As New classArtistRow
            _Row.ARTIEST_ID = NZ_int(dr("ARTIEST_ID"), 0)
            _Row.ALIAS_ARTIEST_ID = NZ_int(dr("ALIAS_ARTIEST_ID"), 0)
            _Row.IS_ALIAS = NZ_bl(dr("IS_ALIAS"), False)
            Dim strType As String
            ' An alias reads "Alias van" plus the main name, which is empty when HOOFD has no
            ' match. Otherwise PERSOON decides between "Persoon" and "Band", and null counts as
            ' "Band".
            If _Row.IS_ALIAS Then
                strType = "Alias van " & NZ_str(dr("HOOFDARTIEST"), "")
            Else
                strType = If(NZ_bl(dr("PERSOON"), False), "Persoon", "Band")
            End If
            Dim lvi As ListViewItem = Frm_105.funcCreateListViewItem(New Object() {dr("ARTIEST"), dr("ORIGINELENAAM"), dr("GENRE"), dr("DATUMA"), dr("DATUMB"), dr("LAND_A"), dr("LAND_B"), strType})
            ' The Tag carries the row ids. funcLocalSelectedRow and both update routines read it
            ' back with DirectCast.
            lvi.Tag = _Row
            lstvArtiesten.Items.Add(lvi)
        Next
        lstvArtiesten.EndUpdate()
        lblAantal.Text = dtResult.Rows.Count & " artiest(en)"

        Me.Cursor = Cursors.Arrow
        Return dtResult.Rows.Count

    End Function

#End Region

#Region "Contextmenu"

    Private Function funcLocalSelectedRow() As classArtistRow
        ' Only the first selected item counts. Nothing means no selection, and every caller checks
        ' for it.
        If lstvArtiesten.SelectedItems.Count = 0 Then Return Nothing
        Return DirectCast(lstvArtiesten.SelectedItems(0).Tag, classArtistRow)
    End Function

    Private Sub cmsArtiest_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsArtiest.Opening
        ' The context menu does not open when no row is selected.
        e.Cancel = IsNothing(funcLocalSelectedRow())
    End Sub

    Private Sub lstvArtiesten_DoubleClick(sender As Object, e As EventArgs) Handles lstvArtiesten.DoubleClick
        ' A double-click does the same as the "artist info" menu item.
        tsmiArtiestInfo_Click(sender, e)
    End Sub

    Private Sub tsmiArtiestInfo_Click(sender As Object, e As EventArgs) Handles tsmiArtiestInfo.Click
        Dim _Row As classArtistRow = funcLocalSelectedRow()
        If IsNothing(_Row) Then Exit Sub
        ' Passes the main artist id, the row's own id and this form.
        Frm_105.subOpenArtist(_Row.ALIAS_ARTIEST_ID, _Row.ARTIEST_ID, Me)
    End Sub

    Private Sub tsmiAlbumsVanDezeArtiest_Click(sender As Object, e As EventArgs) Handles tsmiAlbumsVanDezeArtiest.Click
        Dim _Row As classArtistRow = funcLocalSelectedRow()
        If IsNothing(_Row) Then Exit Sub
        ' The album window opens only when CheckAlbum accepts the main artist id. Otherwise error
        ' 30095 is shown.
        If CheckAlbum(_Row.ALIAS_ARTIEST_ID, -1, 0, pub_DB_Server_Type) Then
            Dim frmArtistAlbums As New Frm_105
            frmArtistAlbums.interface_intArtiestID = _Row.ALIAS_ARTIEST_ID
            frmArtistAlbums.MdiParent = Me.MdiParent
            frmArtistAlbums.Show()
        Else
            ErrorHandling(30095, Me.Text, Me, "")
        End If
    End Sub

    Private Sub tsmiTracksVanDezeArtiest_Click(sender As Object, e As EventArgs) Handles tsmiTracksVanDezeArtiest.Click
        Dim _Row As classArtistRow = funcLocalSelectedRow()
        If IsNothing(_Row) Then Exit Sub
        Dim frmArtistTracks As New Frm_101("", "")
        ' The main artist id is used, so an alias row lists its main artist's tracks.
        frmArtistTracks.interface_intArtiestID = _Row.ALIAS_ARTIEST_ID
        frmArtistTracks.MdiParent = Me.MdiParent
        frmArtistTracks.Show()
    End Sub

#End Region

#Region "Realtime updates vanuit Frm_325"

    ''' <summary>
    ''' The artist window saved artist (or alias) _EditingArtistID: that row shows _AliasName, and
    ''' every row of the same main artist shows its new details (_Artist is the main name).
    ''' </summary>
    Sub subLocalRealTimeUpdateFrm_325(ByVal _EditingArtistID As Integer, ByVal _AliasName As String, ByVal _Artist As String, ByVal _OwnName As String, ByVal _Genre As String,
                                      ByVal _DateA As String, ByVal _DateB As String, ByVal _CountryA As String, ByVal _CountryB As String, ByVal _ArtistType As enumArtistType)
        ' Resolves the saved id to its main artist. Example: alias 12 of main 5 is saved. Row 12
        ' gets _AliasName, every row with ALIAS_ARTIEST_ID 5 gets the new details, and the
        ' non-alias row among them gets _Artist as its text.
        Dim intMainID As Integer = GetAliasArtiestID(_EditingArtistID, pub_DB_Server_Type)
        For Each lvi As ListViewItem In lstvArtiesten.Items
            Dim _Row As classArtistRow = DirectCast(lvi.Tag, classArtistRow)
            ' If the saved row is itself a main artist, the next lines overwrite this text with
            ' _Artist, so the order of these two assignments decides what is shown.
            If _Row.ARTIEST_ID = _EditingArtistID Then lvi.Text = _AliasName
            If _Row.ALIAS_ARTIEST_ID = intMainID Or _Row.ARTIEST_ID = _EditingArtistID Then
                If Not _Row.IS_ALIAS Then lvi.Text = _Artist
                lvi.SubItems(1).Text = _OwnName
                lvi.SubItems(2).Text = _Genre
                lvi.SubItems(3).Text = _DateA
                lvi.SubItems(4).Text = _DateB
                lvi.SubItems(5).Text = _CountryA
                lvi.SubItems(6).Text = _CountryB
                ' The type text is rebuilt with the same rules as in subLocalSearch.
                lvi.SubItems(7).Text = If(_Row.IS_ALIAS, "Alias van " & _Artist, If(_ArtistType = enumArtistType.PERSON, "Persoon", "Band"))
            End If
        Next
    End Sub

    ''' <summary>
    ''' An alias of the saved artist: a deleted one leaves the list, an updated one shows its name.
    ''' </summary>
    Sub subLocalRealTimeUpdateAliasFrm_325(ByVal _AliasID As Integer, ByVal _DatabaseAction As enumDatabaseAction, ByVal _AliasName As String)
        ' Walks backwards so that RemoveAt does not shift rows that have not been visited yet.
        ' Every matching row is handled, and actions other than Deleted and Updated change
        ' nothing.
        For intIndex As Integer = lstvArtiesten.Items.Count - 1 To 0 Step -1
            Dim lvi As ListViewItem = lstvArtiesten.Items(intIndex)
            If DirectCast(lvi.Tag, classArtistRow).ARTIEST_ID = _AliasID Then
                If _DatabaseAction = enumDatabaseAction.Deleted Then
                    lstvArtiesten.Items.RemoveAt(intIndex)
                ElseIf _DatabaseAction = enumDatabaseAction.Updated Then
                    lvi.Text = _AliasName
                End If
            End If
        Next
    End Sub

#End Region

End Class
