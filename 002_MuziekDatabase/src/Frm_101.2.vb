Imports ARMSoft.FlexibleTreeView
Imports ARMSoft.FlexibleTreeView.Nodes
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_101
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The data behind one row of the result tree: a track, or (MULTIPLETRACKS) an album holding
    ''' COUNT of the found tracks.
    ''' </summary>
    Public Class classTrackInfo
        ''' <summary>
        ''' TRACK_ID stays 0 on an album node. Only track nodes carry a track.
        ''' </summary>
        Public TRACK_ID As Integer
        Public ALBUM_ID As Integer
        Public ARTIEST_ID As Integer
        Public TITEL As String = ""
        Public UITVOERING As String = ""
        Public GENRE As String = ""
        Public KWALITEIT As String = ""
        ''' <summary>
        ''' MULTIPLETRACKS is True only on the album nodes built in subLocalSearch. There COUNT is
        ''' the number of found tracks of that album; on a track node COUNT is 1.
        ''' </summary>
        Public MULTIPLETRACKS As Boolean
        Public COUNT As Integer
        ''' <summary>
        ''' An album node shares this object with its first found track instead of having its own
        ''' copy.
        ''' </summary>
        Public CLASS_MEDIUMTYPE As New ClassOfMediumType
    End Class

    ''' <summary>
    ''' A non-zero value makes subLocalSearch select by the alias artist id and makes the load event
    ''' lock the search panels.
    ''' </summary>
    Private intArtiestID As Integer
    ''' <summary>
    ''' Non-zero only during tsmiAlbumTracks_Click. While set, it overrides every other search
    ''' criterion.
    ''' </summary>
    Private intAlbumFilterID As Integer
    ''' <summary>
    ''' Set once in the constructor from the test query. The caller reads it right after
    ''' construction.
    ''' </summary>
    Private blConnectionErrorDuringLoad As Boolean

#Region "Public interface properties"

    ''' <summary>
    ''' When set before the window is shown, it opens with all tracks of this (main) artist.
    ''' </summary>
    Public Property interface_intArtiestID As Integer
        Get
            Return intArtiestID
        End Get
        Set(value As Integer)
            intArtiestID = value
        End Set
    End Property

    Public ReadOnly Property interface_blConnectionErrorDuringLoad As Boolean
        Get
            Return blConnectionErrorDuringLoad
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The two arguments only prefill the artist and title boxes. No search runs here; a search
    ''' runs on load only in artist mode, or when the user asks for one.
    ''' </summary>
    Public Sub New(ByVal _ArgumentArtist As String, ByVal _ArgumentTitle As String)

        ' The InitializeComponent() call is required by the Windows Form Designer.
        InitializeComponent()

        ftvZoekResultaat.ContextMenuStrip = cmsTrack
        txtArgumentArtiest.Text = _ArgumentArtist
        txtArgumentTitel.Text = _ArgumentTitle

        ' The caller checks this right after construction: a lost connection is found here.
        Dim dtTest As DataTable = funcParameterSelect("SELECT COUNT(*) FROM TBL_503 WHERE TBL_503.TRACK_ID = @TRACK_ID", "Frm_101.New", 0)
        ' Only success or failure of the query matters, not the count itself. A Nothing result
        ' marks the connection as lost.
        blConnectionErrorDuringLoad = IsNothing(dtTest)

    End Sub

    Private Sub Frm_101_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' With Google-like search enabled, the "begins with" and "exact values" boxes are
        ' disabled. They are still passed to funcSearchCondition.
        chkBegintMet.Enabled = Not blGlobalUseGoogleLikeSearch
        chkExacteWaarden.Enabled = Not blGlobalUseGoogleLikeSearch
        subLocalSetColumnLabels()
        subLocalSectionDetailsClear()

        ' In artist mode both criteria panels are disabled. Because Enter searches only while
        ' Panel3 is enabled, the artist result cannot be replaced by a text search.
        If intArtiestID <> 0 Then
            Panel2.Enabled = False
            Panel3.Enabled = False
            Me.Text = "Tracks van " & funcTrackGetName("ARTIEST", "TBL_101", "ARTIEST_ID", intArtiestID)
            subLocalSearch()
        End If

    End Sub

    Private Sub Frm_101_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Enter And Panel3.Enabled Then subLocalSearch()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' The user check boxes show as columns only when they are in use (TBL_012).
    ''' </summary>
    Private Sub subLocalSetColumnLabels()
        ' Only the first row of TBL_012 is read. For n = 1 to 5, a false or NULL
        ' TRACK_CHECK_n_TOON removes nchk n from the tree; for example, n = 3 removes nchk(2),
        ' which is nchk3. If the query fails or the table is empty, all five columns stay.
        Dim dtLabels As DataTable = funcParameterSelect("SELECT TBL_012.* FROM TBL_012", "Frm_101.subLocalSetColumnLabels")
        If IsNothing(dtLabels) OrElse dtLabels.Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = dtLabels.Rows(0)
        Dim nchk() As NodeControls.NodeCheckBox = {nchk1, nchk2, nchk3, nchk4, nchk5}
        For intIndex As Integer = 1 To 5
            If NZ_bl(dr("TRACK_CHECK_" & intIndex & "_TOON"), False) = False Then
                ftvZoekResultaat.NodeControls.Remove(nchk(intIndex - 1))
            End If
        Next
    End Sub

#Region "Zoeken"

    Private Sub btZoeken_Click(sender As Object, e As EventArgs) Handles btZoeken.Click
        subLocalSearch()
    End Sub

    ''' <summary>
    ''' Clears the criteria, the result tree and the details, then puts the focus back in the main
    ''' search box.
    ''' </summary>
    Private Sub btAllesWissen_Click(sender As Object, e As EventArgs) Handles btAllesWissen.Click
        txtOmni.Text = ""
        txtArgumentArtiest.Text = ""
        txtArgumentTitel.Text = ""
        ftvZoekResultaat.Nodes.Clear()
        subLocalSectionDetailsClear()
        txtOmni.Focus()
    End Sub

    ''' <summary>
    ''' The two boxes exclude each other. Unchecking the other box raises its handler, but with
    ''' Checked False that handler does nothing, so the two handlers do not keep calling each other.
    ''' </summary>
    Private Sub chkBegintMet_CheckedChanged(sender As Object, e As EventArgs) Handles chkBegintMet.CheckedChanged
        If chkBegintMet.Checked Then chkExacteWaarden.Checked = False
    End Sub

    Private Sub chkExacteWaarden_CheckedChanged(sender As Object, e As EventArgs) Handles chkExacteWaarden.CheckedChanged
        If chkExacteWaarden.Checked Then chkBegintMet.Checked = False
    End Sub

    ''' <summary>
    ''' Searches the tracks by the arguments (or by interface_intArtiestID) and fills the result
    ''' tree, one node per track or one album node holding all its found tracks. Returns the number
    ''' of tracks found.
    ''' </summary>
    Public Function subLocalSearch() As Integer

        ' lstWhere and lstValues are built side by side. Each WHERE part is built together with
        ' the shared lstValues list, which is then passed to the query as its parameters.
        Dim lstWhere As New List(Of String)
        Dim lstValues As New List(Of Object)

        ' Only one source of criteria applies, in this order: album filter, then artist, then the
        ' text boxes. In artist mode the single condition is ALIAS_ARTIEST_ID = @P0, which matches
        ' every artist row whose alias points to that main artist.
        If intAlbumFilterID <> 0 Then
            lstWhere.Add("TBL_503.ALBUM_ID = @P0")
            lstValues.Add(intAlbumFilterID)
        ElseIf intArtiestID <> 0 Then
            lstWhere.Add("TBL_101.ALIAS_ARTIEST_ID = @P0")
            lstValues.Add(intArtiestID)
        Else
            ' The main box, the artist box and the title box each add their own condition, and all
            ' conditions are joined with AND. A track must therefore match every filled-in box.
            Dim strOmni As String = Trim(txtOmni.Text)
            If strOmni.Length > 0 Then
                ' Google-like: every word must be found in artist, title, version, composer or keyword.
                lstWhere.Add(Frm_105.funcSearchCondition(New String() {"TBL_101.ARTIEST", "TBL_102.TITEL", "TBL_113.UITVOERING", "TBL_103.COMPONIST", "TBL_503.TREFWOORD"}, strOmni, chkBegintMet, chkExacteWaarden, lstValues))
            End If
            ' Google-like splits the artist and the title into words too, as in the other search windows.
            If Trim(txtArgumentArtiest.Text).Length > 0 Then
                lstWhere.Add(Frm_105.funcSearchCondition(New String() {"TBL_101.ARTIEST"}, Trim(txtArgumentArtiest.Text), chkBegintMet, chkExacteWaarden, lstValues))
            End If
            If Trim(txtArgumentTitel.Text).Length > 0 Then
                lstWhere.Add(Frm_105.funcSearchCondition(New String() {"TBL_102.TITEL"}, Trim(txtArgumentTitel.Text), chkBegintMet, chkExacteWaarden, lstValues))
            End If
        End If

        ' The tree and the details are cleared before the check for criteria. A search with no
        ' criteria therefore leaves an empty result and returns 0 without querying.
        ftvZoekResultaat.Nodes.Clear()
        subLocalSectionDetailsClear()
        If lstWhere.Count = 0 Then Return 0

        Me.Cursor = Cursors.WaitCursor

        ' Artist and title use INNER JOIN, so a track without a matching artist or title row is
        ' not found. All other lookups use LEFT JOIN and give NULL when the value is missing.
        ' Ordering by album title and then album id keeps the tracks of one album next to each
        ' other, in disc/side and track-number order.
        Dim strSQL As String = "SELECT TBL_503.TRACK_ID, TBL_503.ALBUM_ID, TBL_503.ARTIEST_ID, TBL_101.ARTIEST, TBL_102.TITEL, TBL_113.UITVOERING, TBL_103.COMPONIST, TBL_104.GENRE, " &
            "TBL_503.TRACKJAAR, TBL_108.TAAL, TBL_106.KWALITEIT, TBL_503.TRACKTIJD, TBL_503.TREFWOORD, TBL_503.CHECK_1, TBL_503.CHECK_2, TBL_503.CHECK_3, TBL_503.CHECK_4, TBL_503.CHECK_5, " &
            "TBL_014.MEDIUM_TYPE, TBL_014.COUNT_OF_DISCS_OR_SIDES, TBL_503.IS_HDA, ALBUMTITEL.TITEL AS ALBUM_TITEL " &
            "FROM ((((((((((TBL_503 INNER JOIN TBL_101 ON TBL_503.ARTIEST_ID = TBL_101.ARTIEST_ID) " &
            "INNER JOIN TBL_102 ON TBL_503.TITEL_ID = TBL_102.TITEL_ID) " &
            "LEFT JOIN TBL_113 ON TBL_503.UITVOERING_ID = TBL_113.UITVOERING_ID) " &
            "LEFT JOIN TBL_103 ON TBL_503.COMPONIST_ID = TBL_103.COMPONIST_ID) " &
            "LEFT JOIN TBL_104 ON TBL_503.GENRE_ID = TBL_104.GENRE_ID) " &
            "LEFT JOIN TBL_108 ON TBL_503.TAAL_ID = TBL_108.TAAL_ID) " &
            "LEFT JOIN TBL_106 ON TBL_503.KWALITEIT_ID = TBL_106.KWALITEIT_ID) " &
            "LEFT JOIN TBL_014 ON TBL_503.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID) " &
            "LEFT JOIN TBL_502 ON TBL_503.ALBUM_ID = TBL_502.ALBUM_ID) " &
            "LEFT JOIN TBL_102 AS ALBUMTITEL ON TBL_502.TITEL_ID = ALBUMTITEL.TITEL_ID) " &
            "WHERE " & String.Join(" AND ", lstWhere) & " " &
            "ORDER BY ALBUMTITEL.TITEL, TBL_503.ALBUM_ID, TBL_503.DISC_OR_SIDE, TBL_503.TRACKNUMMER, TBL_101.ARTIEST, TBL_102.TITEL"

        ' A Nothing result is treated as a lost connection: the flag is set, 30301 is shown and 0
        ' is returned with the tree left empty.
        Dim dtResult As DataTable = funcParameterSelect(strSQL, "Frm_101.subLocalSearch", lstValues.ToArray)
        If IsNothing(dtResult) Then
            Me.Cursor = Cursors.Arrow
            blDatabaseConnectionLost = True
            ErrorHandling(30301, Me.Text, Me, "")
            Return 0
        End If

        ' Tracks of one album are grouped under one album node when more than one was found.
        Dim dicAlbumCount As New Dictionary(Of Integer, Integer)
        For Each dr As DataRow In dtResult.Rows
            Dim intAlbumID As Integer = NZ_int(dr("ALBUM_ID"), 0)
            If intAlbumID <> 0 Then dicAlbumCount(intAlbumID) = If(dicAlbumCount.ContainsKey(intAlbumID), dicAlbumCount(intAlbumID), 0) + 1
        Next

        ' The second pass builds the nodes. An album with more than one hit gets a single album
        ' node, created at its first track, and every track of that album goes under it. With the
        ' counts above, album 7 shows as "Title (3 tracks)" with three children, and the single
        ' track of album 9 is placed at the top level.
        Dim dicAlbumNodes As New Dictionary(Of Integer, GroupableTracksClass.GroupableTrackNode)
        ftvZoekResultaat.BeginUpdate()
        For Each dr As DataRow In dtResult.Rows
            Dim _TrackNode As GroupableTracksClass.GroupableTrackNode = funcLocalCreateTrackNode(dr)
            Dim intAlbumID As Integer = NZ_int(dr("ALBUM_ID"), 0)
            If intAlbumID <> 0 AndAlso dicAlbumCount(intAlbumID) > 1 Then
                If Not dicAlbumNodes.ContainsKey(intAlbumID) Then
                    Dim _AlbumNode As New GroupableTracksClass.GroupableTrackNode
                    Dim _AlbumInfo As New classTrackInfo
                    _AlbumInfo.ALBUM_ID = intAlbumID
                    _AlbumInfo.MULTIPLETRACKS = True
                    _AlbumInfo.COUNT = dicAlbumCount(intAlbumID)
                    _AlbumInfo.TITEL = NZ_str(dr("ALBUM_TITEL"), "")
                    ' The album node takes its media type from the track that created it.
                    _AlbumInfo.CLASS_MEDIUMTYPE = DirectCast(_TrackNode.Tag, classTrackInfo).CLASS_MEDIUMTYPE
                    _AlbumNode.nTitel = _AlbumInfo.TITEL & " (" & _AlbumInfo.COUNT & " tracks)"
                    ' On an album node the combined text column shows the same text as the title.
                    _AlbumNode.nArtistTitleVersion = _AlbumNode.nTitel
                    _AlbumNode.Tag = _AlbumInfo
                    _AlbumNode.IsExpanded = True
                    dicAlbumNodes(intAlbumID) = _AlbumNode
                    ftvZoekResultaat.Nodes.Add(_AlbumNode)
                End If
                dicAlbumNodes(intAlbumID).Nodes.Add(_TrackNode)
            Else
                ftvZoekResultaat.Nodes.Add(_TrackNode)
            End If
        Next
        ftvZoekResultaat.EndUpdate()
        ftvZoekResultaat.Refresh()

        Me.Cursor = Cursors.Arrow
        ' Returns the number of found tracks (rows), not the number of nodes. Three tracks grouped
        ' under one album node still count as 3.
        Return dtResult.Rows.Count

    End Function

    ''' <summary>
    ''' Builds one track node from a result row. The classTrackInfo in its Tag keeps the ids and
    ''' values that the context menu and the realtime updates read later.
    ''' </summary>
    Private Function funcLocalCreateTrackNode(ByVal dr As DataRow) As GroupableTracksClass.GroupableTrackNode

        Dim _Node As New GroupableTracksClass.GroupableTrackNode
        Dim _Info As New classTrackInfo

        _Info.TRACK_ID = NZ_int(dr("TRACK_ID"), 0)
        _Info.ALBUM_ID = NZ_int(dr("ALBUM_ID"), 0)
        _Info.ARTIEST_ID = NZ_int(dr("ARTIEST_ID"), 0)
        _Info.TITEL = NZ_str(dr("TITEL"), "")
        _Info.UITVOERING = NZ_str(dr("UITVOERING"), "")
        _Info.GENRE = NZ_str(dr("GENRE"), "")
        _Info.KWALITEIT = NZ_str(dr("KWALITEIT"), "")
        _Info.COUNT = 1
        _Info.CLASS_MEDIUMTYPE = New ClassOfMediumType
        ' Uses TBL_014's MEDIUM_TYPE. If that is NULL, the row falls back to the enum name
        ' "Harddisk" when IS_HDA is true, and to "" otherwise. The value is trimmed and
        ' upper-cased before matching, so " harddisk" gives Harddisk, and anything else gives
        ' Unknown.
        Select Case NZ_str(dr("MEDIUM_TYPE"), If(NZ_bl(dr("IS_HDA"), False), enumMediumType.Harddisk.ToString, "")).Trim.ToUpper
            Case "ANALOOG" : _Info.CLASS_MEDIUMTYPE.Type = enumMediumType.Analoog
            Case "DIGITAAL" : _Info.CLASS_MEDIUMTYPE.Type = enumMediumType.Digitaal
            Case "HARDDISK" : _Info.CLASS_MEDIUMTYPE.Type = enumMediumType.Harddisk
            Case Else : _Info.CLASS_MEDIUMTYPE.Type = enumMediumType.Unknown
        End Select
        _Info.CLASS_MEDIUMTYPE.CountOfDiscsOrSides = NZ_int(dr("COUNT_OF_DISCS_OR_SIDES"), 0)

        _Node.nArtiest = NZ_str(dr("ARTIEST"), "")
        _Node.nTitel = _Info.TITEL
        _Node.nUitvoering = _Info.UITVOERING
        _Node.nComponist = NZ_str(dr("COMPONIST"), "")
        _Node.nGenre = _Info.GENRE
        _Node.nTrackJaar = NZ_str(dr("TRACKJAAR"), "")
        _Node.nTaal = NZ_str(dr("TAAL"), "")
        _Node.nKwaliteit = _Info.KWALITEIT
        ' A TRACKTIJD of 0 or NULL shows as an empty cell rather than a zero duration.
        _Node.nTijd = If(NZ_int(dr("TRACKTIJD"), 0) = 0, "", ConvertTrackDurationFromIntegerToString(NZ_int(dr("TRACKTIJD"), 0)))
        _Node.nTrefwoord = NZ_str(dr("TREFWOORD"), "")
        _Node.nCheck1 = NZ_bl(dr("CHECK_1"), False)
        _Node.nCheck2 = NZ_bl(dr("CHECK_2"), False)
        _Node.nCheck3 = NZ_bl(dr("CHECK_3"), False)
        _Node.nCheck4 = NZ_bl(dr("CHECK_4"), False)
        _Node.nCheck5 = NZ_bl(dr("CHECK_5"), False)
        ' The combined column reads "Artist - Title", followed by " (Version)" only when a version
        ' exists; for example "A - B (Live)". The realtime updates rebuild it in the same way.
        _Node.nArtistTitleVersion = _Node.nArtiest & " - " & _Node.nTitel & If(_Node.nUitvoering.Length > 0, " (" & _Node.nUitvoering & ")", "")
        _Node.Tag = _Info

        Return _Node

    End Function

#End Region

#Region "Details"

    ''' <summary>
    ''' Empties every detail field, for the track and for the album.
    ''' </summary>
    Public Sub subLocalSectionDetailsClear()
        For Each txt As TextBox In New TextBox() {txtArtiest, txtTitel, txtUitvoering, txtComponist, txtGenre, txtTrefwoord, txtKwaliteit, txtTrackNummer, txtJaar, txtTijd, txtDiscOrSide, txtTaal,
                                                  txtAlbumTitel, txtAlbumUitvoering, txtAlbumLocatie, txtAlbumArtiest, txtMediumNummer, txtMediumtype}
            txt.Text = ""
        Next
        chkSingleVersie.Checked = False
    End Sub

    ''' <summary>
    ''' Shows the track (and album) of the one selected node; an album node only shows the album.
    ''' </summary>
    Public Sub subLocalSectionDetailsPopulate(ByVal _Programmatically As Boolean)

        ' Works only when exactly one node is selected. With none or several selected, the fields
        ' keep their current contents.
        If ftvZoekResultaat.SelectedNodesCount <> 1 Then Exit Sub
        Dim _Info As classTrackInfo = DirectCast(ftvZoekResultaat.SelectedNode.Tag, classTrackInfo)
        Dim intAlbumID As Integer = _Info.ALBUM_ID

        If Not _Info.MULTIPLETRACKS Then
            ' The track details are read again from TBL_503 by id rather than taken from the node,
            ' so the names are looked up from the stored ids.
            Dim dtTrack As DataTable = funcParameterSelect("SELECT * FROM TBL_503 WHERE TBL_503.TRACK_ID = @TRACK_ID", "Frm_101.subLocalSectionDetailsPopulate", _Info.TRACK_ID)
            If IsNothing(dtTrack) OrElse dtTrack.Rows.Count = 0 Then Exit Sub
            Dim dr As DataRow = dtTrack.Rows(0)
            txtArtiest.Text = funcTrackGetName("ARTIEST", "TBL_101", "ARTIEST_ID", NZ_int(dr("ARTIEST_ID"), 0))
            txtTitel.Text = funcTrackGetName("TITEL", "TBL_102", "TITEL_ID", NZ_int(dr("TITEL_ID"), 0))
            txtUitvoering.Text = funcTrackGetName("UITVOERING", "TBL_113", "UITVOERING_ID", NZ_int(dr("UITVOERING_ID"), 0))
            txtComponist.Text = funcTrackGetName("COMPONIST", "TBL_103", "COMPONIST_ID", NZ_int(dr("COMPONIST_ID"), 0))
            txtGenre.Text = funcTrackGetName("GENRE", "TBL_104", "GENRE_ID", NZ_int(dr("GENRE_ID"), 0))
            txtKwaliteit.Text = funcTrackGetName("KWALITEIT", "TBL_106", "KWALITEIT_ID", NZ_int(dr("KWALITEIT_ID"), 0))
            txtTaal.Text = funcTrackGetName("TAAL", "TBL_108", "TAAL_ID", NZ_int(dr("TAAL_ID"), 0))
            txtTrefwoord.Text = NZ_str(dr("TREFWOORD"), "")
            txtJaar.Text = NZ_str(dr("TRACKJAAR"), "")
            txtTijd.Text = If(NZ_int(dr("TRACKTIJD"), 0) = 0, "", ConvertTrackDurationFromIntegerToString(NZ_int(dr("TRACKTIJD"), 0)))
            txtTrackNummer.Text = If(NZ_int(dr("TRACKNUMMER"), 0) = 0, "", CStr(NZ_int(dr("TRACKNUMMER"), 0)))
            chkSingleVersie.Checked = NZ_bl(dr("SINGLEVERSIE"), False)
            ' The disc or side is shown only when the medium has more than one of them, and NULL
            ' counts as 1. Analogue media show a letter (Chr(64 + 1) = "A", 2 = "B"); other media
            ' show the number.
            Dim intDiscOrSide As Integer = NZ_int(dr("DISC_OR_SIDE"), 1)
            If _Info.CLASS_MEDIUMTYPE.CountOfDiscsOrSides > 1 Then
                txtDiscOrSide.Text = If(_Info.CLASS_MEDIUMTYPE.Type = enumMediumType.Analoog, Chr(64 + intDiscOrSide).ToString, intDiscOrSide.ToString)
            End If
            ' For a harddisk track this shows the full file path. The album section below
            ' overwrites the same box whenever the album row is found, so the file path remains
            ' only for tracks without an album.
            If NZ_bl(dr("IS_HDA"), False) Then txtAlbumLocatie.Text = NZ_str(dr("HDA_BESTAND_LOCATIE"), "") & NZ_str(dr("HDA_BESTAND_NAAM"), "")
        End If

        ' Also runs for album nodes, because they carry ALBUM_ID even though they have no track.
        If intAlbumID <> 0 Then
            Dim dtAlbum As DataTable = funcParameterSelect("SELECT * FROM TBL_502 WHERE TBL_502.ALBUM_ID = @ALBUM_ID", "Frm_101.subLocalSectionDetailsPopulate", intAlbumID)
            If Not IsNothing(dtAlbum) AndAlso dtAlbum.Rows.Count > 0 Then
                Dim dr As DataRow = dtAlbum.Rows(0)
                txtAlbumArtiest.Text = funcTrackGetName("ARTIEST", "TBL_101", "ARTIEST_ID", NZ_int(dr("ARTIEST_ID"), 0))
                txtAlbumTitel.Text = funcTrackGetName("TITEL", "TBL_102", "TITEL_ID", NZ_int(dr("TITEL_ID"), 0))
                txtAlbumUitvoering.Text = funcTrackGetName("UITVOERING", "TBL_113", "UITVOERING_ID", NZ_int(dr("UITVOERING_ID"), 0))
                txtMediumtype.Text = funcTrackGetName("NAME", "TBL_014", "MEDIUMTYPE_ID", NZ_int(dr("MEDIUMTYPE_ID"), 0))
                txtMediumNummer.Text = If(NZ_int(dr("MEDIUMNUMMER"), 0) = 0, "", CStr(NZ_int(dr("MEDIUMNUMMER"), 0)))
                If NZ_bl(dr("IS_HDA"), False) Then
                    txtAlbumLocatie.Text = NZ_str(dr("HDA_LOCATIE"), "")
                Else
                    txtAlbumLocatie.Text = NZ_str(dr("LOCATIE"), "")
                End If
            End If
        End If

    End Sub

#End Region

#Region "Contextmenu"

    ''' <summary>
    ''' The track IDs of the selected rows; an album row stands for all its found tracks.
    ''' </summary>
    Private Function funcLocalSelectedTrackIDs() As List(Of Integer)
        ' An album node contributes all of its child tracks. Ids are added only once, so selecting
        ' an album node together with one of its own children still yields each track a single
        ' time.
        Dim lstIDs As New List(Of Integer)
        For Each _Node As Node In ftvZoekResultaat.SelectedNodes
            Dim _Info As classTrackInfo = DirectCast(_Node.Tag, classTrackInfo)
            If _Info.MULTIPLETRACKS Then
                For Each _Child As Node In _Node.Nodes
                    Dim _ChildInfo As classTrackInfo = DirectCast(_Child.Tag, classTrackInfo)
                    If Not lstIDs.Contains(_ChildInfo.TRACK_ID) Then lstIDs.Add(_ChildInfo.TRACK_ID)
                Next
            ElseIf Not lstIDs.Contains(_Info.TRACK_ID) Then
                lstIDs.Add(_Info.TRACK_ID)
            End If
        Next
        Return lstIDs
    End Function

    ''' <summary>
    ''' Returns Nothing unless exactly one node is selected. The menu handlers use this to allow the
    ''' single-item actions only in that case.
    ''' </summary>
    Private Function funcLocalSelectedInfo() As classTrackInfo
        If ftvZoekResultaat.SelectedNodesCount <> 1 Then Return Nothing
        Return DirectCast(ftvZoekResultaat.SelectedNode.Tag, classTrackInfo)
    End Function

    ''' <summary>
    ''' Track and artist editing need one selected track node. The album items need one selected row
    ''' with an album, which can be an album node or a track on an album. Export, play and delete
    ''' need any selection.
    ''' </summary>
    Private Sub cmsTrack_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsTrack.Opening
        Dim _Info As classTrackInfo = funcLocalSelectedInfo()
        Dim blOneTrack As Boolean = Not IsNothing(_Info) AndAlso Not _Info.MULTIPLETRACKS
        Dim blAny As Boolean = ftvZoekResultaat.SelectedNodesCount > 0
        tsmiTrackEdit.Enabled = blOneTrack
        tsmiAlbumTracks.Enabled = Not IsNothing(_Info) AndAlso _Info.ALBUM_ID <> 0
        tsmiAlbumEdit.Enabled = Not IsNothing(_Info) AndAlso _Info.ALBUM_ID <> 0
        tsmiArtistEdit.Enabled = blOneTrack
        tsmiExportTrackData.Enabled = blAny
        tsmiExportArtistData.Enabled = blAny
        tsmiAudioFilePlay.Enabled = blAny
        tsmiTrackDelete.Enabled = blAny
        tsmiSelectAll.Enabled = ftvZoekResultaat.Nodes.Count > 0
    End Sub

    Private Sub tsmiTrackEdit_Click(sender As Object, e As EventArgs) Handles tsmiTrackEdit.Click
        Dim _Info As classTrackInfo = funcLocalSelectedInfo()
        If IsNothing(_Info) OrElse _Info.MULTIPLETRACKS Then Exit Sub

        Frm_105.subOpenTrack(_Info.TRACK_ID, Me)
    End Sub

    Private Sub ftvZoekResultaat_DoubleClick(sender As Object, e As EventArgs) Handles ftvZoekResultaat.DoubleClick
        ' A double-click runs the same code as the edit item, so double-clicking an album node
        ' does nothing.
        tsmiTrackEdit_Click(sender, e)
    End Sub

    Private Sub tsmiAlbumEdit_Click(sender As Object, e As EventArgs) Handles tsmiAlbumEdit.Click
        Dim _Info As classTrackInfo = funcLocalSelectedInfo()
        If IsNothing(_Info) OrElse _Info.ALBUM_ID = 0 Then Exit Sub
        ' The album window opens as a child of the same MDI parent, with this form given as its
        ' calling form.
        Dim frmAlbum As New Frm_243
        frmAlbum.interface_intAlbumID = _Info.ALBUM_ID
        frmAlbum.interface_frmCallingForm = Me
        frmAlbum.MdiParent = Me.MdiParent
        frmAlbum.Show()
    End Sub

    ''' <summary>
    ''' Shows all tracks of the album of the selected row in this window.
    ''' </summary>
    Private Sub tsmiAlbumTracks_Click(sender As Object, e As EventArgs) Handles tsmiAlbumTracks.Click
        Dim _Info As classTrackInfo = funcLocalSelectedInfo()
        If IsNothing(_Info) OrElse _Info.ALBUM_ID = 0 Then Exit Sub
        ' The filter is set for this one search and then cleared. Because subLocalSearch checks it
        ' first, later searches use the normal criteria again.
        intAlbumFilterID = _Info.ALBUM_ID
        subLocalSearch()
        intAlbumFilterID = 0
    End Sub

    Private Sub tsmiArtistEdit_Click(sender As Object, e As EventArgs) Handles tsmiArtistEdit.Click
        Dim _Info As classTrackInfo = funcLocalSelectedInfo()
        If IsNothing(_Info) OrElse _Info.MULTIPLETRACKS Then Exit Sub
        ' Artist windows are identified by the alias artist id. If one is already open for that
        ' artist, it is brought to the front instead of opening a second window.
        Dim intAliasArtiestID As Integer = GetAliasArtiestID(_Info.ARTIEST_ID, pub_DB_Server_Type)
        For Each frm_open As Form In Application.OpenForms
            If frm_open.Name = "Frm_325" AndAlso CType(frm_open, Frm_325).interface_intArtiestID = intAliasArtiestID Then
                frm_open.BringToFront()
                Exit Sub
            End If
        Next
        Dim frmArtiestWijzig As New Frm_325
        frmArtiestWijzig.interface_FormMode = enumFormMode.Edit
        frmArtiestWijzig.interface_intArtiestID = intAliasArtiestID
        frmArtiestWijzig.interface_frmCallingForm = Me
        frmArtiestWijzig.MdiParent = Me.MdiParent
        frmArtiestWijzig.Show()
    End Sub

    Private Sub tsmiExportTrackData_Click(sender As Object, e As EventArgs) Handles tsmiExportTrackData.Click
        subLocalExport(funcLocalSelectedTrackIDs(), "TRACK")
    End Sub

    Private Sub tsmiExportArtistData_Click(sender As Object, e As EventArgs) Handles tsmiExportArtistData.Click
        Dim lstArtistIDs As New List(Of Integer)
        For Each intTrackID As Integer In funcLocalSelectedTrackIDs()
            ' Each selected track is mapped to the alias of its artist. Id 0 and repeats are
            ' skipped, so two tracks by the same main artist export that artist only once.
            Dim intAliasID As Integer = GetAliasArtiestID(NZ_int(DoLookUp("ARTIEST_ID", "TBL_503", "TRACK_ID = " & intTrackID), 0), pub_DB_Server_Type)
            If intAliasID <> 0 And Not lstArtistIDs.Contains(intAliasID) Then lstArtistIDs.Add(intAliasID)
        Next
        subLocalExport(lstArtistIDs, "ARTIST")
    End Sub

    ''' <summary>
    ''' Nothing happens for an empty list or a cancelled dialog. A non-zero ErrorNumber from the
    ''' export is reported.
    ''' </summary>
    Private Sub subLocalExport(ByVal lstIDs As List(Of Integer), ByVal strType As String)
        If lstIDs.Count = 0 Then Exit Sub
        Using sfd As New SaveFileDialog
            sfd.Filter = "CSV (*.csv)|*.csv"
            sfd.FileName = If(strType = "TRACK", "Tracks.csv", "Artiesten.csv")
            If sfd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Dim result As classExportDataResult
            If strType = "TRACK" Then
                result = funcExportTrackData(lstIDs, sfd.FileName, Me)
            Else
                result = funcExportArtistData(lstIDs, sfd.FileName, Me)
            End If
            If result.ErrorNumber <> 0 Then ErrorHandling(result.ErrorNumber, Me.Text, Me, "")
        End Using
    End Sub

    Private Sub tsmiAudioFilePlay_Click(sender As Object, e As EventArgs) Handles tsmiAudioFilePlay.Click

        ' Only harddisk tracks are queued. FileName stays empty because the player finds the file
        ' from the TrackID. If no selected track qualifies, 30043 is shown.
        Dim _List_PlaylistItems As New List(Of Frm_013.classPlaylistItem)
        For Each intTrackID As Integer In funcLocalSelectedTrackIDs()
            If NZ_bl(DoLookUp("IS_HDA", "TBL_503", "TRACK_ID = " & intTrackID), False) Then
                Dim _thisPlaylistItem As New Frm_013.classPlaylistItem
                _thisPlaylistItem.TrackID = intTrackID
                _thisPlaylistItem.FileName = ""
                _List_PlaylistItems.Add(_thisPlaylistItem)
            End If
        Next
        If _List_PlaylistItems.Count = 0 Then
            ErrorHandling(30043, Me.Text, Me, "")
            Exit Sub
        End If

        Frm_013.subPlay(_List_PlaylistItems)

    End Sub

    Private Sub tsmiTrackDelete_Click(sender As Object, e As EventArgs) Handles tsmiTrackDelete.Click
        Dim lstIDs As List(Of Integer) = funcLocalSelectedTrackIDs()
        If lstIDs.Count = 0 Then Exit Sub
        ' After the user confirms, the tracks are deleted and their rows are removed from the tree
        ' directly, without running a new search.
        If CustomMessagebox(Me.Text, Me, "Wil je de " & lstIDs.Count & " geselecteerde track(s) verwijderen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
            funcTrackDelete(lstIDs, blConnectStatus, pub_DB_Server_Type)
            subLocalRemoveTrackNodes(lstIDs)
        End If
    End Sub

    Private Sub tsmiSelectAll_Click(sender As Object, e As EventArgs) Handles tsmiSelectAll.Click
        ftvZoekResultaat.SelectAll()
    End Sub

    ''' <summary>
    ''' Hides or shows the optional columns (composer, year, language, quality, time, keyword).
    ''' </summary>
    Private Sub tsmiModifyShownColumns_Click(sender As Object, e As EventArgs) Handles tsmiModifyShownColumns.Click
        ' The current state is read from ntxtComponist alone, and all six columns are shown or
        ' hidden together as one group.
        Dim blShow As Boolean = Not ftvZoekResultaat.NodeControls.Contains(ntxtComponist)
        For Each nc As NodeControls.NodeTextBox In New NodeControls.NodeTextBox() {ntxtComponist, ntxtTrackJaar, ntxtTaal, ntxtKwaliteit, ntxtTijd, ntxtTrefwoord}
            If blShow Then
                ftvZoekResultaat.NodeControls.Add(nc)
            Else
                ftvZoekResultaat.NodeControls.Remove(nc)
            End If
        Next
        ftvZoekResultaat.Refresh()
    End Sub

    ''' <summary>
    ''' Removes the rows of deleted tracks; an album row left without tracks goes too.
    ''' </summary>
    Public Sub subLocalRemoveTrackNodes(ByVal lstTrackIDs As List(Of Integer))
        ' The loop runs backwards so that RemoveAt does not shift nodes that have not been visited
        ' yet. Inside an album node the children are handled the same way, and the album node is
        ' removed once it has no children left.
        For intIndex As Integer = ftvZoekResultaat.Nodes.Count - 1 To 0 Step -1
            Dim _Node As Node = ftvZoekResultaat.Nodes(intIndex)
            Dim _Info As classTrackInfo = DirectCast(_Node.Tag, classTrackInfo)
            If _Info.MULTIPLETRACKS Then
                For intChild As Integer = _Node.Nodes.Count - 1 To 0 Step -1
                    If lstTrackIDs.Contains(DirectCast(_Node.Nodes(intChild).Tag, classTrackInfo).TRACK_ID) Then _Node.Nodes.RemoveAt(intChild)
                Next
                If _Node.Nodes.Count = 0 Then ftvZoekResultaat.Nodes.RemoveAt(intIndex)
            ElseIf lstTrackIDs.Contains(_Info.TRACK_ID) Then
                ftvZoekResultaat.Nodes.RemoveAt(intIndex)
            End If
        Next
        ' The details are cleared because the selected row may have been removed.
        subLocalSectionDetailsClear()
        ftvZoekResultaat.Refresh()
    End Sub

#End Region

#Region "Realtime updates vanuit andere vensters"

    ''' <summary>
    ''' Calls _Update for every track node (top level or inside an album node) whose track is
    ''' _TrackID, or for every track node when _TrackID is 0.
    ''' </summary>
    Private Sub subLocalForEachTrackNode(ByVal _TrackID As Integer, ByVal _Update As Action(Of GroupableTracksClass.GroupableTrackNode, classTrackInfo))
        ' Walks only two levels: the top-level nodes and the children of album nodes. Album nodes
        ' themselves are never passed to _Update.
        For Each _Node As GroupableTracksClass.GroupableTrackNode In ftvZoekResultaat.Nodes
            Dim _Info As classTrackInfo = DirectCast(_Node.Tag, classTrackInfo)
            If _Info.MULTIPLETRACKS Then
                For Each _Child As GroupableTracksClass.GroupableTrackNode In _Node.Nodes
                    Dim _ChildInfo As classTrackInfo = DirectCast(_Child.Tag, classTrackInfo)
                    If _TrackID = 0 OrElse _ChildInfo.TRACK_ID = _TrackID Then _Update(_Child, _ChildInfo)
                Next
            ElseIf _TrackID = 0 OrElse _Info.TRACK_ID = _TrackID Then
                _Update(_Node, _Info)
            End If
        Next
        ftvZoekResultaat.Refresh()
    End Sub

    ''' <summary>
    ''' In "JustThisAlbumOrTrack" mode only the nodes of _EditingTrackID are changed, whatever their
    ''' current value. In any other mode, every node showing _ComposerOld is changed; for example,
    ''' every row with "X" becomes "Y". A selected row also updates its detail box.
    ''' </summary>
    Sub subLocalRealTimeUpdateAttributeChangedComposer(_ComposerOld As String, _ComposerNew As String, _Mode As String, _EditingTrackID As Integer)
        subLocalForEachTrackNode(If(_Mode = "JustThisAlbumOrTrack", _EditingTrackID, 0),
            Sub(n, i)
                If _Mode = "JustThisAlbumOrTrack" Or n.nComponist = _ComposerOld Then
                    n.nComponist = _ComposerNew
                    If n.IsSelected Then txtComponist.Text = _ComposerNew
                End If
            End Sub)
    End Sub

    ''' <summary>
    ''' Follows the same rule as the composer update, applied to the language column and its detail
    ''' box.
    ''' </summary>
    Sub subLocalRealTimeUpdateAttributeChangedLanguage(_LanguageOld As String, _LanguageNew As String, _Mode As String, _EditingTrackID As Integer)
        subLocalForEachTrackNode(If(_Mode = "JustThisAlbumOrTrack", _EditingTrackID, 0),
            Sub(n, i)
                If _Mode = "JustThisAlbumOrTrack" Or n.nTaal = _LanguageOld Then
                    n.nTaal = _LanguageNew
                    If n.IsSelected Then txtTaal.Text = _LanguageNew
                End If
            End Sub)
    End Sub

    ''' <summary>
    ''' An artist was renamed in the artist window: every row of that artist shows the new name.
    ''' </summary>
    Sub subLocalRealTimeUpdateFrm_325(ByVal _ArtistName As String, ByVal _ArtistID As Integer)
        ' The combined text is changed before nArtiest, because Replace needs the old name that is
        ' still in nArtiest at that point. Only nodes whose classTrackInfo has that ARTIEST_ID are
        ' affected.
        subLocalForEachTrackNode(0,
            Sub(n, i)
                If i.ARTIEST_ID = _ArtistID Then
                    n.nArtistTitleVersion = Replace(n.nArtistTitleVersion, n.nArtiest, _ArtistName)
                    n.nArtiest = _ArtistName
                    If n.IsSelected Then txtArtiest.Text = _ArtistName
                End If
            End Sub)
    End Sub

    ''' <summary>
    ''' Tracks changed together from the track window: a Nothing text leaves its column as it is.
    ''' </summary>
    Sub subLocalRealTimeUpdateFrm_203(ByVal _Artist As String, ByVal _ArtistID As Integer, ByVal _Title As String, ByVal _Version As String, ByVal _Composer As String, ByVal _Genre As String,
                                      ByVal _Year As String, ByVal _Language As String, ByVal _FilmTitle As String, ByVal _Publisher As String, ByVal _Keyword As String,
                                      ByVal _WaarRemix As Boolean, ByVal _EigenSchijf As Boolean, ByVal _Instrumental As Boolean, ByVal _Cover As Boolean, ByVal _Nummer1 As Boolean,
                                      ByVal _Reserved As Object, ByVal _SingleVersie As Boolean, ByVal _DiscOrSide As Short, ByVal _TrackIDs As List(Of Integer), ByVal _EditingTrackID As Integer)
        ' In a single-line If, the statements joined by ":" all belong to the Then part, so ids in
        ' classTrackInfo change only together with their text. Composer, year, language and
        ' keyword change only the node's text.
        For Each intTrackID As Integer In _TrackIDs
            subLocalForEachTrackNode(intTrackID,
                Sub(n, i)
                    If Not IsNothing(_Artist) Then n.nArtiest = _Artist : i.ARTIEST_ID = _ArtistID
                    If Not IsNothing(_Title) Then n.nTitel = _Title : i.TITEL = _Title
                    If Not IsNothing(_Version) Then n.nUitvoering = _Version : i.UITVOERING = _Version
                    If Not IsNothing(_Composer) Then n.nComponist = _Composer
                    If Not IsNothing(_Genre) Then n.nGenre = _Genre : i.GENRE = _Genre
                    If Not IsNothing(_Year) Then n.nTrackJaar = _Year
                    If Not IsNothing(_Language) Then n.nTaal = _Language
                    If Not IsNothing(_Keyword) Then n.nTrefwoord = _Keyword
                    ' The combined text is rebuilt after all the assignments, so it reflects the
                    ' new artist, title and version.
                    n.nArtistTitleVersion = n.nArtiest & " - " & n.nTitel & If(n.nUitvoering.Length > 0, " (" & n.nUitvoering & ")", "")
                End Sub)
        Next
    End Sub

#End Region

End Class
