Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' "Zoeken: albums": finds albums by artist, title, version or label. With interface_intArtiestID
''' set before it is shown, it lists the albums of that (main) artist and its aliases instead. A
''' found album opens in the album window (Frm_243) or the album contents window (Frm_104). The
''' columns of the list are kept per computer and Windows user in TBL_017.
''' </summary>
Public Class Frm_105

    ''' <summary>
    ''' The data behind one row of the list.
    ''' </summary>
    Public Class classAlbumRow
        Public ALBUM_ID As Integer
        Public ARTIEST_ID As Integer
        Public ALIAS_ARTIEST_ID As Integer
    End Class

    ' Column name, caption and shown ("1") of the list, as seeded in TBL_017 for Frm_105.
    Private Shared ReadOnly strColumns(,) As String = {{"ARTIESTNAAM", "Artiestnaam", "1"}, {"TITEL", "Titel", "1"}, {"JAAR", "Jaar", "0"}, {"GENRE", "Genre", "0"},
                                                       {"LABEL", "Label", "0"}, {"UITVOERING", "Uitvoering", "0"}, {"TAAL", "Taal", "0"}, {"KWALITEIT", "Kwaliteit", "0"}}

    Private intArtiestID As Integer

#Region "Public interface properties"

    ''' <summary>
    ''' When set before the window is shown, it opens with all albums of this (main) artist.
    ''' </summary>
    Public Property interface_intArtiestID As Integer
        Get
            Return intArtiestID
        End Get
        Set(value As Integer)
            intArtiestID = value
        End Set
    End Property

#End Region

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Sub Frm_105_Load(sender As Object, e As EventArgs) Handles Me.Load

        chkBegintMet.Enabled = Not blGlobalUseGoogleLikeSearch
        chkExacteWaarden.Enabled = Not blGlobalUseGoogleLikeSearch
        subLoadColumnLayout(lstvAlbums, Me.Name, strColumns)

        If intArtiestID <> 0 Then
            Panel1.Enabled = False
            Me.Text = "Albums van " & GetArtiest(intArtiestID, pub_DB_Server_Type)
            subLocalSearch()
        End If

    End Sub

    Private Sub Frm_105_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        subSaveColumnLayout(lstvAlbums, Me.Name)
    End Sub

    Private Sub Frm_105_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Enter And Panel1.Enabled Then subLocalSearch()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

#Region "Zoeken"

    Private Sub btZoeken_Click(sender As Object, e As EventArgs) Handles btZoeken.Click
        subLocalSearch()
    End Sub

    Private Sub btAllesWissen_Click(sender As Object, e As EventArgs) Handles btAllesWissen.Click
        txtZoeken.Text = ""
        lstvAlbums.Items.Clear()
        lblAantal.Text = ""
        txtZoeken.Focus()
    End Sub

    Private Sub chkBegintMet_CheckedChanged(sender As Object, e As EventArgs) Handles chkBegintMet.CheckedChanged
        If chkBegintMet.Checked Then chkExacteWaarden.Checked = False
    End Sub

    Private Sub chkExacteWaarden_CheckedChanged(sender As Object, e As EventArgs) Handles chkExacteWaarden.CheckedChanged
        If chkExacteWaarden.Checked Then chkBegintMet.Checked = False
    End Sub

    ''' <summary>
    ''' Fills the list with the albums of interface_intArtiestID, or else with the albums whose
    ''' artist, title, version or label matches the search text. Returns the number found.
    ''' </summary>
    Public Function subLocalSearch() As Integer

        Dim lstValues As New List(Of Object)
        Dim strWhere As String

        lstvAlbums.Items.Clear()
        lblAantal.Text = ""

        If intArtiestID <> 0 Then
            strWhere = "TBL_101.ALIAS_ARTIEST_ID = @P0"
            lstValues.Add(intArtiestID)
        ElseIf Trim(txtZoeken.Text).Length > 0 Then
            strWhere = funcSearchCondition(New String() {"TBL_101.ARTIEST", "TBL_102.TITEL", "TBL_113.UITVOERING", "TBL_105.LABEL"}, Trim(txtZoeken.Text), chkBegintMet, chkExacteWaarden, lstValues)
        Else
            Return 0
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim strSQL As String = "SELECT TBL_502.ALBUM_ID, TBL_502.ARTIEST_ID, TBL_101.ALIAS_ARTIEST_ID, TBL_101.ARTIEST, TBL_102.TITEL, TBL_502.MEDIUMJAAR, TBL_104.GENRE, TBL_105.LABEL, " &
            "TBL_113.UITVOERING, TBL_108.TAAL, TBL_106.KWALITEIT " &
            "FROM ((((((TBL_502 INNER JOIN TBL_101 ON TBL_502.ARTIEST_ID = TBL_101.ARTIEST_ID) " &
            "LEFT JOIN TBL_102 ON TBL_502.TITEL_ID = TBL_102.TITEL_ID) " &
            "LEFT JOIN TBL_104 ON TBL_502.GENRE_ID = TBL_104.GENRE_ID) " &
            "LEFT JOIN TBL_105 ON TBL_502.LABEL_ID = TBL_105.LABEL_ID) " &
            "LEFT JOIN TBL_113 ON TBL_502.UITVOERING_ID = TBL_113.UITVOERING_ID) " &
            "LEFT JOIN TBL_108 ON TBL_502.TAAL_ID = TBL_108.TAAL_ID) " &
            "LEFT JOIN TBL_106 ON TBL_502.KWALITEIT_ID = TBL_106.KWALITEIT_ID " &
            "WHERE " & strWhere & " " &
            "ORDER BY TBL_101.ARTIEST, TBL_502.MEDIUMJAAR, TBL_102.TITEL"

        Dim dtResult As DataTable = funcParameterSelect(strSQL, "Frm_105.subLocalSearch", lstValues.ToArray)
        If IsNothing(dtResult) Then
            Me.Cursor = Cursors.Arrow
            blDatabaseConnectionLost = True
            ErrorHandling(30301, Me.Text, Me, "")
            Return 0
        End If

        lstvAlbums.BeginUpdate()
        For Each dr As DataRow In dtResult.Rows
            Dim _Row As New classAlbumRow
            _Row.ALBUM_ID = NZ_int(dr("ALBUM_ID"), 0)
            _Row.ARTIEST_ID = NZ_int(dr("ARTIEST_ID"), 0)
            _Row.ALIAS_ARTIEST_ID = NZ_int(dr("ALIAS_ARTIEST_ID"), 0)
            Dim lvi As ListViewItem = funcCreateListViewItem(New Object() {dr("ARTIEST"), dr("TITEL"), dr("MEDIUMJAAR"), dr("GENRE"), dr("LABEL"), dr("UITVOERING"), dr("TAAL"), dr("KWALITEIT")})
            lvi.Tag = _Row
            lstvAlbums.Items.Add(lvi)
        Next
        lstvAlbums.EndUpdate()
        lblAantal.Text = dtResult.Rows.Count & " album(s)"

        Me.Cursor = Cursors.Arrow
        Return dtResult.Rows.Count

    End Function

#End Region

#Region "Contextmenu"

    Private Function funcLocalSelectedRow() As classAlbumRow
        If lstvAlbums.SelectedItems.Count = 0 Then Return Nothing
        Return DirectCast(lstvAlbums.SelectedItems(0).Tag, classAlbumRow)
    End Function

    Private Sub cmsAlbum_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsAlbum.Opening
        Dim blSelected As Boolean = Not IsNothing(funcLocalSelectedRow())
        tsmiAlbumInfo.Enabled = blSelected
        tsmiAlbumInhoud.Enabled = blSelected
        tsmiArtiestInfo.Enabled = blSelected
        subFillColumnMenu(tsmiKolommen, lstvAlbums)
    End Sub

    Private Sub lstvAlbums_DoubleClick(sender As Object, e As EventArgs) Handles lstvAlbums.DoubleClick
        tsmiAlbumInfo_Click(sender, e)
    End Sub

    Private Sub tsmiAlbumInfo_Click(sender As Object, e As EventArgs) Handles tsmiAlbumInfo.Click
        Dim _Row As classAlbumRow = funcLocalSelectedRow()
        If IsNothing(_Row) Then Exit Sub
        subOpenAlbum(_Row.ALBUM_ID, Me)
    End Sub

    Private Sub tsmiAlbumInhoud_Click(sender As Object, e As EventArgs) Handles tsmiAlbumInhoud.Click
        Dim _Row As classAlbumRow = funcLocalSelectedRow()
        If IsNothing(_Row) Then Exit Sub
        Dim frmAlbum As New Frm_104(_Row.ALBUM_ID, 0, True)
        frmAlbum.interface_CallingForm = Me
        frmAlbum.MdiParent = Me.MdiParent
        frmAlbum.Show()
    End Sub

    Private Sub tsmiArtiestInfo_Click(sender As Object, e As EventArgs) Handles tsmiArtiestInfo.Click
        Dim _Row As classAlbumRow = funcLocalSelectedRow()
        If IsNothing(_Row) Then Exit Sub
        subOpenArtist(_Row.ALIAS_ARTIEST_ID, _Row.ARTIEST_ID, Me)
    End Sub

#End Region

#Region "Realtime updates vanuit andere vensters"

    ''' <summary>
    ''' An artist was renamed in the artist window: its albums show the new name.
    ''' </summary>
    Sub subLocalRealTimeUpdateFrm_325(ByVal _ArtistID As Integer, ByVal _ArtistName As String)
        For Each lvi As ListViewItem In lstvAlbums.Items
            If DirectCast(lvi.Tag, classAlbumRow).ARTIEST_ID = _ArtistID Then lvi.SubItems(0).Text = _ArtistName
        Next
    End Sub

    ''' <summary>
    ''' "JustThisAlbumOrTrack" changes the row of album _EditingAlbumID (a track edit passes 0 and
    ''' changes no album); "AllAlbumsAndTracks" changes every row that shows the old value.
    ''' </summary>
    Private Sub subLocalRealTimeUpdateColumn(ByVal intColumn As Integer, ByVal _Old As String, ByVal _New As String, ByVal _Mode As String, ByVal _EditingAlbumID As Integer)
        For Each lvi As ListViewItem In lstvAlbums.Items
            If _Mode = enumModifyMode.JustThisAlbumOrTrack.ToString Then
                If _EditingAlbumID <> 0 AndAlso DirectCast(lvi.Tag, classAlbumRow).ALBUM_ID = _EditingAlbumID Then lvi.SubItems(intColumn).Text = _New
            ElseIf _Mode = enumModifyMode.AllAlbumsAndTracks.ToString Then
                If lvi.SubItems(intColumn).Text = _Old Then lvi.SubItems(intColumn).Text = _New
            End If
        Next
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedTitle(_TitleOld As String, _TitleNew As String, _Mode As String, _EditingAlbumID As Integer)
        subLocalRealTimeUpdateColumn(1, _TitleOld, _TitleNew, _Mode, _EditingAlbumID)
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedGenre(_GenreOld As String, _GenreNew As String, _Mode As String, _EditingAlbumID As Integer)
        subLocalRealTimeUpdateColumn(3, _GenreOld, _GenreNew, _Mode, _EditingAlbumID)
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedVersion(_VersionOld As String, _VersionNew As String, _Mode As String, _EditingAlbumID As Integer)
        subLocalRealTimeUpdateColumn(5, _VersionOld, _VersionNew, _Mode, _EditingAlbumID)
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedLanguage(_LanguageOld As String, _LanguageNew As String, _Mode As String, _EditingAlbumID As Integer)
        subLocalRealTimeUpdateColumn(6, _LanguageOld, _LanguageNew, _Mode, _EditingAlbumID)
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedQuality(_QualityOld As String, _QualityNew As String, _Mode As String, _EditingAlbumID As Integer)
        subLocalRealTimeUpdateColumn(7, _QualityOld, _QualityNew, _Mode, _EditingAlbumID)
    End Sub

#End Region

#Region "Gedeeld met Frm_102, Frm_103 en Frm_104"

    ''' <summary>
    ''' One search condition over strFields for the search text. With the Google-like search method
    ''' every word must be found in one of the fields; otherwise the whole text must equal
    ''' (exact values), begin (begins with) or be part of one of the fields. The values are added to
    ''' lstValues as parameters @P0, @P1, ... in the order they appear.
    ''' </summary>
    Friend Shared Function funcSearchCondition(ByVal strFields() As String, ByVal strText As String, ByVal chkBegin As CheckBox, ByVal chkExact As CheckBox, ByVal lstValues As List(Of Object)) As String
        Dim strWords() As String = If(blGlobalUseGoogleLikeSearch, strText.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries), New String() {strText})
        Dim lstAnd As New List(Of String)
        For Each strWord As String In strWords
            Dim lstOr As New List(Of String)
            For Each strField As String In strFields
                Dim strParameter As String = "@P" & lstValues.Count
                If chkExact.Checked And chkExact.Enabled Then
                    lstValues.Add(strWord)
                    lstOr.Add(strField & " = " & strParameter)
                ElseIf chkBegin.Checked And chkBegin.Enabled Then
                    lstValues.Add(strWord & "%")
                    lstOr.Add(strField & " LIKE " & strParameter)
                Else
                    lstValues.Add("%" & strWord & "%")
                    lstOr.Add(strField & " LIKE " & strParameter)
                End If
            Next
            lstAnd.Add("(" & String.Join(" OR ", lstOr) & ")")
        Next
        Return String.Join(" AND ", lstAnd)
    End Function

    ''' <summary>
    ''' A list row from the values in column order; NULL shows as empty text.
    ''' </summary>
    Friend Shared Function funcCreateListViewItem(ByVal objValues() As Object) As ListViewItem
        Dim lvi As New ListViewItem(NZ_str(objValues(0), ""))
        For intIndex As Integer = 1 To objValues.Length - 1
            lvi.SubItems.Add(NZ_str(objValues(intIndex), ""))
        Next
        Return lvi
    End Function

    ''' <summary>
    ''' Builds the columns of lv from TBL_017 (per form, list, computer and Windows user). The first
    ''' time, the rows of strDefaults (column name, caption, shown "1") are written. The columns
    ''' always stand in the order of strDefaults, so row values go in that order; TBL_017 gives
    ''' their captions, widths, display order and whether they show (a hidden column is 0 wide).
    ''' </summary>
    Friend Shared Sub subLoadColumnLayout(ByVal lv As ListView, ByVal strFormName As String, ByVal strDefaults(,) As String)
        Dim strHost As String = If(strHostnameCurrentSystem, "")
        Dim strUser As String = If(strWindowsUser, "")
        Dim strSQL As String = "SELECT TBL_017.COLUMN_NAME, TBL_017.COLUMN_FRIENDLY_NAME, TBL_017.COLUMN_SHOW_INDEX, TBL_017.COLUMN_WIDTH, TBL_017.COLUMN_SHOW FROM TBL_017 " &
            "WHERE TBL_017.FORM_NAME = @FORM AND TBL_017.LISTVIEW_NAME = @LIST AND TBL_017.HOSTNAME = @HOST AND TBL_017.WIN_USER = @USER " &
            "ORDER BY TBL_017.COLUMN_SHOW_INDEX"

        Dim dtLayout As DataTable = funcParameterSelect(strSQL, "Frm_105.subLoadColumnLayout", strFormName, lv.Name, strHost, strUser)
        If Not IsNothing(dtLayout) AndAlso dtLayout.Rows.Count = 0 Then
            For intIndex As Integer = 0 To strDefaults.GetUpperBound(0)
                funcParameterRun("INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX, COLUMN_WIDTH, COLUMN_SHOW, HOSTNAME, WIN_USER, LISTVIEW_NAME ) " &
                                "VALUES ( @FORM, @NAME, @FRIENDLY, @SHOWINDEX, @WIDTH, @SHOW, @HOST, @USER, @LIST )",
                                strFormName, strDefaults(intIndex, 0), strDefaults(intIndex, 1), intIndex, 100, strDefaults(intIndex, 2) = "1", strHost, strUser, lv.Name)
            Next
            dtLayout = funcParameterSelect(strSQL, "Frm_105.subLoadColumnLayout", strFormName, lv.Name, strHost, strUser)
        End If

        lv.Columns.Clear()
        For intIndex As Integer = 0 To strDefaults.GetUpperBound(0)
            Dim ch As ColumnHeader = lv.Columns.Add(strDefaults(intIndex, 0), strDefaults(intIndex, 1), If(strDefaults(intIndex, 2) = "1", 100, 0))
            ch.Tag = 100
        Next
        If IsNothing(dtLayout) Then Exit Sub

        Dim intDisplayIndex As Integer = 0
        For Each dr As DataRow In dtLayout.Rows
            Dim ch As ColumnHeader = lv.Columns(NZ_str(dr("COLUMN_NAME"), ""))
            If IsNothing(ch) Then Continue For
            ch.Text = NZ_str(dr("COLUMN_FRIENDLY_NAME"), ch.Text)
            ch.Tag = Math.Max(NZ_int(dr("COLUMN_WIDTH"), 100), 20)
            ch.Width = If(NZ_bl(dr("COLUMN_SHOW"), False), CInt(ch.Tag), 0)
            ch.DisplayIndex = Math.Min(intDisplayIndex, lv.Columns.Count - 1)
            intDisplayIndex += 1
        Next
    End Sub

    ''' <summary>
    ''' Writes the widths, display order and shown state of the columns of lv back to TBL_017.
    ''' </summary>
    Friend Shared Sub subSaveColumnLayout(ByVal lv As ListView, ByVal strFormName As String)
        If Not blConnectStatus Then Exit Sub
        For Each ch As ColumnHeader In lv.Columns
            Dim blShow As Boolean = ch.Width > 0
            funcParameterRun("UPDATE TBL_017 SET TBL_017.COLUMN_WIDTH = @WIDTH, TBL_017.COLUMN_SHOW = @SHOW, TBL_017.COLUMN_SHOW_INDEX = @SHOWINDEX " &
                            "WHERE TBL_017.FORM_NAME = @FORM AND TBL_017.LISTVIEW_NAME = @LIST AND TBL_017.HOSTNAME = @HOST AND TBL_017.WIN_USER = @USER AND TBL_017.COLUMN_NAME = @NAME",
                            If(blShow, ch.Width, CInt(ch.Tag)), blShow, ch.DisplayIndex, strFormName, lv.Name, If(strHostnameCurrentSystem, ""), If(strWindowsUser, ""), ch.Name)
        Next
    End Sub

    ''' <summary>
    ''' Fills the "Kolommen" menu with one item per column; clicking one shows or hides it.
    ''' </summary>
    Friend Shared Sub subFillColumnMenu(ByVal tsmi As ToolStripMenuItem, ByVal lv As ListView)
        tsmi.DropDownItems.Clear()
        For Each ch As ColumnHeader In lv.Columns
            Dim chColumn As ColumnHeader = ch
            Dim tsmiColumn As New ToolStripMenuItem(ch.Text) With {.Checked = ch.Width > 0, .Enabled = ch.Index > 0}
            AddHandler tsmiColumn.Click,
                Sub()
                    If chColumn.Width > 0 Then
                        chColumn.Tag = chColumn.Width
                        chColumn.Width = 0
                    Else
                        chColumn.Width = CInt(chColumn.Tag)
                    End If
                End Sub
            tsmi.DropDownItems.Add(tsmiColumn)
        Next
    End Sub

    ''' <summary>
    ''' Opens track _TrackID in the track window, or brings its open window to the front.
    ''' </summary>
    Friend Shared Sub subOpenTrack(ByVal _TrackID As Integer, ByVal frmCaller As Form)
        For Each frm_open As Form In Application.OpenForms
            If frm_open.Name = "Frm_203" AndAlso CType(frm_open, Frm_203).interface_intTrackID = _TrackID Then
                frm_open.BringToFront()
                Exit Sub
            End If
        Next
        Dim frmTrackInfo As New Frm_203
        frmTrackInfo.interface_intTrackID = _TrackID
        frmTrackInfo.interface_intEditingTrackID = _TrackID
        frmTrackInfo.interface_frmCallingForm = frmCaller
        frmTrackInfo.MdiParent = frmCaller.MdiParent
        frmTrackInfo.Show()
    End Sub

    ''' <summary>
    ''' Opens album _AlbumID in the album window, or brings its open window to the front.
    ''' </summary>
    Friend Shared Sub subOpenAlbum(ByVal _AlbumID As Integer, ByVal frmCaller As Form)
        If _AlbumID = 0 Then Exit Sub
        For Each frm_open As Form In Application.OpenForms
            If frm_open.Name = "Frm_243" AndAlso CType(frm_open, Frm_243).interface_intAlbumID = _AlbumID Then
                frm_open.BringToFront()
                Exit Sub
            End If
        Next
        Dim frmAlbum As New Frm_243
        frmAlbum.interface_intAlbumID = _AlbumID
        frmAlbum.interface_frmCallingForm = frmCaller
        frmAlbum.MdiParent = frmCaller.MdiParent
        frmAlbum.Show()
    End Sub

    ''' <summary>
    ''' Opens (main) artist _ArtistID in the artist window, editing _EditingArtistID (the artist
    ''' or alias the row shows), or brings its open window to the front.
    ''' </summary>
    Friend Shared Sub subOpenArtist(ByVal _ArtistID As Integer, ByVal _EditingArtistID As Integer, ByVal frmCaller As Form)
        If _ArtistID = 0 Then Exit Sub
        For Each frm_open As Form In Application.OpenForms
            If frm_open.Name = "Frm_325" AndAlso CType(frm_open, Frm_325).interface_intArtiestID = _ArtistID Then
                frm_open.BringToFront()
                Exit Sub
            End If
        Next
        Dim frmArtiest As New Frm_325
        frmArtiest.interface_FormMode = enumFormMode.Edit
        frmArtiest.interface_intArtiestID = _ArtistID
        frmArtiest.interface_intEditingArtiestID = _EditingArtistID
        frmArtiest.interface_frmCallingForm = frmCaller
        frmArtiest.MdiParent = frmCaller.MdiParent
        frmArtiest.Show()
    End Sub

#End Region

End Class
