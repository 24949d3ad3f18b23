Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form

#Region "init form"

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlStep1 = New System.Windows.Forms.Panel
        Me.gbGetExternalData = New System.Windows.Forms.GroupBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.pnlGetExternalDataBNI = New System.Windows.Forms.Panel
        Me.txtAlbumTitel = New System.Windows.Forms.TextBox
        Me.lblAlbumTitel = New System.Windows.Forms.Label
        Me.txtAlbumArtiest = New System.Windows.Forms.TextBox
        Me.lblAlbumArtiest = New System.Windows.Forms.Label
        Me.lblHintDragAndDrop = New System.Windows.Forms.Label
        Me.dgvFNI_PhysicalMediumtype = New System.Windows.Forms.DataGridView
        Me.pnlGetExternalDataDiscogs = New System.Windows.Forms.Panel
        Me.lstvAlbums = New System.Windows.Forms.ListView
        Me.clmDiscogsAlbum = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clmDiscogsAlbumFormat = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clmDiscogsAlbumCountry = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clmDiscogsAlbumCatNr = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clmDiscogsAlbumYear = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.cmsExternalDataEditAlbumData = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiExternaldataEditAlbumArtiest = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiExternalDataEditAlbumTitel = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiExternalDataEditAlbumJaar = New System.Windows.Forms.ToolStripMenuItem
        Me.btnDiscogsGetMoreResults = New System.Windows.Forms.Button
        Me.lblDiscogsAantalAlbums = New System.Windows.Forms.Label
        Me.lstvTracks = New System.Windows.Forms.ListView
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.cmsExternalDataEditTrackData = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiExternalDataEditTrackDiscOrSide = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiExternalDataEditTrackTracknummer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiExternalDataEditTrackArtiest = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiExternaldataEditTrackTitel = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiExternalDataEditTrackCombineTracks = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblOpticalDrive = New System.Windows.Forms.Label
        Me.cbOpticalDrive = New System.Windows.Forms.ComboBox
        Me.pnlDiscogsSearchOptions = New System.Windows.Forms.Panel
        Me.Label51 = New System.Windows.Forms.Label
        Me.txtDiscogsCatNumber = New System.Windows.Forms.TextBox
        Me.rbDiscogsZoekCatalogNumber = New System.Windows.Forms.RadioButton
        Me.Label52 = New System.Windows.Forms.Label
        Me.txtDiscogsBarcode = New System.Windows.Forms.TextBox
        Me.rbDiscogsZoekBarcode = New System.Windows.Forms.RadioButton
        Me.Label53 = New System.Windows.Forms.Label
        Me.txtDiscogsID = New System.Windows.Forms.TextBox
        Me.rbDiscogsZoekDiscogsID = New System.Windows.Forms.RadioButton
        Me.Label54 = New System.Windows.Forms.Label
        Me.txtDiscogsTitel = New System.Windows.Forms.TextBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.txtDiscogsArtiest = New System.Windows.Forms.TextBox
        Me.rbDiscogsZoekArtiestEnOfTitel = New System.Windows.Forms.RadioButton
        Me.rbGetExternalDataDiscogs = New System.Windows.Forms.RadioButton
        Me.btnGetExternalDataExecute = New System.Windows.Forms.Button
        Me.rbGetExternalDataBNI = New System.Windows.Forms.RadioButton
        Me.rbGetExternalDataFreeDB = New System.Windows.Forms.RadioButton
        Me.prgbProgress = New System.Windows.Forms.ProgressBar
        Me.gbAlbumOnlyOrAlbumWithTracks = New System.Windows.Forms.GroupBox
        Me.rbAlbumWithoutTracks = New System.Windows.Forms.RadioButton
        Me.rbAlbumWithTracks = New System.Windows.Forms.RadioButton
        Me.Label50 = New System.Windows.Forms.Label
        Me.gbSelectExpressMode = New System.Windows.Forms.GroupBox
        Me.rbAddAllTracksAtOnce = New System.Windows.Forms.RadioButton
        Me.rbAddTrackByTrack = New System.Windows.Forms.RadioButton
        Me.Label47 = New System.Windows.Forms.Label
        Me.gbDataSourceExternalOrManual = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.rbExterneGegevens = New System.Windows.Forms.RadioButton
        Me.rbHandmatig = New System.Windows.Forms.RadioButton
        Me.pgbDiscogsAlbumImagesDownload = New System.Windows.Forms.ProgressBar
        Me.lblNotificationDiscogsAlbumImages = New System.Windows.Forms.Label
        Me.gbSelectAudioFiles = New System.Windows.Forms.GroupBox
        Me.lblWarning = New System.Windows.Forms.Label
        Me.pbWarning = New System.Windows.Forms.PictureBox
        Me.btnSelectAudioFilesReset = New System.Windows.Forms.Button
        Me.txtSelectAudioFilesAlbumTitle = New System.Windows.Forms.TextBox
        Me.txtSelectAudioFilesAlbumArtist = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.lblHint = New System.Windows.Forms.Label
        Me.lstvSelectedAudioFiles = New System.Windows.Forms.ListView
        Me.clmAudioFileName = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.dgvFNI_HarddiskAudio = New System.Windows.Forms.DataGridView
        Me.gbInCollection = New System.Windows.Forms.GroupBox
        Me.rbInCollectionFalse = New System.Windows.Forms.RadioButton
        Me.rbInCollectionTrue = New System.Windows.Forms.RadioButton
        Me.Label17 = New System.Windows.Forms.Label
        Me.btnGetAvailableMediumtypeNummers = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtMediumNummer = New System.Windows.Forms.TextBox
        Me.cbMediumType = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.gbTagsOrBNI = New System.Windows.Forms.GroupBox
        Me.rbHDAAlbumTags = New System.Windows.Forms.RadioButton
        Me.rbHDAAlbumBNI = New System.Windows.Forms.RadioButton
        Me.Label23 = New System.Windows.Forms.Label
        Me.gbSelectAlbum = New System.Windows.Forms.GroupBox
        Me.txtSearchForAlbumToBeCompletedTitle = New System.Windows.Forms.TextBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.lstvAlbumsToBeCompleted = New System.Windows.Forms.ListView
        Me.clmAlbum = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.btnSearchForAlbumToBeCompleted = New System.Windows.Forms.Button
        Me.txtSearchForAlbumToBeCompletedArtist = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.gbSelectAlbumType = New System.Windows.Forms.GroupBox
        Me.rbHarddiskAudioAlbum = New System.Windows.Forms.RadioButton
        Me.rbPhysicalAlbum = New System.Windows.Forms.RadioButton
        Me.Label46 = New System.Windows.Forms.Label
        Me.pnlResultExpressMode = New System.Windows.Forms.Panel
        Me.prgbExpressMode = New System.Windows.Forms.ProgressBar
        Me.lblResultExpressMode = New System.Windows.Forms.Label
        Me.cmsHDAAudioFiles = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiSelectAudioFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiDeleteSelectedAudioFile = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlStep2 = New System.Windows.Forms.Panel
        Me.trvwAlbum = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.gbTrackData = New System.Windows.Forms.GroupBox
        Me.txtTrackComposer = New System.Windows.Forms.TextBox
        Me.txtTrackUitvoering = New System.Windows.Forms.TextBox
        Me.txtTrackTitle = New System.Windows.Forms.TextBox
        Me.txtTrackGenre = New System.Windows.Forms.TextBox
        Me.txtTrackArtist = New System.Windows.Forms.TextBox
        Me.pnlCollectieGegevens = New System.Windows.Forms.Panel
        Me.GbTrackCollectie = New System.Windows.Forms.GroupBox
        Me.txtTrackDiscKant = New System.Windows.Forms.TextBox
        Me.txtTrackNummer = New System.Windows.Forms.TextBox
        Me.cbTrackKwaliteit = New System.Windows.Forms.ComboBox
        Me.lblKwaliteit = New System.Windows.Forms.Label
        Me.txtTrackTijd = New System.Windows.Forms.TextBox
        Me.lblTijd = New System.Windows.Forms.Label
        Me.lblTrackNummer = New System.Windows.Forms.Label
        Me.lblDiscKant = New System.Windows.Forms.Label
        Me.lblTrackMediumTypeEnNummer = New System.Windows.Forms.Label
        Me.lblMediumType = New System.Windows.Forms.Label
        Me.TabControlTrack = New System.Windows.Forms.TabControl
        Me.tpgDetails = New System.Windows.Forms.TabPage
        Me.lblMood = New System.Windows.Forms.Label
        Me.cbTrackMood = New System.Windows.Forms.ComboBox
        Me.lblMuziekUitgever = New System.Windows.Forms.Label
        Me.cbTrackMuziekUitgever = New System.Windows.Forms.ComboBox
        Me.gbTrackWaardering = New System.Windows.Forms.GroupBox
        Me.srTrack = New StarRateControl.StarRate
        Me.chkTrack5 = New System.Windows.Forms.CheckBox
        Me.chkTrack4 = New System.Windows.Forms.CheckBox
        Me.chkTrack1 = New System.Windows.Forms.CheckBox
        Me.chkTrack2 = New System.Windows.Forms.CheckBox
        Me.chkTrack3 = New System.Windows.Forms.CheckBox
        Me.gbEigenSchijf = New System.Windows.Forms.GroupBox
        Me.chkTrackEigenSchijf = New System.Windows.Forms.CheckBox
        Me.txtTrackEigenSchijfDatum = New System.Windows.Forms.TextBox
        Me.lblEigenSchijfDatum = New System.Windows.Forms.Label
        Me.chkTrackSingleVersie = New System.Windows.Forms.CheckBox
        Me.chkTrackOngemasterd = New System.Windows.Forms.CheckBox
        Me.chkTrackGeremasterd = New System.Windows.Forms.CheckBox
        Me.chkTrackNummer1 = New System.Windows.Forms.CheckBox
        Me.gbIntroEinde = New System.Windows.Forms.GroupBox
        Me.txtTrackEinde = New System.Windows.Forms.TextBox
        Me.txtTrackIntro = New System.Windows.Forms.TextBox
        Me.lblEinde = New System.Windows.Forms.Label
        Me.lblIntro = New System.Windows.Forms.Label
        Me.gbFilm = New System.Windows.Forms.GroupBox
        Me.btnTrackFilmEdit = New System.Windows.Forms.Button
        Me.btnTrackFilmAdd = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.cbTrackFilmType = New System.Windows.Forms.ComboBox
        Me.cbTrackFilmTitel = New System.Windows.Forms.ComboBox
        Me.txtTrackFilmJaar = New System.Windows.Forms.TextBox
        Me.lblFilmJaar = New System.Windows.Forms.Label
        Me.lblFilmTitel = New System.Windows.Forms.Label
        Me.gbCover = New System.Windows.Forms.GroupBox
        Me.txtTrackCoverTitle = New System.Windows.Forms.TextBox
        Me.txtTrackCoverArtist = New System.Windows.Forms.TextBox
        Me.chkTrackNieuweVersie = New System.Windows.Forms.CheckBox
        Me.chkTrackCover = New System.Windows.Forms.CheckBox
        Me.txtTrackCoverJaar = New System.Windows.Forms.TextBox
        Me.lblCoverJaar = New System.Windows.Forms.Label
        Me.lblCoverTitel = New System.Windows.Forms.Label
        Me.lblCoverArtiest = New System.Windows.Forms.Label
        Me.tpgCredits = New System.Windows.Forms.TabPage
        Me.pnlTrackCredits = New System.Windows.Forms.Panel
        Me.btnTrackCreditEdit = New System.Windows.Forms.Button
        Me.lstvwTrackCredits = New System.Windows.Forms.ListView
        Me.ClmArtist = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clmRoles = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.cmsTrackCredit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiTrackCreditEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiTrackCreditAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiTrackCreditDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiTrackCreditArtiestInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiTrackCreditAlbumsVanDezeArtiest = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiTrackCreditTracksVanDezeArtiest = New System.Windows.Forms.ToolStripMenuItem
        Me.btntrackCreditAdd = New System.Windows.Forms.Button
        Me.btntrackCreditDelete = New System.Windows.Forms.Button
        Me.tpgTrackinfo = New System.Windows.Forms.TabPage
        Me.tsTractTextEditor = New System.Windows.Forms.ToolStrip
        Me.tscbTrackFont = New System.Windows.Forms.ToolStripComboBox
        Me.tscbTrackFontSize = New System.Windows.Forms.ToolStripComboBox
        Me.tscpTrack = New OfficePickers.ColorPicker.ToolStripColorPicker
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbTrackBold = New System.Windows.Forms.ToolStripButton
        Me.tsbTrackItalic = New System.Windows.Forms.ToolStripButton
        Me.tsbTrackUnderline = New System.Windows.Forms.ToolStripButton
        Me.tsbTrackBullets = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbTrackCut = New System.Windows.Forms.ToolStripButton
        Me.tsbTrackCopy = New System.Windows.Forms.ToolStripButton
        Me.tsbTrackPaste = New System.Windows.Forms.ToolStripButton
        Me.tsbTrackUndo = New System.Windows.Forms.ToolStripButton
        Me.tsbTrackRedo = New System.Windows.Forms.ToolStripButton
        Me.rtxtTrackInformatie = New System.Windows.Forms.RichTextBox
        Me.cmsTrackTextEdit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiTrackTextEditBewerken = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiTrackTextEditKnippen = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiTrackTextEditKopiëren = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiTrackTextEditPlakken = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiTrackTextEditVerwijderen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiTrackTextEditAllesSelecteren = New System.Windows.Forms.ToolStripMenuItem
        Me.tpgAudioFragment = New System.Windows.Forms.TabPage
        Me.pnlAudioFragment = New System.Windows.Forms.Panel
        Me.btnAudioFragmentAfspelen = New System.Windows.Forms.Button
        Me.btnAudioFragmentToevoegen = New System.Windows.Forms.Button
        Me.btnAudioFragmentVerwijderen = New System.Windows.Forms.Button
        Me.lstvAudioFragmenten = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.cmsAudioFragment = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAudioFragmentToevoegen = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiAudioFragmentVerwijderen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiAudioFragmentOpmerking = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiAudioFragmentAfspelen = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.tpgTrackTags = New System.Windows.Forms.TabPage
        Me.btnVerwijderenTags = New System.Windows.Forms.Button
        Me.btnKopierenTrackGegevensNaarTags = New System.Windows.Forms.Button
        Me.btnOpslaanTags = New System.Windows.Forms.Button
        Me.txtTagTrackNummer = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtTagOndertitel = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtTagComment = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtTagComponist = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.txtTagAlbumTitel = New System.Windows.Forms.TextBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.txtTagAlbumArtiest = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtTagGenre = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtTagJaar = New System.Windows.Forms.TextBox
        Me.lblTagJaar = New System.Windows.Forms.Label
        Me.txtTagTitel = New System.Windows.Forms.TextBox
        Me.lblTagTitel = New System.Windows.Forms.Label
        Me.txtTagArtiest = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.tpgTrackBestandsGegevens = New System.Windows.Forms.TabPage
        Me.btnRenameAudioFile = New System.Windows.Forms.Button
        Me.lblAudioFileFrequentie = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.lblAudioFileBitrateMode = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.lblAudioFileMode = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.lblAudioFileBitrate = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.lblAudioFileGrootte = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.lblAudioFileType = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.lblAudioFileName = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.btnTrackBevestig = New System.Windows.Forms.Button
        Me.cbTrackTaal = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTrackTrefwoord = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtTrackJaar = New System.Windows.Forms.TextBox
        Me.lblJaar = New System.Windows.Forms.Label
        Me.lblGenre = New System.Windows.Forms.Label
        Me.lblComponist = New System.Windows.Forms.Label
        Me.lblUitvoering = New System.Windows.Forms.Label
        Me.lblTitel = New System.Windows.Forms.Label
        Me.lblArtiest = New System.Windows.Forms.Label
        Me.gbAlbumData = New System.Windows.Forms.GroupBox
        Me.txtAlbumUitvoering = New System.Windows.Forms.TextBox
        Me.txtAlbumLabel = New System.Windows.Forms.TextBox
        Me.txtAlbumTitle = New System.Windows.Forms.TextBox
        Me.txtAlbumGenre = New System.Windows.Forms.TextBox
        Me.txtAlbumArtist = New System.Windows.Forms.TextBox
        Me.btnPlayAlbum = New System.Windows.Forms.Button
        Me.TabControlAlbum = New System.Windows.Forms.TabControl
        Me.tpgAlbumDetails = New System.Windows.Forms.TabPage
        Me.gbAlbumWaardering = New System.Windows.Forms.GroupBox
        Me.srAlbum = New StarRateControl.StarRate
        Me.chkAlbum2 = New System.Windows.Forms.CheckBox
        Me.chkAlbum3 = New System.Windows.Forms.CheckBox
        Me.chkAlbum1 = New System.Windows.Forms.CheckBox
        Me.chkAlbumOngemasterd = New System.Windows.Forms.CheckBox
        Me.chkAlbumGeremasterd = New System.Windows.Forms.CheckBox
        Me.gbAanschaf = New System.Windows.Forms.GroupBox
        Me.txtAlbumOpnameDatum = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.cbAanschafWinkel = New System.Windows.Forms.ComboBox
        Me.txtAlbumOntvangstDatum = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtAlbumAanschafPrijs = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtAlbumAanschafDatum = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.gbAlbumFilm = New System.Windows.Forms.GroupBox
        Me.btnAlbumFilmEdit = New System.Windows.Forms.Button
        Me.btnAlbumFilmAdd = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbAlbumFilmType = New System.Windows.Forms.ComboBox
        Me.cbAlbumFilmTitel = New System.Windows.Forms.ComboBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtAlbumFilmJaar = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.tpgAlbumCredits = New System.Windows.Forms.TabPage
        Me.pnlAlbumCredits = New System.Windows.Forms.Panel
        Me.btnAlbumCreditEdit = New System.Windows.Forms.Button
        Me.lstvwAlbumCredits = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.cmsAlbumCredit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAlbumCreditEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiAlbumCreditAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiAlbumCreditDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiAlbumCreditArtiestInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiAlbumCreditAlbumsVanDezeArtiest = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiAlbumCreditTracksVanDezeArtiest = New System.Windows.Forms.ToolStripMenuItem
        Me.btnAlbumCreditAdd = New System.Windows.Forms.Button
        Me.btnAlbumCreditDelete = New System.Windows.Forms.Button
        Me.tpgAlbumInfo = New System.Windows.Forms.TabPage
        Me.tsAlbumTextEditor = New System.Windows.Forms.ToolStrip
        Me.tscbAlbumFont = New System.Windows.Forms.ToolStripComboBox
        Me.tscbAlbumFontSize = New System.Windows.Forms.ToolStripComboBox
        Me.tscpAlbum = New OfficePickers.ColorPicker.ToolStripColorPicker
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbAlbumBold = New System.Windows.Forms.ToolStripButton
        Me.tsbAlbumItalic = New System.Windows.Forms.ToolStripButton
        Me.tsbAlbumUnderline = New System.Windows.Forms.ToolStripButton
        Me.tsbAlbumBullets = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbAlbumCut = New System.Windows.Forms.ToolStripButton
        Me.tsbAlbumCopy = New System.Windows.Forms.ToolStripButton
        Me.tsbAlbumPaste = New System.Windows.Forms.ToolStripButton
        Me.tsbAlbumUndo = New System.Windows.Forms.ToolStripButton
        Me.tsbAlbumRedo = New System.Windows.Forms.ToolStripButton
        Me.rtxtAlbumInformatie = New System.Windows.Forms.RichTextBox
        Me.cmsAlbumTextEdit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAlbumTextEditBewerken = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiAlbumTextEditKnippen = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiAlbumTextEditKopiëren = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiAlbumTextEditPlakken = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiAlbumTextEditVerwijderen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiAlbumTextEditAllesSelecteren = New System.Windows.Forms.ToolStripMenuItem
        Me.tpgAlbumDiscogs = New System.Windows.Forms.TabPage
        Me.pnlDiscogsUnknown = New System.Windows.Forms.Panel
        Me.btnDiscogsAddToWantedListOrCollection = New System.Windows.Forms.Button
        Me.rbDiscogsAddToWantedList = New System.Windows.Forms.RadioButton
        Me.rbDiscogsAddToCollection = New System.Windows.Forms.RadioButton
        Me.lblDiscogsInfo = New System.Windows.Forms.Label
        Me.lblDiscogsReleaseCode = New System.Windows.Forms.Label
        Me.txtDiscogsReleaseCode = New System.Windows.Forms.TextBox
        Me.pnlDiscogsInCollection = New System.Windows.Forms.Panel
        Me.gbDiscogsfolder = New System.Windows.Forms.GroupBox
        Me.lblDiscogsFolder = New System.Windows.Forms.Label
        Me.cbDiscogsFolder = New System.Windows.Forms.ComboBox
        Me.gbDiscogsCollectionDelete = New System.Windows.Forms.GroupBox
        Me.chkDiscogsCollectionDelete = New System.Windows.Forms.CheckBox
        Me.btnDiscogsCollectionDelete = New System.Windows.Forms.Button
        Me.lblDiscogsInCollection = New System.Windows.Forms.Label
        Me.pnlDiscogsWanted = New System.Windows.Forms.Panel
        Me.gbDiscogsWantedListDelete = New System.Windows.Forms.GroupBox
        Me.chkDiscogsWantedListDelete = New System.Windows.Forms.CheckBox
        Me.btnDiscogsWantedListDelete = New System.Windows.Forms.Button
        Me.lblDiscogsWantedlist = New System.Windows.Forms.Label
        Me.tpgAlbumHDA = New System.Windows.Forms.TabPage
        Me.lblAlbumHDALocation = New System.Windows.Forms.Label
        Me.lstvFolderInhoud = New System.Windows.Forms.ListView
        Me.clmNaam = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clmGewijzigdOp = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clmGrootte = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.btnChangeHDALocatie = New System.Windows.Forms.Button
        Me.Label24 = New System.Windows.Forms.Label
        Me.chkIsHDA = New System.Windows.Forms.CheckBox
        Me.tpgImages = New System.Windows.Forms.TabPage
        Me.btnAlbumImagePrevious = New System.Windows.Forms.Button
        Me.btnAlbumImageNext = New System.Windows.Forms.Button
        Me.gbAlbumCollectie = New System.Windows.Forms.GroupBox
        Me.chkInVerzameling = New System.Windows.Forms.CheckBox
        Me.txtAlbumLocatie = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblAlbumMediumTypeEnNummer = New System.Windows.Forms.Label
        Me.cbAlbumKwaliteit = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblMediumTypeEnNummerLabel = New System.Windows.Forms.Label
        Me.btnAlbumBevestig = New System.Windows.Forms.Button
        Me.cbAlbumTaal = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtAlbumBestelNummer = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtAlbumJaar = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.cmsDiscSide = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAddOneTrack = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiAddMoreTracks = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.cmsNewTrack = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDeleteTrack = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsImageCollection = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiImageCollectionSetAsMainImage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiImageCollectionAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiImageCollectionDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiImageCollectionShow = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlStep1.SuspendLayout()
        Me.gbGetExternalData.SuspendLayout()
        Me.pnlGetExternalDataBNI.SuspendLayout()
        CType(Me.dgvFNI_PhysicalMediumtype, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGetExternalDataDiscogs.SuspendLayout()
        Me.cmsExternalDataEditAlbumData.SuspendLayout()
        Me.cmsExternalDataEditTrackData.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlDiscogsSearchOptions.SuspendLayout()
        Me.gbAlbumOnlyOrAlbumWithTracks.SuspendLayout()
        Me.gbSelectExpressMode.SuspendLayout()
        Me.gbDataSourceExternalOrManual.SuspendLayout()
        Me.gbSelectAudioFiles.SuspendLayout()
        CType(Me.pbWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvFNI_HarddiskAudio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbInCollection.SuspendLayout()
        Me.gbTagsOrBNI.SuspendLayout()
        Me.gbSelectAlbum.SuspendLayout()
        Me.gbSelectAlbumType.SuspendLayout()
        Me.pnlResultExpressMode.SuspendLayout()
        Me.cmsHDAAudioFiles.SuspendLayout()
        Me.pnlStep2.SuspendLayout()
        Me.gbTrackData.SuspendLayout()
        Me.pnlCollectieGegevens.SuspendLayout()
        Me.GbTrackCollectie.SuspendLayout()
        Me.TabControlTrack.SuspendLayout()
        Me.tpgDetails.SuspendLayout()
        Me.gbTrackWaardering.SuspendLayout()
        Me.gbEigenSchijf.SuspendLayout()
        Me.gbIntroEinde.SuspendLayout()
        Me.gbFilm.SuspendLayout()
        Me.gbCover.SuspendLayout()
        Me.tpgCredits.SuspendLayout()
        Me.pnlTrackCredits.SuspendLayout()
        Me.cmsTrackCredit.SuspendLayout()
        Me.tpgTrackinfo.SuspendLayout()
        Me.tsTractTextEditor.SuspendLayout()
        Me.cmsTrackTextEdit.SuspendLayout()
        Me.tpgAudioFragment.SuspendLayout()
        Me.pnlAudioFragment.SuspendLayout()
        Me.cmsAudioFragment.SuspendLayout()
        Me.tpgTrackTags.SuspendLayout()
        Me.tpgTrackBestandsGegevens.SuspendLayout()
        Me.gbAlbumData.SuspendLayout()
        Me.TabControlAlbum.SuspendLayout()
        Me.tpgAlbumDetails.SuspendLayout()
        Me.gbAlbumWaardering.SuspendLayout()
        Me.gbAanschaf.SuspendLayout()
        Me.gbAlbumFilm.SuspendLayout()
        Me.tpgAlbumCredits.SuspendLayout()
        Me.pnlAlbumCredits.SuspendLayout()
        Me.cmsAlbumCredit.SuspendLayout()
        Me.tpgAlbumInfo.SuspendLayout()
        Me.tsAlbumTextEditor.SuspendLayout()
        Me.cmsAlbumTextEdit.SuspendLayout()
        Me.tpgAlbumDiscogs.SuspendLayout()
        Me.pnlDiscogsUnknown.SuspendLayout()
        Me.pnlDiscogsInCollection.SuspendLayout()
        Me.gbDiscogsfolder.SuspendLayout()
        Me.gbDiscogsCollectionDelete.SuspendLayout()
        Me.pnlDiscogsWanted.SuspendLayout()
        Me.gbDiscogsWantedListDelete.SuspendLayout()
        Me.tpgAlbumHDA.SuspendLayout()
        Me.tpgImages.SuspendLayout()
        Me.gbAlbumCollectie.SuspendLayout()
        Me.cmsDiscSide.SuspendLayout()
        Me.cmsNewTrack.SuspendLayout()
        Me.cmsImageCollection.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlStep1
        '
        Me.pnlStep1.Controls.Add(Me.gbGetExternalData)
        Me.pnlStep1.Controls.Add(Me.prgbProgress)
        Me.pnlStep1.Controls.Add(Me.gbAlbumOnlyOrAlbumWithTracks)
        Me.pnlStep1.Controls.Add(Me.gbSelectExpressMode)
        Me.pnlStep1.Controls.Add(Me.gbDataSourceExternalOrManual)
        Me.pnlStep1.Controls.Add(Me.pgbDiscogsAlbumImagesDownload)
        Me.pnlStep1.Controls.Add(Me.lblNotificationDiscogsAlbumImages)
        Me.pnlStep1.Controls.Add(Me.gbSelectAudioFiles)
        Me.pnlStep1.Controls.Add(Me.gbInCollection)
        Me.pnlStep1.Controls.Add(Me.gbTagsOrBNI)
        Me.pnlStep1.Controls.Add(Me.gbSelectAlbum)
        Me.pnlStep1.Controls.Add(Me.gbSelectAlbumType)
        Me.pnlStep1.Controls.Add(Me.pnlResultExpressMode)
        Me.pnlStep1.Location = New System.Drawing.Point(4, 4)
        Me.pnlStep1.Name = "pnlStep1"
        Me.pnlStep1.Size = New System.Drawing.Size(956, 1046)
        Me.pnlStep1.TabIndex = 0
        '
        'gbGetExternalData
        '
        Me.gbGetExternalData.Controls.Add(Me.Label56)
        Me.gbGetExternalData.Controls.Add(Me.pnlGetExternalDataBNI)
        Me.gbGetExternalData.Controls.Add(Me.pnlGetExternalDataDiscogs)
        Me.gbGetExternalData.Controls.Add(Me.Panel1)
        Me.gbGetExternalData.Location = New System.Drawing.Point(5, 10)
        Me.gbGetExternalData.Name = "gbGetExternalData"
        Me.gbGetExternalData.Size = New System.Drawing.Size(945, 545)
        Me.gbGetExternalData.TabIndex = 28
        Me.gbGetExternalData.TabStop = False
        Me.gbGetExternalData.Tag = "Done"
        Me.gbGetExternalData.Text = "Ophalen externe gegevens"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(8, 20)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(527, 13)
        Me.Label56.TabIndex = 29
        Me.Label56.Text = "Haal externe gegevens op uit de Discogs-database, via bestandsnaamimport of lees " & _
            "de tracktijden van de CD."
        '
        'pnlGetExternalDataBNI
        '
        Me.pnlGetExternalDataBNI.Controls.Add(Me.txtAlbumTitel)
        Me.pnlGetExternalDataBNI.Controls.Add(Me.lblAlbumTitel)
        Me.pnlGetExternalDataBNI.Controls.Add(Me.txtAlbumArtiest)
        Me.pnlGetExternalDataBNI.Controls.Add(Me.lblAlbumArtiest)
        Me.pnlGetExternalDataBNI.Controls.Add(Me.lblHintDragAndDrop)
        Me.pnlGetExternalDataBNI.Controls.Add(Me.dgvFNI_PhysicalMediumtype)
        Me.pnlGetExternalDataBNI.Location = New System.Drawing.Point(305, 40)
        Me.pnlGetExternalDataBNI.Name = "pnlGetExternalDataBNI"
        Me.pnlGetExternalDataBNI.Size = New System.Drawing.Size(590, 355)
        Me.pnlGetExternalDataBNI.TabIndex = 28
        '
        'txtAlbumTitel
        '
        Me.txtAlbumTitel.Location = New System.Drawing.Point(220, 0)
        Me.txtAlbumTitel.Name = "txtAlbumTitel"
        Me.txtAlbumTitel.Size = New System.Drawing.Size(75, 20)
        Me.txtAlbumTitel.TabIndex = 29
        '
        'lblAlbumTitel
        '
        Me.lblAlbumTitel.AutoSize = True
        Me.lblAlbumTitel.Location = New System.Drawing.Point(160, 5)
        Me.lblAlbumTitel.Name = "lblAlbumTitel"
        Me.lblAlbumTitel.Size = New System.Drawing.Size(55, 13)
        Me.lblAlbumTitel.TabIndex = 28
        Me.lblAlbumTitel.Text = "Albumtitel:"
        '
        'txtAlbumArtiest
        '
        Me.txtAlbumArtiest.Location = New System.Drawing.Point(70, 0)
        Me.txtAlbumArtiest.Name = "txtAlbumArtiest"
        Me.txtAlbumArtiest.Size = New System.Drawing.Size(80, 20)
        Me.txtAlbumArtiest.TabIndex = 27
        '
        'lblAlbumArtiest
        '
        Me.lblAlbumArtiest.AutoSize = True
        Me.lblAlbumArtiest.Location = New System.Drawing.Point(0, 5)
        Me.lblAlbumArtiest.Name = "lblAlbumArtiest"
        Me.lblAlbumArtiest.Size = New System.Drawing.Size(67, 13)
        Me.lblAlbumArtiest.TabIndex = 26
        Me.lblAlbumArtiest.Text = "Albumartiest:"
        '
        'lblHintDragAndDrop
        '
        Me.lblHintDragAndDrop.AllowDrop = True
        Me.lblHintDragAndDrop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHintDragAndDrop.Location = New System.Drawing.Point(200, 107)
        Me.lblHintDragAndDrop.Name = "lblHintDragAndDrop"
        Me.lblHintDragAndDrop.Size = New System.Drawing.Size(280, 190)
        Me.lblHintDragAndDrop.TabIndex = 25
        Me.lblHintDragAndDrop.Text = "Dubbelklik om audiobestanden toe te voegen of sleep de audiobestanden vanuit Verk" & _
            "enner naar dit kader."
        Me.lblHintDragAndDrop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvFNI_PhysicalMediumtype
        '
        Me.dgvFNI_PhysicalMediumtype.AllowDrop = True
        Me.dgvFNI_PhysicalMediumtype.AllowUserToAddRows = False
        Me.dgvFNI_PhysicalMediumtype.AllowUserToDeleteRows = False
        Me.dgvFNI_PhysicalMediumtype.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFNI_PhysicalMediumtype.Location = New System.Drawing.Point(165, 82)
        Me.dgvFNI_PhysicalMediumtype.Name = "dgvFNI_PhysicalMediumtype"
        Me.dgvFNI_PhysicalMediumtype.ReadOnly = True
        Me.dgvFNI_PhysicalMediumtype.RowHeadersVisible = False
        Me.dgvFNI_PhysicalMediumtype.Size = New System.Drawing.Size(360, 255)
        Me.dgvFNI_PhysicalMediumtype.TabIndex = 24
        '
        'pnlGetExternalDataDiscogs
        '
        Me.pnlGetExternalDataDiscogs.Controls.Add(Me.lstvAlbums)
        Me.pnlGetExternalDataDiscogs.Controls.Add(Me.btnDiscogsGetMoreResults)
        Me.pnlGetExternalDataDiscogs.Controls.Add(Me.lblDiscogsAantalAlbums)
        Me.pnlGetExternalDataDiscogs.Controls.Add(Me.lstvTracks)
        Me.pnlGetExternalDataDiscogs.Location = New System.Drawing.Point(90, 410)
        Me.pnlGetExternalDataDiscogs.Name = "pnlGetExternalDataDiscogs"
        Me.pnlGetExternalDataDiscogs.Size = New System.Drawing.Size(560, 105)
        Me.pnlGetExternalDataDiscogs.TabIndex = 27
        '
        'lstvAlbums
        '
        Me.lstvAlbums.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmDiscogsAlbum, Me.clmDiscogsAlbumFormat, Me.clmDiscogsAlbumCountry, Me.clmDiscogsAlbumCatNr, Me.clmDiscogsAlbumYear})
        Me.lstvAlbums.ContextMenuStrip = Me.cmsExternalDataEditAlbumData
        Me.lstvAlbums.FullRowSelect = True
        Me.lstvAlbums.HideSelection = False
        Me.lstvAlbums.Location = New System.Drawing.Point(0, 0)
        Me.lstvAlbums.MultiSelect = False
        Me.lstvAlbums.Name = "lstvAlbums"
        Me.lstvAlbums.Size = New System.Drawing.Size(335, 95)
        Me.lstvAlbums.TabIndex = 22
        Me.lstvAlbums.UseCompatibleStateImageBehavior = False
        Me.lstvAlbums.View = System.Windows.Forms.View.Details
        '
        'clmDiscogsAlbum
        '
        Me.clmDiscogsAlbum.Text = "Album"
        Me.clmDiscogsAlbum.Width = 185
        '
        'clmDiscogsAlbumFormat
        '
        Me.clmDiscogsAlbumFormat.Text = "Format"
        Me.clmDiscogsAlbumFormat.Width = 191
        '
        'clmDiscogsAlbumCountry
        '
        Me.clmDiscogsAlbumCountry.Text = "Land"
        '
        'clmDiscogsAlbumCatNr
        '
        Me.clmDiscogsAlbumCatNr.Text = "Cat. nr."
        '
        'clmDiscogsAlbumYear
        '
        Me.clmDiscogsAlbumYear.Text = "Jaar"
        Me.clmDiscogsAlbumYear.Width = 35
        '
        'cmsExternalDataEditAlbumData
        '
        Me.cmsExternalDataEditAlbumData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiExternaldataEditAlbumArtiest, Me.tsmiExternalDataEditAlbumTitel, Me.tsmiExternalDataEditAlbumJaar})
        Me.cmsExternalDataEditAlbumData.Name = "ContextMenuStrip2"
        Me.cmsExternalDataEditAlbumData.Size = New System.Drawing.Size(148, 70)
        '
        'tsmiExternaldataEditAlbumArtiest
        '
        Me.tsmiExternaldataEditAlbumArtiest.Name = "tsmiExternaldataEditAlbumArtiest"
        Me.tsmiExternaldataEditAlbumArtiest.Size = New System.Drawing.Size(147, 22)
        Me.tsmiExternaldataEditAlbumArtiest.Text = "Bewerk artiest"
        '
        'tsmiExternalDataEditAlbumTitel
        '
        Me.tsmiExternalDataEditAlbumTitel.Name = "tsmiExternalDataEditAlbumTitel"
        Me.tsmiExternalDataEditAlbumTitel.Size = New System.Drawing.Size(147, 22)
        Me.tsmiExternalDataEditAlbumTitel.Text = "Bewerk titel"
        '
        'tsmiExternalDataEditAlbumJaar
        '
        Me.tsmiExternalDataEditAlbumJaar.Name = "tsmiExternalDataEditAlbumJaar"
        Me.tsmiExternalDataEditAlbumJaar.Size = New System.Drawing.Size(147, 22)
        Me.tsmiExternalDataEditAlbumJaar.Text = "Bewerk jaar"
        '
        'btnDiscogsGetMoreResults
        '
        Me.btnDiscogsGetMoreResults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDiscogsGetMoreResults.Location = New System.Drawing.Point(440, 155)
        Me.btnDiscogsGetMoreResults.Name = "btnDiscogsGetMoreResults"
        Me.btnDiscogsGetMoreResults.Size = New System.Drawing.Size(121, 23)
        Me.btnDiscogsGetMoreResults.TabIndex = 25
        Me.btnDiscogsGetMoreResults.Text = "Haal meer releases op"
        Me.btnDiscogsGetMoreResults.UseVisualStyleBackColor = True
        '
        'lblDiscogsAantalAlbums
        '
        Me.lblDiscogsAantalAlbums.AutoSize = True
        Me.lblDiscogsAantalAlbums.Location = New System.Drawing.Point(5, 160)
        Me.lblDiscogsAantalAlbums.Name = "lblDiscogsAantalAlbums"
        Me.lblDiscogsAantalAlbums.Size = New System.Drawing.Size(39, 13)
        Me.lblDiscogsAantalAlbums.TabIndex = 26
        Me.lblDiscogsAantalAlbums.Text = "Label7"
        '
        'lstvTracks
        '
        Me.lstvTracks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvTracks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader7, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11})
        Me.lstvTracks.ContextMenuStrip = Me.cmsExternalDataEditTrackData
        Me.lstvTracks.FullRowSelect = True
        Me.lstvTracks.HideSelection = False
        Me.lstvTracks.Location = New System.Drawing.Point(0, 45)
        Me.lstvTracks.Name = "lstvTracks"
        Me.lstvTracks.Size = New System.Drawing.Size(560, 60)
        Me.lstvTracks.TabIndex = 24
        Me.lstvTracks.UseCompatibleStateImageBehavior = False
        Me.lstvTracks.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Disc"
        Me.ColumnHeader8.Width = 38
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Track"
        Me.ColumnHeader7.Width = 44
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Artiest"
        Me.ColumnHeader9.Width = 150
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Titel"
        Me.ColumnHeader10.Width = 150
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Tijd"
        Me.ColumnHeader11.Width = 42
        '
        'cmsExternalDataEditTrackData
        '
        Me.cmsExternalDataEditTrackData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiExternalDataEditTrackDiscOrSide, Me.tsmiExternalDataEditTrackTracknummer, Me.ToolStripSeparator17, Me.tsmiExternalDataEditTrackArtiest, Me.tsmiExternaldataEditTrackTitel, Me.ToolStripSeparator18, Me.tsmiExternalDataEditTrackCombineTracks})
        Me.cmsExternalDataEditTrackData.Name = "ContextMenuStrip1"
        Me.cmsExternalDataEditTrackData.Size = New System.Drawing.Size(188, 126)
        '
        'tsmiExternalDataEditTrackDiscOrSide
        '
        Me.tsmiExternalDataEditTrackDiscOrSide.Name = "tsmiExternalDataEditTrackDiscOrSide"
        Me.tsmiExternalDataEditTrackDiscOrSide.Size = New System.Drawing.Size(187, 22)
        Me.tsmiExternalDataEditTrackDiscOrSide.Text = "Bewerk Disc/Kant"
        '
        'tsmiExternalDataEditTrackTracknummer
        '
        Me.tsmiExternalDataEditTrackTracknummer.Name = "tsmiExternalDataEditTrackTracknummer"
        Me.tsmiExternalDataEditTrackTracknummer.Size = New System.Drawing.Size(187, 22)
        Me.tsmiExternalDataEditTrackTracknummer.Text = "Bewerk tracknummer"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(184, 6)
        '
        'tsmiExternalDataEditTrackArtiest
        '
        Me.tsmiExternalDataEditTrackArtiest.Name = "tsmiExternalDataEditTrackArtiest"
        Me.tsmiExternalDataEditTrackArtiest.Size = New System.Drawing.Size(187, 22)
        Me.tsmiExternalDataEditTrackArtiest.Text = "Bewerk artiest"
        '
        'tsmiExternaldataEditTrackTitel
        '
        Me.tsmiExternaldataEditTrackTitel.Name = "tsmiExternaldataEditTrackTitel"
        Me.tsmiExternaldataEditTrackTitel.Size = New System.Drawing.Size(187, 22)
        Me.tsmiExternaldataEditTrackTitel.Text = "Bewerk titel"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(184, 6)
        '
        'tsmiExternalDataEditTrackCombineTracks
        '
        Me.tsmiExternalDataEditTrackCombineTracks.Name = "tsmiExternalDataEditTrackCombineTracks"
        Me.tsmiExternalDataEditTrackCombineTracks.Size = New System.Drawing.Size(187, 22)
        Me.tsmiExternalDataEditTrackCombineTracks.Text = "Tracks samenvoegen"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblOpticalDrive)
        Me.Panel1.Controls.Add(Me.cbOpticalDrive)
        Me.Panel1.Controls.Add(Me.pnlDiscogsSearchOptions)
        Me.Panel1.Controls.Add(Me.rbGetExternalDataDiscogs)
        Me.Panel1.Controls.Add(Me.btnGetExternalDataExecute)
        Me.Panel1.Controls.Add(Me.rbGetExternalDataBNI)
        Me.Panel1.Controls.Add(Me.rbGetExternalDataFreeDB)
        Me.Panel1.Location = New System.Drawing.Point(8, 40)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(290, 355)
        Me.Panel1.TabIndex = 1
        '
        'lblOpticalDrive
        '
        Me.lblOpticalDrive.AutoSize = True
        Me.lblOpticalDrive.Location = New System.Drawing.Point(168, 267)
        Me.lblOpticalDrive.Name = "lblOpticalDrive"
        Me.lblOpticalDrive.Size = New System.Drawing.Size(35, 13)
        Me.lblOpticalDrive.TabIndex = 44
        Me.lblOpticalDrive.Text = "Drive:"
        '
        'cbOpticalDrive
        '
        Me.cbOpticalDrive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOpticalDrive.FormattingEnabled = True
        Me.cbOpticalDrive.Location = New System.Drawing.Point(207, 263)
        Me.cbOpticalDrive.Name = "cbOpticalDrive"
        Me.cbOpticalDrive.Size = New System.Drawing.Size(72, 21)
        Me.cbOpticalDrive.TabIndex = 43
        '
        'pnlDiscogsSearchOptions
        '
        Me.pnlDiscogsSearchOptions.Controls.Add(Me.Label51)
        Me.pnlDiscogsSearchOptions.Controls.Add(Me.txtDiscogsCatNumber)
        Me.pnlDiscogsSearchOptions.Controls.Add(Me.rbDiscogsZoekCatalogNumber)
        Me.pnlDiscogsSearchOptions.Controls.Add(Me.Label52)
        Me.pnlDiscogsSearchOptions.Controls.Add(Me.txtDiscogsBarcode)
        Me.pnlDiscogsSearchOptions.Controls.Add(Me.rbDiscogsZoekBarcode)
        Me.pnlDiscogsSearchOptions.Controls.Add(Me.Label53)
        Me.pnlDiscogsSearchOptions.Controls.Add(Me.txtDiscogsID)
        Me.pnlDiscogsSearchOptions.Controls.Add(Me.rbDiscogsZoekDiscogsID)
        Me.pnlDiscogsSearchOptions.Controls.Add(Me.Label54)
        Me.pnlDiscogsSearchOptions.Controls.Add(Me.txtDiscogsTitel)
        Me.pnlDiscogsSearchOptions.Controls.Add(Me.Label55)
        Me.pnlDiscogsSearchOptions.Controls.Add(Me.txtDiscogsArtiest)
        Me.pnlDiscogsSearchOptions.Controls.Add(Me.rbDiscogsZoekArtiestEnOfTitel)
        Me.pnlDiscogsSearchOptions.Location = New System.Drawing.Point(15, 31)
        Me.pnlDiscogsSearchOptions.Name = "pnlDiscogsSearchOptions"
        Me.pnlDiscogsSearchOptions.Size = New System.Drawing.Size(266, 226)
        Me.pnlDiscogsSearchOptions.TabIndex = 1
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(30, 198)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(44, 13)
        Me.Label51.TabIndex = 57
        Me.Label51.Text = "Cat. nr.:"
        '
        'txtDiscogsCatNumber
        '
        Me.txtDiscogsCatNumber.Location = New System.Drawing.Point(113, 195)
        Me.txtDiscogsCatNumber.Name = "txtDiscogsCatNumber"
        Me.txtDiscogsCatNumber.Size = New System.Drawing.Size(150, 20)
        Me.txtDiscogsCatNumber.TabIndex = 56
        Me.txtDiscogsCatNumber.TabStop = False
        '
        'rbDiscogsZoekCatalogNumber
        '
        Me.rbDiscogsZoekCatalogNumber.AutoSize = True
        Me.rbDiscogsZoekCatalogNumber.Location = New System.Drawing.Point(13, 171)
        Me.rbDiscogsZoekCatalogNumber.Name = "rbDiscogsZoekCatalogNumber"
        Me.rbDiscogsZoekCatalogNumber.Size = New System.Drawing.Size(169, 17)
        Me.rbDiscogsZoekCatalogNumber.TabIndex = 55
        Me.rbDiscogsZoekCatalogNumber.Text = "Zoek op basis van catalog nr.:"
        Me.rbDiscogsZoekCatalogNumber.UseVisualStyleBackColor = True
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(30, 148)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(50, 13)
        Me.Label52.TabIndex = 54
        Me.Label52.Text = "Barcode:"
        '
        'txtDiscogsBarcode
        '
        Me.txtDiscogsBarcode.Location = New System.Drawing.Point(113, 145)
        Me.txtDiscogsBarcode.Name = "txtDiscogsBarcode"
        Me.txtDiscogsBarcode.Size = New System.Drawing.Size(150, 20)
        Me.txtDiscogsBarcode.TabIndex = 53
        Me.txtDiscogsBarcode.TabStop = False
        '
        'rbDiscogsZoekBarcode
        '
        Me.rbDiscogsZoekBarcode.AutoSize = True
        Me.rbDiscogsZoekBarcode.Location = New System.Drawing.Point(13, 121)
        Me.rbDiscogsZoekBarcode.Name = "rbDiscogsZoekBarcode"
        Me.rbDiscogsZoekBarcode.Size = New System.Drawing.Size(158, 17)
        Me.rbDiscogsZoekBarcode.TabIndex = 52
        Me.rbDiscogsZoekBarcode.Text = "Zoek op basis van barcode:"
        Me.rbDiscogsZoekBarcode.UseVisualStyleBackColor = True
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(30, 98)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(76, 13)
        Me.Label53.TabIndex = 51
        Me.Label53.Text = "Release code:"
        '
        'txtDiscogsID
        '
        Me.txtDiscogsID.Location = New System.Drawing.Point(113, 95)
        Me.txtDiscogsID.Name = "txtDiscogsID"
        Me.txtDiscogsID.Size = New System.Drawing.Size(150, 20)
        Me.txtDiscogsID.TabIndex = 50
        Me.txtDiscogsID.TabStop = False
        '
        'rbDiscogsZoekDiscogsID
        '
        Me.rbDiscogsZoekDiscogsID.AutoSize = True
        Me.rbDiscogsZoekDiscogsID.Location = New System.Drawing.Point(13, 72)
        Me.rbDiscogsZoekDiscogsID.Name = "rbDiscogsZoekDiscogsID"
        Me.rbDiscogsZoekDiscogsID.Size = New System.Drawing.Size(221, 17)
        Me.rbDiscogsZoekDiscogsID.TabIndex = 49
        Me.rbDiscogsZoekDiscogsID.Text = "Zoek op basis van Discogs release code:"
        Me.rbDiscogsZoekDiscogsID.UseVisualStyleBackColor = True
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(30, 51)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(30, 13)
        Me.Label54.TabIndex = 48
        Me.Label54.Text = "Titel:"
        '
        'txtDiscogsTitel
        '
        Me.txtDiscogsTitel.Location = New System.Drawing.Point(74, 48)
        Me.txtDiscogsTitel.Name = "txtDiscogsTitel"
        Me.txtDiscogsTitel.Size = New System.Drawing.Size(189, 20)
        Me.txtDiscogsTitel.TabIndex = 4
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(30, 28)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(39, 13)
        Me.Label55.TabIndex = 45
        Me.Label55.Text = "Artiest:"
        '
        'txtDiscogsArtiest
        '
        Me.txtDiscogsArtiest.Location = New System.Drawing.Point(74, 24)
        Me.txtDiscogsArtiest.Name = "txtDiscogsArtiest"
        Me.txtDiscogsArtiest.Size = New System.Drawing.Size(189, 20)
        Me.txtDiscogsArtiest.TabIndex = 1
        '
        'rbDiscogsZoekArtiestEnOfTitel
        '
        Me.rbDiscogsZoekArtiestEnOfTitel.AutoSize = True
        Me.rbDiscogsZoekArtiestEnOfTitel.Location = New System.Drawing.Point(13, 3)
        Me.rbDiscogsZoekArtiestEnOfTitel.Name = "rbDiscogsZoekArtiestEnOfTitel"
        Me.rbDiscogsZoekArtiestEnOfTitel.Size = New System.Drawing.Size(168, 17)
        Me.rbDiscogsZoekArtiestEnOfTitel.TabIndex = 0
        Me.rbDiscogsZoekArtiestEnOfTitel.TabStop = True
        Me.rbDiscogsZoekArtiestEnOfTitel.Text = "Zoek op basis van artiest/titel:"
        Me.rbDiscogsZoekArtiestEnOfTitel.UseVisualStyleBackColor = True
        '
        'rbGetExternalDataDiscogs
        '
        Me.rbGetExternalDataDiscogs.AutoSize = True
        Me.rbGetExternalDataDiscogs.Location = New System.Drawing.Point(8, 8)
        Me.rbGetExternalDataDiscogs.Name = "rbGetExternalDataDiscogs"
        Me.rbGetExternalDataDiscogs.Size = New System.Drawing.Size(86, 17)
        Me.rbGetExternalDataDiscogs.TabIndex = 0
        Me.rbGetExternalDataDiscogs.TabStop = True
        Me.rbGetExternalDataDiscogs.Text = "Discogs.com"
        Me.rbGetExternalDataDiscogs.UseVisualStyleBackColor = True
        '
        'btnGetExternalDataExecute
        '
        Me.btnGetExternalDataExecute.Location = New System.Drawing.Point(204, 324)
        Me.btnGetExternalDataExecute.Name = "btnGetExternalDataExecute"
        Me.btnGetExternalDataExecute.Size = New System.Drawing.Size(75, 23)
        Me.btnGetExternalDataExecute.TabIndex = 4
        Me.btnGetExternalDataExecute.Text = "Zoek"
        Me.btnGetExternalDataExecute.UseVisualStyleBackColor = True
        '
        'rbGetExternalDataBNI
        '
        Me.rbGetExternalDataBNI.AutoSize = True
        Me.rbGetExternalDataBNI.Location = New System.Drawing.Point(8, 295)
        Me.rbGetExternalDataBNI.Name = "rbGetExternalDataBNI"
        Me.rbGetExternalDataBNI.Size = New System.Drawing.Size(123, 17)
        Me.rbGetExternalDataBNI.TabIndex = 3
        Me.rbGetExternalDataBNI.TabStop = True
        Me.rbGetExternalDataBNI.Text = "Bestandsnaamimport"
        Me.rbGetExternalDataBNI.UseVisualStyleBackColor = True
        '
        'rbGetExternalDataFreeDB
        '
        Me.rbGetExternalDataFreeDB.AutoSize = True
        Me.rbGetExternalDataFreeDB.Location = New System.Drawing.Point(8, 265)
        Me.rbGetExternalDataFreeDB.Name = "rbGetExternalDataFreeDB"
        Me.rbGetExternalDataFreeDB.Size = New System.Drawing.Size(68, 17)
        Me.rbGetExternalDataFreeDB.TabIndex = 2
        Me.rbGetExternalDataFreeDB.TabStop = True
        Me.rbGetExternalDataFreeDB.Text = "CD lezen"
        Me.rbGetExternalDataFreeDB.UseVisualStyleBackColor = True
        '
        'prgbProgress
        '
        Me.prgbProgress.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.prgbProgress.Location = New System.Drawing.Point(545, 560)
        Me.prgbProgress.Name = "prgbProgress"
        Me.prgbProgress.Size = New System.Drawing.Size(170, 23)
        Me.prgbProgress.TabIndex = 29
        '
        'gbAlbumOnlyOrAlbumWithTracks
        '
        Me.gbAlbumOnlyOrAlbumWithTracks.Controls.Add(Me.rbAlbumWithoutTracks)
        Me.gbAlbumOnlyOrAlbumWithTracks.Controls.Add(Me.rbAlbumWithTracks)
        Me.gbAlbumOnlyOrAlbumWithTracks.Controls.Add(Me.Label50)
        Me.gbAlbumOnlyOrAlbumWithTracks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbAlbumOnlyOrAlbumWithTracks.Location = New System.Drawing.Point(468, 332)
        Me.gbAlbumOnlyOrAlbumWithTracks.Name = "gbAlbumOnlyOrAlbumWithTracks"
        Me.gbAlbumOnlyOrAlbumWithTracks.Size = New System.Drawing.Size(540, 115)
        Me.gbAlbumOnlyOrAlbumWithTracks.TabIndex = 25
        Me.gbAlbumOnlyOrAlbumWithTracks.TabStop = False
        Me.gbAlbumOnlyOrAlbumWithTracks.Tag = "Done"
        Me.gbAlbumOnlyOrAlbumWithTracks.Text = "Alleen album of album met tracks"
        '
        'rbAlbumWithoutTracks
        '
        Me.rbAlbumWithoutTracks.AutoSize = True
        Me.rbAlbumWithoutTracks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAlbumWithoutTracks.Location = New System.Drawing.Point(8, 75)
        Me.rbAlbumWithoutTracks.Name = "rbAlbumWithoutTracks"
        Me.rbAlbumWithoutTracks.Size = New System.Drawing.Size(165, 17)
        Me.rbAlbumWithoutTracks.TabIndex = 34
        Me.rbAlbumWithoutTracks.TabStop = True
        Me.rbAlbumWithoutTracks.Text = "Ik voeg alleen een album toe."
        Me.rbAlbumWithoutTracks.UseVisualStyleBackColor = True
        '
        'rbAlbumWithTracks
        '
        Me.rbAlbumWithTracks.AutoSize = True
        Me.rbAlbumWithTracks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAlbumWithTracks.Location = New System.Drawing.Point(8, 55)
        Me.rbAlbumWithTracks.Name = "rbAlbumWithTracks"
        Me.rbAlbumWithTracks.Size = New System.Drawing.Size(186, 17)
        Me.rbAlbumWithTracks.TabIndex = 33
        Me.rbAlbumWithTracks.TabStop = True
        Me.rbAlbumWithTracks.Text = "Ik voeg een album mét tracks toe."
        Me.rbAlbumWithTracks.UseVisualStyleBackColor = True
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(8, 20)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(292, 13)
        Me.Label50.TabIndex = 32
        Me.Label50.Text = "Wil je alleen een album toevoegen of een album mét tracks?"
        '
        'gbSelectExpressMode
        '
        Me.gbSelectExpressMode.Controls.Add(Me.rbAddAllTracksAtOnce)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub

#End Region

End Class
