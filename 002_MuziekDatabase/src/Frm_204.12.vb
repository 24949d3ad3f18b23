Imports System.IO
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form

#Region "Declaraties"

    ''' <summary>
    ''' Drives an album wizard that adds a new album or completes an existing one. Load creates the
    ''' shared lists and picks the first question from the scenario: a preset Discogs release,
    ''' completing an album, or adding a new one. In step 2, selecting a node in the album tree
    ''' fills the album box or the track box, either from the database or from lstOfTracks. Tab
    ''' titles are padded and drawn bold when their tab has content. The album is read from and
    ''' written to TBL_502 through helpers that turn named parameters into the positional values the
    ''' database layer expects. Load must run before any other method, because they all use the
    ''' lists it creates and the scenario it sets.
    ''' </summary>
    Private blExterneGegevensSuccesvolOpgehaald As Boolean
    Private blAddHDAAlbum As Boolean
    Private blGetDataMethodIsManual As Boolean
    Private blSkipCheckIfCountOfDiscsOrSidesConflicts As Boolean

    Private blContainsImages As Boolean
    Private blContainsAlbumCredits As Boolean
    Private blContainsAlbumDetails As Boolean
    Private blContainsAlbumInfo As Boolean
    Private blContainsDiscogsInfo As Boolean

    ''' <summary>
    ''' Set by OpmaakTabControlTrack and read by TabControlTrack_DrawItem, which draws the matching
    ''' tab title bold and underlined while the flag is True.
    ''' </summary>
    Private blContainsTrackDetails As Boolean
    Private blContainsTrackCredits As Boolean
    Private blContainsTrackInfo As Boolean
    Private blContainsAudioFragmenten As Boolean
    Private blContainsTags As Boolean
    Private blContainsBestandsGegevens As Boolean

    Private intHarddiskAudioAlbumCountOfDiscs As Integer
    Private intCountOfTracksAdded As Integer
    Private intCurrentDiscogsPage As Integer
    Private intCountOfDiscogsPages As Integer

    Private strOldDiscogsFolderName As String
    Private strSelectedOpticalDrive As String
    Private strFotoPad As String

    Private lstImage As List(Of String)
    Private lstHDAFilesSelectedByUser As List(Of String)
    Private lstFNIAllSections As List(Of List(Of String))
    ''' <summary>
    ''' Filled once at load. It holds the account's collection folders only when Discogs is
    ''' authorised, and is otherwise an empty list. Each folder name is added to cbDiscogsFolder in
    ''' list order.
    ''' </summary>
    Private lstDiscogsCollectionFolders As List(Of class_DiscogsCollectionFolders)

    Private tpgDragNDrop As TabPage
    Private frmAudioPlayer As Frm_013
    Private bnlafrX As BassNetLoadAudioFileResult

    ''' <summary>
    ''' Position in the list of not deleted album images of the image shown in picture box 1.
    ''' </summary>
    Private intImageGalleryOffset As Integer

#End Region

#Region "Interface"

    ''' <summary>
    ''' Backs the shared intAlbumID. subLocalGetAlbumDetails_2 overwrites it with the album it
    ''' loads, and subLocalUpdateAlbumGegevens uses it as the row to update, so a value set here
    ''' only lasts until an album is loaded.
    ''' </summary>
    Public Property interface_intAlbumID As Integer
        Get
            Return intAlbumID
        End Get
        Set(value As Integer)
            intAlbumID = value
        End Set
    End Property

    Public Property interface_blAddHDAAlbum As Boolean
        Get
            Return blAddHDAAlbum
        End Get
        Set(value As Boolean)
            blAddHDAAlbum = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form loads: Load reads it once to choose the window title and, when
    ''' no Discogs release code is set, to start scenario F_0 with the album search.
    ''' </summary>
    Public Property interface_blWizardCompleteren As Boolean
        Get
            Return blWizardCompleteren
        End Get
        Set(value As Boolean)
            blWizardCompleteren = value
        End Set
    End Property

    ''' <summary>
    ''' The form that opened the wizard (Frm_000, Frm_105 or Frm_501). Without one, the MDI parent
    ''' takes its place at load.
    ''' </summary>
    Public Property interface_frmCallingForm As Form
        Get
            Return frmCallingForm
        End Get
        Set(value As Form)
            frmCallingForm = value
        End Set
    End Property

    ''' <summary>
    ''' A Discogs release code other than 0 starts the wizard with that release (scenario D_0).
    ''' </summary>
    Public Property interface_intDiscogsReleaseCode As Integer
        Get
            Return intDiscogsReleaseCode
        End Get
        Set(value As Integer)
            intDiscogsReleaseCode = value
        End Set
    End Property

    ''' <summary>
    ''' subLocalGetAlbumDetails_2 resets this to Unknown and derives it again from TBL_035, so a
    ''' value set before loading an album does not survive the load.
    ''' </summary>
    Public Property interface_dsCurrentDiscogsState As enumDiscogsState
        Get
            Return dsCurrentDiscogsState
        End Get
        Set(value As enumDiscogsState)
            dsCurrentDiscogsState = value
        End Set
    End Property

#End Region

#Region "Form events"

    ''' <summary>
    ''' Creates the lists and objects the wizard works with, restores size, position and tab order,
    ''' keeps the designer positions of the track collection box and shows the first question: the
    ''' album type when adding, the album search when completing, the collection question for a
    ''' preset Discogs release.
    ''' </summary>
    Private Sub Frm_204_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Every list is created here, and the track, credit and scenario methods index into these
        ' lists without a Nothing check. They therefore depend on Load having run first.
        strScenario = New List(Of String)
        strScenarioFull = New List(Of String)
        lstOfTracks = New List(Of ClassFileNameImport)
        lstImage = New List(Of String)
        lstFNIAllSections = New List(Of List(Of String))
        lstHDAFilesSelectedByUser = New List(Of String)
        lstAlbumCredits = New List(Of ClassTrackCredit)
        lstTrackCredits = New List(Of ClassTrackCredit)
        ' The collection folders are requested with the user name and the three token values only
        ' when the account is authorised. Otherwise the loop below adds nothing and the folder box
        ' stays empty.
        lstDiscogsCollectionFolders = If(blGlobalDiscogsAuthorizedForAccount, funcDiscogsGetCollectionFolders(strGlobalDiscogsUserName, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret), New List(Of class_DiscogsCollectionFolders))
        For Each dcf As class_DiscogsCollectionFolders In lstDiscogsCollectionFolders
            cbDiscogsFolder.Items.Add(dcf.name)
        Next
        ' Both film-type boxes get the same five entries. The leading "" means no film type, and
        ' the other four are exactly the texts that funcLocalFilmTypeText returns, so a loaded
        ' film type always matches an item.
        For Each cbFilmType As ComboBox In {cbAlbumFilmType, cbTrackFilmType}
            cbFilmType.Items.Clear()
            cbFilmType.Items.AddRange(New Object() {"", "Film", "TV-serie", "Musical", "(Rock)opera"})
        Next
        MyAlbumArtistData = New class_ArtistData
        ' The image collection object takes intImageCollectionID as it stands at load time. A
        ' later album load changes the field but not this object.
        caicX = New class_AlbumImageCollection
        caicX.ImageCollectionID = intImageCollectionID
        ' ReDim gives indices 0 to 999, so 1000 slots. subLocalClearGroupBoxTrackData makes a new
        ' empty array for each track, so one track's entries are not carried over to the next.
        ReDim myDeletedAudioFragmenten(999)

        ' If the form was also opened without an MDI parent, frmCallingForm stays Nothing.
        If IsNothing(frmCallingForm) Then frmCallingForm = Me.MdiParent

        If blWizardCompleteren = True Then
            strFormTitle = "Album aanvullen"
        Else
            strFormTitle = "Album toevoegen"
        End If
        Me.Text = strFormTitle

        'Grootte en positie
        Dim objClassFormSizeAndPosition As New ClassFormSizeAndPosition
        ' Positive height and width restore the saved size. The pair -2/-2 means maximised. Any
        ' other combination, such as 0 or a single -2, falls back to MinimumSize.
        objClassFormSizeAndPosition = funcGetFormSizeAndPosition(Me.Name, strHostnameCurrentSystem, strWindowsUser)
        If objClassFormSizeAndPosition.Height > 0 And objClassFormSizeAndPosition.Width > 0 Then
            Me.Height = objClassFormSizeAndPosition.Height
            Me.Width = objClassFormSizeAndPosition.Width
        ElseIf objClassFormSizeAndPosition.Height = -2 And objClassFormSizeAndPosition.Width = -2 Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.Size = Me.MinimumSize
        End If
        ' A Top or Left of -1 means no usable position, so the form is centred. Otherwise the
        ' saved Top and Left are applied as stored.
        If objClassFormSizeAndPosition.Top = -1 Or objClassFormSizeAndPosition.Left = -1 Then
            DoCenterForm(Me, False)
        Else
            Me.Top = objClassFormSizeAndPosition.Top
            Me.Left = objClassFormSizeAndPosition.Left
        End If

        ' Reordering empties the tab controls for a moment; the tab handlers expect a selected tab.
        RemoveHandler TabControlAlbum.SelectedIndexChanged, AddressOf TabControlAlbum_SelectedIndexChanged
        RemoveHandler TabControlTrack.SelectedIndexChanged, AddressOf TabControlTrack_SelectedIndexChanged
        GetArtiestTabPagesOrder(Me.Name, False, TabControlAlbum)
        GetArtiestTabPagesOrder(Me.Name, False, TabControlTrack)
        AddHandler TabControlAlbum.SelectedIndexChanged, AddressOf TabControlAlbum_SelectedIndexChanged
        AddHandler TabControlTrack.SelectedIndexChanged, AddressOf TabControlTrack_SelectedIndexChanged

        'Posities van de trackcollectie zoals in de designer
        lc_lblTijdLocation = lblTijd.Location
        ' Captured at load, before anything in this document moves these controls. Two sets hold
        ' the same values here: lblDiscKant and txtTrackDiscKant are stored only in the first set,
        ' while lblKwaliteit and cbTrackKwaliteit are stored only in the Original set.
        lc_lblTrackNummer = lblTrackNummer.Location
        lc_lblDiscKant = lblDiscKant.Location
        lc_txtTrackTijd = txtTrackTijd.Location
        lc_txtTrackNummer = txtTrackNummer.Location
        lc_txtTrackDiscKant = txtTrackDiscKant.Location
        lc_lblTijdLocationOriginal = lblTijd.Location
        lc_lblTrackNummerOriginal = lblTrackNummer.Location
        lc_txtTrackTijdOriginal = txtTrackTijd.Location
        lc_txtTrackNummerOriginal = txtTrackNummer.Location
        lc_lblKwaliteitOriginal = lblKwaliteit.Location
        lc_cbKwaliteitOriginal = cbTrackKwaliteit.Location

        ToonUserCheckBoxes()
        subLocalInitializeRichTextBoxes()
        ' The album editor and the track editor are set up with the same call, each with its own
        ' font box, size box, toolbar control, rich text box and undo/redo buttons.
        subInitializeTextEditor(tscbAlbumFont, tscbAlbumFontSize, tscpAlbum, rtxtAlbumInformatie, tsbAlbumUndo, tsbAlbumRedo)
        subInitializeTextEditor(tscbTrackFont, tscbTrackFontSize, tscpTrack, rtxtTrackInformatie, tsbTrackUndo, tsbTrackRedo)

        'Stap 1 tonen met alleen de eerste vraag
        pnlStep2.Visible = False
        ' Every step-1 group is hidden first, so exactly one question is visible after the
        ' scenario choice below.
        gbSelectAlbumType.Visible = False
        gbSelectAlbum.Visible = False
        gbInCollection.Visible = False
        gbDataSourceExternalOrManual.Visible = False
        gbGetExternalData.Visible = False
        gbAlbumOnlyOrAlbumWithTracks.Visible = False
        gbSelectExpressMode.Visible = False
        gbTagsOrBNI.Visible = False
        gbSelectAudioFiles.Visible = False
        pnlResultExpressMode.Visible = False
        lblNotificationDiscogsAlbumImages.Visible = False
        pgbDiscogsAlbumImagesDownload.Visible = False
        prgbProgress.Visible = False
        pnlStep1.Visible = True
        ' The first question has no earlier step to go back to. The button stays visible but
        ' disabled.
        btnBack.Enabled = False
        btnBack.Visible = True

        ' Runs after the saved size has been applied, so the panels and buttons fit the restored
        ' or maximised client area before the form is shown.
        subLocalFormResizeUpdateLayout()

        ' The order decides the scenario. A Discogs release code other than 0 wins even when
        ' blWizardCompleteren is also True. For example, code 12345 together with completing still
        ' starts D_0 with the collection question.
        If intDiscogsReleaseCode <> 0 Then
            strScenario.Add("D_0")
            ' The entry just added is at Count - 1. It is copied into strScenarioFull and becomes
            ' strScenarioX, so strScenarioX is "D_0" here.
            strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
            strScenarioX = strScenario.Item(strScenario.Count - 1)
            ' Runs before gbInCollection is shown, so the collection question appears with the
            ' Discogs parts already prepared.
            subLocalInitalizeDiscogsAspects()
            gbInCollection.Visible = True
        ElseIf blWizardCompleteren = True Then
            strScenario.Add("F_0")
            ' Same bookkeeping as D_0: the new last entry "F_0" goes to strScenarioFull and
            ' strScenarioX.
            strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
            strScenarioX = strScenario.Item(strScenario.Count - 1)
            gbSelectAlbum.Visible = True
        Else
            gbSelectAlbumType.Visible = True
        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' The undo of a half-made album is done by FormClosing.
        Me.DialogResult = DialogResult.Cancel
        ' Setting DialogResult closes a form shown with ShowDialog. Close also covers a form
        ' opened with Show, where DialogResult alone does not close it.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Places the step panels above the button row and lets the album tree and the album and
    ''' track boxes fill step 2.
    ''' </summary>
    Sub subLocalFormResizeUpdateLayout()
        ' A 4-pixel margin is used between all controls and between the controls and the client
        ' edges.
        Const intGlobalX As Int16 = 4
        Const intGlobalY As Int16 = 4

        ' Returns early when the controls do not exist yet, so the method can be called at any
        ' point in the form's life.
        If IsNothing(btnCancel) Or IsNothing(pnlStep2) Then Exit Sub
        ' A minimised form has a near-zero client area. Sizes computed from it would be negative,
        ' and the layout would be wrong when the form is restored.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        ' The buttons are right-aligned from the bottom-right corner. With an 800x600 client area
        ' and 75x23 buttons: Cancel Top = 600-4-23 = 573 and Left = 800-4-75 = 721, Next Left =
        ' 721-4-75 = 642, Back Left = 642-4-75 = 563.
        btnCancel.Top = Me.ClientSize.Height - intGlobalY - btnCancel.Height
        btnCancel.Left = Me.ClientSize.Width - intGlobalX - btnCancel.Width
        btnNext.Top = btnCancel.Top
        btnNext.Left = btnCancel.Left - intGlobalX - btnNext.Width
        btnBack.Top = btnCancel.Top
        btnBack.Left = btnNext.Left - intGlobalX - btnBack.Width

        pnlStep1.Location = New Point(intGlobalX, intGlobalY)
        ' The panel runs from y = 4 down to 4 pixels above the buttons. With btnNext.Top = 573,
        ' the height is 573-8 = 565, so the bottom edge is at 569. The width is 800-8 = 792.
        pnlStep1.Size = New Size(Me.ClientSize.Width - 2 * intGlobalX, btnNext.Top - 2 * intGlobalY)
        pnlStep2.Location = New Point(intGlobalX, intGlobalY)
        ' Both step panels share one location and size. Load shows only one of them at a time, so
        ' they stack without overlapping on screen.
        pnlStep2.Size = pnlStep1.Size

        trvwAlbum.Location = New Point(intGlobalX, intGlobalY)
        ' Only the tree's height follows the panel. Its width keeps the designer value, and the
        ' album box starts 4 pixels to its right.
        trvwAlbum.Height = pnlStep2.ClientSize.Height - 2 * intGlobalY
        gbAlbumData.Location = New Point(trvwAlbum.Right + intGlobalX, intGlobalY)
        ' The album box takes the rest of the panel width: from trvwAlbum.Right + 4 to 4 pixels
        ' short of the panel's right edge, with the tree's height.
        gbAlbumData.Size = New Size(pnlStep2.ClientSize.Width - gbAlbumData.Left - intGlobalX, trvwAlbum.Height)
        ' The track box gets exactly the album box bounds, so the two lie on top of each other and
        ' AfterSelect decides which one is visible.
        gbTrackData.Location = gbAlbumData.Location
        gbTrackData.Size = gbAlbumData.Size
    End Sub

#End Region

#Region "Tree"

    ''' <summary>
    ''' The album node shows the album box, a track node the track box filled from the database
    ''' (a saved track) or from the list of tracks (a new one).
    ''' </summary>
    Private Sub trvwAlbum_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles trvwAlbum.AfterSelect

        ' TryCast gives Nothing for a plain TreeNode, so only custom nodes change the boxes.
        Dim ndSelected As cstmTreeNode = TryCast(e.Node, cstmTreeNode)
        If IsNothing(ndSelected) Then Exit Sub

        Select Case ndSelected.TreeNodeType
            ' A disc or side node shows the album box but does not reload it, so the album data
            ' already in the box stays as it was.
            Case cstmTreeNode.EnumTreeNodeType.ALBUM, cstmTreeNode.EnumTreeNodeType.DISC_OR_SIDE
                gbTrackData.Visible = False
                gbAlbumData.Visible = True
                If ndSelected.TreeNodeType = cstmTreeNode.EnumTreeNodeType.ALBUM Then
                    subLocalGetGroupBoxAlbumData(ndSelected)
                    OpmaakTabControlAlbum("ALL")
                End If
            Case cstmTreeNode.EnumTreeNodeType.TRACK
                gbAlbumData.Visible = False
                gbTrackData.Visible = True
                subLocalGetGroupBoxTrackData(ndSelected)
                OpmaakTabControlTrack("ALL")
        End Select

        ' Set for every custom node after its box has been filled, so it refers to the node whose
        ' data the box now shows.
        ndPreviouslySelectedNode = ndSelected

    End Sub

    ''' <summary>
    ''' Every ID returns to 0, the value this class treats as "none": funcLocalIdOrNull turns 0 into
    ''' a database NULL, and subLocalGetAudioFragmenten loads nothing when intSoundID is 0.
    ''' </summary>
    Sub subLocalClearGroupBoxTrackData()
        intTrackID = 0
        intTrackArtiestID = 0
        intTrackTitelID = 0
        intTrackGenreID = 0
        intTrackComponistID = 0
        intTrackUitvoeringID = 0
        intTrackKwaliteitID = 0
        intTrackTaalID = 0
        intTrackMuziekUitgeverID = 0
        intCoverArtiestID = 0
        intCoverTitelID = 0
        intTrackFilmID = 0
        intTrackCreditVerzamelingID = 0
        intSoundID = 0
        intUserRatingTrack = 0
        strHDAFileName = ""
        ReDim myDeletedAudioFragmenten(999)

        For Each txtX As TextBox In {txtTrackArtist, txtTrackTitle, txtTrackGenre, txtTrackComposer, txtTrackUitvoering, txtTrackJaar, txtTrackTrefwoord,
                                     txtTrackNummer, txtTrackDiscKant, txtTrackTijd, txtTrackIntro, txtTrackEinde, txtTrackEigenSchijfDatum,
                                     txtTrackCoverArtist, txtTrackCoverTitle, txtTrackCoverJaar, txtTrackFilmJaar,
                                     txtTagArtiest, txtTagTitel, txtTagOndertitel, txtTagComponist, txtTagGenre, txtTagJaar, txtTagAlbumArtiest,
                                     txtTagAlbumTitel, txtTagTrackNummer, txtTagComment}
            ' Tag is cleared together with Text, and the colour goes back to WindowText. This
            ' undoes the red marking that subLocalGetGroupBoxTrackData gives to unknown titles and
            ' genres.
            txtX.Text = ""
            txtX.Tag = ""
            txtX.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        Next
        For Each cbX As ComboBox In {cbTrackKwaliteit, cbTrackTaal, cbTrackMuziekUitgever, cbTrackMood, cbTrackFilmTitel}
            cbX.Text = ""
            ' A combo box whose Tag is "do_refresh" keeps that marker. The fill method and the
            ' album loader apply the same rule, so the marker survives clearing and reloading.
            If Not CStr(cbX.Tag) = "do_refresh" Then cbX.Tag = ""
        Next
        ' The film-type box is outside the combo loop, so its Tag is cleared even when it is
        ' "do_refresh".
        cbTrackFilmType.Text = ""
        cbTrackFilmType.Tag = ""
        For Each chkX As CheckBox In {chkTrackGeremasterd, chkTrackOngemasterd, chkTrackNummer1, chkTrackSingleVersie, chkTrackCover, chkTrackNieuweVersie,
                                      chkTrackEigenSchijf, chkTrack1, chkTrack2, chkTrack3, chkTrack4, chkTrack5}
            chkX.Checked = False
        Next
        srTrack.Value = 0
        rtxtTrackInformatie.Clear()
        lstvwTrackCredits.Items.Clear()
        ' A new list instance is assigned rather than clearing the old one, so any other reference
        ' to the previous track's credits is left unchanged.
        lstTrackCredits = New List(Of ClassTrackCredit)
        lstvAudioFragmenten.Items.Clear()
        lblAudioFileName.Text = ""
        ' The modified flags are reset last, so clearing the controls above never counts as a user
        ' edit.
        blTrackInformatieModified = False
        blAudioFragmentModified = False
        blTrackCreditModified = False
    End Sub

    ''' <summary>
    ''' Fills the track box for a track node. A saved track (EXISTING) is read from TBL_503 with its
    ''' names, credits and audio fragments; a new track takes what the list of tracks knows
    ''' about it.
    ''' </summary>
    Sub subLocalGetGroupBoxTrackData(_TreeNode As cstmTreeNode)

        ' Clearing first means that a field the source lacks, such as the credits of a new track,
        ' cannot keep the previous track's value.
        subLocalClearGroupBoxTrackData()

        lblTrackMediumTypeEnNummer.Text = lblAlbumMediumTypeEnNummer.Text
        If IsNothing(comMediumtype) = False Then
            If comMediumtype.Type = enumMediumType.Analoog Then
                ' Analogue media number sides with letters: DiscOrSide 2 gives Chr(66) = "B", and
                ' 0 or less is clamped to 1, giving "A". Other media, and a medium type of
                ' Nothing, show the number itself, for example "1".
                txtTrackDiscKant.Text = Chr(64 + Math.Max(_TreeNode.DiscOrSide, 1))
            Else
                txtTrackDiscKant.Text = CStr(Math.Max(_TreeNode.DiscOrSide, 1))
            End If
        Else
            txtTrackDiscKant.Text = CStr(Math.Max(_TreeNode.DiscOrSide, 1))
        End If

        ' Both conditions are needed. An EXISTING node with ID 0 falls through to the lstOfTracks
        ' branch when its ListID is in range.
        If _TreeNode.DatabaseState = cstmTreeNode.enumDatabaseState.EXISTING And _TreeNode.AlbumOrTrackID <> 0 Then

            ' The LEFT JOINs return the track row even when a lookup ID has no matching row; the
            ' name column is then null. TBL_101 and TBL_102 are each joined twice under different
            ' aliases, for the track and for the cover. The nested parentheses are the join syntax
            ' Access requires for several joins over OleDb.
            Dim strSQL As String = "SELECT TBL_503.*, A.ARTIEST AS NAAM_ARTIEST, T.TITEL AS NAAM_TITEL, G.GENRE AS NAAM_GENRE, C.COMPONIST AS NAAM_COMPONIST, " &
                "U.UITVOERING AS NAAM_UITVOERING, K.KWALITEIT AS NAAM_KWALITEIT, L.TAAL AS NAAM_TAAL, M.MUZIEKUITGEVER AS NAAM_MUZIEKUITGEVER, " &
                "CA.ARTIEST AS NAAM_COVERARTIEST, CT.TITEL AS NAAM_COVERTITEL " &
                "FROM (((((((((TBL_503 " &
                "LEFT JOIN TBL_101 AS A ON TBL_503.ARTIEST_ID = A.ARTIEST_ID) " &
                "LEFT JOIN TBL_102 AS T ON TBL_503.TITEL_ID = T.TITEL_ID) " &
                "LEFT JOIN TBL_104 AS G ON TBL_503.GENRE_ID = G.GENRE_ID) " &
                "LEFT JOIN TBL_103 AS C ON TBL_503.COMPONIST_ID = C.COMPONIST_ID) " &
                "LEFT JOIN TBL_113 AS U ON TBL_503.UITVOERING_ID = U.UITVOERING_ID) " &
                "LEFT JOIN TBL_106 AS K ON TBL_503.KWALITEIT_ID = K.KWALITEIT_ID) " &
                "LEFT JOIN TBL_108 AS L ON TBL_503.TAAL_ID = L.TAAL_ID) " &
                "LEFT JOIN TBL_112 AS M ON TBL_503.MUZIEKUITGEVER_ID = M.MUZIEKUITGEVER_ID) " &
                "LEFT JOIN TBL_101 AS CA ON TBL_503.COVERARTIEST_ID = CA.ARTIEST_ID) " &
                "LEFT JOIN TBL_102 AS CT ON TBL_503.COVERTITEL_ID = CT.TITEL_ID " &
                "WHERE TBL_503.TRACK_ID = @TRACK_ID"

            ' The parameter is passed by name. funcLocalGetDataTable orders the values by where
            ' each name first appears in the SQL.
            Dim dtTrack As DataTable = funcLocalGetDataTable(strSQL, New List(Of KeyValuePair(Of String, Object)) From {
                                                             New KeyValuePair(Of String, Object)("@TRACK_ID", _TreeNode.AlbumOrTrackID)})

            ' If no row matches, the box stays as cleared, apart from the disc/side text set
            ' above.
            If dtTrack.Rows.Count > 0 Then
                Dim dr As DataRow = dtTrack.Rows(0)

                ' TRACK_ID is the filter column, so a matched row always has it. It is the only ID
                ' read without NZ_int.
                intTrackID = dr.Item("TRACK_ID")
                intTrackArtiestID = NZ_int(dr.Item("ARTIEST_ID"), 0)
                intTrackTitelID = NZ_int(dr.Item("TITEL_ID"), 0)
                intTrackGenreID = NZ_int(dr.Item("GENRE_ID"), 0)
                intTrackComponistID = NZ_int(dr.Item("COMPONIST_ID"), 0)
                intTrackUitvoeringID = NZ_int(dr.Item("UITVOERING_ID"), 0)
                intTrackKwaliteitID = NZ_int(dr.Item("KWALITEIT_ID"), 0)
                intTrackTaalID = NZ_int(dr.Item("TAAL_ID"), 0)
                intTrackMuziekUitgeverID = NZ_int(dr.Item("MUZIEKUITGEVER_ID"), 0)
                intCoverArtiestID = NZ_int(dr.Item("COVERARTIEST_ID"), 0)
                intCoverTitelID = NZ_int(dr.Item("COVERTITEL_ID"), 0)
                intTrackFilmID = NZ_int(dr.Item("FILM_ID"), 0)
                intTrackCreditVerzamelingID = NZ_int(dr.Item("CREDITVERZAMELING_ID"), 0)
                intSoundID = NZ_int(dr.Item("SOUND_ID"), 0)
                intUserRatingTrack = NZ_int(dr.Item("WAARDERING"), 0)

                txtTrackArtist.Text = NZ_str(dr.Item("NAAM_ARTIEST"), "")
                txtTrackTitle.Text = NZ_str(dr.Item("NAAM_TITEL"), "")
                txtTrackGenre.Text = NZ_str(dr.Item("NAAM_GENRE"), "")
                txtTrackComposer.Text = NZ_str(dr.Item("NAAM_COMPONIST"), "")
                txtTrackUitvoering.Text = NZ_str(dr.Item("NAAM_UITVOERING"), "")
                cbTrackKwaliteit.Text = NZ_str(dr.Item("NAAM_KWALITEIT"), "")
                cbTrackTaal.Text = NZ_str(dr.Item("NAAM_TAAL"), "")
                cbTrackMuziekUitgever.Text = NZ_str(dr.Item("NAAM_MUZIEKUITGEVER"), "")
                txtTrackCoverArtist.Text = NZ_str(dr.Item("NAAM_COVERARTIEST"), "")
                txtTrackCoverTitle.Text = NZ_str(dr.Item("NAAM_COVERTITEL"), "")
                txtTrackCoverJaar.Text = NZ_str(dr.Item("COVERJAAR"), "")
                txtTrackJaar.Text = NZ_str(dr.Item("TRACKJAAR"), "")
                txtTrackTrefwoord.Text = NZ_str(dr.Item("TREFWOORD"), "")
                ' A null track number is shown as "0", not as an empty box.
                txtTrackNummer.Text = CStr(NZ_int(dr.Item("TRACKNUMMER"), 0))
                ' A stored duration of 0 or null leaves the time box empty instead of showing a
                ' zero duration.
                If NZ_int(dr.Item("TRACKTIJD"), 0) <> 0 Then
                    txtTrackTijd.Text = ConvertTrackDurationFromIntegerToString(NZ_int(dr.Item("TRACKTIJD"), 0))
                End If
                ' The stored DISC_OR_SIDE replaces the value taken from the node above. A null
                ' value is treated as 1, giving "A" on analogue media and "1" on others.
                If Not IsNothing(comMediumtype) AndAlso comMediumtype.Type = enumMediumType.Analoog Then
                    txtTrackDiscKant.Text = Chr(64 + NZ_int(dr.Item("DISC_OR_SIDE"), 1))
                Else
                    txtTrackDiscKant.Text = CStr(NZ_int(dr.Item("DISC_OR_SIDE"), 1))
                End If
                txtTrackIntro.Text = NZ_str(dr.Item("INTRO"), "")
                txtTrackEinde.Text = NZ_str(dr.Item("EINDE"), "")
                txtTrackEigenSchijfDatum.Text = NZ_str(dr.Item("REMSCHIJFDATUM"), "")
                cbTrackMood.Text = NZ_str(dr.Item("MOOD"), "")
                chkTrackGeremasterd.Checked = NZ_bl(dr.Item("GEREMASTERD"), False)
                chkTrackOngemasterd.Checked = NZ_bl(dr.Item("ONGEMASTERD"), False)
                chkTrackNummer1.Checked = NZ_bl(dr.Item("NUMMER1"), False)
                chkTrackSingleVersie.Checked = NZ_bl(dr.Item("SINGLEVERSIE"), False)
                chkTrackCover.Checked = NZ_bl(dr.Item("COVER"), False)
                chkTrackNieuweVersie.Checked = NZ_bl(dr.Item("ORIGINELE_UITVOERING"), False)
                chkTrackEigenSchijf.Checked = NZ_bl(dr.Item("REMSCHIJF"), False)
                chkTrack1.Checked = NZ_bl(dr.Item("CHECK_1"), False)
                chkTrack2.Checked = NZ_bl(dr.Item("CHECK_2"), False)
                chkTrack3.Checked = NZ_bl(dr.Item("CHECK_3"), False)
                chkTrack4.Checked = NZ_bl(dr.Item("CHECK_4"), False)
                chkTrack5.Checked = NZ_bl(dr.Item("CHECK_5"), False)
                srTrack.Value = intUserRatingTrack

                Dim strTrackInfo As String = NZ_str(dr.Item("TRACKINFO"), "")
                ' Track info is held either as RTF or as plain text. Only text that starts with
                ' the RTF header goes through the Rtf property; anything else is shown as plain
                ' text.
                If strTrackInfo.StartsWith("{\rtf") Then
                    rtxtTrackInformatie.Rtf = strTrackInfo
                Else
                    rtxtTrackInformatie.Text = strTrackInfo
                End If

                ' Film data is fetched only for a linked film. The edit button is enabled only in
                ' that case, and the film-type Tag gets the same text that is shown.
                If intTrackFilmID <> 0 Then
                    Dim tmpFilmData As class_FilmData = _Mod_Film.FilmInfoGetByID(intTrackFilmID, pub_DB_Server_Type)
                    cbTrackFilmType.Text = funcLocalFilmTypeText(tmpFilmData.strFilmType)
                    cbTrackFilmType.Tag = cbTrackFilmType.Text
                    cbTrackFilmTitel.Text = tmpFilmData.strFilmName
                    txtTrackFilmJaar.Text = tmpFilmData.strFilmYear
                    btnTrackFilmEdit.Enabled = True
                End If

                If blAlbumIsHDA = True Then
                    ' The current album path is the fallback passed to NZ_str, so the track row
                    ' replaces the path only with its own value.
                    strHDAPath = NZ_str(dr.Item("HDA_BESTAND_LOCATIE"), strHDAPath)
                    strHDAFileName = NZ_str(dr.Item("HDA_BESTAND_NAAM"), "")
                End If

                ' Credits come from the track's credit collection ID read above. The audio
                ' fragments must load after intSoundID has been set from the row, because
                ' subLocalGetAudioFragmenten reads that field.
                subGetAlbumOrTrackCredits(intTrackCreditVerzamelingID, lstvwTrackCredits, lstTrackCredits, "TRACK")
                subAdjustColumnWidthsOfListviews(lstvwTrackCredits)
                subLocalGetAudioFragmenten()
            End If

        ElseIf _TreeNode.ListID >= 0 And _TreeNode.ListID < lstOfTracks.Count Then

            Dim clsTrack As ClassFileNameImport = lstOfTracks(_TreeNode.ListID)
            txtTrackArtist.Text = NZ_str(clsTrack.strArtiest, "")
            txtTrackTitle.Text = NZ_str(clsTrack.strTitel, "")
            txtTrackGenre.Text = NZ_str(clsTrack.strGenre, "")
            txtTrackComposer.Text = NZ_str(clsTrack.strComponist, "")
            txtTrackUitvoering.Text = NZ_str(clsTrack.strUitvoering, "")
            cbTrackKwaliteit.Text = NZ_str(clsTrack.strKwaliteit, "")
            cbTrackTaal.Text = NZ_str(clsTrack.strTaal, "")
            txtTrackJaar.Text = NZ_str(clsTrack.strJaar, "")
            txtTrackTrefwoord.Text = NZ_str(clsTrack.strTrefwoord, "")
            txtTrackTijd.Text = NZ_str(clsTrack.strTrackTijd, "")
            txtTrackNummer.Text = CStr(clsTrack.intTrackNumber)
            rtxtTrackInformatie.Text = NZ_str(clsTrack.strTrackInfo, "")
            ' The audio file of a new track is taken when either the track itself or the whole
            ' album is marked HDA.
            If clsTrack.blIsHDA = True Or blAlbumIsHDA = True Then
                strHDAPath = NZ_str(clsTrack.strAudioFilePath, strHDAPath)
                strHDAFileName = NZ_str(clsTrack.strAudioFileName, "")
            End If
            ' The IDs stay 0 here; ProcessTrackData looks them up from the texts.
            If txtTrackGenre.Text.Length = 0 And txtTrackArtist.Text.Length > 0 Then
                subLocalGetArtistGenreAndLanguage(txtTrackArtist.Text, "Track")
            End If
            ' An unknown title or genre turns red, as in the album box; leaving the box then asks to add it.
            If txtTrackTitle.Text.Length > 0 AndAlso GetTitleID(txtTrackTitle.Text, pub_DB_Server_Type).TITEL_ID = 0 Then txtTrackTitle.ForeColor = Color.Red
            If txtTrackGenre.Text.Length > 0 AndAlso GetGenreID(txtTrackGenre.Text, 0, pub_DB_Server_Type).GENRE_ID = 0 Then txtTrackGenre.ForeColor = Color.Red
        End If

        ' Each Tag is set to the text just loaded, so Tag and Text match until the user types. A
        ' cleared or unfilled box ends with an empty Tag.
        For Each txtX As TextBox In {txtTrackArtist, txtTrackTitle, txtTrackGenre, txtTrackComposer, txtTrackUitvoering, txtTrackCoverArtist, txtTrackCoverTitle}
            txtX.Tag = txtX.Text
        Next
        For Each cbX As ComboBox In {cbTrackKwaliteit, cbTrackTaal, cbTrackMuziekUitgever}
            ' Same "do_refresh" rule as in the clear method.
            If Not CStr(cbX.Tag) = "do_refresh" Then cbX.Tag = cbX.Text
        Next

        If blAlbumIsHDA = True And NZ_str(strHDAFileName, "").Length > 0 Then
            ' The & signs are doubled because a Label shows a single & as a mnemonic underline.
            ' Path and file name are joined directly, so strHDAPath must end with a separator:
            ' "D:\Music" with "a.mp3" would give "D:\Musica.mp3".
            lblAudioFileName.Text = Replace(strHDAPath, "&", "&&") + Replace(strHDAFileName, "&", "&&")
            ' The tags tab is filled only for a file that passes the audio check. Otherwise it
            ' keeps the empty values from the clear step.
            If funcBassNetCheckAudioFileLocal(strHDAPath & strHDAFileName) = True Then
                subLocalReadTags(strHDAPath & strHDAFileName)
            End If
        End If

        ' Filling the box is not a user edit.
        blTrackInformatieModified = False
        blAudioFragmentModified = False

    End Sub

    ''' <summary>
    ''' Shows the tags of the audio file of the track (TagLib) in the tags tab.
    ''' </summary>
    Sub subLocalReadTags(_AudioFile As String)
        Try
            ' Using releases the TagLib file handle. Fields that hold several values are joined
            ' with "; ", and a year or track number of 0 is shown as an empty box.
            Using tlFile As TagLib.File = TagLib.File.Create(_AudioFile)
                txtTagArtiest.Text = String.Join("; ", tlFile.Tag.Performers)
                txtTagTitel.Text = NZ_str(tlFile.Tag.Title, "")
                txtTagOndertitel.Text = NZ_str(tlFile.Tag.Subtitle, "")
                txtTagComponist.Text = String.Join("; ", tlFile.Tag.Composers)
                txtTagGenre.Text = String.Join("; ", tlFile.Tag.Genres)
                txtTagJaar.Text = If(tlFile.Tag.Year = 0, "", CStr(tlFile.Tag.Year))
                txtTagAlbumArtiest.Text = String.Join("; ", tlFile.Tag.AlbumArtists)
                txtTagAlbumTitel.Text = NZ_str(tlFile.Tag.Album, "")
                txtTagTrackNummer.Text = If(tlFile.Tag.Track = 0, "", CStr(tlFile.Tag.Track))
                txtTagComment.Text = NZ_str(tlFile.Tag.Comment, "")
            End Using
        Catch ex As Exception
            ' A file TagLib cannot read leaves the tags tab empty.
        End Try
    End Sub

    ''' <summary>
    ''' Fills the audio fragment list from TBL_029 for intSoundID, ordered by ID. Each item shows
    ''' only the file name and keeps the full stored path in its Tag. A sound ID of 0 leaves the
    ''' list empty.
    ''' </summary>
    Sub subLocalGetAudioFragmenten()
        lstvAudioFragmenten.Items.Clear()
        If intSoundID = 0 Then Exit Sub

        Dim dtSounds As DataTable = funcLocalGetDataTable("SELECT TBL_029.ID, TBL_029.SOUND_FILE, TBL_029.SOUND_COMMENT FROM TBL_029 WHERE TBL_029.SOUND_ID = @SOUND_ID ORDER BY TBL_029.ID",
                                                          New List(Of KeyValuePair(Of String, Object)) From {
                                                          New KeyValuePair(Of String, Object)("@SOUND_ID", intSoundID)})
        For Each dr As DataRow In dtSounds.Rows
            Dim lvwItem As New ListViewItem
            lvwItem.ImageKey = "AudioFile"
            lvwItem.Text = Path.GetFileName(NZ_str(dr.Item("SOUND_FILE"), ""))
            lvwItem.Tag = NZ_str(dr.Item("SOUND_FILE"), "")
            lvwItem.SubItems.Add(NZ_str(dr.Item("SOUND_COMMENT"), ""))
            lstvAudioFragmenten.Items.Add(lvwItem)
        Next
        ' Colouring and layout run after all rows are added, and they also run when the query
        ' returns no rows.
        InitializeBackGroundColorForListview(lstvAudioFragmenten)
        subLocalUpdateLayoutAudioFragmenten()
    End Sub

    ''' <summary>
    ''' Turns a stored film-type code into the text shown in the box. funcLocalFilmTypeCode is its
    ''' exact inverse, so "TVSERIE" becomes "TV-serie" and back. An unknown or null code gives "",
    ''' the empty entry.
    ''' </summary>
    Function funcLocalFilmTypeText(_FilmType As String) As String
        Select Case NZ_str(_FilmType, "")
            Case "FILM"
                Return "Film"
            Case "TVSERIE"
                Return "TV-serie"
            Case "MUSICAL"
                Return "Musical"
            Case "OPERA"
                Return "(Rock)opera"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Any text outside the four box entries, including "", gives "", meaning no film type.
    ''' </summary>
    Function funcLocalFilmTypeCode(_FilmTypeText As String) As String
        Select Case _FilmTypeText
            Case "Film"
                Return "FILM"
            Case "TV-serie"
                Return "TVSERIE"
            Case "Musical"
                Return "MUSICAL"
            Case "(Rock)opera"
                Return "OPERA"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' The wizard is complete when the album and every track node are saved.
    ''' </summary>
    Function funcLocalCheckIfWizardIsCompleted(_TreeNode As TreeNode) As Boolean
        ' Recursive check of the tree. A node that is not a cstmTreeNode counts as done. A disc or
        ' side node is never judged itself, only its children. Example: album EXISTING, disc
        ' CREATED, one track CREATED gives False, found at the track.
        Dim ndX As cstmTreeNode = TryCast(_TreeNode, cstmTreeNode)
        If IsNothing(ndX) Then Return True
        If ndX.TreeNodeType <> cstmTreeNode.EnumTreeNodeType.DISC_OR_SIDE And ndX.DatabaseState = cstmTreeNode.enumDatabaseState.CREATED Then
            Return False
        End If
        For Each ndChild As TreeNode In _TreeNode.Nodes
            If funcLocalCheckIfWizardIsCompleted(ndChild) = False Then Return False
        Next
        Return True
    End Function

#End Region

#Region "Tab control track"

    ''' <summary>
    ''' Paints each track tab title. This event fires only when the tab control's DrawMode is
    ''' owner-draw. A page whose Name is not in the list below is not painted by this handler at
    ''' all.
    ''' </summary>
    Private Sub TabControlTrack_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabControlTrack.DrawItem
        Dim g As Graphics = e.Graphics
        Dim thisFont As Font
        Dim pageCurrent As TabPage = TabControlTrack.TabPages(e.Index)
        Dim tabArea As Rectangle = TabControlTrack.GetTabRect(e.Index)
        Dim tabFont As StringFormat = New StringFormat()
        Dim selectedBrush As SolidBrush = New SolidBrush(Color.PaleGreen)
        Dim unselectedBrush As SolidBrush = New SolidBrush(Color.Transparent)
        Dim textBrush As SolidBrush = New SolidBrush(Color.Black)
        Dim blContainsData As Boolean

        tabFont.Alignment = StringAlignment.Center
        tabFont.LineAlignment = StringAlignment.Center

        Select Case pageCurrent.Name
            Case "tpgDetails"
                blContainsData = blContainsTrackDetails
            Case "tpgCredits"
                blContainsData = blContainsTrackCredits
            Case "tpgTrackinfo"
                blContainsData = blContainsTrackInfo
            Case "tpgAudioFragment"
                blContainsData = blContainsAudioFragmenten
            Case "tpgTrackTags"
                blContainsData = blContainsTags
            Case "tpgTrackBestandsGegevens"
                blContainsData = blContainsBestandsGegevens
            Case Else
                Exit Sub
        End Select

        ' The selected tab gets a pale green background. Other tabs are filled with a transparent
        ' brush, so their background is left as it was.
        If (e.State And DrawItemState.Selected) <> 0 Then
            e.Graphics.FillRectangle(selectedBrush, tabArea)
        Else
            e.Graphics.FillRectangle(unselectedBrush, tabArea)
        End If
        ' A tab with content is drawn bold and underlined in the tab control's own font name and
        ' size.
        If blContainsData = True Then
            thisFont = New Font(e.Font.Name, e.Font.Size, FontStyle.Bold Or FontStyle.Underline)
        Else
            thisFont = New Font(e.Font.Name, e.Font.Size, FontStyle.Regular)
        End If
        g.DrawString(pageCurrent.Text, thisFont, textBrush, tabArea, tabFont)
        ' The font, format and brushes are created on every paint, so they are disposed on every
        ' paint as well.
        thisFont.Dispose()
        tabFont.Dispose()
        selectedBrush.Dispose()
        unselectedBrush.Dispose()
        textBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Track twin of OpmaakTabControlAlbum: every call recomputes the flags, the selector ("ALL"
    ''' or a tab page Name) says which tab titles are rewritten.
    ''' </summary>
    Public Sub OpmaakTabControlTrack(ByVal strInputSelector As Object)

        ' The Details flag is set by any checked box, any non-empty intro, end or film field, a
        ' publisher or mood, or a rating other than 0.
        blContainsTrackDetails = chkTrackNummer1.Checked Or chkTrackGeremasterd.Checked Or chkTrackOngemasterd.Checked Or chkTrackSingleVersie.Checked Or
            chkTrack1.Checked Or chkTrack2.Checked Or chkTrack3.Checked Or chkTrack4.Checked Or chkTrack5.Checked Or chkTrackEigenSchijf.Checked Or
            txtTrackIntro.Text.Length > 0 Or txtTrackEinde.Text.Length > 0 Or chkTrackCover.Checked Or chkTrackNieuweVersie.Checked Or
            cbTrackFilmType.Text.Length > 0 Or cbTrackFilmTitel.Text.Length > 0 Or txtTrackFilmJaar.Text.Length > 0 Or srTrack.Value <> 0 Or
            cbTrackMuziekUitgever.Text.Length > 0 Or cbTrackMood.Text.Length > 0
        blContainsTrackCredits = lstvwTrackCredits.Items.Count > 0
        blContainsAudioFragmenten = lstvAudioFragmenten.Items.Count > 0
        blContainsTrackInfo = rtxtTrackInformatie.TextLength > 0
        blContainsTags = txtTagAlbumArtiest.Text <> "" Or txtTagAlbumTitel.Text <> "" Or txtTagArtiest.Text <> "" Or txtTagComment.Text <> "" Or
            txtTagComponist.Text <> "" Or txtTagGenre.Text <> "" Or txtTagJaar.Text <> "" Or txtTagOndertitel.Text <> "" Or txtTagTitel.Text <> "" Or
            txtTagTrackNummer.Text <> ""
        blContainsBestandsGegevens = lblAudioFileName.Text.Length > 0

        ' Every flag is recomputed on each call. The selector only limits which titles are
        ' rewritten: "ALL" rewrites all six, and a page Name such as "tpgCredits" rewrites just
        ' that one.
        Dim blAll As Boolean = (CStr(strInputSelector) = "ALL")

        If blAll Or CStr(strInputSelector) = tpgDetails.Name Then
            ' A tab with content gets one leading and two trailing spaces. The padded title makes
            ' the tab wider than the plain title, leaving room for the bold text that DrawItem
            ' paints.
            If blContainsTrackDetails Then tpgDetails.Text = " Details  " Else tpgDetails.Text = "Details"
        End If
        If blAll Or CStr(strInputSelector) = tpgCredits.Name Then
            If blContainsTrackCredits Then tpgCredits.Text = " Credits  " Else tpgCredits.Text = "Credits"
        End If
        If blAll Or CStr(strInputSelector) = tpgTrackinfo.Name Then
            If blContainsTrackInfo Then tpgTrackinfo.Text = " Trackinfo  " Else tpgTrackinfo.Text = "Trackinfo"
        End If
        If blAll Or CStr(strInputSelector) = tpgAudioFragment.Name Then
            If blContainsAudioFragmenten Then tpgAudioFragment.Text = " Audiofragment  " Else tpgAudioFragment.Text = "Audiofragment"
        End If
        If blAll Or CStr(strInputSelector) = tpgTrackTags.Name Then
            If blContainsTags Then tpgTrackTags.Text = " Tags  " Else tpgTrackTags.Text = "Tags"
        End If
        If blAll Or CStr(strInputSelector) = tpgTrackBestandsGegevens.Name Then
            If blContainsBestandsGegevens Then tpgTrackBestandsGegevens.Text = " Bestandsgegevens  " Else tpgTrackBestandsGegevens.Text = "Bestandsgegevens"
        End If

        ' Forces a repaint so DrawItem uses the new flags, even when only one title, or none, was
        ' rewritten.
        TabControlTrack.Invalidate()
    End Sub

#End Region

#Region "Album"

    ''' <summary>
    ''' Loads an existing album with its names, Discogs link and image collection into the album
    ''' box.
    ''' </summary>
    Public Sub subLocalGetAlbumDetails_2(_AlbumID As Integer)

        ' Reads one album row with its lookup names. The LEFT JOINs keep the row when a lookup is
        ' missing and return null names in that case. The medium type name comes from TBL_014.
        Dim strSQL As String = "SELECT TBL_502.*, A.ARTIEST AS NAAM_ARTIEST, T.TITEL AS NAAM_TITEL, G.GENRE AS NAAM_GENRE, LB.LABEL AS NAAM_LABEL, " &
            "U.UITVOERING AS NAAM_UITVOERING, K.KWALITEIT AS NAAM_KWALITEIT, L.TAAL AS NAAM_TAAL, W.WINKEL AS NAAM_WINKEL, MT.NAME AS NAAM_MEDIUMTYPE " &
            "FROM ((((((((TBL_502 " &
            "LEFT JOIN TBL_101 AS A ON TBL_502.ARTIEST_ID = A.ARTIEST_ID) " &
            "LEFT JOIN TBL_102 AS T ON TBL_502.TITEL_ID = T.TITEL_ID) " &
            "LEFT JOIN TBL_104 AS G ON TBL_502.GENRE_ID = G.GENRE_ID) " &
            "LEFT JOIN TBL_105 AS LB ON TBL_502.LABEL_ID = LB.LABEL_ID) " &
            "LEFT JOIN TBL_113 AS U ON TBL_502.UITVOERING_ID = U.UITVOERING_ID) " &
            "LEFT JOIN TBL_106 AS K ON TBL_502.KWALITEIT_ID = K.KWALITEIT_ID) " &
            "LEFT JOIN TBL_108 AS L ON TBL_502.TAAL_ID = L.TAAL_ID) " &
            "LEFT JOIN TBL_109 AS W ON TBL_502.WINKEL_ID = W.WINKEL_ID) " &
            "LEFT JOIN TBL_014 AS MT ON TBL_502.MEDIUMTYPE_ID = MT.MEDIUMTYPE_ID " &
            "WHERE TBL_502.ALBUM_ID = @ALBUM_ID"

        Dim dtAlbum As DataTable = funcLocalGetDataTable(strSQL, New List(Of KeyValuePair(Of String, Object)) From {
                                                         New KeyValuePair(Of String, Object)("@ALBUM_ID", _AlbumID)})
        ' If no row is found, nothing changes, not even intAlbumID. The box keeps its previous
        ' album.
        If dtAlbum.Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = dtAlbum.Rows(0)

        ' intAlbumID is set only after the row exists, so the save and modified-check methods keep
        ' using the previous ID when loading fails.
        intAlbumID = _AlbumID
        MyAlbumArtistData.intArtistID = NZ_int(dr.Item("ARTIEST_ID"), 0)
        MyAlbumArtistData.strArtist = NZ_str(dr.Item("NAAM_ARTIEST"), "")
        intAlbumTitelID = NZ_int(dr.Item("TITEL_ID"), 0)
        strAlbumTitel = NZ_str(dr.Item("NAAM_TITEL"), "")
        intAlbumGenreID = NZ_int(dr.Item("GENRE_ID"), 0)
        strAlbumGenre = NZ_str(dr.Item("NAAM_GENRE"), "")
        intAlbumLabelID = NZ_int(dr.Item("LABEL_ID"), 0)
        intAlbumUitvoeringID = NZ_int(dr.Item("UITVOERING_ID"), 0)
        intAlbumKwaliteitID = NZ_int(dr.Item("KWALITEIT_ID"), 0)
        intAlbumTaalID = NZ_int(dr.Item("TAAL_ID"), 0)
        intWinkelID = NZ_int(dr.Item("WINKEL_ID"), 0)
        intAlbumFilmID = NZ_int(dr.Item("FILM_ID"), 0)
        intAlbumCreditVerzamelingID = NZ_int(dr.Item("CREDIT_VERZAMELING_ID"), 0)
        intUserRatingAlbum = NZ_int(dr.Item("WAARDERING"), 0)
        intMediumNummer = NZ_int(dr.Item("MEDIUMNUMMER"), 0)
        intImageCollectionID = NZ_int(dr.Item("IMAGE_COLLECTION_ID"), 0)
        blAlbumIsHDA = NZ_bl(dr.Item("IS_HDA"), False)
        strHDAPath = NZ_str(dr.Item("HDA_LOCATIE"), "")
        strAlbumJaar = NZ_str(dr.Item("MEDIUMJAAR"), "")
        blInVerzameling = NZ_bl(dr.Item("IN_VERZAMELING"), False)
        blIncompleet = NZ_bl(dr.Item("INCOMPLEET"), False)
        ' A null DISCOGS_ID is stored as Nothing, which the Discogs block below and the update
        ' both treat like 0.
        If IsDBNull(dr.Item("DISCOGS_ID")) Then intDiscogsID = Nothing Else intDiscogsID = CInt(dr.Item("DISCOGS_ID"))

        txtAlbumArtist.Text = MyAlbumArtistData.strArtist
        txtAlbumTitle.Text = strAlbumTitel
        txtAlbumGenre.Text = strAlbumGenre
        txtAlbumLabel.Text = NZ_str(dr.Item("NAAM_LABEL"), "")
        txtAlbumUitvoering.Text = NZ_str(dr.Item("NAAM_UITVOERING"), "")
        cbAlbumKwaliteit.Text = NZ_str(dr.Item("NAAM_KWALITEIT"), "")
        cbAlbumTaal.Text = NZ_str(dr.Item("NAAM_TAAL"), "")
        cbAanschafWinkel.Text = NZ_str(dr.Item("NAAM_WINKEL"), "")
        txtAlbumJaar.Text = strAlbumJaar
        txtAlbumBestelNummer.Text = NZ_str(dr.Item("BESTELNUMMER"), "")
        txtAlbumLocatie.Text = NZ_str(dr.Item("LOCATIE"), "")
        txtAlbumAanschafPrijs.Text = funcLocalPriceText(dr.Item("AANSCHAFPRIJS"))
        txtAlbumAanschafDatum.Text = funcLocalDateText(dr.Item("AANSCHAFDATUM_SYS"))
        txtAlbumOntvangstDatum.Text = funcLocalDateText(dr.Item("ONTVANGSTDATUM_SYS"))
        txtAlbumOpnameDatum.Text = funcLocalDateText(dr.Item("OPNAME_DATUM_SYS"))
        chkAlbumGeremasterd.Checked = NZ_bl(dr.Item("GEREMASTERD"), False)
        chkAlbumOngemasterd.Checked = NZ_bl(dr.Item("ONGEMASTERD"), False)
        chkAlbum1.Checked = NZ_bl(dr.Item("CHECK_1"), False)
        chkAlbum2.Checked = NZ_bl(dr.Item("CHECK_2"), False)
        chkAlbum3.Checked = NZ_bl(dr.Item("CHECK_3"), False)
        chkIsHDA.Checked = blAlbumIsHDA
        srAlbum.Value = intUserRatingAlbum
        ' A medium type ID of 0 leaves the label unchanged. "Harddisk" is shown without a number,
        ' and any other type is shown with its medium number, such as "CD 3".
        If NZ_int(dr.Item("MEDIUMTYPE_ID"), 0) <> 0 Then
            If NZ_str(dr.Item("NAAM_MEDIUMTYPE"), "") = "Harddisk" Then
                lblAlbumMediumTypeEnNummer.Text = "Harddisk"
            Else
                lblAlbumMediumTypeEnNummer.Text = NZ_str(dr.Item("NAAM_MEDIUMTYPE"), "") & " " & intMediumNummer
            End If
        End If

        Dim strInfo As String = NZ_str(dr.Item("INFO"), "")
        If strInfo.StartsWith("{\rtf") Then
            rtxtAlbumInformatie.Rtf = strInfo
        Else
            rtxtAlbumInformatie.Text = strInfo
        End If
        ' strOldAlbumRTF holds the Rtf property as the control returns it after loading, not the
        ' raw database text. It is the baseline that subLocalUpdateAlbumGegevens renews after
        ' saving.
        strAlbumInformatie = rtxtAlbumInformatie.Text
        strOldAlbumRTF = rtxtAlbumInformatie.Rtf

        If intAlbumFilmID <> 0 Then
            Dim tmpFilmData As class_FilmData = _Mod_Film.FilmInfoGetByID(intAlbumFilmID, pub_DB_Server_Type)
            cbAlbumFilmType.Text = funcLocalFilmTypeText(tmpFilmData.strFilmType)
            cbAlbumFilmType.Tag = cbAlbumFilmType.Text
            cbAlbumFilmTitel.Text = tmpFilmData.strFilmName
            txtAlbumFilmJaar.Text = tmpFilmData.strFilmYear
            btnAlbumFilmEdit.Enabled = True
        End If

        ' Same Tag baseline as in the track box, with "do_refresh" markers kept.
        For Each ctlX As Control In {txtAlbumArtist, txtAlbumTitle, txtAlbumGenre, txtAlbumLabel, txtAlbumUitvoering, cbAlbumKwaliteit, cbAlbumTaal, cbAanschafWinkel}
            If Not CStr(ctlX.Tag) = "do_refresh" Then ctlX.Tag = ctlX.Text
        Next

        'Discogs
        dsCurrentDiscogsState = enumDiscogsState.Unknown
        ' The state starts as Unknown with an empty release code. An album without a Discogs link,
        ' or whose link has no TBL_035 row, ends in that state.
        txtDiscogsReleaseCode.Text = ""
        If Not IsNothing(intDiscogsID) AndAlso intDiscogsID <> 0 Then
            Dim dtDiscogs As DataTable = funcLocalGetDataTable("SELECT TBL_035.* FROM TBL_035 WHERE TBL_035.DISCOGS_ID = @DISCOGS_ID",
                                                               New List(Of KeyValuePair(Of String, Object)) From {
                                                               New KeyValuePair(Of String, Object)("@DISCOGS_ID", intDiscogsID)})
            If dtDiscogs.Rows.Count > 0 Then
                Dim drD As DataRow = dtDiscogs.Rows(0)
                intDiscogsTableIndex = NZ_int(drD.Item("ID"), 0)
                intDiscogsReleaseCode = NZ_int(drD.Item("RELEASE_CODE"), 0)
                intDiscogsFolderID = NZ_int(drD.Item("FOLDER_ID"), 0)
                intDiscogsInstanceID = NZ_int(drD.Item("INSTANCE_ID"), 0)
                ' IN_COLLECTION wins over IN_WANTEDLIST when both are set. If neither is set, the
                ' state stays Unknown.
                If NZ_bl(drD.Item("IN_COLLECTION"), False) Then
                    dsCurrentDiscogsState = enumDiscogsState.InCollection
                ElseIf NZ_bl(drD.Item("IN_WANTEDLIST"), False) Then
                    dsCurrentDiscogsState = enumDiscogsState.Wanted
                End If
                If intDiscogsReleaseCode <> 0 Then txtDiscogsReleaseCode.Text = CStr(intDiscogsReleaseCode)
            End If
        End If

        ' Loading resets the info flag, so a freshly loaded album only counts as modified after a
        ' real edit.
        blAlbumInfoModified = False

    End Sub

    ''' <summary>
    ''' Writes the album box back to TBL_502 (the track twin is subLocalUpdateTrackGegevens).
    ''' </summary>
    Public Sub subLocalUpdateAlbumGegevens()

        ' Writes every album column in one statement. The IDs come from the shared fields, and
        ' dates, price and texts come from the boxes. Each name below must match a parameter in
        ' the SQL exactly: funcLocalValuesByName looks values up by name, and a missing name gives
        ' Nothing.
        Dim strSQL As String = "UPDATE TBL_502 SET TBL_502.TITEL_ID = @TITEL_ID, TBL_502.ARTIEST_ID = @ARTIEST_ID, TBL_502.GENRE_ID = @GENRE_ID, " &
            "TBL_502.LABEL_ID = @LABEL_ID, TBL_502.KWALITEIT_ID = @KWALITEIT_ID, TBL_502.TAAL_ID = @TAAL_ID, TBL_502.UITVOERING_ID = @UITVOERING_ID, " &
            "TBL_502.WINKEL_ID = @WINKEL_ID, TBL_502.FILM_ID = @FILM_ID, TBL_502.MEDIUMJAAR = @MEDIUMJAAR, TBL_502.BESTELNUMMER = @BESTELNUMMER, " &
            "TBL_502.LOCATIE = @LOCATIE, TBL_502.AANSCHAFPRIJS = @AANSCHAFPRIJS, TBL_502.AANSCHAFDATUM_SYS = @AANSCHAFDATUM_SYS, " &
            "TBL_502.ONTVANGSTDATUM_SYS = @ONTVANGSTDATUM_SYS, TBL_502.OPNAME_DATUM_SYS = @OPNAME_DATUM_SYS, TBL_502.GEREMASTERD = @GEREMASTERD, " &
            "TBL_502.ONGEMASTERD = @ONGEMASTERD, TBL_502.CHECK_1 = @CHECK_1, TBL_502.CHECK_2 = @CHECK_2, TBL_502.CHECK_3 = @CHECK_3, " &
            "TBL_502.IN_VERZAMELING = @IN_VERZAMELING, TBL_502.INCOMPLEET = @INCOMPLEET, TBL_502.CREDIT_VERZAMELING_ID = @CREDIT_VERZAMELING_ID, " &
            "TBL_502.WAARDERING = @WAARDERING, TBL_502.DISCOGS_ID = @DISCOGS_ID, TBL_502.IS_HDA = @IS_HDA, TBL_502.HDA_LOCATIE = @HDA_LOCATIE, " &
            "TBL_502.INFO = @INFO, TBL_502.DATUM_WIJZIG = @DATUM_WIJZIG " &
            "WHERE TBL_502.ALBUM_ID = @ALBUM_ID"

        Dim lstParameters As New List(Of KeyValuePair(Of String, Object))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@TITEL_ID", intAlbumTitelID))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@ARTIEST_ID", MyAlbumArtistData.intArtistID))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@GENRE_ID", intAlbumGenreID))
        ' Optional lookups with ID 0 are stored as NULL. Title, artist and genre are passed as
        ' they are, so a 0 there is stored as 0.
        lstParameters.Add(New KeyValuePair(Of String, Object)("@LABEL_ID", funcLocalIdOrNull(intAlbumLabelID)))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@KWALITEIT_ID", funcLocalIdOrNull(intAlbumKwaliteitID)))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@TAAL_ID", funcLocalIdOrNull(intAlbumTaalID)))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@UITVOERING_ID", funcLocalIdOrNull(intAlbumUitvoeringID)))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@WINKEL_ID", funcLocalIdOrNull(intWinkelID)))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@FILM_ID", funcLocalIdOrNull(intAlbumFilmID)))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@MEDIUMJAAR", txtAlbumJaar.Text))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@BESTELNUMMER", txtAlbumBestelNummer.Text))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@LOCATIE", txtAlbumLocatie.Text))
        ' The price box text goes through ReturnAanschafPrijs and is then parsed. For example, "€
        ' 12,50" is stored as 12.50, and an empty result is stored as NULL.
        lstParameters.Add(New KeyValuePair(Of String, Object)("@AANSCHAFPRIJS", funcLocalPriceOrNull(txtAlbumAanschafPrijs.Text)))
        ' A date box that matches none of the accepted formats, including an empty box, is stored
        ' as NULL instead of raising an error.
        lstParameters.Add(New KeyValuePair(Of String, Object)("@AANSCHAFDATUM_SYS", funcLocalDateOrNull(txtAlbumAanschafDatum.Text)))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@ONTVANGSTDATUM_SYS", funcLocalDateOrNull(txtAlbumOntvangstDatum.Text)))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@OPNAME_DATUM_SYS", funcLocalDateOrNull(txtAlbumOpnameDatum.Text)))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@GEREMASTERD", chkAlbumGeremasterd.Checked))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@ONGEMASTERD", chkAlbumOngemasterd.Checked))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@CHECK_1", chkAlbum1.Checked))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@CHECK_2", chkAlbum2.Checked))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@CHECK_3", chkAlbum3.Checked))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@IN_VERZAMELING", blInVerzameling))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@INCOMPLEET", blIncompleet))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@CREDIT_VERZAMELING_ID", funcLocalIdOrNull(intAlbumCreditVerzamelingID)))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@WAARDERING", intUserRatingAlbum))
        ' A Discogs ID of Nothing or 0 is stored as NULL, which mirrors how the loader reads a
        ' null value back as Nothing.
        If IsNothing(intDiscogsID) OrElse intDiscogsID = 0 Then
            lstParameters.Add(New KeyValuePair(Of String, Object)("@DISCOGS_ID", DBNull.Value))
        Else
            lstParameters.Add(New KeyValuePair(Of String, Object)("@DISCOGS_ID", intDiscogsID.Value))
        End If
        lstParameters.Add(New KeyValuePair(Of String, Object)("@IS_HDA", blAlbumIsHDA))
        ' An empty HDA path is stored as NULL, not as an empty string.
        lstParameters.Add(New KeyValuePair(Of String, Object)("@HDA_LOCATIE", If(NZ_str(strHDAPath, "").Length > 0, CObj(strHDAPath), DBNull.Value)))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@INFO", DoDeleteHaakje(rtxtAlbumInformatie.Rtf)))
        ' DATUM_WIJZIG always gets the current local time of the save.
        lstParameters.Add(New KeyValuePair(Of String, Object)("@DATUM_WIJZIG", Now()))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@ALBUM_ID", intAlbumID))

        subLocalRunSQLWithParameters(strSQL, lstParameters)
        ' The stored RTF becomes the new baseline once the update has run.
        strOldAlbumRTF = rtxtAlbumInformatie.Rtf

    End Sub

    ''' <summary>
    ''' After the credits are saved, the stored credit collection is read back and the credit list
    ''' starts over as unmodified.
    ''' </summary>
    Public Sub subLocalUpdateAlbumCreditsAfterSaving()
        ' Reads back the credit collection ID exactly as the saved row holds it. A null value
        ' becomes 0.
        Dim dtAlbum As DataTable = funcLocalGetDataTable("SELECT TBL_502.CREDIT_VERZAMELING_ID FROM TBL_502 WHERE TBL_502.ALBUM_ID = @ALBUM_ID",
                                                         New List(Of KeyValuePair(Of String, Object)) From {
                                                         New KeyValuePair(Of String, Object)("@ALBUM_ID", intAlbumID)})
        If dtAlbum.Rows.Count > 0 Then
            intAlbumCreditVerzamelingID = NZ_int(dtAlbum.Rows(0).Item("CREDIT_VERZAMELING_ID"), 0)
        End If
        ' Deleted entries must be removed before the rest are marked NotModified. Otherwise they
        ' would be reset and kept as if they still existed.
        lstAlbumCredits.RemoveAll(Function(x) x.DatabaseAction = enumDatabaseAction.Deleted)
        For Each clsCredit As ClassTrackCredit In lstAlbumCredits
            clsCredit.DatabaseAction = enumDatabaseAction.NotModified
            ' The album-to-tracks flag is cleared once the credits are saved, so the next save
            ' does not act on it again.
            clsCredit.AddAlbumCreditToAlbumTracks = False
        Next
    End Sub

    ''' <summary>
    ''' True when the album box differs from the stored TBL_502 row, or its credits or info were
    ''' changed.
    ''' </summary>
    Public Function funcLocalCheckIfExistingAlbumIsModified(intTempAlbumID As Integer) As Boolean

        ' Cheap checks come before the database read: an info edit, or any credit with a pending
        ' action, already means the album is modified.
        If blAlbumInfoModified = True Then Return True
        If lstAlbumCredits.Exists(Function(x) x.DatabaseAction <> enumDatabaseAction.NotModified) Then Return True

        Dim dtAlbum As DataTable = funcLocalGetDataTable("SELECT TBL_502.* FROM TBL_502 WHERE TBL_502.ALBUM_ID = @ALBUM_ID",
                                                         New List(Of KeyValuePair(Of String, Object)) From {
                                                         New KeyValuePair(Of String, Object)("@ALBUM_ID", intTempAlbumID)})
        ' A missing row counts as unmodified.
        If dtAlbum.Rows.Count = 0 Then Return False
        Dim dr As DataRow = dtAlbum.Rows(0)

        ' Both sides are compared after NZ conversion, so a NULL column equals a field of 0 or "".
        ' This matches the save, which stores ID 0 as NULL.
        If NZ_int(dr.Item("ARTIEST_ID"), 0) <> NZ_int(MyAlbumArtistData.intArtistID, 0) Then Return True
        If NZ_int(dr.Item("TITEL_ID"), 0) <> intAlbumTitelID Then Return True
        If NZ_int(dr.Item("GENRE_ID"), 0) <> intAlbumGenreID Then Return True
        If NZ_int(dr.Item("LABEL_ID"), 0) <> intAlbumLabelID Then Return True
        If NZ_int(dr.Item("KWALITEIT_ID"), 0) <> intAlbumKwaliteitID Then Return True
        If NZ_int(dr.Item("TAAL_ID"), 0) <> intAlbumTaalID Then Return True
        If NZ_int(dr.Item("UITVOERING_ID"), 0) <> intAlbumUitvoeringID Then Return True
        If NZ_int(dr.Item("WINKEL_ID"), 0) <> intWinkelID Then Return True
        If NZ_int(dr.Item("FILM_ID"), 0) <> intAlbumFilmID Then Return True
        ' The rating is compared with the rating control itself, not with intUserRatingAlbum.
        If NZ_int(dr.Item("WAARDERING"), 0) <> srAlbum.Value Then Return True
        If NZ_str(dr.Item("MEDIUMJAAR"), "") <> txtAlbumJaar.Text Then Return True
        If NZ_str(dr.Item("BESTELNUMMER"), "") <> txtAlbumBestelNummer.Text Then Return True
        If NZ_str(dr.Item("LOCATIE"), "") <> txtAlbumLocatie.Text Then Return True
        ' Dates are compared as "dd-MM-yyyy" text, the same format the loader puts in the boxes.
        ' An unchanged date therefore matches even if the box was never touched.
        If funcLocalDateText(dr.Item("AANSCHAFDATUM_SYS")) <> txtAlbumAanschafDatum.Text Then Return True
        If funcLocalDateText(dr.Item("ONTVANGSTDATUM_SYS")) <> txtAlbumOntvangstDatum.Text Then Return True
        If funcLocalDateText(dr.Item("OPNAME_DATUM_SYS")) <> txtAlbumOpnameDatum.Text Then Return True
        If NZ_bl(dr.Item("GEREMASTERD"), False) <> chkAlbumGeremasterd.Checked Then Return True
        If NZ_bl(dr.Item("ONGEMASTERD"), False) <> chkAlbumOngemasterd.Checked Then Return True
        If NZ_bl(dr.Item("CHECK_1"), False) <> chkAlbum1.Checked Then Return True
        If NZ_bl(dr.Item("CHECK_2"), False) <> chkAlbum2.Checked Then Return True
        If NZ_bl(dr.Item("CHECK_3"), False) <> chkAlbum3.Checked Then Return True
        ' Both sides pass through ReturnAanschafPrijs. The stored value, first written with two
        ' decimals and a point, and the box text are compared in the same notation.
        If funcLocalPriceText(dr.Item("AANSCHAFPRIJS")) <> ReturnAanschafPrijs(txtAlbumAanschafPrijs.Text) Then Return True

        Return False
    End Function

    Public Sub subLocalProcesTabpageDiscogs(_DiscogsState As enumDiscogsState)
        ' At most one of the three panels is shown.
        pnlDiscogsInCollection.Visible = False
        pnlDiscogsUnknown.Visible = False
        pnlDiscogsWanted.Visible = False

        ' A state other than the three listed leaves every panel hidden. Dock Fill lets the chosen
        ' panel take the whole tab.
        Select Case _DiscogsState
            Case enumDiscogsState.Unknown
                pnlDiscogsUnknown.Visible = True
                pnlDiscogsUnknown.Dock = DockStyle.Fill
            Case enumDiscogsState.InCollection
                pnlDiscogsInCollection.Visible = True
                pnlDiscogsInCollection.Dock = DockStyle.Fill
            Case enumDiscogsState.Wanted
                pnlDiscogsWanted.Visible = True
                pnlDiscogsWanted.Dock = DockStyle.Fill
        End Select
    End Sub

#End Region

#Region "Database"

    ''' <summary>
    ''' The helpers receive the values by position, which OleDb needs because it binds parameters in
    ''' order and ignores their names. Callers can therefore pass the values in any order.
    ''' </summary>
    Private Function funcLocalGetDataTable(strSQL As String, lstParameters As List(Of KeyValuePair(Of String, Object))) As DataTable
        Return funcParameterTable(strSQL, funcLocalValuesByName(strSQL, lstParameters))
    End Function

    Private Sub subLocalRunSQLWithParameters(strSQL As String, lstParameters As List(Of KeyValuePair(Of String, Object)))
        funcParameterRun(strSQL, funcLocalValuesByName(strSQL, lstParameters))
    End Sub

    ''' <summary>
    ''' The values of the named parameters in the order their names first appear in strSQL.
    ''' </summary>
    Private Function funcLocalValuesByName(strSQL As String, lstParameters As List(Of KeyValuePair(Of String, Object))) As Object()
        Dim lstNames As New List(Of String)
        ' Collects each @name in the order it first appears, and a repeated name is kept once. The
        ' album UPDATE gives 31 names, from @TITEL_ID first to @ALBUM_ID last.
        For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(strSQL, "@[A-Za-z0-9_]+")
            If Not lstNames.Contains(m.Value) Then lstNames.Add(m.Value)
        Next
        ' A name with no entry in the list gets the Value of a default KeyValuePair, which is
        ' Nothing.
        Return lstNames.Select(Function(strName) lstParameters.FirstOrDefault(Function(kvp) kvp.Key = strName).Value).ToArray
    End Function

    ''' <summary>
    ''' Maps the "none" ID 0 to a database NULL. Any other value is passed unchanged.
    ''' </summary>
    Private Function funcLocalIdOrNull(_ID As Integer) As Object
        If _ID = 0 Then Return DBNull.Value
        Return _ID
    End Function

    Private Function funcLocalDateOrNull(_Text As String) As Object
        Dim dtX As Date
        ' Accepts day-month-year with dashes or slashes, single-digit day and month, and ISO
        ' year-month-day, parsed with the invariant culture. Anything else, including "", gives
        ' NULL.
        If Date.TryParseExact(_Text, {"dd-MM-yyyy", "d-M-yyyy", "dd/MM/yyyy", "yyyy-MM-dd"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtX) Then
            Return dtX
        End If
        Return DBNull.Value
    End Function

    ''' <summary>
    ''' A price in the notation of the price box ("€ 12,50", see ReturnAanschafPrijs).
    ''' </summary>
    Private Function funcLocalPriceText(_Value As Object) As String
        If IsNothing(_Value) OrElse IsDBNull(_Value) Then Return ""
        ' The stored decimal is written with two decimals and a point, for example 12.5 becomes
        ' "12.50", and is then put into box notation by ReturnAanschafPrijs.
        Return ReturnAanschafPrijs(CDec(_Value).ToString("0.00", Globalization.CultureInfo.InvariantCulture))
    End Function

    Private Function funcLocalPriceOrNull(_Text As String) As Object
        Dim strPrice As String = ReturnAanschafPrijs(_Text)
        If strPrice.Length = 0 Then Return DBNull.Value
        ' Removes the euro sign and spaces and turns the decimal comma into a point: "€ 12,50"
        ' becomes "12,50", then "12.50", then 12.50. If ReturnAanschafPrijs returns text that does
        ' not parse, Decimal.Parse throws a FormatException.
        Return Decimal.Parse(strPrice.Replace("€", "").Trim.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Function funcLocalDateText(_Value As Object) As String
        If IsNothing(_Value) OrElse IsDBNull(_Value) Then Return ""
        ' Uses the first format that funcLocalDateOrNull accepts, so a loaded date saves back
        ' unchanged.
        Return Format(CDate(_Value), "dd-MM-yyyy")
    End Function

#End Region

End Class
