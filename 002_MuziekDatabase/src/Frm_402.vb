Imports System.IO
Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Wizard "Harddiskaudio-track toevoegen": the constructor, the form's fields and nested types, the
''' lookup lists and the steps the wizard parts call.
''' </summary>
Partial Public Class Frm_402
    Inherits System.Windows.Forms.Form

#Region " Declaratie "

    ' Files handed over by the explorer (Frm_411); empty when the wizard is opened from the main window.
    Private lstNewHarddiskAudioTracksFromFrm_411 As New List(Of String)
    Private lstMainSelectedFiles As New List(Of String)
    ''' <summary>
    ''' These are the tracks that were added. subLocalShowResultsTrack lists each one as a result
    ''' row, with its TRACK_ID and ARTIEST_ID.
    ''' </summary>
    Private MyHDAListWorking As New List(Of strucTrack)
    ''' <summary>
    ''' These are the files left out. Their error flags pick the reason shown in the results list.
    ''' </summary>
    Private MyHDAListError As New List(Of strucErrorAudioFile)
    Private MyHDAFolderCollection As New List(Of String)
    ''' <summary>
    ''' The lookup lists are filled from the database by the subLocalPopulateListOf... methods. The
    ''' language step matches tracks against MyArtistList by artist name.
    ''' </summary>
    Private MyArtistList As New List(Of strucArtiest)
    Private MyTitleList As New List(Of strucTitel)
    Private MyGenreList As New List(Of strucGenre)
    Private MyVersionList As New List(Of strucVersion)
    Private MyTaalList As New List(Of strucTaal)
    Private MyKwaliteitList As New List(Of strucKwaliteit)
    Private lstBronmappen As New List(Of classBronmappen)
    ''' <summary>
    ''' This text is removed from each added track's full path in the results list, to shorten what
    ''' is shown.
    ''' </summary>
    Private strParentWorkingFolder As String = ""
    Private swY As New Stopwatch
    ''' <summary>
    ''' This holds the default track genre (ID and name), filled at load from
    ''' intGlobalHDA_TrackGenreID. It is used when a file-name import yields no genre.
    ''' </summary>
    Private ctslDefaultGenre As New classTextboxSuggestionListGenre
    ''' <summary>
    ''' This font is given to the temporary RichTextBox that turns track info into RTF.
    ''' </summary>
    Private fntDefault As New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

    ''' <summary>
    ''' These are the messages shown in the results list, one for each reason a file was not added.
    ''' </summary>
    Private strErrorBNI As String = "De bestandsnaam bevat te weinig secties voor de bestandsnaamimport."
    Private strFileNoTags As String = "Het bestand bevat geen tags."
    Private strFileIsNoAudioFile As String = "Het bestand is geen audiobestand."
    Private strPathTooLong As String = "Het pad van het bestand is te lang."
    Private strFileIsNotInBronMap As String = "Het bestand staat niet in een bronmap."
    Private strFileAlreadyExists As String = "Het bestand staat al in de database."

    ''' <summary>
    ''' The setter replaces the list object itself. Step 1 uses its count to decide whether the
    ''' selection method can be chosen.
    ''' </summary>
    Public Property interface_lstNewHarddiskaudioTracks As List(Of String)
        Get
            Return lstNewHarddiskAudioTracksFromFrm_411
        End Get
        Set(value As List(Of String))
            lstNewHarddiskAudioTracksFromFrm_411 = value
        End Set
    End Property

    Public Class classBronmappen
        Public Bronmap As String
        Public BronmapAfgekort As String
    End Class

    ''' <summary>A row of the results list: the track it became and its artist.</summary>
    Public Class cstmListviewItemResult
        Inherits ListViewItem
        ''' <summary>
        ''' TrackID and ArtiestID stay 0 on rows of files that were left out. The context menu
        ''' disables its items for such rows.
        ''' </summary>
        Public TrackID As Integer
        Public ArtiestID As Integer
        Public ArtiestVerified As Boolean
    End Class

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Frm_402_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The default genre is resolved before any step runs, so every track without a genre can
        ' fall back to it.
        ctslDefaultGenre.GENRE_ID = intGlobalHDA_TrackGenreID
        ctslDefaultGenre.GENRE = ns_Functions.NZ_str(ns_Functions.DoLookUp("GENRE", "TBL_104", "GENRE_ID = " & intGlobalHDA_TrackGenreID), "")
        subLocalGetBronMappen(cbSourceFolder)
        ' Only the first step shows; the others appear one by one through the buttons.
        pnlScanAudiofiles.Visible = False
        pnlFileNameImportSummary.Visible = False
        pnlProgress.Visible = False
        pnlSummaryTracks.Visible = False
        subLocalInitializeLayout()
    End Sub

    ''' <summary>Puts every step panel on the same place and the buttons below it.</summary>
    Private Sub subLocalInitializeLayout()
        Dim _pntPanel As New Point(4, 4)
        ' All step panels share one location and size, so visibility alone decides which step is
        ' seen.
        For Each _pnl As Panel In {pnlTrackStep1, pnlScanAudiofiles, pnlFileNameImportSummary, pnlProgress, pnlSummaryTracks}
            _pnl.Location = _pntPanel
            _pnl.Size = New Size(560, 340)
        Next
        Me.ClientSize = New Size(568, 380)
        btnAnnuleren.Location = New Point(4, 352)
        btnBack.Location = New Point(396, 352)
        btnCancelOrNext.Location = New Point(482, 352)
    End Sub

    ''' <summary>
    ''' This handler runs on every show or hide of step 1. Cancel appears only on step 1, and Back
    ''' only on the later steps.
    ''' </summary>
    Private Sub pnlTrackStep1_VisibleChanged(sender As Object, e As EventArgs) Handles pnlTrackStep1.VisibleChanged
        btnAnnuleren.Visible = pnlTrackStep1.Visible
        If pnlTrackStep1.Visible Then
            ' The layout is reapplied each time the wizard returns to step 1.
            subLocalInitializeLayout()
            btnBack.Visible = False
            btnCancelOrNext.Visible = True
            btnCancelOrNext.Text = "Volgende"
            btnCancelOrNext.Enabled = True
            ' Files handed over by the explorer are taken as they are: the selection method does not apply.
            gbSelectionMethodTracks.Enabled = (lstNewHarddiskAudioTracksFromFrm_411.Count = 0)
        Else
            btnBack.Visible = True
        End If
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        Me.Close()
    End Sub

    ''' <summary>One step back: the reverse of btnCancelOrNext_Click.</summary>
    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        ' The summary step goes back to the scan step only if a folder was selected and no
        ' explorer files were handed over. Otherwise it goes straight to step 1, matching the way
        ' forward.
        If pnlScanAudiofiles.Visible Then
            pnlScanAudiofiles.Visible = False
            pnlTrackStep1.Visible = True
        ElseIf pnlFileNameImportSummary.Visible Then
            pnlFileNameImportSummary.Visible = False
            ' Next is enabled again because the summary step may have disabled it.
            btnCancelOrNext.Enabled = True
            If rbHDATracksSelectFolder.Checked And lstNewHarddiskAudioTracksFromFrm_411.Count = 0 Then
                pnlScanAudiofiles.Visible = True
            Else
                pnlTrackStep1.Visible = True
            End If
        End If
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' The menu opens only on a result row. The track and artist items then depend on whether
        ' the row has an ID above 0.
        If lstvwResults.SelectedItems.Count = 0 Then
            e.Cancel = True
            Exit Sub
        End If
        Dim _item As cstmListviewItemResult = TryCast(lstvwResults.SelectedItems(0), cstmListviewItemResult)
        If _item Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If
        tsmiTrackRaadplegenWijzigen.Enabled = (_item.TrackID > 0)
        tsmiArtiestInfo.Enabled = (_item.ArtiestID > 0)
        ' Verify is offered only for a real artist that is not yet verified.
        tsmiArtiestVerifiëren.Enabled = (_item.ArtiestID > 0 And Not _item.ArtiestVerified)
    End Sub

    ''' <summary>Marks the new artist of the selected result as checked, on every row of that artist.</summary>
    Private Sub tsmiDezeArtiestVerifieren_Click(sender As Object, e As EventArgs) Handles tsmiDezeArtiestVerifieren.Click
        If lstvwResults.SelectedItems.Count = 0 Then Exit Sub
        Dim _intArtiestID As Integer = CType(lstvwResults.SelectedItems(0), cstmListviewItemResult).ArtiestID
        ' A return value of 0 is taken as success. Only then are the rows updated, and error rows
        ' are skipped because their TrackID is 0.
        If funcArtistSetStatusToGecontroleerd(_intArtiestID, pub_DB_Server_Type) = 0 Then
            For Each _item As cstmListviewItemResult In lstvwResults.Items
                If _item.ArtiestID = _intArtiestID And _item.TrackID > 0 Then
                    _item.ArtiestVerified = True
                    _item.ImageKey = "ArtiestGecontroleerd"
                    _item.SubItems(1).Text = "Track is toegevoegd."
                End If
            Next
        End If
    End Sub

    ''' <summary>The link "bestandsnaamimport" opens the settings on the tab of the file-name import.</summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim _frmSettings As Frm_804 = Nothing
        ' An open settings form is found by name and reused. If several match, the last one wins.
        ' Otherwise a new one is opened as an MDI child of Frm_000.
        For Each _frm As Form In Application.OpenForms
            If _frm.Name = "Frm_804" Then _frmSettings = CType(_frm, Frm_804)
        Next
        If _frmSettings Is Nothing Then
            _frmSettings = New Frm_804
            _frmSettings.MdiParent = Frm_000
            _frmSettings.Show()
        End If
        _frmSettings.TabControl1.SelectedTab = _frmSettings.tpgFileNameImport
        _frmSettings.BringToFront()
    End Sub

    Private Sub tsmiTrackRaadplegenWijzigen_Click(sender As Object, e As EventArgs) Handles tsmiTrackRaadplegenWijzigen.Click
        If lstvwResults.SelectedItems.Count = 0 Then Exit Sub
        Dim _intTrackID As Integer = CType(lstvwResults.SelectedItems(0), cstmListviewItemResult).TrackID
        If _intTrackID = 0 Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        Dim _blAlreadyOpen As Boolean = False
        ' An editor already showing this track is brought to the front rather than opened a second
        ' time.
        For Each _frm As Form In Application.OpenForms
            If _frm.Name = "Frm_203" Then
                If CType(_frm, Frm_203).interface_intTrackID = _intTrackID Then
                    _frm.BringToFront()
                    _blAlreadyOpen = True
                    Exit For
                End If
            End If
        Next
        If _blAlreadyOpen = False Then
            Dim _frmEditTrack As New Frm_203
            _frmEditTrack.interface_intTrackID = _intTrackID
            _frmEditTrack.interface_intEditingTrackID = _intTrackID
            _frmEditTrack.interface_frmCallingForm = Me
            _frmEditTrack.MdiParent = Frm_000
            _frmEditTrack.Show()
        End If
        ' The cursors on this form and on Frm_000 are both restored after the editor is shown.
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>All files directly in each ticked folder (the tree already lists the subfolders).</summary>
    Private Function funcLocalScanFolder(_lstFolders As List(Of String)) As List(Of String)
        Dim _lstFiles As New List(Of String)
        For Each _strFolder As String In _lstFolders
            ' The folder passes through ReturnReverseUniformPad before use. A folder that no
            ' longer exists is skipped. GetFiles returns every file directly in the folder, with
            ' no filter.
            Dim _dirInfo As New DirectoryInfo(ns_Functions.ReturnReverseUniformPad(_strFolder))
            If _dirInfo.Exists Then
                For Each _file As FileInfo In _dirInfo.GetFiles()
                    _lstFiles.Add(_file.FullName)
                Next
            End If
        Next
        Return _lstFiles
    End Function

    ''' <summary>The full paths of the tracks in TBL_503 that already point into this folder.</summary>
    Private Function funcLocalGetListOfExistingHarddiskaudiotracks(_strFolder As String) As List(Of String)
        Dim _lstExisting As New List(Of String)
        ' Double quotes in the folder are doubled, so the path stays inside the quoted literal.
        ' Return value 1 sets the lost-connection flag; any non-zero value yields an empty list.
        Dim _rsResult As qryOutputDataSet = qryGetDataSet("SELECT TBL_503.HDA_BESTAND_LOCATIE, TBL_503.HDA_BESTAND_NAAM FROM TBL_503 WHERE TBL_503.HDA_BESTAND_LOCATIE = """ & Replace(_strFolder, """", """""") & """", blConnectStatus, pub_DB_Server_Type, "Frm_402.funcLocalGetListOfExistingHarddiskaudiotracks")
        Select Case _rsResult.intReturnvalue
            Case 0
                For Each _row As DataRow In _rsResult.dsResults.Tables(0).Rows
                    ' The full path joins location and name directly, in the same way
                    ' subLocalShowResultsTrack builds its paths.
                    _lstExisting.Add(ns_Functions.NZ_str(_row("HDA_BESTAND_LOCATIE"), "") & ns_Functions.NZ_str(_row("HDA_BESTAND_NAAM"), ""))
                Next
                ' The data set is disposed once its rows have been copied into the list.
                _rsResult.dsResults.Dispose()
            Case 1
                blDatabaseConnectionLost = True
        End Select
        Return _lstExisting
    End Function

    ''' <summary>A track from the sections of one file name (file-name import), read as a hard-disk audio track.</summary>
    Private Function funcLocalFNIGetInfoFromSectionsHarddiskAudio(_lstSections As List(Of String), _IsHDA As Boolean) As strucTrack
        ' funcFNIGetInfoFromSections takes a list of section lists. The one list is wrapped, and
        ' only the first result is used.
        Dim _lstInput As New List(Of List(Of String)) From {_lstSections}
        Dim _clsFile As ClassFileNameImport = funcFNIGetInfoFromSections(_lstInput, _IsHDA)(0)
        Dim _strucTrack As New strucTrack
        _strucTrack.ARTIEST = _clsFile.strArtiest
        _strucTrack.TITEL = _clsFile.strTitel
        ' With no genre in the file name, both the default genre's name and ID are taken. A genre
        ' read from the file name leaves GENRE_ID at 0 here.
        If String.IsNullOrEmpty(_clsFile.strGenre) Then
            _strucTrack.GENRE = ctslDefaultGenre.GENRE
            _strucTrack.GENRE_ID = ctslDefaultGenre.GENRE_ID
        Else
            _strucTrack.GENRE = _clsFile.strGenre
        End If
        _strucTrack.KWALITEIT = _clsFile.strKwaliteit
        _strucTrack.UITVOERING = _clsFile.strUitvoering
        _strucTrack.TAAL = _clsFile.strTaal
        _strucTrack.TRACKJAAR = _clsFile.strJaar
        _strucTrack.TRACKNUMMER = _clsFile.intTrackNumber
        ' TRACKINFO is stored as RTF: the plain text goes into a throwaway RichTextBox with the
        ' default font, and its Rtf is read back.
        Using _richtextbox As New RichTextBox
            _richtextbox.Text = _clsFile.strTrackInfo
            _richtextbox.Font = fntDefault
            _strucTrack.TRACKINFO = _richtextbox.Rtf
        End Using
        _strucTrack.TIJD = _clsFile.strTrackTijd
        _strucTrack.HDA_BESTAND_LOCATIE = _clsFile.strAudioFilePath
        _strucTrack.HDA_BESTAND_NAAM = _clsFile.strAudioFileName
        _strucTrack.ISUNICODEFILENAME = _clsFile.blFileNameContainsUnicodeChars
        Return _strucTrack
    End Function

#Region " Lists of the lookup tables "

    ''' <summary>
    ''' Return value 1 sets the lost-connection flag. Any failure returns the rows of a new, empty
    ''' DataTable, so callers simply loop zero times.
    ''' </summary>
    Private Function funcLocalReadTable(_strSQL As String, _strFunction As String) As DataRowCollection
        Dim _rsResult As qryOutputDataSet = qryGetDataSet(_strSQL, blConnectStatus, pub_DB_Server_Type, _strFunction)
        Select Case _rsResult.intReturnvalue
            Case 0
                Return _rsResult.dsResults.Tables(0).Rows
            Case 1
                blDatabaseConnectionLost = True
        End Select
        Return New DataTable().Rows
    End Function

    ''' <summary>
    ''' Step is set to 1 and Maximum to the item count, so each PerformStep advances the bar by one
    ''' item.
    ''' </summary>
    Private Sub subLocalStartProgress(ByRef _Progressbar As ProgressBar, _intMaximum As Integer)
        _Progressbar.Minimum = 0
        _Progressbar.Value = 0
        _Progressbar.Step = 1
        _Progressbar.Maximum = _intMaximum
    End Sub

    Private Sub subLocalPopulateListOfArtists(ByRef _List As List(Of strucArtiest), ByRef _Progressbar As ProgressBar)
        _List.Clear()
        ' The left joins keep artists that have no TBL_501 or language row; those get ID 0 and an
        ' empty language. An artist with several TBL_501 rows appears once per row.
        Dim _rows As DataRowCollection = funcLocalReadTable("SELECT TBL_101.ARTIEST_ID, TBL_101.ARTIEST, TBL_501.GENRE_ID, TBL_501.TAAL_ID, TBL_108.TAAL FROM (TBL_101 LEFT JOIN TBL_501 ON TBL_101.ARTIEST_ID = TBL_501.ARTIEST_ID) LEFT JOIN TBL_108 ON TBL_501.TAAL_ID = TBL_108.TAAL_ID", "Frm_402.subLocalPopulateListOfArtists")
        subLocalStartProgress(_Progressbar, _rows.Count)
        For Each _row As DataRow In _rows
            Dim _artist As New strucArtiest
            ' ID is the item's position in the list, not a database key.
            _artist.ID = _List.Count
            _artist.ARTIEST_ID = ns_Functions.NZ_int(_row("ARTIEST_ID"), 0)
            _artist.ARTIEST = ns_Functions.NZ_str(_row("ARTIEST"), "")
            _artist.GENRE_ID = ns_Functions.NZ_int(_row("GENRE_ID"), 0)
            _artist.TAAL_ID = ns_Functions.NZ_int(_row("TAAL_ID"), 0)
            _artist.TAAL = ns_Functions.NZ_str(_row("TAAL"), "")
            _List.Add(_artist)
            _Progressbar.PerformStep()
        Next
    End Sub

    Private Sub subLocalPopulateListOfTitles(ByRef _List As List(Of strucTitel), ByRef _Progressbar As ProgressBar)
        _List.Clear()
        ' Titles, genres, versions, languages and qualities follow the same pattern: each is read
        ' whole, null columns become 0 or "", and the bar steps once per row.
        Dim _rows As DataRowCollection = funcLocalReadTable("SELECT TBL_102.TITEL_ID, TBL_102.TITEL FROM TBL_102", "Frm_402.subLocalPopulateListOfTitles")
        subLocalStartProgress(_Progressbar, _rows.Count)
        For Each _row As DataRow In _rows
            _List.Add(New strucTitel With {.TITEL_ID = ns_Functions.NZ_int(_row("TITEL_ID"), 0), .TITEL = ns_Functions.NZ_str(_row("TITEL"), "")})
            _Progressbar.PerformStep()
        Next
    End Sub

    Private Sub subLocalPopulateListOfGenres(ByRef _List As List(Of strucGenre), ByRef _Progressbar As ProgressBar)
        _List.Clear()
        Dim _rows As DataRowCollection = funcLocalReadTable("SELECT TBL_104.GENRE_ID, TBL_104.GENRE FROM TBL_104", "Frm_402.subLocalPopulateListOfGenres")
        subLocalStartProgress(_Progressbar, _rows.Count)
        For Each _row As DataRow In _rows
            _List.Add(New strucGenre With {.GENRE_ID = ns_Functions.NZ_int(_row("GENRE_ID"), 0), .GENRE = ns_Functions.NZ_str(_row("GENRE"), "")})
            _Progressbar.PerformStep()
        Next
    End Sub

    Private Sub subLocalPopulateListOfVersions(ByRef _List As List(Of strucVersion), ByRef _Progressbar As ProgressBar)
        _List.Clear()
        Dim _rows As DataRowCollection = funcLocalReadTable("SELECT TBL_113.UITVOERING_ID, TBL_113.UITVOERING FROM TBL_113", "Frm_402.subLocalPopulateListOfVersions")
        subLocalStartProgress(_Progressbar, _rows.Count)
        For Each _row As DataRow In _rows
            _List.Add(New strucVersion With {.UITVOERING_ID = ns_Functions.NZ_int(_row("UITVOERING_ID"), 0), .UITVOERING = ns_Functions.NZ_str(_row("UITVOERING"), "")})
            _Progressbar.PerformStep()
        Next
    End Sub

    Private Sub subLocalPopulateListOfLanguages(ByRef _List As List(Of strucTaal), ByRef _Progressbar As ProgressBar)
        _List.Clear()
        Dim _rows As DataRowCollection = funcLocalReadTable("SELECT TBL_108.TAAL_ID, TBL_108.TAAL FROM TBL_108", "Frm_402.subLocalPopulateListOfLanguages")
        subLocalStartProgress(_Progressbar, _rows.Count)
        For Each _row As DataRow In _rows
            _List.Add(New strucTaal With {.TAAL_ID = ns_Functions.NZ_int(_row("TAAL_ID"), 0), .TAAL = ns_Functions.NZ_str(_row("TAAL"), "")})
            _Progressbar.PerformStep()
        Next
    End Sub

    Private Sub subLocalPopulateListOfQualities(ByRef _List As List(Of strucKwaliteit), ByRef _Progressbar As ProgressBar)
        _List.Clear()
        Dim _rows As DataRowCollection = funcLocalReadTable("SELECT TBL_106.KWALITEIT_ID, TBL_106.KWALITEIT FROM TBL_106", "Frm_402.subLocalPopulateListOfQualities")
        subLocalStartProgress(_Progressbar, _rows.Count)
        For Each _row As DataRow In _rows
            _List.Add(New strucKwaliteit With {.KWALITEIT_ID = ns_Functions.NZ_int(_row("KWALITEIT_ID"), 0), .KWALITEIT = ns_Functions.NZ_str(_row("KWALITEIT"), "")})
            _Progressbar.PerformStep()
        Next
    End Sub

#End Region

#Region " Import steps "

    ''' <summary>A track of a known artist with a language takes the artist's language.</summary>
    Private Sub subLocalSettrackLanguageToNativeArtistLanguage(ByRef _ListOfTracks As List(Of strucTrack), ByRef _Progressbar As ProgressBar)
        subLocalStartProgress(_Progressbar, _ListOfTracks.Count)
        ' Items are changed in place, which works because strucTrack is a class. Find returns the
        ' first artist whose name equals the track's. A language ID of 0 leaves the track
        ' unchanged.
        For Each _track As strucTrack In _ListOfTracks
            Dim _strArtist As String = _track.ARTIEST
            Dim _artist As strucArtiest = MyArtistList.Find(Function(x) x.ARTIEST = _strArtist)
            If _artist IsNot Nothing AndAlso _artist.TAAL_ID > 0 Then
                _track.TAAL_ID = _artist.TAAL_ID
                _track.TAAL = _artist.TAAL
            End If
            _Progressbar.PerformStep()
        Next
    End Sub

    ''' <summary>Gives each new artist the ID of its genre: an existing one, a just added one, or the default track genre.</summary>
    Private Sub subLocalUpdateMyNewArtistList(ByRef _ListOfNewArtists As List(Of strucArtiest), _ListOfExistingGenres As List(Of strucGenre), _ListOfNewGenres As List(Of strucGenre), ByRef _Progressbar As ProgressBar)
        subLocalStartProgress(_Progressbar, _ListOfNewArtists.Count)
        For Each _artist As strucArtiest In _ListOfNewArtists
            Dim _strGenre As String = _artist.GENRE
            ' Existing genres are searched before new ones. A genre that is found but has ID 0
            ' also falls back to the default track genre.
            Dim _genre As strucGenre = _ListOfExistingGenres.Find(Function(x) x.GENRE = _strGenre)
            If _genre Is Nothing Then _genre = _ListOfNewGenres.Find(Function(x) x.GENRE = _strGenre)
            If _genre IsNot Nothing AndAlso _genre.GENRE_ID > 0 Then
                _artist.GENRE_ID = _genre.GENRE_ID
            Else
                _artist.GENRE_ID = intGlobalHDA_TrackGenreID
            End If
            _Progressbar.PerformStep()
        Next
    End Sub

    Private Sub subLocalAddNewVersions(ByRef _ListOfNewVersions As List(Of strucVersion), ByRef _Progressbar As ProgressBar)
        Dim _sw As New Stopwatch : _sw.Start()
        subLocalStartProgress(_Progressbar, _ListOfNewVersions.Count)
        ' Each new version is created one at a time, and the returned ID is stored on the list
        ' item. The time taken is added to intEllapsedMilliSeconds and logged with the count.
        For Each _version As strucVersion In _ListOfNewVersions
            _version.UITVOERING_ID = ns_Functions.funcCreateVersion(_version.UITVOERING)
            _Progressbar.PerformStep()
        Next
        _sw.Stop()
        intEllapsedMilliSeconds += _sw.ElapsedMilliseconds
        ns_Functions.WriteToLog("", "Frm_402.subLocalAddNewVersions", _sw.ElapsedMilliseconds, "Count of versions = " & _ListOfNewVersions.Count & ".", False)
    End Sub

    ''' <summary>Stores a batch of new artists; each item gets the ARTIEST_ID it was stored under.</summary>
    Private Function funcLocalArtistCreate(_ListOfArtists As List(Of class_ArtistData)) As Boolean
        Dim _blOK As Boolean = True
        ' Every artist is attempted even after one fails. The result is False if any call returned
        ' a non-zero value.
        For i As Integer = 0 To _ListOfArtists.Count - 1
            Dim _artist As class_ArtistData = _ListOfArtists(i)
            If funcArtistCreate(_artist) <> 0 Then _blOK = False
        Next
        Return _blOK
    End Function

    ''' <summary>The results list: every track added and every file left out, with the reason.</summary>
    Private Sub subLocalShowResultsTrack()
        lstvwResults.BeginUpdate()
        lstvwResults.Items.Clear()
        ' Added tracks are listed first, then the files that were left out.
        For Each _track As strucTrack In MyHDAListWorking
            Dim _item As New cstmListviewItemResult
            _item.Text = (_track.HDA_BESTAND_LOCATIE & _track.HDA_BESTAND_NAAM).Replace(strParentWorkingFolder, "")
            _item.TrackID = _track.TRACK_ID
            _item.ArtiestID = _track.ARTIEST_ID
            _item.ArtiestVerified = _track.ARTIESTVERIFIED
            If _track.ARTIESTVERIFIED Then
                _item.SubItems.Add("Track is toegevoegd.")
                _item.ImageKey = "ArtiestGecontroleerd"
            Else
                _item.SubItems.Add("Track is toegevoegd; de artiest is nieuw en nog niet geaccordeerd.")
                _item.ImageKey = "ArtiestNietGecontroleerd"
            End If
            lstvwResults.Items.Add(_item)
        Next
        For Each _error As strucErrorAudioFile In MyHDAListError
            Dim _item As New cstmListviewItemResult
            _item.Text = _error.FILENAME
            ' Duplicates get a green bullet, and every other reason a red one. Reasons are checked
            ' in a fixed order, so a file flagged for both a file-name import error and missing
            ' tags shows the file-name import message.
            If _error.ERROR_ALREADY_EXISTS_IN_DB Then
                _item.SubItems.Add(strFileAlreadyExists)
                _item.ImageKey = "BulletGreen"
            Else
                If _error.ERROR_NOT_IN_SOURCEFOLDER Then
                    _item.SubItems.Add(strFileIsNotInBronMap)
                ElseIf _error.ERROR_BNI Then
                    _item.SubItems.Add(strErrorBNI)
                ElseIf _error.ERROR_NO_AUDIOFILE Then
                    _item.SubItems.Add(strFileIsNoAudioFile)
                ElseIf _error.ERROR_NO_TAGS Then
                    _item.SubItems.Add(strFileNoTags)
                Else
                    _item.SubItems.Add(strPathTooLong)
                End If
                _item.ImageKey = "BulletRed"
            End If
            lstvwResults.Items.Add(_item)
        Next
        lstvwResults.EndUpdate()
        ' The summary counts both lists as they were when the results were shown.
        lblResult.Text = MyHDAListWorking.Count & " track(s) toegevoegd, " & MyHDAListError.Count & " bestand(en) niet toegevoegd."
    End Sub

#End Region

End Class

''' <summary>One hard-disk audio track on its way into TBL_503. A class: the wizard edits the items inside loops.</summary>
Public Class strucTrack
    ''' <summary>
    ''' ID and the *_ID keys stay 0 until filled. TRACK_ID 0 marks a track that has no database row.
    ''' </summary>
    Public ID As Integer
    Public TRACK_ID As Integer
    Public ARTIEST As String
    Public ARTIEST_ID As Integer
    Public ARTIESTVERIFIED As Boolean
    Public TITEL As String
    Public TITEL_ID As Integer
    Public GENRE As String
    Public GENRE_ID As Integer
    Public TAAL As String
    Public TAAL_ID As Integer
    Public KWALITEIT As String
    Public KWALITEIT_ID As Integer
    Public UITVOERING As String
    Public UITVOERING_ID As Integer
    Public ALBUM_ID As Integer
    Public TRACKNUMMER As Integer
    Public TRACKJAAR As String
    ''' <summary>
    ''' This holds RTF, not plain text, when it comes from
    ''' funcLocalFNIGetInfoFromSectionsHarddiskAudio.
    ''' </summary>
    Public TRACKINFO As String
    Public TIJD As String
    ''' <summary>
    ''' HDA_BESTAND_LOCATIE followed directly by HDA_BESTAND_NAAM forms the path shown in the
    ''' results list.
    ''' </summary>
    Public HDA_BESTAND_LOCATIE As String
    Public HDA_BESTAND_NAAM As String
    Public ISUNICODEFILENAME As Boolean
End Class

Public Class strucArtiest
    ''' <summary>
    ''' ID is the position in MyArtistList. ARTIEST_ID, GENRE_ID and TAAL_ID are database keys, and
    ''' 0 when the column is null or not yet resolved.
    ''' </summary>
    Public ID As Integer
    Public ARTIEST As String
    Public ARTIEST_ID As Integer
    Public GENRE As String
    Public GENRE_ID As Integer
    Public TAAL As String
    Public TAAL_ID As Integer
End Class

Public Class strucTitel
    Public TITEL As String
    Public TITEL_ID As Integer
End Class

Public Class strucGenre
    Public GENRE As String
    Public GENRE_ID As Integer
End Class

Public Class strucTaal
    Public TAAL As String
    Public TAAL_ID As Integer
End Class

Public Class strucKwaliteit
    Public KWALITEIT As String
    Public KWALITEIT_ID As Integer
End Class

Public Class strucVersion
    Public UITVOERING As String
    Public UITVOERING_ID As Integer
End Class
