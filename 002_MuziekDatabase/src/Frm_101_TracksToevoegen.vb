' Keeps the track detail boxes of Frm_101 and its search-result tree ftvZoekResultaat in step with
' each other and with values edited elsewhere. A single selection made by the user clears and
' refills the detail boxes, while selecting several nodes only clears them. The
' subLocalRealTimeUpdate methods take an edited value and the ID of the track being edited, then
' write the value into the matching nodes. Each write changes both the node's display fields, such
' as nTitel, and the classTrackInfo held in the node's Tag, and may also change the detail text
' box, before the tree is repainted. Each attribute method runs in one of two string modes:
' "JustThisAlbumOrTrack" finds nodes by track ID, and "AllAlbumsAndTracks" finds them by an exact
' match on the old value.
Imports MySql.Data.MySqlClient
Imports ARMSoft.FlexibleTreeView
Imports ARMSoft.FlexibleTreeView.CodeDom
Imports ARMSoft.FlexibleTreeView.Constants
Imports ARMSoft.FlexibleTreeView.Events
Imports ARMSoft.FlexibleTreeView.Events.Treeview
Imports ARMSoft.FlexibleTreeView.Nodes

Partial Public Class Frm_101
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The detail boxes below show the fields of one track. The update methods write into them only
    ''' when the matching node is selected or, in the all-albums mode, when a box still shows the
    ''' old value.
    ''' </summary>
    Friend WithEvents txtArtiest As System.Windows.Forms.TextBox
    Friend WithEvents txtTitel As System.Windows.Forms.TextBox
    Friend WithEvents txtUitvoering As System.Windows.Forms.TextBox
    Friend WithEvents txtComponist As System.Windows.Forms.TextBox
    Friend WithEvents txtGenre As System.Windows.Forms.TextBox
    Friend WithEvents txtTrefwoord As System.Windows.Forms.TextBox
    Friend WithEvents txtKwaliteit As System.Windows.Forms.TextBox
    Friend WithEvents txtTrackNummer As System.Windows.Forms.TextBox
    Friend WithEvents chkSingleVersie As System.Windows.Forms.CheckBox
    Friend WithEvents txtJaar As System.Windows.Forms.TextBox
    Friend WithEvents txtTijd As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Search-result tree. Top-level nodes are results, and a result with child nodes is an album
    ''' whose children are its tracks. The methods here cast every node's Tag to classTrackInfo, so
    ''' a node with any other Tag makes DirectCast throw.
    ''' </summary>
    Friend WithEvents ftvZoekResultaat As ARMSoft.FlexibleTreeView.FlexibleTreeView
    ''' <summary>
    ''' Shows a disc number for digital or hard-disk media and a side letter for analogue media, and
    ''' is empty when the medium has only one disc or side.
    ''' </summary>
    Friend WithEvents txtDiscOrSide As System.Windows.Forms.TextBox
    Friend WithEvents txtTaal As System.Windows.Forms.TextBox


#Region "events die je opvangt van frmData"


#Region "events die je opvangt: Zoeken en aanmaken"


    ''' <summary>
    ''' Only a single selection made by the user reloads the details; selections made from code are
    ''' ignored, so code that selects nodes does not trigger a reload. Several selected nodes clear
    ''' the details whatever their source, and an empty selection matches neither branch, which
    ''' leaves the boxes as they are.
    ''' </summary>
    Private Sub ftvZoekResultaat_SelectionChanged(pTreeview As FlexibleTreeView, pArgs As SelectionChangedEventArgs) Handles ftvZoekResultaat.SelectionChanged

        If ftvZoekResultaat.SelectedNodes.Count = 1 And (pArgs.Programmatically = False) Then

            ' The wait cursor is shown on this form and on Frm_000 while the details are cleared
            ' and refilled, and the arrow is restored afterwards.
            Me.Cursor = Cursors.WaitCursor
            Frm_000.Cursor = Cursors.WaitCursor

            ' Clearing runs before populating, so the boxes start empty for the newly selected
            ' track.
            Call subLocalSectionDetailsClear()

            ' The flag passed here is always False, because this branch is only entered when the
            ' selection was not made from code.
            Call subLocalSectionDetailsPopulate(pArgs.Programmatically)

            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow

        ElseIf ftvZoekResultaat.SelectedNodes.Count > 1 Then

            ' With several nodes selected no single track's details can be shown, so the boxes are
            ' only cleared.
            Call subLocalSectionDetailsClear()

        End If

    End Sub

#End Region


    ''' <summary>
    ''' Applies an edited track's values to the detail boxes only while exactly one node is selected
    ''' and its track ID equals _EditingTrackID; otherwise the call does nothing, so an edit to
    ''' another track never overwrites what is on screen. A string argument of Nothing leaves its
    ''' box unchanged, while an empty string clears it. _Disc_Or_Side is a plain Short, so the
    ''' disc/side box is always rewritten.
    ''' </summary>
    Sub subLocalRealTimeUpdateSectionTrackDetails(ByVal _Artist As String, _Title As String, _Version As String, _Composer As String, _Genre As String, _Quality As String, _KeyWord As String, _Duration As String, _Year As String, _Language As String, _TrackNumber As String, _Disc_Or_Side As Short, _SingleVersie As Boolean?, _EditingTrackID As Integer)

        If ftvZoekResultaat.SelectedNodesCount = 1 Then

            'controle om goede node te selecteren
            Dim _Trackinfo As New classTrackInfo
            ' The selected node's Tag must hold a classTrackInfo, or DirectCast throws
            ' InvalidCastException.
            _Trackinfo = DirectCast(ftvZoekResultaat.SelectedNode.Tag, classTrackInfo)
            If _Trackinfo.TRACK_ID = _EditingTrackID Then

                If IsNothing(_Artist) = False Then txtArtiest.Text = _Artist
                If IsNothing(_Title) = False Then txtTitel.Text = _Title
                If IsNothing(_Version) = False Then txtUitvoering.Text = _Version
                If IsNothing(_Composer) = False Then txtComponist.Text = _Composer

                If IsNothing(_Genre) = False Then txtGenre.Text = _Genre
                If IsNothing(_Quality) = False Then txtKwaliteit.Text = _Quality
                If IsNothing(_KeyWord) = False Then txtTrefwoord.Text = _KeyWord
                If IsNothing(_Duration) = False Then txtTijd.Text = _Duration
                If IsNothing(_Year) = False Then txtJaar.Text = _Year
                If IsNothing(_Language) = False Then txtTaal.Text = _Language
                If IsNothing(_TrackNumber) = False Then txtTrackNummer.Text = _TrackNumber
                ' IsNothing is True for a nullable Boolean that has no value, so the check box
                ' then keeps its state; when there is a value it is unwrapped to True or False.
                If IsNothing(_SingleVersie) = False Then chkSingleVersie.Checked = _SingleVersie

                ' Digital and hard-disk media with more than one disc show the disc number itself,
                ' e.g. disc 2 shows "2".
                If (_Trackinfo.CLASS_MEDIUMTYPE.Type = enumMediumType.Digitaal Or _Trackinfo.CLASS_MEDIUMTYPE.Type = enumMediumType.Harddisk) And _Trackinfo.CLASS_MEDIUMTYPE.CountOfDiscsOrSides > 1 Then
                    txtDiscOrSide.Text = _Disc_Or_Side
                ElseIf _Trackinfo.CLASS_MEDIUMTYPE.Type = enumMediumType.Analoog And _Trackinfo.CLASS_MEDIUMTYPE.CountOfDiscsOrSides > 1 Then
                    ' Analogue media with more than one side show the side as a letter: 64 plus
                    ' the side number gives the character code, so side 1 gives Chr(65) "A" and
                    ' side 2 gives "B".
                    txtDiscOrSide.Text = Chr(64 + _Disc_Or_Side)
                ElseIf (_Trackinfo.CLASS_MEDIUMTYPE.Type = enumMediumType.Digitaal Or _Trackinfo.CLASS_MEDIUMTYPE.Type = enumMediumType.Harddisk) And _Trackinfo.CLASS_MEDIUMTYPE.CountOfDiscsOrSides = 1 Then
                    ' A single disc or side, and any other medium type or count, leaves the box
                    ' empty.
                    txtDiscOrSide.Text = ""
                ElseIf _Trackinfo.CLASS_MEDIUMTYPE.Type = enumMediumType.Analoog And _Trackinfo.CLASS_MEDIUMTYPE.CountOfDiscsOrSides = 1 Then
                    txtDiscOrSide.Text = ""
                Else
                    txtDiscOrSide.Text = ""
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Spreads a title change through the tree. In "JustThisAlbumOrTrack" mode only nodes with
    ''' track ID _EditingTrackID change, and the old title is replaced as a substring, so every
    ''' occurrence in nTitel and nArtistTitleVersion changes: old "Love" and new "Lust" turn "Love
    ''' Me Love" into "Lust Me Lust". In "AllAlbumsAndTracks" mode, each node whose TITEL equals the
    ''' old title exactly gets the whole new title. Any other mode string changes nothing and only
    ''' repaints the tree.
    ''' </summary>
    Sub subLocalRealTimeUpdateAttributeChangedTitle(_TitleOld As String, _TitleNew As String, _Mode As String, _EditingTrackID As Integer)

        Dim _ZoekResultaatNode As GroupableTracksClass.GroupableTrackNode
        Dim _AlbumNode As GroupableTracksClass.GroupableTrackNode

        Dim _Trackinfo As classTrackInfo
        Dim _Trackinfo_Album As classTrackInfo
        Dim _Trackinfo_Zoekresultaat As classTrackInfo

        If _Mode = "JustThisAlbumOrTrack" Then

            'enkel deze track
            'update dit alleen voor dit album
            'sta enkel multitrack toe
            For Each _ZoekResultaatNode In ftvZoekResultaat.Nodes

                ' A result with children is treated as an album and only its tracks are searched;
                ' in this mode the album node itself is never compared with the track ID.
                If _ZoekResultaatNode.Nodes.Count > 0 Then

                    For Each _AlbumNode In _ZoekResultaatNode.Nodes

                        'zoek welke node deze is
                        _Trackinfo = DirectCast(_AlbumNode.Tag, classTrackInfo)

                        ' The Exit For below leaves only this inner loop, so the outer loop moves
                        ' on to the remaining results, and a track with the same ID under another
                        ' album is updated too.
                        If _Trackinfo.TRACK_ID = _EditingTrackID Then

                            'selectie datagridview ook updaten!
                            'onderstaande weze dubbel zijn!
                            _AlbumNode.nTitel = Replace(_AlbumNode.nTitel, _TitleOld, _TitleNew)
                            ' The display fields and the Tag's classTrackInfo are updated together
                            ' so the tree text and the data behind it agree.
                            _Trackinfo.TITEL = _TitleNew
                            _AlbumNode.nArtistTitleVersion = Replace(_AlbumNode.nArtistTitleVersion, _TitleOld, _TitleNew)

                            ' The title box follows only if the changed node is the selected one;
                            ' otherwise the box shows another track and is left alone.
                            If _AlbumNode.IsSelected = True Then txtTitel.Text = _TitleNew
                            Exit For

                        End If

                    Next

                Else

                    'update alleen als het zoekresultaat dezelfde trackid heeft als de huidige trackid

                    _Trackinfo_Zoekresultaat = DirectCast(_ZoekResultaatNode.Tag, classTrackInfo)

                    ' A childless result is a single track and is compared directly. The Exit For
                    ' below ends the outer loop, so no result after the first match is visited.
                    If _Trackinfo_Zoekresultaat.TRACK_ID = _EditingTrackID Then

                        'selectie datagridview ook updaten!
                        'onderstaande weze dubbel zijn!
                        _ZoekResultaatNode.nTitel = Replace(_ZoekResultaatNode.nTitel, _TitleOld, _TitleNew)
                        _Trackinfo_Zoekresultaat.TITEL = _TitleNew
                        _ZoekResultaatNode.nArtistTitleVersion = Replace(_ZoekResultaatNode.nArtistTitleVersion, _TitleOld, _TitleNew)

                        If _ZoekResultaatNode.IsSelected = True Then txtTitel.Text = _TitleNew
                        Exit For

                    End If
                End If

            Next

        ElseIf _Mode = "AllAlbumsAndTracks" Then

            ' alle albums en al hun tracks updaten!
            'zowel single als multitrack toestaan
            'bij opslaan enkel MULTITRACk opslaan
            For Each _ZoekResultaatNode In ftvZoekResultaat.Nodes

                _Trackinfo_Zoekresultaat = DirectCast(_ZoekResultaatNode.Tag, classTrackInfo)

                ' Here MULTIPLETRACKS decides whether a result is an album, while the first mode
                ' decided by child count.
                If _Trackinfo_Zoekresultaat.MULTIPLETRACKS = True Then

                    ' An album matches when its title equals the old title, and it is then
                    ' given the whole new title. Its node text is rebuilt with the track
                    ' count, e.g. new title "Gold" and COUNT 12 give "Gold (12 tracks)".
                    If _Trackinfo_Zoekresultaat.TITEL = _TitleOld Then

                        'titel van album is gewijzigd, moet ook geüpdated worden
                        _ZoekResultaatNode.nTitel = _TitleNew & " (" & _Trackinfo_Zoekresultaat.COUNT & " tracks)"
                        _Trackinfo_Zoekresultaat.TITEL = _TitleNew
                        ' The combined artist/title/version text is edited by substring
                        ' replacement, while nTitel above is rebuilt whole.
                        _ZoekResultaatNode.nArtistTitleVersion = Replace(_ZoekResultaatNode.nArtistTitleVersion, _TitleOld, _TitleNew)
                    End If

                    ' Tracks are scanned even when the album's own title did not match, so a
                    ' matching track is renamed inside an album that has another title.
                    For Each _AlbumNode In _ZoekResultaatNode.Nodes

                        'zoek welke node deze is
                        _Trackinfo_Album = DirectCast(_AlbumNode.Tag, classTrackInfo)

                        ' The tracks of every album are updated on an exact title match.
                        If _Trackinfo_Album.TITEL = _TitleOld Then

                            'selectie datagridview ook updaten!
                            'onderstaande weze dubbel zijn!
                            _AlbumNode.nTitel = _TitleNew
                            _Trackinfo_Album.TITEL = _TitleNew
                            _AlbumNode.nArtistTitleVersion = Replace(_AlbumNode.nArtistTitleVersion, _TitleOld, _TitleNew)

                            ' The box is compared by its text rather than by selection, so it
                            ' changes whenever it still shows the old title.
                            If txtTitel.Text = _TitleOld Then txtTitel.Text = _TitleNew
                        End If

                    Next

                ElseIf _Trackinfo_Zoekresultaat.MULTIPLETRACKS = False Then

                    'single track mag ook!
                    If _Trackinfo_Zoekresultaat.TITEL = _TitleOld Then

                        'selectie datagridview ook updaten!
                        'onderstaande weze dubbel zijn!
                        _ZoekResultaatNode.nTitel = _TitleNew
                        ' A single-track result keeps its classTrackInfo in the top-level node, so
                        ' it is matched and renamed there.
                        _Trackinfo_Zoekresultaat.TITEL = _TitleNew
                        _ZoekResultaatNode.nArtistTitleVersion = Replace(_ZoekResultaatNode.nArtistTitleVersion, _TitleOld, _TitleNew)

                        If txtTitel.Text = _TitleOld Then txtTitel.Text = _TitleNew
                    End If

                End If

            Next

        End If

        ' Repaints the tree once after all node fields have changed, so the new text is shown.
        ftvZoekResultaat.Refresh()


    End Sub

    ''' <summary>
    ''' Version counterpart of the title method, working on nUitvoering and UITVOERING with the same
    ''' two modes, the same ID matching and the same substring-versus-exact rules.
    ''' </summary>
    Sub subLocalRealTimeUpdateAttributeChangedVersion(_VersionOld As String, _VersionNew As String, _Mode As String, _EditingTrackID As Integer)

        Dim _ZoekResultaatNode As GroupableTracksClass.GroupableTrackNode
        Dim _AlbumNode As GroupableTracksClass.GroupableTrackNode

        Dim _Trackinfo As classTrackInfo
        Dim _Trackinfo_Album As classTrackInfo
        Dim _Trackinfo_Zoekresultaat As classTrackInfo

        If _Mode = "JustThisAlbumOrTrack" Then

            'enkel deze track
            'update dit alleen voor dit album
            'sta enkel multitrack toe
            For Each _ZoekResultaatNode In ftvZoekResultaat.Nodes

                If _ZoekResultaatNode.Nodes.Count > 0 Then

                    For Each _AlbumNode In _ZoekResultaatNode.Nodes

                        _Trackinfo = DirectCast(_AlbumNode.Tag, classTrackInfo)
                        'zoek welke node deze is
                        If _Trackinfo.TRACK_ID = _EditingTrackID Then

                            'selectie datagridview ook updaten!
                            _AlbumNode.nUitvoering = Replace(_AlbumNode.nUitvoering, _VersionOld, _VersionNew)
                            _Trackinfo.UITVOERING = _VersionNew
                            _AlbumNode.nArtistTitleVersion = Replace(_AlbumNode.nArtistTitleVersion, _VersionOld, _VersionNew)

                            If _AlbumNode.IsSelected = True Then txtUitvoering.Text = _VersionNew
                            ' Ends only the scan of this album; the other albums are still
                            ' searched for the same track ID.
                            Exit For

                        End If

                    Next

                Else

                    'update alleen als het zoekresultaat dezelfde trackid heeft als de huidige trackid

                    _Trackinfo_Zoekresultaat = DirectCast(_ZoekResultaatNode.Tag, classTrackInfo)

                    If _Trackinfo_Zoekresultaat.TRACK_ID = _EditingTrackID Then

                        'selectie datagridview ook updaten!
                        'selectie datagridview ook updaten!
                        _ZoekResultaatNode.nUitvoering = Replace(_ZoekResultaatNode.nUitvoering, _VersionOld, _VersionNew)
                        _Trackinfo_Zoekresultaat.UITVOERING = _VersionNew
                        _ZoekResultaatNode.nArtistTitleVersion = Replace(_ZoekResultaatNode.nArtistTitleVersion, _VersionOld, _VersionNew)

                        If _ZoekResultaatNode.IsSelected = True Then txtUitvoering.Text = _VersionNew
                        Exit For

                    End If
                End If

            Next

        ElseIf _Mode = "AllAlbumsAndTracks" Then

            'alle albums en al hun tracks updaten!
            'zowel single als multitrack toestaan
            'bij opslaan enkel MULTITRACk opslaan
            For Each _ZoekResultaatNode In ftvZoekResultaat.Nodes

                _Trackinfo_Zoekresultaat = DirectCast(_ZoekResultaatNode.Tag, classTrackInfo)

                If _Trackinfo_Zoekresultaat.MULTIPLETRACKS = True Then

                    ' Same exact-match rule as for titles, but the album node's version is
                    ' replaced whole, without a track count. An album row carries no version of
                    ' its own, so an empty old version matches no album.
                    If _VersionOld.Length > 0 AndAlso _Trackinfo_Zoekresultaat.UITVOERING = _VersionOld Then

                        'versie van album is gewijzigd, moet ook geüpdated worden
                        _ZoekResultaatNode.nUitvoering = _VersionNew
                        _Trackinfo_Zoekresultaat.UITVOERING = _VersionNew
                        _ZoekResultaatNode.nArtistTitleVersion = Replace(_ZoekResultaatNode.nArtistTitleVersion, _VersionOld, _VersionNew)
                    End If

                    For Each _AlbumNode In _ZoekResultaatNode.Nodes

                        _Trackinfo_Album = DirectCast(_AlbumNode.Tag, classTrackInfo)
                        'zoek welke node deze is
                        If _Trackinfo_Album.UITVOERING = _VersionOld Then

                            'selectie datagridview ook updaten!
                            _AlbumNode.nUitvoering = _VersionNew
                            _Trackinfo_Album.UITVOERING = _VersionNew
                            _AlbumNode.nArtistTitleVersion = Replace(_AlbumNode.nArtistTitleVersion, _VersionOld, _VersionNew)
                        End If

                        ' This check sits inside the track loop, so it runs once for each track of
                        ' each multi-track result whether or not that track matched; an album
                        ' without tracks never reaches it.
                        If txtUitvoering.Text = _VersionOld Then txtUitvoering.Text = _VersionNew

                    Next

                ElseIf _Trackinfo_Zoekresultaat.MULTIPLETRACKS = False Then

                    'single track mag ook!

                    If _Trackinfo_Zoekresultaat.UITVOERING = _VersionOld Then

                        'selectie datagridview ook updaten!
                        'selectie datagridview ook updaten!
                        _ZoekResultaatNode.nUitvoering = _VersionNew
                        _Trackinfo_Zoekresultaat.UITVOERING = _VersionNew
                        _ZoekResultaatNode.nArtistTitleVersion = Replace(_ZoekResultaatNode.nArtistTitleVersion, _VersionOld, _VersionNew)

                        If txtUitvoering.Text = _VersionOld Then txtUitvoering.Text = _VersionNew
                    End If
                End If

            Next

        End If

        ftvZoekResultaat.Refresh()


    End Sub

    ''' <summary>
    ''' Genre counterpart with the same two modes. Only nGenre and GENRE change, and
    ''' nArtistTitleVersion is left as it is. _EditingID is matched against TRACK_ID just as in the
    ''' other methods.
    ''' </summary>
    Sub subLocalRealTimeUpdateAttributeChangedGenre(_GenreOld As String, _GenreNew As String, _Mode As String, _EditingID As Integer)

        Dim _ZoekResultaatNode As GroupableTracksClass.GroupableTrackNode
        Dim _AlbumNode As GroupableTracksClass.GroupableTrackNode

        Dim _Trackinfo As classTrackInfo
        Dim _Trackinfo_Album As classTrackInfo
        Dim _Trackinfo_Zoekresultaat As classTrackInfo

        If _Mode = "JustThisAlbumOrTrack" Then

            'enkel deze track
            'update dit alleen voor dit album
            'sta enkel multitrack toe
            For Each _ZoekResultaatNode In ftvZoekResultaat.Nodes

                If _ZoekResultaatNode.Nodes.Count > 0 Then

                    For Each _AlbumNode In _ZoekResultaatNode.Nodes

                        _Trackinfo = DirectCast(_AlbumNode.Tag, classTrackInfo)
                        'zoek welke node deze is
                        If _Trackinfo.TRACK_ID = _EditingID Then

                            'selectie datagridview ook updaten!
                            _AlbumNode.nGenre = Replace(_AlbumNode.nGenre, _GenreOld, _GenreNew)
                            _Trackinfo.GENRE = _GenreNew

                            ' As for titles, the box follows only when the changed track node is
                            ' the selected one.
                            If _AlbumNode.IsSelected = True Then txtGenre.Text = _GenreNew
                            Exit For

                        End If

                    Next

                Else

                    'update alleen als het zoekresultaat dezelfde trackid heeft als de huidige trackid

                    _Trackinfo_Zoekresultaat = DirectCast(_ZoekResultaatNode.Tag, classTrackInfo)

                    If _Trackinfo_Zoekresultaat.TRACK_ID = _EditingID Then

                        'selectie datagridview ook updaten!
                        _ZoekResultaatNode.nGenre = Replace(_ZoekResultaatNode.nGenre, _GenreOld, _GenreNew)
                        _Trackinfo_Zoekresultaat.GENRE = _GenreNew

                        If _ZoekResultaatNode.IsSelected = True Then txtGenre.Text = _GenreNew
                        Exit For

                    End If

                End If

            Next

        ElseIf _Mode = "AllAlbumsAndTracks" Then

            'alle albums en al hun tracks updaten!
            'zowel single als multitrack toestaan
            'bij opslaan enkel MULTITRACk opslaan
            For Each _ZoekResultaatNode In ftvZoekResultaat.Nodes

                _Trackinfo_Zoekresultaat = DirectCast(_ZoekResultaatNode.Tag, classTrackInfo)

                ' For a multi-track result the album's own genre is neither compared nor changed;
                ' only its tracks are.
                If _Trackinfo_Zoekresultaat.MULTIPLETRACKS = True Then

                    For Each _AlbumNode In _ZoekResultaatNode.Nodes

                        _Trackinfo_Album = DirectCast(_AlbumNode.Tag, classTrackInfo)

                        If _Trackinfo_Album.GENRE = _GenreOld Then

                            'selectie datagridview ook updaten!
                            _AlbumNode.nGenre = _GenreNew
                            _Trackinfo_Album.GENRE = _GenreNew

                        End If

                    Next

                ElseIf _Trackinfo_Zoekresultaat.MULTIPLETRACKS = False Then

                    'single track mag ook!
                    If _Trackinfo_Zoekresultaat.GENRE = _GenreOld Then

                        'selectie datagridview ook updaten!
                        _ZoekResultaatNode.nGenre = _GenreNew
                        _Trackinfo_Zoekresultaat.GENRE = _GenreNew

                    End If

                End If

            Next

            ' Checked once after the loop, so the box changes whenever it shows the old genre,
            ' even if no node matched: a box reading "Jazz" becomes the new genre even with no
            ' Jazz node in the tree.
            If txtGenre.Text = _GenreOld Then txtGenre.Text = _GenreNew
        End If

        ftvZoekResultaat.Refresh()


    End Sub

    ''' <summary>
    ''' Quality counterpart, built exactly like the genre method but on nKwaliteit and KWALITEIT;
    ''' again the album node of a multi-track result is not compared in the all-albums mode.
    ''' </summary>
    Sub subLocalRealTimeUpdateAttributeChangedQuality(_QualityOld As String, _QualityNew As String, _Mode As String, _EditingID As Integer)

        Dim _ZoekResultaatNode As GroupableTracksClass.GroupableTrackNode
        Dim _AlbumNode As GroupableTracksClass.GroupableTrackNode

        Dim _Trackinfo As classTrackInfo
        Dim _Trackinfo_Album As classTrackInfo
        Dim _Trackinfo_Zoekresultaat As classTrackInfo

        If _Mode = "JustThisAlbumOrTrack" Then

            'enkel deze track
            'update dit alleen voor dit album
            'sta enkel multitrack toe
            For Each _ZoekResultaatNode In ftvZoekResultaat.Nodes

                ' A result with children is searched through its tracks by ID, and a childless
                ' result is compared itself.
                If _ZoekResultaatNode.Nodes.Count > 0 Then

                    For Each _AlbumNode In _ZoekResultaatNode.Nodes

                        _Trackinfo = DirectCast(_AlbumNode.Tag, classTrackInfo)
                        'zoek welke node deze is
                        If _Trackinfo.TRACK_ID = _EditingID Then

                            'selectie datagridview ook updaten!
                            _AlbumNode.nKwaliteit = Replace(_AlbumNode.nKwaliteit, _QualityOld, _QualityNew)
                            _Trackinfo.KWALITEIT = _QualityNew

                            If _AlbumNode.IsSelected = True Then txtKwaliteit.Text = _QualityNew
                            Exit For

                        End If

                    Next

                Else

                    'update alleen als het zoekresultaat dezelfde trackid heeft als de huidige trackid

                    _Trackinfo_Zoekresultaat = DirectCast(_ZoekResultaatNode.Tag, classTrackInfo)

                    If _Trackinfo_Zoekresultaat.TRACK_ID = _EditingID Then

                        'selectie datagridview ook updaten!
                        _ZoekResultaatNode.nKwaliteit = Replace(_ZoekResultaatNode.nKwaliteit, _QualityOld, _QualityNew)
                        _Trackinfo_Zoekresultaat.KWALITEIT = _QualityNew

                        If _ZoekResultaatNode.IsSelected = True Then txtKwaliteit.Text = _QualityNew
                        Exit For

                    End If

                End If

            Next

        ElseIf _Mode = "AllAlbumsAndTracks" Then

            'alle albums en al hun tracks updaten!
            'zowel single als multitrack toestaan
            'bij opslaan enkel MULTITRACk opslaan
            For Each _ZoekResultaatNode In ftvZoekResultaat.Nodes

                _Trackinfo_Zoekresultaat = DirectCast(_ZoekResultaatNode.Tag, classTrackInfo)

                If _Trackinfo_Zoekresultaat.MULTIPLETRACKS = True Then

                    For Each _AlbumNode In _ZoekResultaatNode.Nodes

                        _Trackinfo_Album = DirectCast(_AlbumNode.Tag, classTrackInfo)

                        If _Trackinfo_Album.KWALITEIT = _QualityOld Then

                            'selectie datagridview ook updaten!
                            _AlbumNode.nKwaliteit = _QualityNew
                            _Trackinfo_Album.KWALITEIT = _QualityNew

                        End If

                    Next

                ElseIf _Trackinfo_Zoekresultaat.MULTIPLETRACKS = False Then

                    'single track mag ook!
                    If _Trackinfo_Zoekresultaat.KWALITEIT = _QualityOld Then

                        'selectie datagridview ook updaten!
                        _ZoekResultaatNode.nKwaliteit = _QualityNew
                        _Trackinfo_Zoekresultaat.KWALITEIT = _QualityNew

                    End If
                End If

            Next

            ' As with genre, compared once after the loop, whether or not any node matched.
            If txtKwaliteit.Text = _QualityOld Then txtKwaliteit.Text = _QualityNew

        End If

        ftvZoekResultaat.Refresh()


    End Sub

#End Region


End Class
