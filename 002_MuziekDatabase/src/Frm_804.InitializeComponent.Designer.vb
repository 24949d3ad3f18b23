Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_804
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblAlbumFoto As System.Windows.Forms.Label
    Friend WithEvents lblArtiestFoto As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_ARTIEST As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_UITVOERING As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_COMPONIST As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_GENRE As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_JAAR As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_TREFWOORD As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_TAAL As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_COVER As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_FILM_TV_MUSICAL As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_INTRO As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_OUTRO As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_NUMMER1 As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_GEREMASTERD As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_ONGEMASTERD As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_SINGLEVERSIE As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_WAARDERING As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_MUZIEKUITGEVER As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_TRACKCREDITS As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_AUDIOFRAGMENTEN As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_TRACKINFO As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_CHECK1 As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_CHECK2 As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_CHECK3 As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_CHECK4 As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_CHECK5 As System.Windows.Forms.Label
    Friend WithEvents lblModifyMultipleTracks_EIGENSCHIJF As System.Windows.Forms.Label
    Friend WithEvents tpModifyMultipleTracks As System.Windows.Forms.TabPage

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpInstellingen1 = New System.Windows.Forms.TabPage()
        Me.tpGebruikerInstellingen = New System.Windows.Forms.TabPage()
        Me.tpHarddiskAudio = New System.Windows.Forms.TabPage()
        Me.tpLettertype = New System.Windows.Forms.TabPage()
        Me.tpInstellingen2 = New System.Windows.Forms.TabPage()
        Me.tpModifyMultipleTracks = New System.Windows.Forms.TabPage()
        Me.tpgFileNameImport = New System.Windows.Forms.TabPage()
        Me.tpgLayOut = New System.Windows.Forms.TabPage()
        Me.tpgBureaublad = New System.Windows.Forms.TabPage()
        Me.tpgDiscogs = New System.Windows.Forms.TabPage()
        Me.btnOpslaan = New System.Windows.Forms.Button()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        Me.gbOpstarten = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbOpstartScherm = New System.Windows.Forms.ComboBox()
        Me.gbBackUps = New System.Windows.Forms.GroupBox()
        Me.chkBackUpBijAfsluiten = New System.Windows.Forms.CheckBox()
        Me.ChkBackupAutomatischVerwijderen = New System.Windows.Forms.CheckBox()
        Me.cbAantal = New System.Windows.Forms.ComboBox()
        Me.cbTimeSelector = New System.Windows.Forms.ComboBox()
        Me.gbTrackGegevensKopiëren = New System.Windows.Forms.GroupBox()
        Me.ChkTrackGegevensKopieren = New System.Windows.Forms.CheckBox()
        Me.gbNieuweArtiest = New System.Windows.Forms.GroupBox()
        Me.chkJaarAanvullen = New System.Windows.Forms.CheckBox()
        Me.txtJaarAanvullenChar = New System.Windows.Forms.TextBox()
        Me.gbMediumnummer = New System.Windows.Forms.GroupBox()
        Me.rbMediumnummerContinous = New System.Windows.Forms.RadioButton()
        Me.rbMediumnummerStartWith1 = New System.Windows.Forms.RadioButton()
        Me.gbResizeMainAlbumImage = New System.Windows.Forms.GroupBox()
        Me.chkResizeMainAlbumImage = New System.Windows.Forms.CheckBox()
        Me.gbExternalAudioEditor = New System.Windows.Forms.GroupBox()
        Me.txtExternalAudioEditor = New System.Windows.Forms.TextBox()
        Me.btnSelectExternalAudioEditor = New System.Windows.Forms.Button()
        Me.chkConfirmOnClosingApp = New System.Windows.Forms.CheckBox()
        Me.gbFolders = New System.Windows.Forms.GroupBox()
        Me.lblAlbumFoto = New System.Windows.Forms.Label()
        Me.txtAlbumFoto = New System.Windows.Forms.TextBox()
        Me.btnWijzigAlbumHoes = New System.Windows.Forms.Button()
        Me.lblArtiestFoto = New System.Windows.Forms.Label()
        Me.txtArtiestFoto = New System.Windows.Forms.TextBox()
        Me.btnWijzigArtiestFoto = New System.Windows.Forms.Button()
        Me.lblBackups = New System.Windows.Forms.Label()
        Me.txtBackups = New System.Windows.Forms.TextBox()
        Me.btnWijzigBackups = New System.Windows.Forms.Button()
        Me.lblBestandsNaamImport = New System.Windows.Forms.Label()
        Me.txtBestandsNaamImport = New System.Windows.Forms.TextBox()
        Me.btnWijzigBestandsNaamImport = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtAudioFragment = New System.Windows.Forms.TextBox()
        Me.btnWijzigAudioFragmentPad = New System.Windows.Forms.Button()
        Me.lblLabelLogo = New System.Windows.Forms.Label()
        Me.txtLabelLogo = New System.Windows.Forms.TextBox()
        Me.btnWijzigLabelLogo = New System.Windows.Forms.Button()
        Me.gbArtiest = New System.Windows.Forms.GroupBox()
        Me.chkArtiest1 = New System.Windows.Forms.CheckBox()
        Me.LabelArtiest1 = New System.Windows.Forms.Label()
        Me.txtLabelArtiest1 = New System.Windows.Forms.TextBox()
        Me.btnResetArtiest1 = New System.Windows.Forms.Button()
        Me.chkArtiest2 = New System.Windows.Forms.CheckBox()
        Me.LabelArtiest2 = New System.Windows.Forms.Label()
        Me.txtLabelArtiest2 = New System.Windows.Forms.TextBox()
        Me.btnResetArtiest2 = New System.Windows.Forms.Button()
        Me.chkArtiest3 = New System.Windows.Forms.CheckBox()
        Me.LabelArtiest3 = New System.Windows.Forms.Label()
        Me.txtLabelArtiest3 = New System.Windows.Forms.TextBox()
        Me.btnResetArtiest3 = New System.Windows.Forms.Button()
        Me.gbAlbum = New System.Windows.Forms.GroupBox()
        Me.chkAlbum1 = New System.Windows.Forms.CheckBox()
        Me.labelAlbum1 = New System.Windows.Forms.Label()
        Me.txtLabelAlbum1 = New System.Windows.Forms.TextBox()
        Me.btnResetAlbum1 = New System.Windows.Forms.Button()
        Me.chkAlbum2 = New System.Windows.Forms.CheckBox()
        Me.labelAlbum2 = New System.Windows.Forms.Label()
        Me.txtLabelAlbum2 = New System.Windows.Forms.TextBox()
        Me.btnResetAlbum2 = New System.Windows.Forms.Button()
        Me.chkAlbum3 = New System.Windows.Forms.CheckBox()
        Me.labelAlbum3 = New System.Windows.Forms.Label()
        Me.txtLabelAlbum3 = New System.Windows.Forms.TextBox()
        Me.btnResetAlbum3 = New System.Windows.Forms.Button()
        Me.gbTrack = New System.Windows.Forms.GroupBox()
        Me.chkTrack1 = New System.Windows.Forms.CheckBox()
        Me.labelTrack1 = New System.Windows.Forms.Label()
        Me.txtLabelTrack1 = New System.Windows.Forms.TextBox()
        Me.btnResetTrack1 = New System.Windows.Forms.Button()
        Me.chkTrack2 = New System.Windows.Forms.CheckBox()
        Me.labelTrack2 = New System.Windows.Forms.Label()
        Me.txtLabelTrack2 = New System.Windows.Forms.TextBox()
        Me.btnResetTrack2 = New System.Windows.Forms.Button()
        Me.chkTrack3 = New System.Windows.Forms.CheckBox()
        Me.labelTrack3 = New System.Windows.Forms.Label()
        Me.txtLabelTrack3 = New System.Windows.Forms.TextBox()
        Me.btnResetTrack3 = New System.Windows.Forms.Button()
        Me.chkTrack4 = New System.Windows.Forms.CheckBox()
        Me.labelTrack4 = New System.Windows.Forms.Label()
        Me.txtLabelTrack4 = New System.Windows.Forms.TextBox()
        Me.btnResetTrack4 = New System.Windows.Forms.Button()
        Me.chkTrack5 = New System.Windows.Forms.CheckBox()
        Me.labelTrack5 = New System.Windows.Forms.Label()
        Me.txtLabelTrack5 = New System.Windows.Forms.TextBox()
        Me.btnResetTrack5 = New System.Windows.Forms.Button()
        Me.gbEigenSchijf = New System.Windows.Forms.GroupBox()
        Me.chkEigenSchijf = New System.Windows.Forms.CheckBox()
        Me.labelEigenSchijf = New System.Windows.Forms.Label()
        Me.txtLabelEigenSchijf = New System.Windows.Forms.TextBox()
        Me.gbBronMappen = New System.Windows.Forms.GroupBox()
        Me.lstvBronMappen = New System.Windows.Forms.ListView()
        Me.btnToevoegenBronMap = New System.Windows.Forms.Button()
        Me.btnVerwijderenBronMap = New System.Windows.Forms.Button()
        Me.btnVervangen = New System.Windows.Forms.Button()
        Me.btnPrioOmhoog = New System.Windows.Forms.Button()
        Me.btnPrioOmlaag = New System.Windows.Forms.Button()
        Me.gbStandaardGenres = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbStandaardGenreArtiest = New System.Windows.Forms.ComboBox()
        Me.chkUseGenreTagForArtist = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbStandaardGenreTrack = New System.Windows.Forms.ComboBox()
        Me.chkUseGenreTagForTrack = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtScheidingsTekenReeks = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cbFonts = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cbFontSize = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cbFontColor = New System.Windows.Forms.ComboBox()
        Me.gbWizardToevoegen = New System.Windows.Forms.GroupBox()
        Me.chkWizardAddCopyKwaliteit = New System.Windows.Forms.CheckBox()
        Me.chkWizardAddCopyGenre = New System.Windows.Forms.CheckBox()
        Me.chkWizardAddCopyTaal = New System.Windows.Forms.CheckBox()
        Me.chkWizardAddCopyJaar = New System.Windows.Forms.CheckBox()
        Me.chkWizardAddCopyGeremasterd = New System.Windows.Forms.CheckBox()
        Me.chkWizardAddCopyOngemasterd = New System.Windows.Forms.CheckBox()
        Me.chkWizardAddCopyUitvoering = New System.Windows.Forms.CheckBox()
        Me.gbZoeken = New System.Windows.Forms.GroupBox()
        Me.chkAutoSizeColumns = New System.Windows.Forms.CheckBox()
        Me.chkClusterIdentitalTracks = New System.Windows.Forms.CheckBox()
        Me.chkClusterIdentitalTracksExpanded = New System.Windows.Forms.CheckBox()
        Me.gbSearchMethod = New System.Windows.Forms.GroupBox()
        Me.rbSearchMethodDefault = New System.Windows.Forms.RadioButton()
        Me.rbSearchMethodGoogleLike = New System.Windows.Forms.RadioButton()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblModifyMultipleTracks_ARTIEST = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_ARTIEST = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_TITEL = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_TITEL = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_UITVOERING = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_UITVOERING = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_COMPONIST = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_COMPONIST = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_GENRE = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_GENRE = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_JAAR = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_JAAR = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_TREFWOORD = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_TREFWOORD = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_TAAL = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_TAAL = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_COVER = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_COVER = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_FILM_TV_MUSICAL = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_FILM_TV_MUSICAL = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_INTRO = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_INTRO = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_OUTRO = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_OUTRO = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_NUMMER1 = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_NUMMER1 = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_GEREMASTERD = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_GEREMASTERD = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_ONGEMASTERD = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_ONGEMASTERD = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_SINGLEVERSIE = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_SINGLEVERSIE = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_WAARDERING = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_WAARDERING = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_MUZIEKUITGEVER = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_MUZIEKUITGEVER = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_TRACKCREDITS = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_TRACKCREDITS = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_AUDIOFRAGMENTEN = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_AUDIOFRAGMENTEN = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_TRACKINFO = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_TRACKINFO = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_CHECK1 = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_CHECK1 = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_CHECK2 = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_CHECK2 = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_CHECK3 = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_CHECK3 = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_CHECK4 = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_CHECK4 = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_CHECK5 = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_CHECK5 = New System.Windows.Forms.ComboBox()
        Me.lblModifyMultipleTracks_EIGENSCHIJF = New System.Windows.Forms.Label()
        Me.cbModifyMultipleTracks_EIGENSCHIJF = New System.Windows.Forms.ComboBox()
        Me.gbTestSeperator = New System.Windows.Forms.GroupBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtSectionSeparator = New System.Windows.Forms.TextBox()
        Me.gbSpecialSections = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.dgvSpecialSections = New System.Windows.Forms.DataGridView()
        Me.gbOffset = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtOffsetBegin = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtOffsetEinde = New System.Windows.Forms.TextBox()
        Me.gbVolgorde = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.rbVolgorde1 = New System.Windows.Forms.RadioButton()
        Me.rbVolgorde2 = New System.Windows.Forms.RadioButton()
        Me.gbLocation = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtDefaultFolder = New System.Windows.Forms.TextBox()
        Me.btnFolder = New System.Windows.Forms.Button()
        Me.gbTrackNotation = New System.Windows.Forms.GroupBox()
        Me.lblTrackNotation = New System.Windows.Forms.Label()
        Me.cbTrackNotation = New System.Windows.Forms.ComboBox()
        Me.chkConcatArtistTitleVersionTrack = New System.Windows.Forms.CheckBox()
        Me.chkConcatArtistTitleVersionAlbum = New System.Windows.Forms.CheckBox()
        Me.chkStartDeskopOnStart = New System.Windows.Forms.CheckBox()
        Me.chkEnableBirthday = New System.Windows.Forms.CheckBox()
        Me.chkEnableDeceased = New System.Windows.Forms.CheckBox()
        Me.chkEnableQuickSearch = New System.Windows.Forms.CheckBox()
        Me.chkEnableArtistGallery = New System.Windows.Forms.CheckBox()
        Me.chkEnableAlbumGallery = New System.Windows.Forms.CheckBox()
        Me.gbArtistGalleryPictureSize = New System.Windows.Forms.GroupBox()
        Me.rbArtistGalleryPictureSizeSmall = New System.Windows.Forms.RadioButton()
        Me.rbArtistGalleryPictureSizeMedium = New System.Windows.Forms.RadioButton()
        Me.rbArtistGalleryPictureSizeLarge = New System.Windows.Forms.RadioButton()
        Me.gbAlbumGalleryPictureSize = New System.Windows.Forms.GroupBox()
        Me.rbAlbumGalleryPictureSizeSmall = New System.Windows.Forms.RadioButton()
        Me.rbAlbumGalleryPictureSizeMedium = New System.Windows.Forms.RadioButton()
        Me.rbAlbumGalleryPictureSizeLarge = New System.Windows.Forms.RadioButton()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cbRefreshIntervalGallery = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbBirthdayNotation = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbDeceasedNotation = New System.Windows.Forms.ComboBox()
        Me.pnlDiscogsRequest = New System.Windows.Forms.Panel()
        Me.lblDiscogs1 = New System.Windows.Forms.Label()
        Me.lblDiscogs2 = New System.Windows.Forms.Label()
        Me.btnDiscogsGetCode = New System.Windows.Forms.Button()
        Me.lblInfoCopyURLToClipboard = New System.Windows.Forms.Label()
        Me.btnCopyURLToClipboard = New System.Windows.Forms.Button()
        Me.lblDiscogs3 = New System.Windows.Forms.Label()
        Me.lblDiscogs4 = New System.Windows.Forms.Label()
        Me.txtDiscogsCode = New System.Windows.Forms.TextBox()
        Me.btnDiscogsCheckCode = New System.Windows.Forms.Button()
        Me.lblDiscogs5 = New System.Windows.Forms.Label()
        Me.pnlDiscogsIdentity = New System.Windows.Forms.Panel()
        Me.lblDiscogs6 = New System.Windows.Forms.Label()
        Me.lblDiscogsIdentity = New System.Windows.Forms.Label()
        Me.btnDiscogsCheckAuthorization = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbDiscogsDownloadImages = New System.Windows.Forms.ComboBox()
        Me.clmPrio = New System.Windows.Forms.ColumnHeader()
        Me.clmBronMap = New System.Windows.Forms.ColumnHeader()
        Me.clmStartChar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmEndChar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmDataValue = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDeleteSpecialSection = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpInstellingen1.SuspendLayout()
        Me.tpGebruikerInstellingen.SuspendLayout()
        Me.tpHarddiskAudio.SuspendLayout()
        Me.tpLettertype.SuspendLayout()
        Me.tpInstellingen2.SuspendLayout()
        Me.tpModifyMultipleTracks.SuspendLayout()
        Me.tpgFileNameImport.SuspendLayout()
        Me.tpgLayOut.SuspendLayout()
        Me.tpgBureaublad.SuspendLayout()
        Me.tpgDiscogs.SuspendLayout()
        Me.gbOpstarten.SuspendLayout()
        Me.gbBackUps.SuspendLayout()
        Me.gbTrackGegevensKopiëren.SuspendLayout()
        Me.gbNieuweArtiest.SuspendLayout()
        Me.gbMediumnummer.SuspendLayout()
        Me.gbResizeMainAlbumImage.SuspendLayout()
        Me.gbExternalAudioEditor.SuspendLayout()
        Me.gbFolders.SuspendLayout()
        Me.gbArtiest.SuspendLayout()
        Me.gbAlbum.SuspendLayout()
        Me.gbTrack.SuspendLayout()
        Me.gbEigenSchijf.SuspendLayout()
        Me.gbBronMappen.SuspendLayout()
        Me.gbStandaardGenres.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbWizardToevoegen.SuspendLayout()
        Me.gbZoeken.SuspendLayout()
        Me.gbSearchMethod.SuspendLayout()
        Me.gbTestSeperator.SuspendLayout()
        Me.gbSpecialSections.SuspendLayout()
        Me.gbOffset.SuspendLayout()
        Me.gbVolgorde.SuspendLayout()
        Me.gbLocation.SuspendLayout()
        Me.gbTrackNotation.SuspendLayout()
        Me.gbArtistGalleryPictureSize.SuspendLayout()
        Me.gbAlbumGalleryPictureSize.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlDiscogsRequest.SuspendLayout()
        Me.pnlDiscogsIdentity.SuspendLayout()
        CType(Me.dgvSpecialSections, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpInstellingen1)
        Me.TabControl1.Controls.Add(Me.tpGebruikerInstellingen)
        Me.TabControl1.Controls.Add(Me.tpHarddiskAudio)
        Me.TabControl1.Controls.Add(Me.tpLettertype)
        Me.TabControl1.Controls.Add(Me.tpInstellingen2)
        Me.TabControl1.Controls.Add(Me.tpModifyMultipleTracks)
        Me.TabControl1.Controls.Add(Me.tpgFileNameImport)
        Me.TabControl1.Controls.Add(Me.tpgLayOut)
        Me.TabControl1.Controls.Add(Me.tpgBureaublad)
        Me.TabControl1.Controls.Add(Me.tpgDiscogs)
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Multiline = True
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(784, 526)
        Me.TabControl1.TabIndex = 0
        '
        'tpInstellingen1
        '
        Me.tpInstellingen1.Controls.Add(Me.gbOpstarten)
        Me.tpInstellingen1.Controls.Add(Me.gbBackUps)
        Me.tpInstellingen1.Controls.Add(Me.gbTrackGegevensKopiëren)
        Me.tpInstellingen1.Controls.Add(Me.gbNieuweArtiest)
        Me.tpInstellingen1.Controls.Add(Me.gbMediumnummer)
        Me.tpInstellingen1.Controls.Add(Me.gbResizeMainAlbumImage)
        Me.tpInstellingen1.Controls.Add(Me.gbExternalAudioEditor)
        Me.tpInstellingen1.Controls.Add(Me.chkConfirmOnClosingApp)
        Me.tpInstellingen1.Controls.Add(Me.gbFolders)
        Me.tpInstellingen1.Location = New System.Drawing.Point(4, 40)
        Me.tpInstellingen1.Name = "tpInstellingen1"
        Me.tpInstellingen1.Padding = New System.Windows.Forms.Padding(3)
        Me.tpInstellingen1.Size = New System.Drawing.Size(776, 482)
        Me.tpInstellingen1.TabIndex = 0
        Me.tpInstellingen1.Text = "Algemeen"
        Me.tpInstellingen1.UseVisualStyleBackColor = True
        '
        'tpGebruikerInstellingen
        '
        Me.tpGebruikerInstellingen.Controls.Add(Me.gbArtiest)
        Me.tpGebruikerInstellingen.Controls.Add(Me.gbAlbum)
        Me.tpGebruikerInstellingen.Controls.Add(Me.gbTrack)
        Me.tpGebruikerInstellingen.Controls.Add(Me.gbEigenSchijf)
        Me.tpGebruikerInstellingen.Location = New System.Drawing.Point(4, 40)
        Me.tpGebruikerInstellingen.Name = "tpGebruikerInstellingen"
        Me.tpGebruikerInstellingen.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGebruikerInstellingen.Size = New System.Drawing.Size(776, 482)
        Me.tpGebruikerInstellingen.TabIndex = 1
        Me.tpGebruikerInstellingen.Text = "Gebruikersvelden"
        Me.tpGebruikerInstellingen.UseVisualStyleBackColor = True
        '
        'tpHarddiskAudio
        '
        Me.tpHarddiskAudio.Controls.Add(Me.gbBronMappen)
        Me.tpHarddiskAudio.Controls.Add(Me.gbStandaardGenres)
        Me.tpHarddiskAudio.Controls.Add(Me.GroupBox1)
        Me.tpHarddiskAudio.Location = New System.Drawing.Point(4, 40)
        Me.tpHarddiskAudio.Name = "tpHarddiskAudio"
        Me.tpHarddiskAudio.Padding = New System.Windows.Forms.Padding(3)
        Me.tpHarddiskAudio.Size = New System.Drawing.Size(776, 482)
        Me.tpHarddiskAudio.TabIndex = 2
        Me.tpHarddiskAudio.Text = "Harddiskaudio"
        Me.tpHarddiskAudio.UseVisualStyleBackColor = True
        '
        'tpLettertype
        '
        Me.tpLettertype.Controls.Add(Me.Label16)
        Me.tpLettertype.Controls.Add(Me.cbFonts)
        Me.tpLettertype.Controls.Add(Me.Label17)
        Me.tpLettertype.Controls.Add(Me.cbFontSize)
        Me.tpLettertype.Controls.Add(Me.Label18)
        Me.tpLettertype.Controls.Add(Me.cbFontColor)
        Me.tpLettertype.Location = New System.Drawing.Point(4, 40)
        Me.tpLettertype.Name = "tpLettertype"
        Me.tpLettertype.Padding = New System.Windows.Forms.Padding(3)
        Me.tpLettertype.Size = New System.Drawing.Size(776, 482)
        Me.tpLettertype.TabIndex = 3
        Me.tpLettertype.Text = "Teksteditor"
        Me.tpLettertype.UseVisualStyleBackColor = True
        '
        'tpInstellingen2
        '
        Me.tpInstellingen2.Controls.Add(Me.gbWizardToevoegen)
        Me.tpInstellingen2.Controls.Add(Me.gbZoeken)
        Me.tpInstellingen2.Controls.Add(Me.gbSearchMethod)
        Me.tpInstellingen2.Location = New System.Drawing.Point(4, 40)
        Me.tpInstellingen2.Name = "tpInstellingen2"
        Me.tpInstellingen2.Padding = New System.Windows.Forms.Padding(3)
        Me.tpInstellingen2.Size = New System.Drawing.Size(776, 482)
        Me.tpInstellingen2.TabIndex = 4
        Me.tpInstellingen2.Text = "Wizard, zoeken"
        Me.tpInstellingen2.UseVisualStyleBackColor = True
        '
        'tpModifyMultipleTracks
        '
        Me.tpModifyMultipleTracks.Controls.Add(Me.Label24)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_ARTIEST)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_ARTIEST)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_TITEL)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_TITEL)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_UITVOERING)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_UITVOERING)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_COMPONIST)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_COMPONIST)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_GENRE)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_GENRE)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_JAAR)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_JAAR)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_TREFWOORD)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_TREFWOORD)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_TAAL)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_TAAL)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_COVER)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_COVER)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_FILM_TV_MUSICAL)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_FILM_TV_MUSICAL)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_INTRO)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_INTRO)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_OUTRO)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_OUTRO)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_NUMMER1)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_NUMMER1)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_GEREMASTERD)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_GEREMASTERD)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_ONGEMASTERD)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_ONGEMASTERD)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_SINGLEVERSIE)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_SINGLEVERSIE)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_WAARDERING)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_WAARDERING)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_MUZIEKUITGEVER)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_MUZIEKUITGEVER)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_TRACKCREDITS)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_TRACKCREDITS)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_AUDIOFRAGMENTEN)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_AUDIOFRAGMENTEN)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_TRACKINFO)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_TRACKINFO)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_CHECK1)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_CHECK1)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_CHECK2)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_CHECK2)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_CHECK3)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_CHECK3)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_CHECK4)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_CHECK4)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_CHECK5)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_CHECK5)
        Me.tpModifyMultipleTracks.Controls.Add(Me.lblModifyMultipleTracks_EIGENSCHIJF)
        Me.tpModifyMultipleTracks.Controls.Add(Me.cbModifyMultipleTracks_EIGENSCHIJF)
        Me.tpModifyMultipleTracks.Location = New System.Drawing.Point(4, 40)
        Me.tpModifyMultipleTracks.Name = "tpModifyMultipleTracks"
        Me.tpModifyMultipleTracks.Padding = New System.Windows.Forms.Padding(3)
        Me.tpModifyMultipleTracks.Size = New System.Drawing.Size(776, 482)
        Me.tpModifyMultipleTracks.TabIndex = 5
        Me.tpModifyMultipleTracks.Text = "Meerdere tracks"
        Me.tpModifyMultipleTracks.UseVisualStyleBackColor = True
        '
        'tpgFileNameImport
        '
        Me.tpgFileNameImport.Controls.Add(Me.gbTestSeperator)
        Me.tpgFileNameImport.Controls.Add(Me.gbSpecialSections)
        Me.tpgFileNameImport.Controls.Add(Me.gbOffset)
        Me.tpgFileNameImport.Controls.Add(Me.gbVolgorde)
        Me.tpgFileNameImport.Controls.Add(Me.gbLocation)
        Me.tpgFileNameImport.Location = New System.Drawing.Point(4, 40)
        Me.tpgFileNameImport.Name = "tpgFileNameImport"
        Me.tpgFileNameImport.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgFileNameImport.Size = New System.Drawing.Size(776, 482)
        Me.tpgFileNameImport.TabIndex = 6
        Me.tpgFileNameImport.Text = "Bestandsnamen"
        Me.tpgFileNameImport.UseVisualStyleBackColor = True
        '
        'tpgLayOut
        '
        Me.tpgLayOut.Controls.Add(Me.gbTrackNotation)
        Me.tpgLayOut.Controls.Add(Me.chkConcatArtistTitleVersionTrack)
        Me.tpgLayOut.Controls.Add(Me.chkConcatArtistTitleVersionAlbum)
        Me.tpgLayOut.Location = New System.Drawing.Point(4, 40)
        Me.tpgLayOut.Name = "tpgLayOut"
        Me.tpgLayOut.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgLayOut.Size = New System.Drawing.Size(776, 482)
        Me.tpgLayOut.TabIndex = 7
        Me.tpgLayOut.Text = "Weergave"
        Me.tpgLayOut.UseVisualStyleBackColor = True
        '
        'tpgBureaublad
        '
        Me.tpgBureaublad.Controls.Add(Me.chkStartDeskopOnStart)
        Me.tpgBureaublad.Controls.Add(Me.chkEnableBirthday)
        Me.tpgBureaublad.Controls.Add(Me.chkEnableDeceased)
        Me.tpgBureaublad.Controls.Add(Me.chkEnableQuickSearch)
        Me.tpgBureaublad.Controls.Add(Me.chkEnableArtistGallery)
        Me.tpgBureaublad.Controls.Add(Me.chkEnableAlbumGallery)
        Me.tpgBureaublad.Controls.Add(Me.gbArtistGalleryPictureSize)
        Me.tpgBureaublad.Controls.Add(Me.gbAlbumGalleryPictureSize)
        Me.tpgBureaublad.Controls.Add(Me.Label33)
        Me.tpgBureaublad.Controls.Add(Me.cbRefreshIntervalGallery)
        Me.tpgBureaublad.Controls.Add(Me.GroupBox2)
        Me.tpgBureaublad.Location = New System.Drawing.Point(4, 40)
        Me.tpgBureaublad.Name = "tpgBureaublad"
        Me.tpgBureaublad.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgBureaublad.Size = New System.Drawing.Size(776, 482)
        Me.tpgBureaublad.TabIndex = 8
        Me.tpgBureaublad.Text = "Bureaublad"
        Me.tpgBureaublad.UseVisualStyleBackColor = True
        '
        'tpgDiscogs
        '
        Me.tpgDiscogs.Controls.Add(Me.pnlDiscogsRequest)
        Me.tpgDiscogs.Controls.Add(Me.pnlDiscogsIdentity)
        Me.tpgDiscogs.Controls.Add(Me.Label9)
        Me.tpgDiscogs.Controls.Add(Me.cbDiscogsDownloadImages)
        Me.tpgDiscogs.Location = New System.Drawing.Point(4, 40)
        Me.tpgDiscogs.Name = "tpgDiscogs"
        Me.tpgDiscogs.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDiscogs.Size = New System.Drawing.Size(776, 482)
        Me.tpgDiscogs.TabIndex = 9
        Me.tpgDiscogs.Text = "Discogs"
        Me.tpgDiscogs.UseVisualStyleBackColor = True
        '
        'btnOpslaan
        '
        Me.btnOpslaan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpslaan.Location = New System.Drawing.Point(608, 542)
        Me.btnOpslaan.Name = "btnOpslaan"
        Me.btnOpslaan.Size = New System.Drawing.Size(88, 28)
        Me.btnOpslaan.TabIndex = 1
        Me.btnOpslaan.Text = "Opslaan"
        Me.btnOpslaan.UseVisualStyleBackColor = True
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnuleren.CausesValidation = False
        Me.btnAnnuleren.Location = New System.Drawing.Point(704, 542)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(88, 28)
        Me.btnAnnuleren.TabIndex = 2
        Me.btnAnnuleren.Text = "Annuleren"
        Me.btnAnnuleren.UseVisualStyleBackColor = True
        '
        'gbOpstarten
        '
        Me.gbOpstarten.Controls.Add(Me.Label1)
        Me.gbOpstarten.Controls.Add(Me.cbOpstartScherm)
        Me.gbOpstarten.Location = New System.Drawing.Point(8, 6)
        Me.gbOpstarten.Name = "gbOpstarten"
        Me.gbOpstarten.Size = New System.Drawing.Size(370, 52)
        Me.gbOpstarten.TabIndex = 0
        Me.gbOpstarten.Text = "Opstarten"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Startscherm:"
        '
        'cbOpstartScherm
        '
        Me.cbOpstartScherm.FormattingEnabled = True
        Me.cbOpstartScherm.Items.AddRange(New Object() {"Collectieverkenner", "Verlanglijst", "Zoeken: albums", "Zoeken: albums (uitgebreid)", "Zoeken: tracks", "Zoeken: tracks (uitgebreid)", "Zoeken: artiest", "Zoeken: artiest (uitgebreid)", "Geavanceerd zoeken"})
        Me.cbOpstartScherm.Location = New System.Drawing.Point(110, 19)
        Me.cbOpstartScherm.Name = "cbOpstartScherm"
        Me.cbOpstartScherm.Size = New System.Drawing.Size(250, 21)
        Me.cbOpstartScherm.TabIndex = 1
        '
        'gbBackUps
        '
        Me.gbBackUps.Controls.Add(Me.chkBackUpBijAfsluiten)
        Me.gbBackUps.Controls.Add(Me.ChkBackupAutomatischVerwijderen)
        Me.gbBackUps.Controls.Add(Me.cbAantal)
        Me.gbBackUps.Controls.Add(Me.cbTimeSelector)
        Me.gbBackUps.Location = New System.Drawing.Point(8, 62)
        Me.gbBackUps.Name = "gbBackUps"
        Me.gbBackUps.Size = New System.Drawing.Size(370, 100)
        Me.gbBackUps.TabIndex = 1
        Me.gbBackUps.Text = "Back-ups"
        '
        'chkBackUpBijAfsluiten
        '
        Me.chkBackUpBijAfsluiten.AutoSize = True
        Me.chkBackUpBijAfsluiten.Location = New System.Drawing.Point(10, 20)
        Me.chkBackUpBijAfsluiten.Name = "chkBackUpBijAfsluiten"
        Me.chkBackUpBijAfsluiten.TabIndex = 0
        Me.chkBackUpBijAfsluiten.Text = "Back-up maken bij afsluiten"
        Me.chkBackUpBijAfsluiten.UseVisualStyleBackColor = True
        '
        'ChkBackupAutomatischVerwijderen
        '
        Me.ChkBackupAutomatischVerwijderen.AutoSize = True
        Me.ChkBackupAutomatischVerwijderen.Location = New System.Drawing.Point(10, 44)
        Me.ChkBackupAutomatischVerwijderen.Name = "ChkBackupAutomatischVerwijderen"
        Me.ChkBackupAutomatischVerwijderen.TabIndex = 1
        Me.ChkBackupAutomatischVerwijderen.Text = "Back-ups automatisch verwijderen, ouder dan:"
        Me.ChkBackupAutomatischVerwijderen.UseVisualStyleBackColor = True
        '
        'cbAantal
        '
        Me.cbAantal.FormattingEnabled = True
        Me.cbAantal.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cbAantal.Location = New System.Drawing.Point(28, 68)
        Me.cbAantal.Name = "cbAantal"
        Me.cbAantal.Size = New System.Drawing.Size(60, 21)
        Me.cbAantal.TabIndex = 2
        '
        'cbTimeSelector
        '
        Me.cbTimeSelector.FormattingEnabled = True
        Me.cbTimeSelector.Items.AddRange(New Object() {"Dagen", "Maanden"})
        Me.cbTimeSelector.Location = New System.Drawing.Point(96, 68)
        Me.cbTimeSelector.Name = "cbTimeSelector"
        Me.cbTimeSelector.Size = New System.Drawing.Size(110, 21)
        Me.cbTimeSelector.TabIndex = 3
        '
        'gbTrackGegevensKopiëren
        '
        Me.gbTrackGegevensKopiëren.Controls.Add(Me.ChkTrackGegevensKopieren)
        Me.gbTrackGegevensKopiëren.Location = New System.Drawing.Point(8, 166)
        Me.gbTrackGegevensKopiëren.Name = "gbTrackGegevensKopiëren"
        Me.gbTrackGegevensKopiëren.Size = New System.Drawing.Size(370, 48)
        Me.gbTrackGegevensKopiëren.TabIndex = 2
        Me.gbTrackGegevensKopiëren.Text = "Trackgegevens"
        '
        'ChkTrackGegevensKopieren
        '
        Me.ChkTrackGegevensKopieren.AutoSize = True
        Me.ChkTrackGegevensKopieren.Location = New System.Drawing.Point(10, 20)
        Me.ChkTrackGegevensKopieren.Name = "ChkTrackGegevensKopieren"
        Me.ChkTrackGegevensKopieren.TabIndex = 0
        Me.ChkTrackGegevensKopieren.Text = "Trackgegevens kopiëren naar de volgende track"
        Me.ChkTrackGegevensKopieren.UseVisualStyleBackColor = True
        '
        'gbNieuweArtiest
        '
        Me.gbNieuweArtiest.Controls.Add(Me.chkJaarAanvullen)
        Me.gbNieuweArtiest.Controls.Add(Me.txtJaarAanvullenChar)
        Me.gbNieuweArtiest.Location = New System.Drawing.Point(8, 218)
        Me.gbNieuweArtiest.Name = "gbNieuweArtiest"
        Me.gbNieuweArtiest.Size = New System.Drawing.Size(370, 48)
        Me.gbNieuweArtiest.TabIndex = 3
        Me.gbNieuweArtiest.Text = "Invoer"
        '
        'chkJaarAanvullen
        '
        Me.chkJaarAanvullen.AutoSize = True
        Me.chkJaarAanvullen.Location = New System.Drawing.Point(10, 20)
        Me.chkJaarAanvullen.Name = "chkJaarAanvullen"
        Me.chkJaarAanvullen.TabIndex = 0
        Me.chkJaarAanvullen.Text = "Jaartal aanvullen met het teken:"
        Me.chkJaarAanvullen.UseVisualStyleBackColor = True
        '
        'txtJaarAanvullenChar
        '
        Me.txtJaarAanvullenChar.Location = New System.Drawing.Point(230, 18)
        Me.txtJaarAanvullenChar.MaxLength = 1
        Me.txtJaarAanvullenChar.Name = "txtJaarAanvullenChar"
        Me.txtJaarAanvullenChar.Size = New System.Drawing.Size(30, 20)
        Me.txtJaarAanvullenChar.TabIndex = 1
        '
        'gbMediumnummer
        '
        Me.gbMediumnummer.Controls.Add(Me.rbMediumnummerContinous)
        Me.gbMediumnummer.Controls.Add(Me.rbMediumnummerStartWith1)
        Me.gbMediumnummer.Location = New System.Drawing.Point(390, 6)
        Me.gbMediumnummer.Name = "gbMediumnummer"
        Me.gbMediumnummer.Size = New System.Drawing.Size(378, 72)
        Me.gbMediumnummer.TabIndex = 4
        Me.gbMediumnummer.Text = "Mediumnummer"
        '
        'rbMediumnummerContinous
        '
        Me.rbMediumnummerContinous.AutoSize = True
        Me.rbMediumnummerContinous.Location = New System.Drawing.Point(10, 20)
        Me.rbMediumnummerContinous.Name = "rbMediumnummerContinous"
        Me.rbMediumnummerContinous.TabIndex = 0
        Me.rbMediumnummerContinous.TabStop = True
        Me.rbMediumnummerContinous.Text = "Doorlopend nummeren"
        Me.rbMediumnummerContinous.UseVisualStyleBackColor = True
        '
        'rbMediumnummerStartWith1
        '
        Me.rbMediumnummerStartWith1.AutoSize = True
        Me.rbMediumnummerStartWith1.Location = New System.Drawing.Point(10, 44)
        Me.rbMediumnummerStartWith1.Name = "rbMediumnummerStartWith1"
        Me.rbMediumnummerStartWith1.TabIndex = 1
        Me.rbMediumnummerStartWith1.TabStop = True
        Me.rbMediumnummerStartWith1.Text = "Per mediumtype met 1 beginnen"
        Me.rbMediumnummerStartWith1.UseVisualStyleBackColor = True
        '
        'gbResizeMainAlbumImage
        '
        Me.gbResizeMainAlbumImage.Controls.Add(Me.chkResizeMainAlbumImage)
        Me.gbResizeMainAlbumImage.Location = New System.Drawing.Point(390, 82)
        Me.gbResizeMainAlbumImage.Name = "gbResizeMainAlbumImage"
        Me.gbResizeMainAlbumImage.Size = New System.Drawing.Size(378, 48)
        Me.gbResizeMainAlbumImage.TabIndex = 5
        Me.gbResizeMainAlbumImage.Text = "Albumafbeelding"
        '
        'chkResizeMainAlbumImage
        '
        Me.chkResizeMainAlbumImage.AutoSize = True
        Me.chkResizeMainAlbumImage.Location = New System.Drawing.Point(10, 20)
        Me.chkResizeMainAlbumImage.Name = "chkResizeMainAlbumImage"
        Me.chkResizeMainAlbumImage.TabIndex = 0
        Me.chkResizeMainAlbumImage.Text = "Hoofdafbeelding van het album automatisch verkleinen"
        Me.chkResizeMainAlbumImage.UseVisualStyleBackColor = True
        '
        'gbExternalAudioEditor
        '
        Me.gbExternalAudioEditor.Controls.Add(Me.txtExternalAudioEditor)
        Me.gbExternalAudioEditor.Controls.Add(Me.btnSelectExternalAudioEditor)
        Me.gbExternalAudioEditor.Location = New System.Drawing.Point(390, 134)
        Me.gbExternalAudioEditor.Name = "gbExternalAudioEditor"
        Me.gbExternalAudioEditor.Size = New System.Drawing.Size(378, 52)
        Me.gbExternalAudioEditor.TabIndex = 6
        Me.gbExternalAudioEditor.Text = "Externe audio-editor"
        '
        'txtExternalAudioEditor
        '
        Me.txtExternalAudioEditor.Location = New System.Drawing.Point(10, 20)
        Me.txtExternalAudioEditor.Name = "txtExternalAudioEditor"
        Me.txtExternalAudioEditor.Size = New System.Drawing.Size(310, 20)
        Me.txtExternalAudioEditor.TabIndex = 0
        '
        'btnSelectExternalAudioEditor
        '
        Me.btnSelectExternalAudioEditor.Location = New System.Drawing.Point(326, 18)
        Me.btnSelectExternalAudioEditor.Name = "btnSelectExternalAudioEditor"
        Me.btnSelectExternalAudioEditor.Size = New System.Drawing.Size(42, 23)
        Me.btnSelectExternalAudioEditor.TabIndex = 1
        Me.btnSelectExternalAudioEditor.Text = "..."
        Me.btnSelectExternalAudioEditor.UseVisualStyleBackColor = True
        '
        'chkConfirmOnClosingApp
        '
        Me.chkConfirmOnClosingApp.AutoSize = True
        Me.chkConfirmOnClosingApp.Location = New System.Drawing.Point(398, 196)
        Me.chkConfirmOnClosingApp.Name = "chkConfirmOnClosingApp"
        Me.chkConfirmOnClosingApp.TabIndex = 7
        Me.chkConfirmOnClosingApp.Text = "Bevestiging vragen bij het afsluiten"
        Me.chkConfirmOnClosingApp.UseVisualStyleBackColor = True
        '
        'gbFolders
        '
        Me.gbFolders.Controls.Add(Me.lblAlbumFoto)
        Me.gbFolders.Controls.Add(Me.txtAlbumFoto)
        Me.gbFolders.Controls.Add(Me.btnWijzigAlbumHoes)
        Me.gbFolders.Controls.Add(Me.lblArtiestFoto)
        Me.gbFolders.Controls.Add(Me.txtArtiestFoto)
        Me.gbFolders.Controls.Add(Me.btnWijzigArtiestFoto)
        Me.gbFolders.Controls.Add(Me.lblBackups)
        Me.gbFolders.Controls.Add(Me.txtBackups)
        Me.gbFolders.Controls.Add(Me.btnWijzigBackups)
        Me.gbFolders.Controls.Add(Me.lblBestandsNaamImport)
        Me.gbFolders.Controls.Add(Me.txtBestandsNaamImport)
        Me.gbFolders.Controls.Add(Me.btnWijzigBestandsNaamImport)
        Me.gbFolders.Controls.Add(Me.Label19)
        Me.gbFolders.Controls.Add(Me.txtAudioFragment)
        Me.gbFolders.Controls.Add(Me.btnWijzigAudioFragmentPad)
        Me.gbFolders.Controls.Add(Me.lblLabelLogo)
        Me.gbFolders.Controls.Add(Me.txtLabelLogo)
        Me.gbFolders.Controls.Add(Me.btnWijzigLabelLogo)
        Me.gbFolders.Location = New System.Drawing.Point(8, 272)
        Me.gbFolders.Name = "gbFolders"
        Me.gbFolders.Size = New System.Drawing.Size(760, 190)
        Me.gbFolders.TabIndex = 8
        Me.gbFolders.Text = "Mappen"
        '
        'lblAlbumFoto
        '
        Me.lblAlbumFoto.AutoSize = True
        Me.lblAlbumFoto.Location = New System.Drawing.Point(10, 25)
        Me.lblAlbumFoto.Name = "lblAlbumFoto"
        Me.lblAlbumFoto.TabIndex = 0
        Me.lblAlbumFoto.Text = "Albumhoezen:"
        '
        'txtAlbumFoto
        '
        Me.txtAlbumFoto.Location = New System.Drawing.Point(140, 22)
        Me.txtAlbumFoto.Name = "txtAlbumFoto"
        Me.txtAlbumFoto.ReadOnly = True
        Me.txtAlbumFoto.Size = New System.Drawing.Size(560, 20)
        Me.txtAlbumFoto.TabIndex = 1
        '
        'btnWijzigAlbumHoes
        '
        Me.btnWijzigAlbumHoes.Location = New System.Drawing.Point(706, 20)
        Me.btnWijzigAlbumHoes.Name = "btnWijzigAlbumHoes"
        Me.btnWijzigAlbumHoes.Size = New System.Drawing.Size(44, 23)
        Me.btnWijzigAlbumHoes.TabIndex = 2
        Me.btnWijzigAlbumHoes.Text = "..."
        Me.btnWijzigAlbumHoes.UseVisualStyleBackColor = True
        '
        'lblArtiestFoto
        '
        Me.lblArtiestFoto.AutoSize = True
        Me.lblArtiestFoto.Location = New System.Drawing.Point(10, 52)
        Me.lblArtiestFoto.Name = "lblArtiestFoto"
        Me.lblArtiestFoto.TabIndex = 3
        Me.lblArtiestFoto.Text = "Artiestfoto's:"
        '
        'txtArtiestFoto
        '
        Me.txtArtiestFoto.Location = New System.Drawing.Point(140, 49)
        Me.txtArtiestFoto.Name = "txtArtiestFoto"
        Me.txtArtiestFoto.ReadOnly = True
        Me.txtArtiestFoto.Size = New System.Drawing.Size(560, 20)
        Me.txtArtiestFoto.TabIndex = 4
        '
        'btnWijzigArtiestFoto
        '
        Me.btnWijzigArtiestFoto.Location = New System.Drawing.Point(706, 47)
        Me.btnWijzigArtiestFoto.Name = "btnWijzigArtiestFoto"
        Me.btnWijzigArtiestFoto.Size = New System.Drawing.Size(44, 23)
        Me.btnWijzigArtiestFoto.TabIndex = 5
        Me.btnWijzigArtiestFoto.Text = "..."
        Me.btnWijzigArtiestFoto.UseVisualStyleBackColor = True
        '
        'lblBackups
        '
        Me.lblBackups.AutoSize = True
        Me.lblBackups.Location = New System.Drawing.Point(10, 79)
        Me.lblBackups.Name = "lblBackups"
        Me.lblBackups.TabIndex = 6
        Me.lblBackups.Text = "Back-ups:"
        '
        'txtBackups
        '
        Me.txtBackups.Location = New System.Drawing.Point(140, 76)
        Me.txtBackups.Name = "txtBackups"
        Me.txtBackups.Size = New System.Drawing.Size(560, 20)
        Me.txtBackups.TabIndex = 7
        '
        'btnWijzigBackups
        '
        Me.btnWijzigBackups.Location = New System.Drawing.Point(706, 74)
        Me.btnWijzigBackups.Name = "btnWijzigBackups"
        Me.btnWijzigBackups.Size = New System.Drawing.Size(44, 23)
        Me.btnWijzigBackups.TabIndex = 8
        Me.btnWijzigBackups.Text = "..."
        Me.btnWijzigBackups.UseVisualStyleBackColor = True
        '
        'lblBestandsNaamImport
        '
        Me.lblBestandsNaamImport.AutoSize = True
        Me.lblBestandsNaamImport.Location = New System.Drawing.Point(10, 106)
        Me.lblBestandsNaamImport.Name = "lblBestandsNaamImport"
        Me.lblBestandsNaamImport.TabIndex = 9
        Me.lblBestandsNaamImport.Text = "Bestandsnaamimport:"
        '
        'txtBestandsNaamImport
        '
        Me.txtBestandsNaamImport.Location = New System.Drawing.Point(140, 103)
        Me.txtBestandsNaamImport.Name = "txtBestandsNaamImport"
        Me.txtBestandsNaamImport.Size = New System.Drawing.Size(560, 20)
        Me.txtBestandsNaamImport.TabIndex = 10
        '
        'btnWijzigBestandsNaamImport
        '
        Me.btnWijzigBestandsNaamImport.Location = New System.Drawing.Point(706, 101)
        Me.btnWijzigBestandsNaamImport.Name = "btnWijzigBestandsNaamImport"
        Me.btnWijzigBestandsNaamImport.Size = New System.Drawing.Size(44, 23)
        Me.btnWijzigBestandsNaamImport.TabIndex = 11
        Me.btnWijzigBestandsNaamImport.Text = "..."
        Me.btnWijzigBestandsNaamImport.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 133)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "Audiofragmenten:"
        '
        'txtAudioFragment
        '
        Me.txtAudioFragment.Location = New System.Drawing.Point(140, 130)
        Me.txtAudioFragment.Name = "txtAudioFragment"
        Me.txtAudioFragment.Size = New System.Drawing.Size(560, 20)
        Me.txtAudioFragment.TabIndex = 13
        '
        'btnWijzigAudioFragmentPad
        '
        Me.btnWijzigAudioFragmentPad.Location = New System.Drawing.Point(706, 128)
        Me.btnWijzigAudioFragmentPad.Name = "btnWijzigAudioFragmentPad"
        Me.btnWijzigAudioFragmentPad.Size = New System.Drawing.Size(44, 23)
        Me.btnWijzigAudioFragmentPad.TabIndex = 14
        Me.btnWijzigAudioFragmentPad.Text = "..."
        Me.btnWijzigAudioFragmentPad.UseVisualStyleBackColor = True
        '
        'lblLabelLogo
        '
        Me.lblLabelLogo.AutoSize = True
        Me.lblLabelLogo.Location = New System.Drawing.Point(10, 160)
        Me.lblLabelLogo.Name = "lblLabelLogo"
        Me.lblLabelLogo.TabIndex = 15
        Me.lblLabelLogo.Text = "Labellogo's:"
        '
        'txtLabelLogo
        '
        Me.txtLabelLogo.Location = New System.Drawing.Point(140, 157)
        Me.txtLabelLogo.Name = "txtLabelLogo"
        Me.txtLabelLogo.Size = New System.Drawing.Size(560, 20)
        Me.txtLabelLogo.TabIndex = 16
        '
        'btnWijzigLabelLogo
        '
        Me.btnWijzigLabelLogo.Location = New System.Drawing.Point(706, 155)
        Me.btnWijzigLabelLogo.Name = "btnWijzigLabelLogo"
        Me.btnWijzigLabelLogo.Size = New System.Drawing.Size(44, 23)
        Me.btnWijzigLabelLogo.TabIndex = 17
        Me.btnWijzigLabelLogo.Text = "..."
        Me.btnWijzigLabelLogo.UseVisualStyleBackColor = True
        '
        'gbArtiest
        '
        Me.gbArtiest.Controls.Add(Me.chkArtiest1)
        Me.gbArtiest.Controls.Add(Me.LabelArtiest1)
        Me.gbArtiest.Controls.Add(Me.txtLabelArtiest1)
        Me.gbArtiest.Controls.Add(Me.btnResetArtiest1)
        Me.gbArtiest.Controls.Add(Me.chkArtiest2)
        Me.gbArtiest.Controls.Add(Me.LabelArtiest2)
        Me.gbArtiest.Controls.Add(Me.txtLabelArtiest2)
        Me.gbArtiest.Controls.Add(Me.btnResetArtiest2)
        Me.gbArtiest.Controls.Add(Me.chkArtiest3)
        Me.gbArtiest.Controls.Add(Me.LabelArtiest3)
        Me.gbArtiest.Controls.Add(Me.txtLabelArtiest3)
        Me.gbArtiest.Controls.Add(Me.btnResetArtiest3)
        Me.gbArtiest.Location = New System.Drawing.Point(8, 6)
        Me.gbArtiest.Name = "gbArtiest"
        Me.gbArtiest.Size = New System.Drawing.Size(370, 106)
        Me.gbArtiest.TabIndex = 0
        Me.gbArtiest.Text = "Artiest"
        '
        'chkArtiest1
        '
        Me.chkArtiest1.AutoSize = True
        Me.chkArtiest1.Location = New System.Drawing.Point(10, 24)
        Me.chkArtiest1.Name = "chkArtiest1"
        Me.chkArtiest1.TabIndex = 0
        Me.chkArtiest1.Text = "Veld 1"
        Me.chkArtiest1.UseVisualStyleBackColor = True
        '
        'LabelArtiest1
        '
        Me.LabelArtiest1.AutoSize = True
        Me.LabelArtiest1.Location = New System.Drawing.Point(80, 25)
        Me.LabelArtiest1.Name = "LabelArtiest1"
        Me.LabelArtiest1.TabIndex = 1
        Me.LabelArtiest1.Text = "Label:"
        '
        'txtLabelArtiest1
        '
        Me.txtLabelArtiest1.Location = New System.Drawing.Point(125, 22)
        Me.txtLabelArtiest1.Name = "txtLabelArtiest1"
        Me.txtLabelArtiest1.Size = New System.Drawing.Size(160, 20)
        Me.txtLabelArtiest1.TabIndex = 2
        '
        'btnResetArtiest1
        '
        Me.btnResetArtiest1.Location = New System.Drawing.Point(292, 20)
        Me.btnResetArtiest1.Name = "btnResetArtiest1"
        Me.btnResetArtiest1.Size = New System.Drawing.Size(68, 23)
        Me.btnResetArtiest1.TabIndex = 3
        Me.btnResetArtiest1.Text = "Wissen"
        Me.btnResetArtiest1.UseVisualStyleBackColor = True
        '
        'chkArtiest2
        '
        Me.chkArtiest2.AutoSize = True
        Me.chkArtiest2.Location = New System.Drawing.Point(10, 51)
        Me.chkArtiest2.Name = "chkArtiest2"
        Me.chkArtiest2.TabIndex = 4
        Me.chkArtiest2.Text = "Veld 2"
        Me.chkArtiest2.UseVisualStyleBackColor = True
        '
        'LabelArtiest2
        '
        Me.LabelArtiest2.AutoSize = True
        Me.LabelArtiest2.Location = New System.Drawing.Point(80, 52)
        Me.LabelArtiest2.Name = "LabelArtiest2"
        Me.LabelArtiest2.TabIndex = 5
        Me.LabelArtiest2.Text = "Label:"
        '
        'txtLabelArtiest2
        '
        Me.txtLabelArtiest2.Location = New System.Drawing.Point(125, 49)
        Me.txtLabelArtiest2.Name = "txtLabelArtiest2"
        Me.txtLabelArtiest2.Size = New System.Drawing.Size(160, 20)
        Me.txtLabelArtiest2.TabIndex = 6
        '
        'btnResetArtiest2
        '
        Me.btnResetArtiest2.Location = New System.Drawing.Point(292, 47)
        Me.btnResetArtiest2.Name = "btnResetArtiest2"
        Me.btnResetArtiest2.Size = New System.Drawing.Size(68, 23)
        Me.btnResetArtiest2.TabIndex = 7
        Me.btnResetArtiest2.Text = "Wissen"
        Me.btnResetArtiest2.UseVisualStyleBackColor = True
        '
        'chkArtiest3
        '
        Me.chkArtiest3.AutoSize = True
        Me.chkArtiest3.Location = New System.Drawing.Point(10, 78)
        Me.chkArtiest3.Name = "chkArtiest3"
        Me.chkArtiest3.TabIndex = 8
        Me.chkArtiest3.Text = "Veld 3"
        Me.chkArtiest3.UseVisualStyleBackColor = True
        '
        'LabelArtiest3
        '
        Me.LabelArtiest3.AutoSize = True
        Me.LabelArtiest3.Location = New System.Drawing.Point(80, 79)
        Me.LabelArtiest3.Name = "LabelArtiest3"
        Me.LabelArtiest3.TabIndex = 9
        Me.LabelArtiest3.Text = "Label:"
        '
        'txtLabelArtiest3
        '
        Me.txtLabelArtiest3.Location = New System.Drawing.Point(125, 76)
        Me.txtLabelArtiest3.Name = "txtLabelArtiest3"
        Me.txtLabelArtiest3.Size = New System.Drawing.Size(160, 20)
        Me.txtLabelArtiest3.TabIndex = 10
        '
        'btnResetArtiest3
        '
        Me.btnResetArtiest3.Location = New System.Drawing.Point(292, 74)
        Me.btnResetArtiest3.Name = "btnResetArtiest3"
        Me.btnResetArtiest3.Size = New System.Drawing.Size(68, 23)
        Me.btnResetArtiest3.TabIndex = 11
        Me.btnResetArtiest3.Text = "Wissen"
        Me.btnResetArtiest3.UseVisualStyleBackColor = True
        '
        'gbAlbum
        '
        Me.gbAlbum.Controls.Add(Me.chkAlbum1)
        Me.gbAlbum.Controls.Add(Me.labelAlbum1)
        Me.gbAlbum.Controls.Add(Me.txtLabelAlbum1)
        Me.gbAlbum.Controls.Add(Me.btnResetAlbum1)
        Me.gbAlbum.Controls.Add(Me.chkAlbum2)
        Me.gbAlbum.Controls.Add(Me.labelAlbum2)
        Me.gbAlbum.Controls.Add(Me.txtLabelAlbum2)
        Me.gbAlbum.Controls.Add(Me.btnResetAlbum2)
        Me.gbAlbum.Controls.Add(Me.chkAlbum3)
        Me.gbAlbum.Controls.Add(Me.labelAlbum3)
        Me.gbAlbum.Controls.Add(Me.txtLabelAlbum3)
        Me.gbAlbum.Controls.Add(Me.btnResetAlbum3)
        Me.gbAlbum.Location = New System.Drawing.Point(8, 118)
        Me.gbAlbum.Name = "gbAlbum"
        Me.gbAlbum.Size = New System.Drawing.Size(370, 106)
        Me.gbAlbum.TabIndex = 1
        Me.gbAlbum.Text = "Album"
        '
        'chkAlbum1
        '
        Me.chkAlbum1.AutoSize = True
        Me.chkAlbum1.Location = New System.Drawing.Point(10, 24)
        Me.chkAlbum1.Name = "chkAlbum1"
        Me.chkAlbum1.TabIndex = 0
        Me.chkAlbum1.Text = "Veld 1"
        Me.chkAlbum1.UseVisualStyleBackColor = True
        '
        'labelAlbum1
        '
        Me.labelAlbum1.AutoSize = True
        Me.labelAlbum1.Location = New System.Drawing.Point(80, 25)
        Me.labelAlbum1.Name = "labelAlbum1"
        Me.labelAlbum1.TabIndex = 1
        Me.labelAlbum1.Text = "Label:"
        '
        'txtLabelAlbum1
        '
        Me.txtLabelAlbum1.Location = New System.Drawing.Point(125, 22)
        Me.txtLabelAlbum1.Name = "txtLabelAlbum1"
        Me.txtLabelAlbum1.Size = New System.Drawing.Size(160, 20)
        Me.txtLabelAlbum1.TabIndex = 2
        '
        'btnResetAlbum1
        '
        Me.btnResetAlbum1.Location = New System.Drawing.Point(292, 20)
        Me.btnResetAlbum1.Name = "btnResetAlbum1"
        Me.btnResetAlbum1.Size = New System.Drawing.Size(68, 23)
        Me.btnResetAlbum1.TabIndex = 3
        Me.btnResetAlbum1.Text = "Wissen"
        Me.btnResetAlbum1.UseVisualStyleBackColor = True
        '
        'chkAlbum2
        '
        Me.chkAlbum2.AutoSize = True
        Me.chkAlbum2.Location = New System.Drawing.Point(10, 51)
        Me.chkAlbum2.Name = "chkAlbum2"
        Me.chkAlbum2.TabIndex = 4
        Me.chkAlbum2.Text = "Veld 2"
        Me.chkAlbum2.UseVisualStyleBackColor = True
        '
        'labelAlbum2
        '
        Me.labelAlbum2.AutoSize = True
        Me.labelAlbum2.Location = New System.Drawing.Point(80, 52)
        Me.labelAlbum2.Name = "labelAlbum2"
        Me.labelAlbum2.TabIndex = 5
        Me.labelAlbum2.Text = "Label:"
        '
        'txtLabelAlbum2
        '
        Me.txtLabelAlbum2.Location = New System.Drawing.Point(125, 49)
        Me.txtLabelAlbum2.Name = "txtLabelAlbum2"
        Me.txtLabelAlbum2.Size = New System.Drawing.Size(160, 20)
        Me.txtLabelAlbum2.TabIndex = 6
        '
        'btnResetAlbum2
        '
        Me.btnResetAlbum2.Location = New System.Drawing.Point(292, 47)
        Me.btnResetAlbum2.Name = "btnResetAlbum2"
        Me.btnResetAlbum2.Size = New System.Drawing.Size(68, 23)
        Me.btnResetAlbum2.TabIndex = 7
        Me.btnResetAlbum2.Text = "Wissen"
        Me.btnResetAlbum2.UseVisualStyleBackColor = True
        '
        'chkAlbum3
        '
        Me.chkAlbum3.AutoSize = True
        Me.chkAlbum3.Location = New System.Drawing.Point(10, 78)
        Me.chkAlbum3.Name = "chkAlbum3"
        Me.chkAlbum3.TabIndex = 8
        Me.chkAlbum3.Text = "Veld 3"
        Me.chkAlbum3.UseVisualStyleBackColor = True
        '
        'labelAlbum3
        '
        Me.labelAlbum3.AutoSize = True
        Me.labelAlbum3.Location = New System.Drawing.Point(80, 79)
        Me.labelAlbum3.Name = "labelAlbum3"
        Me.labelAlbum3.TabIndex = 9
        Me.labelAlbum3.Text = "Label:"
        '
        'txtLabelAlbum3
        '
        Me.txtLabelAlbum3.Location = New System.Drawing.Point(125, 76)
        Me.txtLabelAlbum3.Name = "txtLabelAlbum3"
        Me.txtLabelAlbum3.Size = New System.Drawing.Size(160, 20)
        Me.txtLabelAlbum3.TabIndex = 10
        '
        'btnResetAlbum3
        '
        Me.btnResetAlbum3.Location = New System.Drawing.Point(292, 74)
        Me.btnResetAlbum3.Name = "btnResetAlbum3"
        Me.btnResetAlbum3.Size = New System.Drawing.Size(68, 23)
        Me.btnResetAlbum3.TabIndex = 11
        Me.btnResetAlbum3.Text = "Wissen"
        Me.btnResetAlbum3.UseVisualStyleBackColor = True
        '
        'gbTrack
        '
        Me.gbTrack.Controls.Add(Me.chkTrack1)
        Me.gbTrack.Controls.Add(Me.labelTrack1)
        Me.gbTrack.Controls.Add(Me.txtLabelTrack1)
        Me.gbTrack.Controls.Add(Me.btnResetTrack1)
        Me.gbTrack.Controls.Add(Me.chkTrack2)
        Me.gbTrack.Controls.Add(Me.labelTrack2)
        Me.gbTrack.Controls.Add(Me.txtLabelTrack2)
        Me.gbTrack.Controls.Add(Me.btnResetTrack2)
        Me.gbTrack.Controls.Add(Me.chkTrack3)
        Me.gbTrack.Controls.Add(Me.labelTrack3)
        Me.gbTrack.Controls.Add(Me.txtLabelTrack3)
        Me.gbTrack.Controls.Add(Me.btnResetTrack3)
        Me.gbTrack.Controls.Add(Me.chkTrack4)
        Me.gbTrack.Controls.Add(Me.labelTrack4)
        Me.gbTrack.Controls.Add(Me.txtLabelTrack4)
        Me.gbTrack.Controls.Add(Me.btnResetTrack4)
        Me.gbTrack.Controls.Add(Me.chkTrack5)
        Me.gbTrack.Controls.Add(Me.labelTrack5)
        Me.gbTrack.Controls.Add(Me.txtLabelTrack5)
        Me.gbTrack.Controls.Add(Me.btnResetTrack5)
        Me.gbTrack.Location = New System.Drawing.Point(390, 6)
        Me.gbTrack.Name = "gbTrack"
        Me.gbTrack.Size = New System.Drawing.Size(378, 160)
        Me.gbTrack.TabIndex = 2
        Me.gbTrack.Text = "Track"
        '
        'chkTrack1
        '
        Me.chkTrack1.AutoSize = True
        Me.chkTrack1.Location = New System.Drawing.Point(10, 24)
        Me.chkTrack1.Name = "chkTrack1"
        Me.chkTrack1.TabIndex = 0
        Me.chkTrack1.Text = "Veld 1"
        Me.chkTrack1.UseVisualStyleBackColor = True
        '
        'labelTrack1
        '
        Me.labelTrack1.AutoSize = True
        Me.labelTrack1.Location = New System.Drawing.Point(80, 25)
        Me.labelTrack1.Name = "labelTrack1"
        Me.labelTrack1.TabIndex = 1
        Me.labelTrack1.Text = "Label:"
        '
        'txtLabelTrack1
        '
        Me.txtLabelTrack1.Location = New System.Drawing.Point(125, 22)
        Me.txtLabelTrack1.Name = "txtLabelTrack1"
        Me.txtLabelTrack1.Size = New System.Drawing.Size(160, 20)
        Me.txtLabelTrack1.TabIndex = 2
        '
        'btnResetTrack1
        '
        Me.btnResetTrack1.Location = New System.Drawing.Point(292, 20)
        Me.btnResetTrack1.Name = "btnResetTrack1"
        Me.btnResetTrack1.Size = New System.Drawing.Size(68, 23)
        Me.btnResetTrack1.TabIndex = 3
        Me.btnResetTrack1.Text = "Wissen"
        Me.btnResetTrack1.UseVisualStyleBackColor = True
        '
        'chkTrack2
        '
        Me.chkTrack2.AutoSize = True
        Me.chkTrack2.Location = New System.Drawing.Point(10, 51)
        Me.chkTrack2.Name = "chkTrack2"
        Me.chkTrack2.TabIndex = 4
        Me.chkTrack2.Text = "Veld 2"
        Me.chkTrack2.UseVisualStyleBackColor = True
        '
        'labelTrack2
        '
        Me.labelTrack2.AutoSize = True
        Me.labelTrack2.Location = New System.Drawing.Point(80, 52)
        Me.labelTrack2.Name = "labelTrack2"
        Me.labelTrack2.TabIndex = 5
        Me.labelTrack2.Text = "Label:"
        '
        'txtLabelTrack2
        '
        Me.txtLabelTrack2.Location = New System.Drawing.Point(125, 49)
        Me.txtLabelTrack2.Name = "txtLabelTrack2"
        Me.txtLabelTrack2.Size = New System.Drawing.Size(160, 20)
        Me.txtLabelTrack2.TabIndex = 6
        '
        'btnResetTrack2
        '
        Me.btnResetTrack2.Location = New System.Drawing.Point(292, 47)
        Me.btnResetTrack2.Name = "btnResetTrack2"
        Me.btnResetTrack2.Size = New System.Drawing.Size(68, 23)
        Me.btnResetTrack2.TabIndex = 7
        Me.btnResetTrack2.Text = "Wissen"
        Me.btnResetTrack2.UseVisualStyleBackColor = True
        '
        'chkTrack3
        '
        Me.chkTrack3.AutoSize = True
        Me.chkTrack3.Location = New System.Drawing.Point(10, 78)
        Me.chkTrack3.Name = "chkTrack3"
        Me.chkTrack3.TabIndex = 8
        Me.chkTrack3.Text = "Veld 3"
        Me.chkTrack3.UseVisualStyleBackColor = True
        '
        'labelTrack3
        '
        Me.labelTrack3.AutoSize = True
        Me.labelTrack3.Location = New System.Drawing.Point(80, 79)
        Me.labelTrack3.Name = "labelTrack3"
        Me.labelTrack3.TabIndex = 9
        Me.labelTrack3.Text = "Label:"
        '
        'txtLabelTrack3
        '
        Me.txtLabelTrack3.Location = New System.Drawing.Point(125, 76)
        Me.txtLabelTrack3.Name = "txtLabelTrack3"
        Me.txtLabelTrack3.Size = New System.Drawing.Size(160, 20)
        Me.txtLabelTrack3.TabIndex = 10
        '
        'btnResetTrack3
        '
        Me.btnResetTrack3.Location = New System.Drawing.Point(292, 74)
        Me.btnResetTrack3.Name = "btnResetTrack3"
        Me.btnResetTrack3.Size = New System.Drawing.Size(68, 23)
        Me.btnResetTrack3.TabIndex = 11
        Me.btnResetTrack3.Text = "Wissen"
        Me.btnResetTrack3.UseVisualStyleBackColor = True
        '
        'chkTrack4
        '
        Me.chkTrack4.AutoSize = True
        Me.chkTrack4.Location = New System.Drawing.Point(10, 105)
        Me.chkTrack4.Name = "chkTrack4"
        Me.chkTrack4.TabIndex = 12
        Me.chkTrack4.Text = "Veld 4"
        Me.chkTrack4.UseVisualStyleBackColor = True
        '
        'labelTrack4
        '
        Me.labelTrack4.AutoSize = True
        Me.labelTrack4.Location = New System.Drawing.Point(80, 106)
        Me.labelTrack4.Name = "labelTrack4"
        Me.labelTrack4.TabIndex = 13
        Me.labelTrack4.Text = "Label:"
        '
        'txtLabelTrack4
        '
        Me.txtLabelTrack4.Location = New System.Drawing.Point(125, 103)
        Me.txtLabelTrack4.Name = "txtLabelTrack4"
        Me.txtLabelTrack4.Size = New System.Drawing.Size(160, 20)
        Me.txtLabelTrack4.TabIndex = 14
        '
        'btnResetTrack4
        '
        Me.btnResetTrack4.Location = New System.Drawing.Point(292, 101)
        Me.btnResetTrack4.Name = "btnResetTrack4"
        Me.btnResetTrack4.Size = New System.Drawing.Size(68, 23)
        Me.btnResetTrack4.TabIndex = 15
        Me.btnResetTrack4.Text = "Wissen"
        Me.btnResetTrack4.UseVisualStyleBackColor = True
        '
        'chkTrack5
        '
        Me.chkTrack5.AutoSize = True
        Me.chkTrack5.Location = New System.Drawing.Point(10, 132)
        Me.chkTrack5.Name = "chkTrack5"
        Me.chkTrack5.TabIndex = 16
        Me.chkTrack5.Text = "Veld 5"
        Me.chkTrack5.UseVisualStyleBackColor = True
        '
        'labelTrack5
        '
        Me.labelTrack5.AutoSize = True
        Me.labelTrack5.Location = New System.Drawing.Point(80, 133)
        Me.labelTrack5.Name = "labelTrack5"
        Me.labelTrack5.TabIndex = 17
        Me.labelTrack5.Text = "Label:"
        '
        'txtLabelTrack5
        '
        Me.txtLabelTrack5.Location = New System.Drawing.Point(125, 130)
        Me.txtLabelTrack5.Name = "txtLabelTrack5"
        Me.txtLabelTrack5.Size = New System.Drawing.Size(160, 20)
        Me.txtLabelTrack5.TabIndex = 18
        '
        'btnResetTrack5
        '
        Me.btnResetTrack5.Location = New System.Drawing.Point(292, 128)
        Me.btnResetTrack5.Name = "btnResetTrack5"
        Me.btnResetTrack5.Size = New System.Drawing.Size(68, 23)
        Me.btnResetTrack5.TabIndex = 19
        Me.btnResetTrack5.Text = "Wissen"
        Me.btnResetTrack5.UseVisualStyleBackColor = True
        '
        'gbEigenSchijf
        '
        Me.gbEigenSchijf.Controls.Add(Me.chkEigenSchijf)
        Me.gbEigenSchijf.Controls.Add(Me.labelEigenSchijf)
        Me.gbEigenSchijf.Controls.Add(Me.txtLabelEigenSchijf)
        Me.gbEigenSchijf.Location = New System.Drawing.Point(390, 172)
        Me.gbEigenSchijf.Name = "gbEigenSchijf"
        Me.gbEigenSchijf.Size = New System.Drawing.Size(378, 52)
        Me.gbEigenSchijf.TabIndex = 3
        Me.gbEigenSchijf.Text = "Eigen schijf"
        '
        'chkEigenSchijf
        '
        Me.chkEigenSchijf.AutoSize = True
        Me.chkEigenSchijf.Location = New System.Drawing.Point(10, 22)
        Me.chkEigenSchijf.Name = "chkEigenSchijf"
        Me.chkEigenSchijf.TabIndex = 0
        Me.chkEigenSchijf.Text = "Tonen"
        Me.chkEigenSchijf.UseVisualStyleBackColor = True
        '
        'labelEigenSchijf
        '
        Me.labelEigenSchijf.AutoSize = True
        Me.labelEigenSchijf.Location = New System.Drawing.Point(80, 23)
        Me.labelEigenSchijf.Name = "labelEigenSchijf"
        Me.labelEigenSchijf.TabIndex = 1
        Me.labelEigenSchijf.Text = "Label:"
        '
        'txtLabelEigenSchijf
        '
        Me.txtLabelEigenSchijf.Location = New System.Drawing.Point(125, 20)
        Me.txtLabelEigenSchijf.Name = "txtLabelEigenSchijf"
        Me.txtLabelEigenSchijf.Size = New System.Drawing.Size(160, 20)
        Me.txtLabelEigenSchijf.TabIndex = 2
        '
        'gbBronMappen
        '
        Me.gbBronMappen.Controls.Add(Me.lstvBronMappen)
        Me.gbBronMappen.Controls.Add(Me.btnToevoegenBronMap)
        Me.gbBronMappen.Controls.Add(Me.btnVerwijderenBronMap)
        Me.gbBronMappen.Controls.Add(Me.btnVervangen)
        Me.gbBronMappen.Controls.Add(Me.btnPrioOmhoog)
        Me.gbBronMappen.Controls.Add(Me.btnPrioOmlaag)
        Me.gbBronMappen.Location = New System.Drawing.Point(8, 6)
        Me.gbBronMappen.Name = "gbBronMappen"
        Me.gbBronMappen.Size = New System.Drawing.Size(760, 226)
        Me.gbBronMappen.TabIndex = 0
        Me.gbBronMappen.Text = "Bronmappen"
        '
        'lstvBronMappen
        '
        Me.lstvBronMappen.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmPrio, Me.clmBronMap})
        Me.lstvBronMappen.FullRowSelect = True
        Me.lstvBronMappen.HideSelection = False
        Me.lstvBronMappen.MultiSelect = False
        Me.lstvBronMappen.UseCompatibleStateImageBehavior = False
        Me.lstvBronMappen.View = System.Windows.Forms.View.Details
        Me.lstvBronMappen.Location = New System.Drawing.Point(10, 20)
        Me.lstvBronMappen.Name = "lstvBronMappen"
        Me.lstvBronMappen.Size = New System.Drawing.Size(640, 196)
        Me.lstvBronMappen.TabIndex = 0
        '
        'btnToevoegenBronMap
        '
        Me.btnToevoegenBronMap.Location = New System.Drawing.Point(660, 20)
        Me.btnToevoegenBronMap.Name = "btnToevoegenBronMap"
        Me.btnToevoegenBronMap.Size = New System.Drawing.Size(90, 25)
        Me.btnToevoegenBronMap.TabIndex = 1
        Me.btnToevoegenBronMap.Text = "Toevoegen"
        Me.btnToevoegenBronMap.UseVisualStyleBackColor = True
        '
        'btnVerwijderenBronMap
        '
        Me.btnVerwijderenBronMap.Location = New System.Drawing.Point(660, 50)
        Me.btnVerwijderenBronMap.Name = "btnVerwijderenBronMap"
        Me.btnVerwijderenBronMap.Size = New System.Drawing.Size(90, 25)
        Me.btnVerwijderenBronMap.TabIndex = 2
        Me.btnVerwijderenBronMap.Text = "Verwijderen"
        Me.btnVerwijderenBronMap.UseVisualStyleBackColor = True
        '
        'btnVervangen
        '
        Me.btnVervangen.Location = New System.Drawing.Point(660, 80)
        Me.btnVervangen.Name = "btnVervangen"
        Me.btnVervangen.Size = New System.Drawing.Size(90, 25)
        Me.btnVervangen.TabIndex = 3
        Me.btnVervangen.Text = "Vervangen"
        Me.btnVervangen.UseVisualStyleBackColor = True
        '
        'btnPrioOmhoog
        '
        Me.btnPrioOmhoog.Location = New System.Drawing.Point(660, 110)
        Me.btnPrioOmhoog.Name = "btnPrioOmhoog"
        Me.btnPrioOmhoog.Size = New System.Drawing.Size(90, 25)
        Me.btnPrioOmhoog.TabIndex = 4
        Me.btnPrioOmhoog.Text = "Omhoog"
        Me.btnPrioOmhoog.UseVisualStyleBackColor = True
        '
        'btnPrioOmlaag
        '
        Me.btnPrioOmlaag.Location = New System.Drawing.Point(660, 140)
        Me.btnPrioOmlaag.Name = "btnPrioOmlaag"
        Me.btnPrioOmlaag.Size = New System.Drawing.Size(90, 25)
        Me.btnPrioOmlaag.TabIndex = 5
        Me.btnPrioOmlaag.Text = "Omlaag"
        Me.btnPrioOmlaag.UseVisualStyleBackColor = True
        '
        'gbStandaardGenres
        '
        Me.gbStandaardGenres.Controls.Add(Me.Label4)
        Me.gbStandaardGenres.Controls.Add(Me.Label5)
        Me.gbStandaardGenres.Controls.Add(Me.cbStandaardGenreArtiest)
        Me.gbStandaardGenres.Controls.Add(Me.chkUseGenreTagForArtist)
        Me.gbStandaardGenres.Controls.Add(Me.Label6)
        Me.gbStandaardGenres.Controls.Add(Me.cbStandaardGenreTrack)
        Me.gbStandaardGenres.Controls.Add(Me.chkUseGenreTagForTrack)
        Me.gbStandaardGenres.Location = New System.Drawing.Point(8, 238)
        Me.gbStandaardGenres.Name = "gbStandaardGenres"
        Me.gbStandaardGenres.Size = New System.Drawing.Size(500, 110)
        Me.gbStandaardGenres.TabIndex = 1
        Me.gbStandaardGenres.Text = "Genres"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(90, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Standaardgenre"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Artiest:"
        '
        'cbStandaardGenreArtiest
        '
        Me.cbStandaardGenreArtiest.FormattingEnabled = True
        Me.cbStandaardGenreArtiest.Location = New System.Drawing.Point(90, 38)
        Me.cbStandaardGenreArtiest.Name = "cbStandaardGenreArtiest"
        Me.cbStandaardGenreArtiest.Size = New System.Drawing.Size(200, 21)
        Me.cbStandaardGenreArtiest.TabIndex = 2
        '
        'chkUseGenreTagForArtist
        '
        Me.chkUseGenreTagForArtist.AutoSize = True
        Me.chkUseGenreTagForArtist.Location = New System.Drawing.Point(300, 40)
        Me.chkUseGenreTagForArtist.Name = "chkUseGenreTagForArtist"
        Me.chkUseGenreTagForArtist.TabIndex = 3
        Me.chkUseGenreTagForArtist.Text = "Genre uit de tag gebruiken"
        Me.chkUseGenreTagForArtist.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 71)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Track:"
        '
        'cbStandaardGenreTrack
        '
        Me.cbStandaardGenreTrack.FormattingEnabled = True
        Me.cbStandaardGenreTrack.Location = New System.Drawing.Point(90, 68)
        Me.cbStandaardGenreTrack.Name = "cbStandaardGenreTrack"
        Me.cbStandaardGenreTrack.Size = New System.Drawing.Size(200, 21)
        Me.cbStandaardGenreTrack.TabIndex = 5
        '
        'chkUseGenreTagForTrack
        '
        Me.chkUseGenreTagForTrack.AutoSize = True
        Me.chkUseGenreTagForTrack.Location = New System.Drawing.Point(300, 70)
        Me.chkUseGenreTagForTrack.Name = "chkUseGenreTagForTrack"
        Me.chkUseGenreTagForTrack.TabIndex = 6
        Me.chkUseGenreTagForTrack.Text = "Genre uit de tag gebruiken"
        Me.chkUseGenreTagForTrack.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtScheidingsTekenReeks)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 354)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(500, 52)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.Text = "Bestandsnaam"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Scheidingsteken:"
        '
        'txtScheidingsTekenReeks
        '
        Me.txtScheidingsTekenReeks.Location = New System.Drawing.Point(120, 20)
        Me.txtScheidingsTekenReeks.Name = "txtScheidingsTekenReeks"
        Me.txtScheidingsTekenReeks.Size = New System.Drawing.Size(80, 20)
        Me.txtScheidingsTekenReeks.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Lettertype:"
        '
        'cbFonts
        '
        Me.cbFonts.FormattingEnabled = True
        Me.cbFonts.Location = New System.Drawing.Point(100, 14)
        Me.cbFonts.Name = "cbFonts"
        Me.cbFonts.Size = New System.Drawing.Size(220, 21)
        Me.cbFonts.TabIndex = 1
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 47)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Grootte:"
        '
        'cbFontSize
        '
        Me.cbFontSize.FormattingEnabled = True
        Me.cbFontSize.Location = New System.Drawing.Point(100, 44)
        Me.cbFontSize.Name = "cbFontSize"
        Me.cbFontSize.Size = New System.Drawing.Size(220, 21)
        Me.cbFontSize.TabIndex = 3
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 77)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Kleur:"
        '
        'cbFontColor
        '
        Me.cbFontColor.FormattingEnabled = True
        Me.cbFontColor.Location = New System.Drawing.Point(100, 74)
        Me.cbFontColor.Name = "cbFontColor"
        Me.cbFontColor.Size = New System.Drawing.Size(220, 21)
        Me.cbFontColor.TabIndex = 5
        '
        'gbWizardToevoegen
        '
        Me.gbWizardToevoegen.Controls.Add(Me.chkWizardAddCopyKwaliteit)
        Me.gbWizardToevoegen.Controls.Add(Me.chkWizardAddCopyGenre)
        Me.gbWizardToevoegen.Controls.Add(Me.chkWizardAddCopyTaal)
        Me.gbWizardToevoegen.Controls.Add(Me.chkWizardAddCopyJaar)
        Me.gbWizardToevoegen.Controls.Add(Me.chkWizardAddCopyGeremasterd)
        Me.gbWizardToevoegen.Controls.Add(Me.chkWizardAddCopyOngemasterd)
        Me.gbWizardToevoegen.Controls.Add(Me.chkWizardAddCopyUitvoering)
        Me.gbWizardToevoegen.Location = New System.Drawing.Point(8, 6)
        Me.gbWizardToevoegen.Name = "gbWizardToevoegen"
        Me.gbWizardToevoegen.Size = New System.Drawing.Size(370, 200)
        Me.gbWizardToevoegen.TabIndex = 0
        Me.gbWizardToevoegen.Text = "Wizard toevoegen: overnemen van de vorige track"
        '
        'chkWizardAddCopyKwaliteit
        '
        Me.chkWizardAddCopyKwaliteit.AutoSize = True
        Me.chkWizardAddCopyKwaliteit.Location = New System.Drawing.Point(10, 20)
        Me.chkWizardAddCopyKwaliteit.Name = "chkWizardAddCopyKwaliteit"
        Me.chkWizardAddCopyKwaliteit.TabIndex = 0
        Me.chkWizardAddCopyKwaliteit.Text = "Kwaliteit"
        Me.chkWizardAddCopyKwaliteit.UseVisualStyleBackColor = True
        '
        'chkWizardAddCopyGenre
        '
        Me.chkWizardAddCopyGenre.AutoSize = True
        Me.chkWizardAddCopyGenre.Location = New System.Drawing.Point(10, 45)
        Me.chkWizardAddCopyGenre.Name = "chkWizardAddCopyGenre"
        Me.chkWizardAddCopyGenre.TabIndex = 1
        Me.chkWizardAddCopyGenre.Text = "Genre"
        Me.chkWizardAddCopyGenre.UseVisualStyleBackColor = True
        '
        'chkWizardAddCopyTaal
        '
        Me.chkWizardAddCopyTaal.AutoSize = True
        Me.chkWizardAddCopyTaal.Location = New System.Drawing.Point(10, 70)
        Me.chkWizardAddCopyTaal.Name = "chkWizardAddCopyTaal"
        Me.chkWizardAddCopyTaal.TabIndex = 2
        Me.chkWizardAddCopyTaal.Text = "Taal"
        Me.chkWizardAddCopyTaal.UseVisualStyleBackColor = True
        '
        'chkWizardAddCopyJaar
        '
        Me.chkWizardAddCopyJaar.AutoSize = True
        Me.chkWizardAddCopyJaar.Location = New System.Drawing.Point(10, 95)
        Me.chkWizardAddCopyJaar.Name = "chkWizardAddCopyJaar"
        Me.chkWizardAddCopyJaar.TabIndex = 3
        Me.chkWizardAddCopyJaar.Text = "Jaar"
        Me.chkWizardAddCopyJaar.UseVisualStyleBackColor = True
        '
        'chkWizardAddCopyGeremasterd
        '
        Me.chkWizardAddCopyGeremasterd.AutoSize = True
        Me.chkWizardAddCopyGeremasterd.Location = New System.Drawing.Point(10, 120)
        Me.chkWizardAddCopyGeremasterd.Name = "chkWizardAddCopyGeremasterd"
        Me.chkWizardAddCopyGeremasterd.TabIndex = 4
        Me.chkWizardAddCopyGeremasterd.Text = "Geremasterd"
        Me.chkWizardAddCopyGeremasterd.UseVisualStyleBackColor = True
        '
        'chkWizardAddCopyOngemasterd
        '
        Me.chkWizardAddCopyOngemasterd.AutoSize = True
        Me.chkWizardAddCopyOngemasterd.Location = New System.Drawing.Point(10, 145)
        Me.chkWizardAddCopyOngemasterd.Name = "chkWizardAddCopyOngemasterd"
        Me.chkWizardAddCopyOngemasterd.TabIndex = 5
        Me.chkWizardAddCopyOngemasterd.Text = "Ongemasterd"
        Me.chkWizardAddCopyOngemasterd.UseVisualStyleBackColor = True
        '
        'chkWizardAddCopyUitvoering
        '
        Me.chkWizardAddCopyUitvoering.AutoSize = True
        Me.chkWizardAddCopyUitvoering.Location = New System.Drawing.Point(10, 170)
        Me.chkWizardAddCopyUitvoering.Name = "chkWizardAddCopyUitvoering"
        Me.chkWizardAddCopyUitvoering.TabIndex = 6
        Me.chkWizardAddCopyUitvoering.Text = "Uitvoering"
        Me.chkWizardAddCopyUitvoering.UseVisualStyleBackColor = True
        '
        'gbZoeken
        '
        Me.gbZoeken.Controls.Add(Me.chkAutoSizeColumns)
        Me.gbZoeken.Controls.Add(Me.chkClusterIdentitalTracks)
        Me.gbZoeken.Controls.Add(Me.chkClusterIdentitalTracksExpanded)
        Me.gbZoeken.Location = New System.Drawing.Point(390, 6)
        Me.gbZoeken.Name = "gbZoeken"
        Me.gbZoeken.Size = New System.Drawing.Size(378, 100)
        Me.gbZoeken.TabIndex = 1
        Me.gbZoeken.Text = "Zoekresultaten"
        '
        'chkAutoSizeColumns
        '
        Me.chkAutoSizeColumns.AutoSize = True
        Me.chkAutoSizeColumns.Location = New System.Drawing.Point(10, 20)
        Me.chkAutoSizeColumns.Name = "chkAutoSizeColumns"
        Me.chkAutoSizeColumns.TabIndex = 0
        Me.chkAutoSizeColumns.Text = "Kolombreedte automatisch aanpassen"
        Me.chkAutoSizeColumns.UseVisualStyleBackColor = True
        '
        'chkClusterIdentitalTracks
        '
        Me.chkClusterIdentitalTracks.AutoSize = True
        Me.chkClusterIdentitalTracks.Location = New System.Drawing.Point(10, 45)
        Me.chkClusterIdentitalTracks.Name = "chkClusterIdentitalTracks"
        Me.chkClusterIdentitalTracks.TabIndex = 1
        Me.chkClusterIdentitalTracks.Text = "Identieke tracks groeperen"
        Me.chkClusterIdentitalTracks.UseVisualStyleBackColor = True
        '
        'chkClusterIdentitalTracksExpanded
        '
        Me.chkClusterIdentitalTracksExpanded.AutoSize = True
        Me.chkClusterIdentitalTracksExpanded.Location = New System.Drawing.Point(28, 70)
        Me.chkClusterIdentitalTracksExpanded.Name = "chkClusterIdentitalTracksExpanded"
        Me.chkClusterIdentitalTracksExpanded.TabIndex = 2
        Me.chkClusterIdentitalTracksExpanded.Text = "Groepen uitgeklapt tonen"
        Me.chkClusterIdentitalTracksExpanded.UseVisualStyleBackColor = True
        '
        'gbSearchMethod
        '
        Me.gbSearchMethod.Controls.Add(Me.rbSearchMethodDefault)
        Me.gbSearchMethod.Controls.Add(Me.rbSearchMethodGoogleLike)
        Me.gbSearchMethod.Location = New System.Drawing.Point(390, 112)
        Me.gbSearchMethod.Name = "gbSearchMethod"
        Me.gbSearchMethod.Size = New System.Drawing.Size(378, 72)
        Me.gbSearchMethod.TabIndex = 2
        Me.gbSearchMethod.Text = "Zoekmethode"
        '
        'rbSearchMethodDefault
        '
        Me.rbSearchMethodDefault.AutoSize = True
        Me.rbSearchMethodDefault.Location = New System.Drawing.Point(10, 20)
        Me.rbSearchMethodDefault.Name = "rbSearchMethodDefault"
        Me.rbSearchMethodDefault.TabIndex = 0
        Me.rbSearchMethodDefault.TabStop = True
        Me.rbSearchMethodDefault.Text = "Standaard"
        Me.rbSearchMethodDefault.UseVisualStyleBackColor = True
        '
        'rbSearchMethodGoogleLike
        '
        Me.rbSearchMethodGoogleLike.AutoSize = True
        Me.rbSearchMethodGoogleLike.Location = New System.Drawing.Point(10, 44)
        Me.rbSearchMethodGoogleLike.Name = "rbSearchMethodGoogleLike"
        Me.rbSearchMethodGoogleLike.TabIndex = 1
        Me.rbSearchMethodGoogleLike.TabStop = True
        Me.rbSearchMethodGoogleLike.Text = "Google-achtig (alle woorden, in willekeurige volgorde)"
        Me.rbSearchMethodGoogleLike.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(12, 10)
        Me.Label24.Name = "Label24"
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Bij het wijzigen van meerdere tracks tegelijk, per veld:"
        '
        'lblModifyMultipleTracks_ARTIEST
        '
        Me.lblModifyMultipleTracks_ARTIEST.AutoSize = True
        Me.lblModifyMultipleTracks_ARTIEST.Location = New System.Drawing.Point(12, 39)
        Me.lblModifyMultipleTracks_ARTIEST.Name = "lblModifyMultipleTracks_ARTIEST"
        Me.lblModifyMultipleTracks_ARTIEST.TabIndex = 1
        Me.lblModifyMultipleTracks_ARTIEST.Text = "Artiest:"
        '
        'cbModifyMultipleTracks_ARTIEST
        '
        Me.cbModifyMultipleTracks_ARTIEST.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_ARTIEST.FormattingEnabled = True
        Me.cbModifyMultipleTracks_ARTIEST.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_ARTIEST.Location = New System.Drawing.Point(142, 36)
        Me.cbModifyMultipleTracks_ARTIEST.Name = "cbModifyMultipleTracks_ARTIEST"
        Me.cbModifyMultipleTracks_ARTIEST.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_ARTIEST.TabIndex = 2
        '
        'lblModifyMultipleTracks_TITEL
        '
        Me.lblModifyMultipleTracks_TITEL.AutoSize = True
        Me.lblModifyMultipleTracks_TITEL.Location = New System.Drawing.Point(12, 69)
        Me.lblModifyMultipleTracks_TITEL.Name = "lblModifyMultipleTracks_TITEL"
        Me.lblModifyMultipleTracks_TITEL.TabIndex = 3
        Me.lblModifyMultipleTracks_TITEL.Text = "Titel:"
        '
        'cbModifyMultipleTracks_TITEL
        '
        Me.cbModifyMultipleTracks_TITEL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_TITEL.FormattingEnabled = True
        Me.cbModifyMultipleTracks_TITEL.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_TITEL.Location = New System.Drawing.Point(142, 66)
        Me.cbModifyMultipleTracks_TITEL.Name = "cbModifyMultipleTracks_TITEL"
        Me.cbModifyMultipleTracks_TITEL.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_TITEL.TabIndex = 4
        '
        'lblModifyMultipleTracks_UITVOERING
        '
        Me.lblModifyMultipleTracks_UITVOERING.AutoSize = True
        Me.lblModifyMultipleTracks_UITVOERING.Location = New System.Drawing.Point(12, 99)
        Me.lblModifyMultipleTracks_UITVOERING.Name = "lblModifyMultipleTracks_UITVOERING"
        Me.lblModifyMultipleTracks_UITVOERING.TabIndex = 5
        Me.lblModifyMultipleTracks_UITVOERING.Text = "Uitvoering:"
        '
        'cbModifyMultipleTracks_UITVOERING
        '
        Me.cbModifyMultipleTracks_UITVOERING.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_UITVOERING.FormattingEnabled = True
        Me.cbModifyMultipleTracks_UITVOERING.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_UITVOERING.Location = New System.Drawing.Point(142, 96)
        Me.cbModifyMultipleTracks_UITVOERING.Name = "cbModifyMultipleTracks_UITVOERING"
        Me.cbModifyMultipleTracks_UITVOERING.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_UITVOERING.TabIndex = 6
        '
        'lblModifyMultipleTracks_COMPONIST
        '
        Me.lblModifyMultipleTracks_COMPONIST.AutoSize = True
        Me.lblModifyMultipleTracks_COMPONIST.Location = New System.Drawing.Point(12, 129)
        Me.lblModifyMultipleTracks_COMPONIST.Name = "lblModifyMultipleTracks_COMPONIST"
        Me.lblModifyMultipleTracks_COMPONIST.TabIndex = 7
        Me.lblModifyMultipleTracks_COMPONIST.Text = "Componist:"
        '
        'cbModifyMultipleTracks_COMPONIST
        '
        Me.cbModifyMultipleTracks_COMPONIST.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_COMPONIST.FormattingEnabled = True
        Me.cbModifyMultipleTracks_COMPONIST.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_COMPONIST.Location = New System.Drawing.Point(142, 126)
        Me.cbModifyMultipleTracks_COMPONIST.Name = "cbModifyMultipleTracks_COMPONIST"
        Me.cbModifyMultipleTracks_COMPONIST.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_COMPONIST.TabIndex = 8
        '
        'lblModifyMultipleTracks_GENRE
        '
        Me.lblModifyMultipleTracks_GENRE.AutoSize = True
        Me.lblModifyMultipleTracks_GENRE.Location = New System.Drawing.Point(12, 159)
        Me.lblModifyMultipleTracks_GENRE.Name = "lblModifyMultipleTracks_GENRE"
        Me.lblModifyMultipleTracks_GENRE.TabIndex = 9
        Me.lblModifyMultipleTracks_GENRE.Text = "Genre:"
        '
        'cbModifyMultipleTracks_GENRE
        '
        Me.cbModifyMultipleTracks_GENRE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_GENRE.FormattingEnabled = True
        Me.cbModifyMultipleTracks_GENRE.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_GENRE.Location = New System.Drawing.Point(142, 156)
        Me.cbModifyMultipleTracks_GENRE.Name = "cbModifyMultipleTracks_GENRE"
        Me.cbModifyMultipleTracks_GENRE.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_GENRE.TabIndex = 10
        '
        'lblModifyMultipleTracks_JAAR
        '
        Me.lblModifyMultipleTracks_JAAR.AutoSize = True
        Me.lblModifyMultipleTracks_JAAR.Location = New System.Drawing.Point(12, 189)
        Me.lblModifyMultipleTracks_JAAR.Name = "lblModifyMultipleTracks_JAAR"
        Me.lblModifyMultipleTracks_JAAR.TabIndex = 11
        Me.lblModifyMultipleTracks_JAAR.Text = "Jaar:"
        '
        'cbModifyMultipleTracks_JAAR
        '
        Me.cbModifyMultipleTracks_JAAR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_JAAR.FormattingEnabled = True
        Me.cbModifyMultipleTracks_JAAR.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_JAAR.Location = New System.Drawing.Point(142, 186)
        Me.cbModifyMultipleTracks_JAAR.Name = "cbModifyMultipleTracks_JAAR"
        Me.cbModifyMultipleTracks_JAAR.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_JAAR.TabIndex = 12
        '
        'lblModifyMultipleTracks_TREFWOORD
        '
        Me.lblModifyMultipleTracks_TREFWOORD.AutoSize = True
        Me.lblModifyMultipleTracks_TREFWOORD.Location = New System.Drawing.Point(12, 219)
        Me.lblModifyMultipleTracks_TREFWOORD.Name = "lblModifyMultipleTracks_TREFWOORD"
        Me.lblModifyMultipleTracks_TREFWOORD.TabIndex = 13
        Me.lblModifyMultipleTracks_TREFWOORD.Text = "Trefwoord:"
        '
        'cbModifyMultipleTracks_TREFWOORD
        '
        Me.cbModifyMultipleTracks_TREFWOORD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_TREFWOORD.FormattingEnabled = True
        Me.cbModifyMultipleTracks_TREFWOORD.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_TREFWOORD.Location = New System.Drawing.Point(142, 216)
        Me.cbModifyMultipleTracks_TREFWOORD.Name = "cbModifyMultipleTracks_TREFWOORD"
        Me.cbModifyMultipleTracks_TREFWOORD.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_TREFWOORD.TabIndex = 14
        '
        'lblModifyMultipleTracks_TAAL
        '
        Me.lblModifyMultipleTracks_TAAL.AutoSize = True
        Me.lblModifyMultipleTracks_TAAL.Location = New System.Drawing.Point(12, 249)
        Me.lblModifyMultipleTracks_TAAL.Name = "lblModifyMultipleTracks_TAAL"
        Me.lblModifyMultipleTracks_TAAL.TabIndex = 15
        Me.lblModifyMultipleTracks_TAAL.Text = "Taal:"
        '
        'cbModifyMultipleTracks_TAAL
        '
        Me.cbModifyMultipleTracks_TAAL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_TAAL.FormattingEnabled = True
        Me.cbModifyMultipleTracks_TAAL.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_TAAL.Location = New System.Drawing.Point(142, 246)
        Me.cbModifyMultipleTracks_TAAL.Name = "cbModifyMultipleTracks_TAAL"
        Me.cbModifyMultipleTracks_TAAL.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_TAAL.TabIndex = 16
        '
        'lblModifyMultipleTracks_COVER
        '
        Me.lblModifyMultipleTracks_COVER.AutoSize = True
        Me.lblModifyMultipleTracks_COVER.Location = New System.Drawing.Point(12, 279)
        Me.lblModifyMultipleTracks_COVER.Name = "lblModifyMultipleTracks_COVER"
        Me.lblModifyMultipleTracks_COVER.TabIndex = 17
        Me.lblModifyMultipleTracks_COVER.Text = "Cover:"
        '
        'cbModifyMultipleTracks_COVER
        '
        Me.cbModifyMultipleTracks_COVER.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_COVER.FormattingEnabled = True
        Me.cbModifyMultipleTracks_COVER.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_COVER.Location = New System.Drawing.Point(142, 276)
        Me.cbModifyMultipleTracks_COVER.Name = "cbModifyMultipleTracks_COVER"
        Me.cbModifyMultipleTracks_COVER.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_COVER.TabIndex = 18
        '
        'lblModifyMultipleTracks_FILM_TV_MUSICAL
        '
        Me.lblModifyMultipleTracks_FILM_TV_MUSICAL.AutoSize = True
        Me.lblModifyMultipleTracks_FILM_TV_MUSICAL.Location = New System.Drawing.Point(12, 309)
        Me.lblModifyMultipleTracks_FILM_TV_MUSICAL.Name = "lblModifyMultipleTracks_FILM_TV_MUSICAL"
        Me.lblModifyMultipleTracks_FILM_TV_MUSICAL.TabIndex = 19
        Me.lblModifyMultipleTracks_FILM_TV_MUSICAL.Text = "Film/tv/musical:"
        '
        'cbModifyMultipleTracks_FILM_TV_MUSICAL
        '
        Me.cbModifyMultipleTracks_FILM_TV_MUSICAL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_FILM_TV_MUSICAL.FormattingEnabled = True
        Me.cbModifyMultipleTracks_FILM_TV_MUSICAL.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_FILM_TV_MUSICAL.Location = New System.Drawing.Point(142, 306)
        Me.cbModifyMultipleTracks_FILM_TV_MUSICAL.Name = "cbModifyMultipleTracks_FILM_TV_MUSICAL"
        Me.cbModifyMultipleTracks_FILM_TV_MUSICAL.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_FILM_TV_MUSICAL.TabIndex = 20
        '
        'lblModifyMultipleTracks_INTRO
        '
        Me.lblModifyMultipleTracks_INTRO.AutoSize = True
        Me.lblModifyMultipleTracks_INTRO.Location = New System.Drawing.Point(12, 339)
        Me.lblModifyMultipleTracks_INTRO.Name = "lblModifyMultipleTracks_INTRO"
        Me.lblModifyMultipleTracks_INTRO.TabIndex = 21
        Me.lblModifyMultipleTracks_INTRO.Text = "Intro:"
        '
        'cbModifyMultipleTracks_INTRO
        '
        Me.cbModifyMultipleTracks_INTRO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_INTRO.FormattingEnabled = True
        Me.cbModifyMultipleTracks_INTRO.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_INTRO.Location = New System.Drawing.Point(142, 336)
        Me.cbModifyMultipleTracks_INTRO.Name = "cbModifyMultipleTracks_INTRO"
        Me.cbModifyMultipleTracks_INTRO.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_INTRO.TabIndex = 22
        '
        'lblModifyMultipleTracks_OUTRO
        '
        Me.lblModifyMultipleTracks_OUTRO.AutoSize = True
        Me.lblModifyMultipleTracks_OUTRO.Location = New System.Drawing.Point(12, 369)
        Me.lblModifyMultipleTracks_OUTRO.Name = "lblModifyMultipleTracks_OUTRO"
        Me.lblModifyMultipleTracks_OUTRO.TabIndex = 23
        Me.lblModifyMultipleTracks_OUTRO.Text = "Outro:"
        '
        'cbModifyMultipleTracks_OUTRO
        '
        Me.cbModifyMultipleTracks_OUTRO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_OUTRO.FormattingEnabled = True
        Me.cbModifyMultipleTracks_OUTRO.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_OUTRO.Location = New System.Drawing.Point(142, 366)
        Me.cbModifyMultipleTracks_OUTRO.Name = "cbModifyMultipleTracks_OUTRO"
        Me.cbModifyMultipleTracks_OUTRO.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_OUTRO.TabIndex = 24
        '
        'lblModifyMultipleTracks_NUMMER1
        '
        Me.lblModifyMultipleTracks_NUMMER1.AutoSize = True
        Me.lblModifyMultipleTracks_NUMMER1.Location = New System.Drawing.Point(12, 399)
        Me.lblModifyMultipleTracks_NUMMER1.Name = "lblModifyMultipleTracks_NUMMER1"
        Me.lblModifyMultipleTracks_NUMMER1.TabIndex = 25
        Me.lblModifyMultipleTracks_NUMMER1.Text = "Nummer 1:"
        '
        'cbModifyMultipleTracks_NUMMER1
        '
        Me.cbModifyMultipleTracks_NUMMER1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_NUMMER1.FormattingEnabled = True
        Me.cbModifyMultipleTracks_NUMMER1.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_NUMMER1.Location = New System.Drawing.Point(142, 396)
        Me.cbModifyMultipleTracks_NUMMER1.Name = "cbModifyMultipleTracks_NUMMER1"
        Me.cbModifyMultipleTracks_NUMMER1.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_NUMMER1.TabIndex = 26
        '
        'lblModifyMultipleTracks_GEREMASTERD
        '
        Me.lblModifyMultipleTracks_GEREMASTERD.AutoSize = True
        Me.lblModifyMultipleTracks_GEREMASTERD.Location = New System.Drawing.Point(12, 429)
        Me.lblModifyMultipleTracks_GEREMASTERD.Name = "lblModifyMultipleTracks_GEREMASTERD"
        Me.lblModifyMultipleTracks_GEREMASTERD.TabIndex = 27
        Me.lblModifyMultipleTracks_GEREMASTERD.Text = "Geremasterd:"
        '
        'cbModifyMultipleTracks_GEREMASTERD
        '
        Me.cbModifyMultipleTracks_GEREMASTERD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_GEREMASTERD.FormattingEnabled = True
        Me.cbModifyMultipleTracks_GEREMASTERD.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_GEREMASTERD.Location = New System.Drawing.Point(142, 426)
        Me.cbModifyMultipleTracks_GEREMASTERD.Name = "cbModifyMultipleTracks_GEREMASTERD"
        Me.cbModifyMultipleTracks_GEREMASTERD.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_GEREMASTERD.TabIndex = 28
        '
        'lblModifyMultipleTracks_ONGEMASTERD
        '
        Me.lblModifyMultipleTracks_ONGEMASTERD.AutoSize = True
        Me.lblModifyMultipleTracks_ONGEMASTERD.Location = New System.Drawing.Point(402, 39)
        Me.lblModifyMultipleTracks_ONGEMASTERD.Name = "lblModifyMultipleTracks_ONGEMASTERD"
        Me.lblModifyMultipleTracks_ONGEMASTERD.TabIndex = 29
        Me.lblModifyMultipleTracks_ONGEMASTERD.Text = "Ongemasterd:"
        '
        'cbModifyMultipleTracks_ONGEMASTERD
        '
        Me.cbModifyMultipleTracks_ONGEMASTERD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_ONGEMASTERD.FormattingEnabled = True
        Me.cbModifyMultipleTracks_ONGEMASTERD.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_ONGEMASTERD.Location = New System.Drawing.Point(532, 36)
        Me.cbModifyMultipleTracks_ONGEMASTERD.Name = "cbModifyMultipleTracks_ONGEMASTERD"
        Me.cbModifyMultipleTracks_ONGEMASTERD.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_ONGEMASTERD.TabIndex = 30
        '
        'lblModifyMultipleTracks_SINGLEVERSIE
        '
        Me.lblModifyMultipleTracks_SINGLEVERSIE.AutoSize = True
        Me.lblModifyMultipleTracks_SINGLEVERSIE.Location = New System.Drawing.Point(402, 69)
        Me.lblModifyMultipleTracks_SINGLEVERSIE.Name = "lblModifyMultipleTracks_SINGLEVERSIE"
        Me.lblModifyMultipleTracks_SINGLEVERSIE.TabIndex = 31
        Me.lblModifyMultipleTracks_SINGLEVERSIE.Text = "Singleversie:"
        '
        'cbModifyMultipleTracks_SINGLEVERSIE
        '
        Me.cbModifyMultipleTracks_SINGLEVERSIE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_SINGLEVERSIE.FormattingEnabled = True
        Me.cbModifyMultipleTracks_SINGLEVERSIE.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_SINGLEVERSIE.Location = New System.Drawing.Point(532, 66)
        Me.cbModifyMultipleTracks_SINGLEVERSIE.Name = "cbModifyMultipleTracks_SINGLEVERSIE"
        Me.cbModifyMultipleTracks_SINGLEVERSIE.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_SINGLEVERSIE.TabIndex = 32
        '
        'lblModifyMultipleTracks_WAARDERING
        '
        Me.lblModifyMultipleTracks_WAARDERING.AutoSize = True
        Me.lblModifyMultipleTracks_WAARDERING.Location = New System.Drawing.Point(402, 99)
        Me.lblModifyMultipleTracks_WAARDERING.Name = "lblModifyMultipleTracks_WAARDERING"
        Me.lblModifyMultipleTracks_WAARDERING.TabIndex = 33
        Me.lblModifyMultipleTracks_WAARDERING.Text = "Waardering:"
        '
        'cbModifyMultipleTracks_WAARDERING
        '
        Me.cbModifyMultipleTracks_WAARDERING.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_WAARDERING.FormattingEnabled = True
        Me.cbModifyMultipleTracks_WAARDERING.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_WAARDERING.Location = New System.Drawing.Point(532, 96)
        Me.cbModifyMultipleTracks_WAARDERING.Name = "cbModifyMultipleTracks_WAARDERING"
        Me.cbModifyMultipleTracks_WAARDERING.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_WAARDERING.TabIndex = 34
        '
        'lblModifyMultipleTracks_MUZIEKUITGEVER
        '
        Me.lblModifyMultipleTracks_MUZIEKUITGEVER.AutoSize = True
        Me.lblModifyMultipleTracks_MUZIEKUITGEVER.Location = New System.Drawing.Point(402, 129)
        Me.lblModifyMultipleTracks_MUZIEKUITGEVER.Name = "lblModifyMultipleTracks_MUZIEKUITGEVER"
        Me.lblModifyMultipleTracks_MUZIEKUITGEVER.TabIndex = 35
        Me.lblModifyMultipleTracks_MUZIEKUITGEVER.Text = "Muziekuitgever:"
        '
        'cbModifyMultipleTracks_MUZIEKUITGEVER
        '
        Me.cbModifyMultipleTracks_MUZIEKUITGEVER.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_MUZIEKUITGEVER.FormattingEnabled = True
        Me.cbModifyMultipleTracks_MUZIEKUITGEVER.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_MUZIEKUITGEVER.Location = New System.Drawing.Point(532, 126)
        Me.cbModifyMultipleTracks_MUZIEKUITGEVER.Name = "cbModifyMultipleTracks_MUZIEKUITGEVER"
        Me.cbModifyMultipleTracks_MUZIEKUITGEVER.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_MUZIEKUITGEVER.TabIndex = 36
        '
        'lblModifyMultipleTracks_TRACKCREDITS
        '
        Me.lblModifyMultipleTracks_TRACKCREDITS.AutoSize = True
        Me.lblModifyMultipleTracks_TRACKCREDITS.Location = New System.Drawing.Point(402, 159)
        Me.lblModifyMultipleTracks_TRACKCREDITS.Name = "lblModifyMultipleTracks_TRACKCREDITS"
        Me.lblModifyMultipleTracks_TRACKCREDITS.TabIndex = 37
        Me.lblModifyMultipleTracks_TRACKCREDITS.Text = "Trackcredits:"
        '
        'cbModifyMultipleTracks_TRACKCREDITS
        '
        Me.cbModifyMultipleTracks_TRACKCREDITS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_TRACKCREDITS.FormattingEnabled = True
        Me.cbModifyMultipleTracks_TRACKCREDITS.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen", "Samenvoegen"})
        Me.cbModifyMultipleTracks_TRACKCREDITS.Location = New System.Drawing.Point(532, 156)
        Me.cbModifyMultipleTracks_TRACKCREDITS.Name = "cbModifyMultipleTracks_TRACKCREDITS"
        Me.cbModifyMultipleTracks_TRACKCREDITS.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_TRACKCREDITS.TabIndex = 38
        '
        'lblModifyMultipleTracks_AUDIOFRAGMENTEN
        '
        Me.lblModifyMultipleTracks_AUDIOFRAGMENTEN.AutoSize = True
        Me.lblModifyMultipleTracks_AUDIOFRAGMENTEN.Location = New System.Drawing.Point(402, 189)
        Me.lblModifyMultipleTracks_AUDIOFRAGMENTEN.Name = "lblModifyMultipleTracks_AUDIOFRAGMENTEN"
        Me.lblModifyMultipleTracks_AUDIOFRAGMENTEN.TabIndex = 39
        Me.lblModifyMultipleTracks_AUDIOFRAGMENTEN.Text = "Audiofragmenten:"
        '
        'cbModifyMultipleTracks_AUDIOFRAGMENTEN
        '
        Me.cbModifyMultipleTracks_AUDIOFRAGMENTEN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_AUDIOFRAGMENTEN.FormattingEnabled = True
        Me.cbModifyMultipleTracks_AUDIOFRAGMENTEN.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen", "Samenvoegen"})
        Me.cbModifyMultipleTracks_AUDIOFRAGMENTEN.Location = New System.Drawing.Point(532, 186)
        Me.cbModifyMultipleTracks_AUDIOFRAGMENTEN.Name = "cbModifyMultipleTracks_AUDIOFRAGMENTEN"
        Me.cbModifyMultipleTracks_AUDIOFRAGMENTEN.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_AUDIOFRAGMENTEN.TabIndex = 40
        '
        'lblModifyMultipleTracks_TRACKINFO
        '
        Me.lblModifyMultipleTracks_TRACKINFO.AutoSize = True
        Me.lblModifyMultipleTracks_TRACKINFO.Location = New System.Drawing.Point(402, 219)
        Me.lblModifyMultipleTracks_TRACKINFO.Name = "lblModifyMultipleTracks_TRACKINFO"
        Me.lblModifyMultipleTracks_TRACKINFO.TabIndex = 41
        Me.lblModifyMultipleTracks_TRACKINFO.Text = "Trackinformatie:"
        '
        'cbModifyMultipleTracks_TRACKINFO
        '
        Me.cbModifyMultipleTracks_TRACKINFO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_TRACKINFO.FormattingEnabled = True
        Me.cbModifyMultipleTracks_TRACKINFO.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen", "Samenvoegen"})
        Me.cbModifyMultipleTracks_TRACKINFO.Location = New System.Drawing.Point(532, 216)
        Me.cbModifyMultipleTracks_TRACKINFO.Name = "cbModifyMultipleTracks_TRACKINFO"
        Me.cbModifyMultipleTracks_TRACKINFO.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_TRACKINFO.TabIndex = 42
        '
        'lblModifyMultipleTracks_CHECK1
        '
        Me.lblModifyMultipleTracks_CHECK1.AutoSize = True
        Me.lblModifyMultipleTracks_CHECK1.Location = New System.Drawing.Point(402, 249)
        Me.lblModifyMultipleTracks_CHECK1.Name = "lblModifyMultipleTracks_CHECK1"
        Me.lblModifyMultipleTracks_CHECK1.TabIndex = 43
        Me.lblModifyMultipleTracks_CHECK1.Text = "Veld 1:"
        '
        'cbModifyMultipleTracks_CHECK1
        '
        Me.cbModifyMultipleTracks_CHECK1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_CHECK1.FormattingEnabled = True
        Me.cbModifyMultipleTracks_CHECK1.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_CHECK1.Location = New System.Drawing.Point(532, 246)
        Me.cbModifyMultipleTracks_CHECK1.Name = "cbModifyMultipleTracks_CHECK1"
        Me.cbModifyMultipleTracks_CHECK1.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_CHECK1.TabIndex = 44
        '
        'lblModifyMultipleTracks_CHECK2
        '
        Me.lblModifyMultipleTracks_CHECK2.AutoSize = True
        Me.lblModifyMultipleTracks_CHECK2.Location = New System.Drawing.Point(402, 279)
        Me.lblModifyMultipleTracks_CHECK2.Name = "lblModifyMultipleTracks_CHECK2"
        Me.lblModifyMultipleTracks_CHECK2.TabIndex = 45
        Me.lblModifyMultipleTracks_CHECK2.Text = "Veld 2:"
        '
        'cbModifyMultipleTracks_CHECK2
        '
        Me.cbModifyMultipleTracks_CHECK2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_CHECK2.FormattingEnabled = True
        Me.cbModifyMultipleTracks_CHECK2.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_CHECK2.Location = New System.Drawing.Point(532, 276)
        Me.cbModifyMultipleTracks_CHECK2.Name = "cbModifyMultipleTracks_CHECK2"
        Me.cbModifyMultipleTracks_CHECK2.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_CHECK2.TabIndex = 46
        '
        'lblModifyMultipleTracks_CHECK3
        '
        Me.lblModifyMultipleTracks_CHECK3.AutoSize = True
        Me.lblModifyMultipleTracks_CHECK3.Location = New System.Drawing.Point(402, 309)
        Me.lblModifyMultipleTracks_CHECK3.Name = "lblModifyMultipleTracks_CHECK3"
        Me.lblModifyMultipleTracks_CHECK3.TabIndex = 47
        Me.lblModifyMultipleTracks_CHECK3.Text = "Veld 3:"
        '
        'cbModifyMultipleTracks_CHECK3
        '
        Me.cbModifyMultipleTracks_CHECK3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_CHECK3.FormattingEnabled = True
        Me.cbModifyMultipleTracks_CHECK3.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_CHECK3.Location = New System.Drawing.Point(532, 306)
        Me.cbModifyMultipleTracks_CHECK3.Name = "cbModifyMultipleTracks_CHECK3"
        Me.cbModifyMultipleTracks_CHECK3.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_CHECK3.TabIndex = 48
        '
        'lblModifyMultipleTracks_CHECK4
        '
        Me.lblModifyMultipleTracks_CHECK4.AutoSize = True
        Me.lblModifyMultipleTracks_CHECK4.Location = New System.Drawing.Point(402, 339)
        Me.lblModifyMultipleTracks_CHECK4.Name = "lblModifyMultipleTracks_CHECK4"
        Me.lblModifyMultipleTracks_CHECK4.TabIndex = 49
        Me.lblModifyMultipleTracks_CHECK4.Text = "Veld 4:"
        '
        'cbModifyMultipleTracks_CHECK4
        '
        Me.cbModifyMultipleTracks_CHECK4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_CHECK4.FormattingEnabled = True
        Me.cbModifyMultipleTracks_CHECK4.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_CHECK4.Location = New System.Drawing.Point(532, 336)
        Me.cbModifyMultipleTracks_CHECK4.Name = "cbModifyMultipleTracks_CHECK4"
        Me.cbModifyMultipleTracks_CHECK4.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_CHECK4.TabIndex = 50
        '
        'lblModifyMultipleTracks_CHECK5
        '
        Me.lblModifyMultipleTracks_CHECK5.AutoSize = True
        Me.lblModifyMultipleTracks_CHECK5.Location = New System.Drawing.Point(402, 369)
        Me.lblModifyMultipleTracks_CHECK5.Name = "lblModifyMultipleTracks_CHECK5"
        Me.lblModifyMultipleTracks_CHECK5.TabIndex = 51
        Me.lblModifyMultipleTracks_CHECK5.Text = "Veld 5:"
        '
        'cbModifyMultipleTracks_CHECK5
        '
        Me.cbModifyMultipleTracks_CHECK5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_CHECK5.FormattingEnabled = True
        Me.cbModifyMultipleTracks_CHECK5.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_CHECK5.Location = New System.Drawing.Point(532, 366)
        Me.cbModifyMultipleTracks_CHECK5.Name = "cbModifyMultipleTracks_CHECK5"
        Me.cbModifyMultipleTracks_CHECK5.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_CHECK5.TabIndex = 52
        '
        'lblModifyMultipleTracks_EIGENSCHIJF
        '
        Me.lblModifyMultipleTracks_EIGENSCHIJF.AutoSize = True
        Me.lblModifyMultipleTracks_EIGENSCHIJF.Location = New System.Drawing.Point(402, 399)
        Me.lblModifyMultipleTracks_EIGENSCHIJF.Name = "lblModifyMultipleTracks_EIGENSCHIJF"
        Me.lblModifyMultipleTracks_EIGENSCHIJF.TabIndex = 53
        Me.lblModifyMultipleTracks_EIGENSCHIJF.Text = "Eigen schijf:"
        '
        'cbModifyMultipleTracks_EIGENSCHIJF
        '
        Me.cbModifyMultipleTracks_EIGENSCHIJF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModifyMultipleTracks_EIGENSCHIJF.FormattingEnabled = True
        Me.cbModifyMultipleTracks_EIGENSCHIJF.Items.AddRange(New Object() {"Niet wijzigen", "Vervangen"})
        Me.cbModifyMultipleTracks_EIGENSCHIJF.Location = New System.Drawing.Point(532, 396)
        Me.cbModifyMultipleTracks_EIGENSCHIJF.Name = "cbModifyMultipleTracks_EIGENSCHIJF"
        Me.cbModifyMultipleTracks_EIGENSCHIJF.Size = New System.Drawing.Size(200, 21)
        Me.cbModifyMultipleTracks_EIGENSCHIJF.TabIndex = 54
        '
        'gbTestSeperator
        '
        Me.gbTestSeperator.Controls.Add(Me.Label25)
        Me.gbTestSeperator.Controls.Add(Me.txtSectionSeparator)
        Me.gbTestSeperator.Location = New System.Drawing.Point(8, 6)
        Me.gbTestSeperator.Name = "gbTestSeperator"
        Me.gbTestSeperator.Size = New System.Drawing.Size(370, 52)
        Me.gbTestSeperator.TabIndex = 0
        Me.gbTestSeperator.Text = "Secties"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(10, 23)
        Me.Label25.Name = "Label25"
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Scheidingsteken:"
        '
        'txtSectionSeparator
        '
        Me.txtSectionSeparator.Location = New System.Drawing.Point(120, 20)
        Me.txtSectionSeparator.Name = "txtSectionSeparator"
        Me.txtSectionSeparator.Size = New System.Drawing.Size(80, 20)
        Me.txtSectionSeparator.TabIndex = 1
        '
        'gbSpecialSections
        '
        Me.gbSpecialSections.Controls.Add(Me.Label26)
        Me.gbSpecialSections.Controls.Add(Me.dgvSpecialSections)
        Me.gbSpecialSections.Location = New System.Drawing.Point(8, 64)
        Me.gbSpecialSections.Name = "gbSpecialSections"
        Me.gbSpecialSections.Size = New System.Drawing.Size(370, 260)
        Me.gbSpecialSections.TabIndex = 1
        Me.gbSpecialSections.Text = "Speciale secties"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(10, 20)
        Me.Label26.Name = "Label26"
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Tekst tussen begin- en eindteken gaat naar het veld:"
        '
        'dgvSpecialSections
        '
        Me.dgvSpecialSections.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSpecialSections.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmStartChar, Me.clmEndChar, Me.clmDataValue})
        Me.dgvSpecialSections.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvSpecialSections.Location = New System.Drawing.Point(10, 42)
        Me.dgvSpecialSections.Name = "dgvSpecialSections"
        Me.dgvSpecialSections.Size = New System.Drawing.Size(350, 208)
        Me.dgvSpecialSections.TabIndex = 1
        '
        'gbOffset
        '
        Me.gbOffset.Controls.Add(Me.Label27)
        Me.gbOffset.Controls.Add(Me.txtOffsetBegin)
        Me.gbOffset.Controls.Add(Me.Label28)
        Me.gbOffset.Controls.Add(Me.txtOffsetEinde)
        Me.gbOffset.Location = New System.Drawing.Point(390, 6)
        Me.gbOffset.Name = "gbOffset"
        Me.gbOffset.Size = New System.Drawing.Size(378, 76)
        Me.gbOffset.TabIndex = 2
        Me.gbOffset.Text = "Overslaan (aantal tekens)"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(10, 23)
        Me.Label27.Name = "Label27"
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Begin:"
        '
        'txtOffsetBegin
        '
        Me.txtOffsetBegin.Location = New System.Drawing.Point(80, 20)
        Me.txtOffsetBegin.Name = "txtOffsetBegin"
        Me.txtOffsetBegin.Size = New System.Drawing.Size(60, 20)
        Me.txtOffsetBegin.TabIndex = 1
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(10, 49)
        Me.Label28.Name = "Label28"
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Einde:"
        '
        'txtOffsetEinde
        '
        Me.txtOffsetEinde.Location = New System.Drawing.Point(80, 46)
        Me.txtOffsetEinde.Name = "txtOffsetEinde"
        Me.txtOffsetEinde.Size = New System.Drawing.Size(60, 20)
        Me.txtOffsetEinde.TabIndex = 3
        '
        'gbVolgorde
        '
        Me.gbVolgorde.Controls.Add(Me.Label29)
        Me.gbVolgorde.Controls.Add(Me.rbVolgorde1)
        Me.gbVolgorde.Controls.Add(Me.rbVolgorde2)
        Me.gbVolgorde.Location = New System.Drawing.Point(390, 88)
        Me.gbVolgorde.Name = "gbVolgorde"
        Me.gbVolgorde.Size = New System.Drawing.Size(378, 96)
        Me.gbVolgorde.TabIndex = 3
        Me.gbVolgorde.Text = "Volgorde"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 20)
        Me.Label29.Name = "Label29"
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Volgorde van de secties in de bestandsnaam:"
        '
        'rbVolgorde1
        '
        Me.rbVolgorde1.AutoSize = True
        Me.rbVolgorde1.Location = New System.Drawing.Point(10, 42)
        Me.rbVolgorde1.Name = "rbVolgorde1"
        Me.rbVolgorde1.TabIndex = 1
        Me.rbVolgorde1.TabStop = True
        Me.rbVolgorde1.Text = "Artiest - Titel"
        Me.rbVolgorde1.UseVisualStyleBackColor = True
        '
        'rbVolgorde2
        '
        Me.rbVolgorde2.AutoSize = True
        Me.rbVolgorde2.Location = New System.Drawing.Point(10, 66)
        Me.rbVolgorde2.Name = "rbVolgorde2"
        Me.rbVolgorde2.TabIndex = 2
        Me.rbVolgorde2.TabStop = True
        Me.rbVolgorde2.Text = "Titel - Artiest"
        Me.rbVolgorde2.UseVisualStyleBackColor = True
        '
        'gbLocation
        '
        Me.gbLocation.Controls.Add(Me.Label30)
        Me.gbLocation.Controls.Add(Me.Label31)
        Me.gbLocation.Controls.Add(Me.txtDefaultFolder)
        Me.gbLocation.Controls.Add(Me.btnFolder)
        Me.gbLocation.Location = New System.Drawing.Point(390, 190)
        Me.gbLocation.Name = "gbLocation"
        Me.gbLocation.Size = New System.Drawing.Size(378, 76)
        Me.gbLocation.TabIndex = 4
        Me.gbLocation.Text = "Standaardmap"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(10, 20)
        Me.Label30.Name = "Label30"
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "Map waarin de import begint:"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(10, 45)
        Me.Label31.Name = "Label31"
        Me.Label31.TabIndex = 1
        Me.Label31.Text = "Map:"
        '
        'txtDefaultFolder
        '
        Me.txtDefaultFolder.Location = New System.Drawing.Point(50, 42)
        Me.txtDefaultFolder.Name = "txtDefaultFolder"
        Me.txtDefaultFolder.Size = New System.Drawing.Size(270, 20)
        Me.txtDefaultFolder.TabIndex = 2
        '
        'btnFolder
        '
        Me.btnFolder.Location = New System.Drawing.Point(326, 40)
        Me.btnFolder.Name = "btnFolder"
        Me.btnFolder.Size = New System.Drawing.Size(42, 23)
        Me.btnFolder.TabIndex = 3
        Me.btnFolder.Text = "..."
        Me.btnFolder.UseVisualStyleBackColor = True
        '
        'gbTrackNotation
        '
        Me.gbTrackNotation.Controls.Add(Me.lblTrackNotation)
        Me.gbTrackNotation.Controls.Add(Me.cbTrackNotation)
        Me.gbTrackNotation.Location = New System.Drawing.Point(8, 6)
        Me.gbTrackNotation.Name = "gbTrackNotation"
        Me.gbTrackNotation.Size = New System.Drawing.Size(500, 52)
        Me.gbTrackNotation.TabIndex = 0
        Me.gbTrackNotation.Text = "Tracknotatie"
        '
        'lblTrackNotation
        '
        Me.lblTrackNotation.AutoSize = True
        Me.lblTrackNotation.Location = New System.Drawing.Point(10, 23)
        Me.lblTrackNotation.Name = "lblTrackNotation"
        Me.lblTrackNotation.TabIndex = 0
        Me.lblTrackNotation.Text = "Notatie:"
        '
        'cbTrackNotation
        '
        Me.cbTrackNotation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTrackNotation.FormattingEnabled = True
        Me.cbTrackNotation.Location = New System.Drawing.Point(80, 20)
        Me.cbTrackNotation.Name = "cbTrackNotation"
        Me.cbTrackNotation.Size = New System.Drawing.Size(300, 21)
        Me.cbTrackNotation.TabIndex = 1
        '
        'chkConcatArtistTitleVersionTrack
        '
        Me.chkConcatArtistTitleVersionTrack.AutoSize = True
        Me.chkConcatArtistTitleVersionTrack.Location = New System.Drawing.Point(16, 70)
        Me.chkConcatArtistTitleVersionTrack.Name = "chkConcatArtistTitleVersionTrack"
        Me.chkConcatArtistTitleVersionTrack.TabIndex = 1
        Me.chkConcatArtistTitleVersionTrack.Text = "Artiest, titel en uitvoering samenvoegen bij tracks"
        Me.chkConcatArtistTitleVersionTrack.UseVisualStyleBackColor = True
        '
        'chkConcatArtistTitleVersionAlbum
        '
        Me.chkConcatArtistTitleVersionAlbum.AutoSize = True
        Me.chkConcatArtistTitleVersionAlbum.Location = New System.Drawing.Point(16, 95)
        Me.chkConcatArtistTitleVersionAlbum.Name = "chkConcatArtistTitleVersionAlbum"
        Me.chkConcatArtistTitleVersionAlbum.TabIndex = 2
        Me.chkConcatArtistTitleVersionAlbum.Text = "Artiest, titel en uitvoering samenvoegen bij albums"
        Me.chkConcatArtistTitleVersionAlbum.UseVisualStyleBackColor = True
        '
        'chkStartDeskopOnStart
        '
        Me.chkStartDeskopOnStart.AutoSize = True
        Me.chkStartDeskopOnStart.Location = New System.Drawing.Point(16, 12)
        Me.chkStartDeskopOnStart.Name = "chkStartDeskopOnStart"
        Me.chkStartDeskopOnStart.TabIndex = 0
        Me.chkStartDeskopOnStart.Text = "Bureaublad tonen bij het opstarten"
        Me.chkStartDeskopOnStart.UseVisualStyleBackColor = True
        '
        'chkEnableBirthday
        '
        Me.chkEnableBirthday.AutoSize = True
        Me.chkEnableBirthday.Location = New System.Drawing.Point(16, 37)
        Me.chkEnableBirthday.Name = "chkEnableBirthday"
        Me.chkEnableBirthday.TabIndex = 1
        Me.chkEnableBirthday.Text = "Jarig"
        Me.chkEnableBirthday.UseVisualStyleBackColor = True
        '
        'chkEnableDeceased
        '
        Me.chkEnableDeceased.AutoSize = True
        Me.chkEnableDeceased.Location = New System.Drawing.Point(16, 62)
        Me.chkEnableDeceased.Name = "chkEnableDeceased"
        Me.chkEnableDeceased.TabIndex = 2
        Me.chkEnableDeceased.Text = "Overleden"
        Me.chkEnableDeceased.UseVisualStyleBackColor = True
        '
        'chkEnableQuickSearch
        '
        Me.chkEnableQuickSearch.AutoSize = True
        Me.chkEnableQuickSearch.Location = New System.Drawing.Point(16, 87)
        Me.chkEnableQuickSearch.Name = "chkEnableQuickSearch"
        Me.chkEnableQuickSearch.TabIndex = 3
        Me.chkEnableQuickSearch.Text = "Snel zoeken"
        Me.chkEnableQuickSearch.UseVisualStyleBackColor = True
        '
        'chkEnableArtistGallery
        '
        Me.chkEnableArtistGallery.AutoSize = True
        Me.chkEnableArtistGallery.Location = New System.Drawing.Point(16, 112)
        Me.chkEnableArtistGallery.Name = "chkEnableArtistGallery"
        Me.chkEnableArtistGallery.TabIndex = 4
        Me.chkEnableArtistGallery.Text = "Artiestengalerij"
        Me.chkEnableArtistGallery.UseVisualStyleBackColor = True
        '
        'chkEnableAlbumGallery
        '
        Me.chkEnableAlbumGallery.AutoSize = True
        Me.chkEnableAlbumGallery.Location = New System.Drawing.Point(16, 137)
        Me.chkEnableAlbumGallery.Name = "chkEnableAlbumGallery"
        Me.chkEnableAlbumGallery.TabIndex = 5
        Me.chkEnableAlbumGallery.Text = "Albumgalerij"
        Me.chkEnableAlbumGallery.UseVisualStyleBackColor = True
        '
        'gbArtistGalleryPictureSize
        '
        Me.gbArtistGalleryPictureSize.Controls.Add(Me.rbArtistGalleryPictureSizeSmall)
        Me.gbArtistGalleryPictureSize.Controls.Add(Me.rbArtistGalleryPictureSizeMedium)
        Me.gbArtistGalleryPictureSize.Controls.Add(Me.rbArtistGalleryPictureSizeLarge)
        Me.gbArtistGalleryPictureSize.Location = New System.Drawing.Point(390, 6)
        Me.gbArtistGalleryPictureSize.Name = "gbArtistGalleryPictureSize"
        Me.gbArtistGalleryPictureSize.Size = New System.Drawing.Size(378, 50)
        Me.gbArtistGalleryPictureSize.TabIndex = 6
        Me.gbArtistGalleryPictureSize.Text = "Grootte artiestfoto's"
        '
        'rbArtistGalleryPictureSizeSmall
        '
        Me.rbArtistGalleryPictureSizeSmall.AutoSize = True
        Me.rbArtistGalleryPictureSizeSmall.Location = New System.Drawing.Point(10, 20)
        Me.rbArtistGalleryPictureSizeSmall.Name = "rbArtistGalleryPictureSizeSmall"
        Me.rbArtistGalleryPictureSizeSmall.TabIndex = 0
        Me.rbArtistGalleryPictureSizeSmall.TabStop = True
        Me.rbArtistGalleryPictureSizeSmall.Text = "Klein"
        Me.rbArtistGalleryPictureSizeSmall.UseVisualStyleBackColor = True
        '
        'rbArtistGalleryPictureSizeMedium
        '
        Me.rbArtistGalleryPictureSizeMedium.AutoSize = True
        Me.rbArtistGalleryPictureSizeMedium.Location = New System.Drawing.Point(120, 20)
        Me.rbArtistGalleryPictureSizeMedium.Name = "rbArtistGalleryPictureSizeMedium"
        Me.rbArtistGalleryPictureSizeMedium.TabIndex = 1
        Me.rbArtistGalleryPictureSizeMedium.TabStop = True
        Me.rbArtistGalleryPictureSizeMedium.Text = "Middel"
        Me.rbArtistGalleryPictureSizeMedium.UseVisualStyleBackColor = True
        '
        'rbArtistGalleryPictureSizeLarge
        '
        Me.rbArtistGalleryPictureSizeLarge.AutoSize = True
        Me.rbArtistGalleryPictureSizeLarge.Location = New System.Drawing.Point(230, 20)
        Me.rbArtistGalleryPictureSizeLarge.Name = "rbArtistGalleryPictureSizeLarge"
        Me.rbArtistGalleryPictureSizeLarge.TabIndex = 2
        Me.rbArtistGalleryPictureSizeLarge.TabStop = True
        Me.rbArtistGalleryPictureSizeLarge.Text = "Groot"
        Me.rbArtistGalleryPictureSizeLarge.UseVisualStyleBackColor = True
        '
        'gbAlbumGalleryPictureSize
        '
        Me.gbAlbumGalleryPictureSize.Controls.Add(Me.rbAlbumGalleryPictureSizeSmall)
        Me.gbAlbumGalleryPictureSize.Controls.Add(Me.rbAlbumGalleryPictureSizeMedium)
        Me.gbAlbumGalleryPictureSize.Controls.Add(Me.rbAlbumGalleryPictureSizeLarge)
        Me.gbAlbumGalleryPictureSize.Location = New System.Drawing.Point(390, 62)
        Me.gbAlbumGalleryPictureSize.Name = "gbAlbumGalleryPictureSize"
        Me.gbAlbumGalleryPictureSize.Size = New System.Drawing.Size(378, 50)
        Me.gbAlbumGalleryPictureSize.TabIndex = 7
        Me.gbAlbumGalleryPictureSize.Text = "Grootte albumhoezen"
        '
        'rbAlbumGalleryPictureSizeSmall
        '
        Me.rbAlbumGalleryPictureSizeSmall.AutoSize = True
        Me.rbAlbumGalleryPictureSizeSmall.Location = New System.Drawing.Point(10, 20)
        Me.rbAlbumGalleryPictureSizeSmall.Name = "rbAlbumGalleryPictureSizeSmall"
        Me.rbAlbumGalleryPictureSizeSmall.TabIndex = 0
        Me.rbAlbumGalleryPictureSizeSmall.TabStop = True
        Me.rbAlbumGalleryPictureSizeSmall.Text = "Klein"
        Me.rbAlbumGalleryPictureSizeSmall.UseVisualStyleBackColor = True
        '
        'rbAlbumGalleryPictureSizeMedium
        '
        Me.rbAlbumGalleryPictureSizeMedium.AutoSize = True
        Me.rbAlbumGalleryPictureSizeMedium.Location = New System.Drawing.Point(120, 20)
        Me.rbAlbumGalleryPictureSizeMedium.Name = "rbAlbumGalleryPictureSizeMedium"
        Me.rbAlbumGalleryPictureSizeMedium.TabIndex = 1
        Me.rbAlbumGalleryPictureSizeMedium.TabStop = True
        Me.rbAlbumGalleryPictureSizeMedium.Text = "Middel"
        Me.rbAlbumGalleryPictureSizeMedium.UseVisualStyleBackColor = True
        '
        'rbAlbumGalleryPictureSizeLarge
        '
        Me.rbAlbumGalleryPictureSizeLarge.AutoSize = True
        Me.rbAlbumGalleryPictureSizeLarge.Location = New System.Drawing.Point(230, 20)
        Me.rbAlbumGalleryPictureSizeLarge.Name = "rbAlbumGalleryPictureSizeLarge"
        Me.rbAlbumGalleryPictureSizeLarge.TabIndex = 2
        Me.rbAlbumGalleryPictureSizeLarge.TabStop = True
        Me.rbAlbumGalleryPictureSizeLarge.Text = "Groot"
        Me.rbAlbumGalleryPictureSizeLarge.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(398, 125)
        Me.Label33.Name = "Label33"
        Me.Label33.TabIndex = 8
        Me.Label33.Text = "Galerij verversen:"
        '
        'cbRefreshIntervalGallery
        '
        Me.cbRefreshIntervalGallery.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRefreshIntervalGallery.FormattingEnabled = True
        Me.cbRefreshIntervalGallery.Items.AddRange(New Object() {"Nooit", "Elke 5 minuten", "Elke 30 minuten", "Elk uur"})
        Me.cbRefreshIntervalGallery.Location = New System.Drawing.Point(510, 122)
        Me.cbRefreshIntervalGallery.Name = "cbRefreshIntervalGallery"
        Me.cbRefreshIntervalGallery.Size = New System.Drawing.Size(160, 21)
        Me.cbRefreshIntervalGallery.TabIndex = 9
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.cbBirthdayNotation)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cbDeceasedNotation)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 170)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(760, 80)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.Text = "Notatie"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 23)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Jarig:"
        '
        'cbBirthdayNotation
        '
        Me.cbBirthdayNotation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBirthdayNotation.FormattingEnabled = True
        Me.cbBirthdayNotation.Location = New System.Drawing.Point(90, 20)
        Me.cbBirthdayNotation.Name = "cbBirthdayNotation"
        Me.cbBirthdayNotation.Size = New System.Drawing.Size(420, 21)
        Me.cbBirthdayNotation.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Overleden:"
        '
        'cbDeceasedNotation
        '
        Me.cbDeceasedNotation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDeceasedNotation.FormattingEnabled = True
        Me.cbDeceasedNotation.Location = New System.Drawing.Point(90, 47)
        Me.cbDeceasedNotation.Name = "cbDeceasedNotation"
        Me.cbDeceasedNotation.Size = New System.Drawing.Size(420, 21)
        Me.cbDeceasedNotation.TabIndex = 3
        '
        'pnlDiscogsRequest
        '
        Me.pnlDiscogsRequest.Controls.Add(Me.lblDiscogs1)
        Me.pnlDiscogsRequest.Controls.Add(Me.lblDiscogs2)
        Me.pnlDiscogsRequest.Controls.Add(Me.btnDiscogsGetCode)
        Me.pnlDiscogsRequest.Controls.Add(Me.lblInfoCopyURLToClipboard)
        Me.pnlDiscogsRequest.Controls.Add(Me.btnCopyURLToClipboard)
        Me.pnlDiscogsRequest.Controls.Add(Me.lblDiscogs3)
        Me.pnlDiscogsRequest.Controls.Add(Me.lblDiscogs4)
        Me.pnlDiscogsRequest.Controls.Add(Me.txtDiscogsCode)
        Me.pnlDiscogsRequest.Controls.Add(Me.btnDiscogsCheckCode)
        Me.pnlDiscogsRequest.Controls.Add(Me.lblDiscogs5)
        Me.pnlDiscogsRequest.Location = New System.Drawing.Point(4, 4)
        Me.pnlDiscogsRequest.Name = "pnlDiscogsRequest"
        Me.pnlDiscogsRequest.Size = New System.Drawing.Size(760, 220)
        Me.pnlDiscogsRequest.TabIndex = 0
        '
        'lblDiscogs1
        '
        Me.lblDiscogs1.AutoSize = True
        Me.lblDiscogs1.Location = New System.Drawing.Point(8, 8)
        Me.lblDiscogs1.Name = "lblDiscogs1"
        Me.lblDiscogs1.TabIndex = 0
        Me.lblDiscogs1.Text = "Koppel MuziekDatabase aan je Discogs-account."
        '
        'lblDiscogs2
        '
        Me.lblDiscogs2.AutoSize = True
        Me.lblDiscogs2.Location = New System.Drawing.Point(8, 36)
        Me.lblDiscogs2.Name = "lblDiscogs2"
        Me.lblDiscogs2.TabIndex = 1
        Me.lblDiscogs2.Text = "1. Vraag een code aan; de Discogs-pagina opent in je browser."
        '
        'btnDiscogsGetCode
        '
        Me.btnDiscogsGetCode.Location = New System.Drawing.Point(430, 31)
        Me.btnDiscogsGetCode.Name = "btnDiscogsGetCode"
        Me.btnDiscogsGetCode.Size = New System.Drawing.Size(130, 25)
        Me.btnDiscogsGetCode.TabIndex = 2
        Me.btnDiscogsGetCode.Text = "Code aanvragen"
        Me.btnDiscogsGetCode.UseVisualStyleBackColor = True
        '
        'lblInfoCopyURLToClipboard
        '
        Me.lblInfoCopyURLToClipboard.AutoSize = True
        Me.lblInfoCopyURLToClipboard.Location = New System.Drawing.Point(24, 64)
        Me.lblInfoCopyURLToClipboard.Name = "lblInfoCopyURLToClipboard"
        Me.lblInfoCopyURLToClipboard.TabIndex = 3
        Me.lblInfoCopyURLToClipboard.Text = "Opent de pagina niet? Kopieer de link en plak die in je browser."
        '
        'btnCopyURLToClipboard
        '
        Me.btnCopyURLToClipboard.Location = New System.Drawing.Point(430, 59)
        Me.btnCopyURLToClipboard.Name = "btnCopyURLToClipboard"
        Me.btnCopyURLToClipboard.Size = New System.Drawing.Size(130, 25)
        Me.btnCopyURLToClipboard.TabIndex = 4
        Me.btnCopyURLToClipboard.Text = "Link kopiëren"
        Me.btnCopyURLToClipboard.UseVisualStyleBackColor = True
        '
        'lblDiscogs3
        '
        Me.lblDiscogs3.AutoSize = True
        Me.lblDiscogs3.Location = New System.Drawing.Point(8, 100)
        Me.lblDiscogs3.Name = "lblDiscogs3"
        Me.lblDiscogs3.TabIndex = 5
        Me.lblDiscogs3.Text = "2. Geef MuziekDatabase toegang en neem de getoonde code over."
        '
        'lblDiscogs4
        '
        Me.lblDiscogs4.AutoSize = True
        Me.lblDiscogs4.Location = New System.Drawing.Point(24, 129)
        Me.lblDiscogs4.Name = "lblDiscogs4"
        Me.lblDiscogs4.TabIndex = 6
        Me.lblDiscogs4.Text = "Code:"
        '
        'txtDiscogsCode
        '
        Me.txtDiscogsCode.Location = New System.Drawing.Point(70, 126)
        Me.txtDiscogsCode.Name = "txtDiscogsCode"
        Me.txtDiscogsCode.Size = New System.Drawing.Size(200, 20)
        Me.txtDiscogsCode.TabIndex = 7
        '
        'btnDiscogsCheckCode
        '
        Me.btnDiscogsCheckCode.Location = New System.Drawing.Point(280, 124)
        Me.btnDiscogsCheckCode.Name = "btnDiscogsCheckCode"
        Me.btnDiscogsCheckCode.Size = New System.Drawing.Size(130, 25)
        Me.btnDiscogsCheckCode.TabIndex = 8
        Me.btnDiscogsCheckCode.Text = "Code controleren"
        Me.btnDiscogsCheckCode.UseVisualStyleBackColor = True
        '
        'lblDiscogs5
        '
        Me.lblDiscogs5.AutoSize = True
        Me.lblDiscogs5.Location = New System.Drawing.Point(8, 164)
        Me.lblDiscogs5.Name = "lblDiscogs5"
        Me.lblDiscogs5.TabIndex = 9
        Me.lblDiscogs5.Text = "3. Na de controle is het account gekoppeld."
        '
        'pnlDiscogsIdentity
        '
        Me.pnlDiscogsIdentity.Controls.Add(Me.lblDiscogs6)
        Me.pnlDiscogsIdentity.Controls.Add(Me.lblDiscogsIdentity)
        Me.pnlDiscogsIdentity.Controls.Add(Me.btnDiscogsCheckAuthorization)
        Me.pnlDiscogsIdentity.Location = New System.Drawing.Point(4, 4)
        Me.pnlDiscogsIdentity.Name = "pnlDiscogsIdentity"
        Me.pnlDiscogsIdentity.Size = New System.Drawing.Size(760, 220)
        Me.pnlDiscogsIdentity.TabIndex = 1
        '
        'lblDiscogs6
        '
        Me.lblDiscogs6.AutoSize = True
        Me.lblDiscogs6.Location = New System.Drawing.Point(8, 8)
        Me.lblDiscogs6.Name = "lblDiscogs6"
        Me.lblDiscogs6.TabIndex = 0
        Me.lblDiscogs6.Text = "Gekoppeld Discogs-account:"
        '
        'lblDiscogsIdentity
        '
        Me.lblDiscogsIdentity.AutoSize = True
        Me.lblDiscogsIdentity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiscogsIdentity.Location = New System.Drawing.Point(180, 8)
        Me.lblDiscogsIdentity.Name = "lblDiscogsIdentity"
        Me.lblDiscogsIdentity.TabIndex = 1
        Me.lblDiscogsIdentity.Text = ""
        '
        'btnDiscogsCheckAuthorization
        '
        Me.btnDiscogsCheckAuthorization.Location = New System.Drawing.Point(8, 36)
        Me.btnDiscogsCheckAuthorization.Name = "btnDiscogsCheckAuthorization"
        Me.btnDiscogsCheckAuthorization.Size = New System.Drawing.Size(160, 25)
        Me.btnDiscogsCheckAuthorization.TabIndex = 2
        Me.btnDiscogsCheckAuthorization.Text = "Koppeling controleren"
        Me.btnDiscogsCheckAuthorization.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 239)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Afbeeldingen downloaden:"
        '
        'cbDiscogsDownloadImages
        '
        Me.cbDiscogsDownloadImages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDiscogsDownloadImages.FormattingEnabled = True
        Me.cbDiscogsDownloadImages.Items.AddRange(New Object() {"Geen", "Alleen de hoes", "Alle afbeeldingen"})
        Me.cbDiscogsDownloadImages.Location = New System.Drawing.Point(170, 236)
        Me.cbDiscogsDownloadImages.Name = "cbDiscogsDownloadImages"
        Me.cbDiscogsDownloadImages.Size = New System.Drawing.Size(250, 21)
        Me.cbDiscogsDownloadImages.TabIndex = 3
        '
        'clmPrio
        '
        Me.clmPrio.Text = "Prio"
        '
        'clmBronMap
        '
        Me.clmBronMap.Text = "Bronmap"
        '
        'clmStartChar
        '
        Me.clmStartChar.HeaderText = "Begin"
        Me.clmStartChar.MaxInputLength = 1
        Me.clmStartChar.Name = "clmStartChar"
        Me.clmStartChar.Width = 60
        '
        'clmEndChar
        '
        Me.clmEndChar.HeaderText = "Einde"
        Me.clmEndChar.MaxInputLength = 1
        Me.clmEndChar.Name = "clmEndChar"
        Me.clmEndChar.Width = 60
        '
        'clmDataValue
        '
        Me.clmDataValue.HeaderText = "Veld"
        Me.clmDataValue.Name = "clmDataValue"
        Me.clmDataValue.Width = 160
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDeleteSpecialSection})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(135, 26)
        '
        'tsmiDeleteSpecialSection
        '
        Me.tsmiDeleteSpecialSection.Name = "tsmiDeleteSpecialSection"
        Me.tsmiDeleteSpecialSection.Size = New System.Drawing.Size(134, 22)
        Me.tsmiDeleteSpecialSection.Text = "Verwijderen"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Programma's (*.exe)|*.exe"
        '
        'Frm_804
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(800, 578)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnOpslaan)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(816, 617)
        Me.Name = "Frm_804"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Instellingen"
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.dgvSpecialSections, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDiscogsIdentity.ResumeLayout(False)
        Me.pnlDiscogsIdentity.PerformLayout()
        Me.pnlDiscogsRequest.ResumeLayout(False)
        Me.pnlDiscogsRequest.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.gbAlbumGalleryPictureSize.ResumeLayout(False)
        Me.gbAlbumGalleryPictureSize.PerformLayout()
        Me.gbArtistGalleryPictureSize.ResumeLayout(False)
        Me.gbArtistGalleryPictureSize.PerformLayout()
        Me.gbTrackNotation.ResumeLayout(False)
        Me.gbTrackNotation.PerformLayout()
        Me.gbLocation.ResumeLayout(False)
        Me.gbLocation.PerformLayout()
        Me.gbVolgorde.ResumeLayout(False)
        Me.gbVolgorde.PerformLayout()
        Me.gbOffset.ResumeLayout(False)
        Me.gbOffset.PerformLayout()
        Me.gbSpecialSections.ResumeLayout(False)
        Me.gbSpecialSections.PerformLayout()
        Me.gbTestSeperator.ResumeLayout(False)
        Me.gbTestSeperator.PerformLayout()
        Me.gbSearchMethod.ResumeLayout(False)
        Me.gbSearchMethod.PerformLayout()
        Me.gbZoeken.ResumeLayout(False)
        Me.gbZoeken.PerformLayout()
        Me.gbWizardToevoegen.ResumeLayout(False)
        Me.gbWizardToevoegen.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbStandaardGenres.ResumeLayout(False)
        Me.gbStandaardGenres.PerformLayout()
        Me.gbBronMappen.ResumeLayout(False)
        Me.gbBronMappen.PerformLayout()
        Me.gbEigenSchijf.ResumeLayout(False)
        Me.gbEigenSchijf.PerformLayout()
        Me.gbTrack.ResumeLayout(False)
        Me.gbTrack.PerformLayout()
        Me.gbAlbum.ResumeLayout(False)
        Me.gbAlbum.PerformLayout()
        Me.gbArtiest.ResumeLayout(False)
        Me.gbArtiest.PerformLayout()
        Me.gbFolders.ResumeLayout(False)
        Me.gbFolders.PerformLayout()
        Me.gbExternalAudioEditor.ResumeLayout(False)
        Me.gbExternalAudioEditor.PerformLayout()
        Me.gbResizeMainAlbumImage.ResumeLayout(False)
        Me.gbResizeMainAlbumImage.PerformLayout()
        Me.gbMediumnummer.ResumeLayout(False)
        Me.gbMediumnummer.PerformLayout()
        Me.gbNieuweArtiest.ResumeLayout(False)
        Me.gbNieuweArtiest.PerformLayout()
        Me.gbTrackGegevensKopiëren.ResumeLayout(False)
        Me.gbTrackGegevensKopiëren.PerformLayout()
        Me.gbBackUps.ResumeLayout(False)
        Me.gbBackUps.PerformLayout()
        Me.gbOpstarten.ResumeLayout(False)
        Me.gbOpstarten.PerformLayout()
        Me.tpgDiscogs.ResumeLayout(False)
        Me.tpgDiscogs.PerformLayout()
        Me.tpgBureaublad.ResumeLayout(False)
        Me.tpgBureaublad.PerformLayout()
        Me.tpgLayOut.ResumeLayout(False)
        Me.tpgLayOut.PerformLayout()
        Me.tpgFileNameImport.ResumeLayout(False)
        Me.tpgFileNameImport.PerformLayout()
        Me.tpModifyMultipleTracks.ResumeLayout(False)
        Me.tpModifyMultipleTracks.PerformLayout()
        Me.tpInstellingen2.ResumeLayout(False)
        Me.tpInstellingen2.PerformLayout()
        Me.tpLettertype.ResumeLayout(False)
        Me.tpLettertype.PerformLayout()
        Me.tpHarddiskAudio.ResumeLayout(False)
        Me.tpHarddiskAudio.PerformLayout()
        Me.tpGebruikerInstellingen.ResumeLayout(False)
        Me.tpGebruikerInstellingen.PerformLayout()
        Me.tpInstellingen1.ResumeLayout(False)
        Me.tpInstellingen1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
