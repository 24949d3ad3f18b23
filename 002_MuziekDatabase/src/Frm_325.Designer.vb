<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_325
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

    Friend WithEvents tpgBiografie As System.Windows.Forms.TabPage
    Friend WithEvents tpgBands As System.Windows.Forms.TabPage
    Friend WithEvents tpgAlbumCredits As System.Windows.Forms.TabPage
    Friend WithEvents tpgTrackCredits As System.Windows.Forms.TabPage
    Friend WithEvents tpgDiscografie As System.Windows.Forms.TabPage
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ilFormIcon As System.Windows.Forms.ImageList
    Friend WithEvents ilDiscography As System.Windows.Forms.ImageList
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAliasAdd As System.Windows.Forms.Button
    Friend WithEvents btnAliasDelete As System.Windows.Forms.Button
    Friend WithEvents btnAliasEdit As System.Windows.Forms.Button
    Friend WithEvents btnDiscogsDataProvideDataManually As System.Windows.Forms.Button
    Friend WithEvents txtAlias As System.Windows.Forms.TextBox
    Friend WithEvents cbAliasArtiest As System.Windows.Forms.ComboBox
    Friend WithEvents rbPersoonToevoegen As System.Windows.Forms.RadioButton
    Friend WithEvents rbBandToevoegen As System.Windows.Forms.RadioButton
    Friend WithEvents gbArtiestOfAlias As System.Windows.Forms.GroupBox
    Friend WithEvents gbPersoonOfBand As System.Windows.Forms.GroupBox
    Friend WithEvents gbDiscogsData As System.Windows.Forms.GroupBox
    Friend WithEvents gbAlias As System.Windows.Forms.GroupBox
    Friend WithEvents lblAliasArtiest As System.Windows.Forms.Label
    Friend WithEvents lblAlias As System.Windows.Forms.Label
    Friend WithEvents lblStep2 As System.Windows.Forms.Label
    Friend WithEvents txtDiscogsSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnDiscogsSearch As System.Windows.Forms.Button
    Friend WithEvents lstvwDiscogsArtists As System.Windows.Forms.ListView
    Friend WithEvents clmnDiscogsArtist As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDiscogsMore As System.Windows.Forms.Button
    Friend WithEvents lblArtiest As System.Windows.Forms.Label
    Friend WithEvents lblAliassen As System.Windows.Forms.Label
    Friend WithEvents lblRollen As System.Windows.Forms.Label
    Friend WithEvents clmnAlias As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmnRol As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmnTrack As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmnTrackCreditRoleCollection As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmnPeriodeNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmnPeriodeStart As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmnPeriodeEinde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tscbFont1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tscbFontSize1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripColorPicker2 As OfficePickers.ColorPicker.ToolStripColorPicker
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbBold1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbItalic1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbUnderline1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbUndo1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRedo1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmsBiografie As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiKnippen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiKopiëren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPlakken As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiVerwijderen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAllesSelecteren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsAlbumCredits As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiAlbumCreditAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumCreditDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAlbumCreditAlbumInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumCreditArtiestInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumCreditAlbumsVanDezeArtiest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumCreditTracksVanDezeArtiest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsTrackCredits As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmitrackCreditAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrackCreditDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiTrackCreditTrackInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrackCreditArtiestInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrackCreditAlbumsVanDezeArtiest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrackCreditTracksVanDezeArtiest As System.Windows.Forms.ToolStripMenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ilFormIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ilDiscography = New System.Windows.Forms.ImageList(Me.components)
        Me.PnlStep1 = New System.Windows.Forms.Panel()
        Me.gbArtiestOfAlias = New System.Windows.Forms.GroupBox()
        Me.rbToevoegenArtiest = New System.Windows.Forms.RadioButton()
        Me.rbToevoegenAlias = New System.Windows.Forms.RadioButton()
        Me.gbPersoonOfBand = New System.Windows.Forms.GroupBox()
        Me.rbPersoonToevoegen = New System.Windows.Forms.RadioButton()
        Me.rbBandToevoegen = New System.Windows.Forms.RadioButton()
        Me.gbDiscogsData = New System.Windows.Forms.GroupBox()
        Me.rbDiscogsDataProvideDataManually = New System.Windows.Forms.RadioButton()
        Me.rbDiscogsDataGetExternalData = New System.Windows.Forms.RadioButton()
        Me.gbAlias = New System.Windows.Forms.GroupBox()
        Me.lblAliasArtiest = New System.Windows.Forms.Label()
        Me.cbAliasArtiest = New System.Windows.Forms.ComboBox()
        Me.lblAlias = New System.Windows.Forms.Label()
        Me.txtAlias = New System.Windows.Forms.TextBox()
        Me.PnlStep2 = New System.Windows.Forms.Panel()
        Me.lblStep2 = New System.Windows.Forms.Label()
        Me.btnDiscogsDataProvideDataManually = New System.Windows.Forms.Button()
        Me.txtDiscogsSearch = New System.Windows.Forms.TextBox()
        Me.btnDiscogsSearch = New System.Windows.Forms.Button()
        Me.lstvwDiscogsArtists = New System.Windows.Forms.ListView()
        Me.clmnDiscogsArtist = New System.Windows.Forms.ColumnHeader()
        Me.btnDiscogsMore = New System.Windows.Forms.Button()
        Me.pnlStep3 = New System.Windows.Forms.Panel()
        Me.lblArtiest = New System.Windows.Forms.Label()
        Me.txtArtiest = New System.Windows.Forms.TextBox()
        Me.btnChangeArtiestType = New System.Windows.Forms.Button()
        Me.chkArtistVerified = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgDetails = New System.Windows.Forms.TabPage()
        Me.lblEigenNaam = New System.Windows.Forms.Label()
        Me.txtEigenNaam = New System.Windows.Forms.TextBox()
        Me.lblDatumA = New System.Windows.Forms.Label()
        Me.txtDatumA = New System.Windows.Forms.TextBox()
        Me.lblDatumB = New System.Windows.Forms.Label()
        Me.txtDatumB = New System.Windows.Forms.TextBox()
        Me.lblLandA = New System.Windows.Forms.Label()
        Me.txtCountryA = New System.Windows.Forms.TextBox()
        Me.lblPlaatsA = New System.Windows.Forms.Label()
        Me.txtCityA = New System.Windows.Forms.TextBox()
        Me.lblLandB = New System.Windows.Forms.Label()
        Me.txtCountryB = New System.Windows.Forms.TextBox()
        Me.lblPlaatsB = New System.Windows.Forms.Label()
        Me.txtCityB = New System.Windows.Forms.TextBox()
        Me.lblGenre = New System.Windows.Forms.Label()
        Me.txtGenre = New System.Windows.Forms.TextBox()
        Me.lblNativeLanguage = New System.Windows.Forms.Label()
        Me.cbNativeLanguage = New System.Windows.Forms.ComboBox()
        Me.lblGeslacht = New System.Windows.Forms.Label()
        Me.rbMan = New System.Windows.Forms.RadioButton()
        Me.rbVrouw = New System.Windows.Forms.RadioButton()
        Me.dgvPeriode = New System.Windows.Forms.DataGridView()
        Me.clmnPeriodeNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmnPeriodeStart = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmnPeriodeEinde = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pbxFoto = New System.Windows.Forms.PictureBox()
        Me.btnArtiestFotoToevoegen = New System.Windows.Forms.Button()
        Me.btnArtiestFotoVerwijderen = New System.Windows.Forms.Button()
        Me.btnArtiestFotoSelecteren = New System.Windows.Forms.Button()
        Me.lblMultipleArtistPictures = New System.Windows.Forms.Label()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.chk2 = New System.Windows.Forms.CheckBox()
        Me.chk3 = New System.Windows.Forms.CheckBox()
        Me.lblAliassen = New System.Windows.Forms.Label()
        Me.lstvAlias = New System.Windows.Forms.ListView()
        Me.clmnAlias = New System.Windows.Forms.ColumnHeader()
        Me.btnAliasAdd = New System.Windows.Forms.Button()
        Me.btnAliasEdit = New System.Windows.Forms.Button()
        Me.btnAliasDelete = New System.Windows.Forms.Button()
        Me.lblRollen = New System.Windows.Forms.Label()
        Me.lstvRollen = New System.Windows.Forms.ListView()
        Me.clmnRol = New System.Windows.Forms.ColumnHeader()
        Me.btnRoleEdit = New System.Windows.Forms.Button()
        Me.cmsRoles = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiRoleAddToCollection = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRoleEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRoleDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpgBiografie = New System.Windows.Forms.TabPage()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tscbFont1 = New System.Windows.Forms.ToolStripComboBox()
        Me.tscbFontSize1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripColorPicker2 = New OfficePickers.ColorPicker.ToolStripColorPicker()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbBold1 = New System.Windows.Forms.ToolStripButton()
        Me.tsbItalic1 = New System.Windows.Forms.ToolStripButton()
        Me.tsbUnderline1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbUndo1 = New System.Windows.Forms.ToolStripButton()
        Me.tsbRedo1 = New System.Windows.Forms.ToolStripButton()
        Me.rtxtArtiestInformatie = New System.Windows.Forms.RichTextBox()
        Me.cmsBiografie = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiKnippen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiKopiëren = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPlakken = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVerwijderen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAllesSelecteren = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpgBandleden = New System.Windows.Forms.TabPage()
        Me.lstvwBandMembers = New System.Windows.Forms.ListView()
        Me.clmBandMemberName = New System.Windows.Forms.ColumnHeader()
        Me.clmRoleCollection = New System.Windows.Forms.ColumnHeader()
        Me.clmPeriod = New System.Windows.Forms.ColumnHeader()
        Me.tpgBands = New System.Windows.Forms.TabPage()
        Me.lstvwBands = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.tpgAlbumCredits = New System.Windows.Forms.TabPage()
        Me.lstvwAlbumCredits = New System.Windows.Forms.ListView()
        Me.clmnAlbum = New System.Windows.Forms.ColumnHeader()
        Me.clmnAlbumCreditRoleCollection = New System.Windows.Forms.ColumnHeader()
        Me.btnAlbumCreditEdit = New System.Windows.Forms.Button()
        Me.btnAlbumCreditCompactView = New System.Windows.Forms.Button()
        Me.cmsAlbumCredits = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAlbumCreditAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumCreditEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumCreditDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAlbumCreditAlbumInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumCreditArtiestInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumCreditAlbumsVanDezeArtiest = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumCreditTracksVanDezeArtiest = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpgTrackCredits = New System.Windows.Forms.TabPage()
        Me.lstvwTrackCredits = New System.Windows.Forms.ListView()
        Me.clmnTrack = New System.Windows.Forms.ColumnHeader()
        Me.clmnTrackCreditRoleCollection = New System.Windows.Forms.ColumnHeader()
        Me.btnTrackCreditEdit = New System.Windows.Forms.Button()
        Me.btnTrackCreditCompactView = New System.Windows.Forms.Button()
        Me.cmsTrackCredits = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmitrackCreditAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrackCreditEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrackCreditDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiTrackCreditTrackInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrackCreditArtiestInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrackCreditAlbumsVanDezeArtiest = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrackCreditTracksVanDezeArtiest = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpgDiscografie = New System.Windows.Forms.TabPage()
        Me.trvwDiscography = New System.Windows.Forms.TreeView()
        Me.cmsAlbum = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAlbumInfo1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumInhoud1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsTrack = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiTrackInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumInhoud = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSpeelAudiobestand = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnArtistDelete = New System.Windows.Forms.Button()
        Me.PnlStep1.SuspendLayout()
        Me.gbArtiestOfAlias.SuspendLayout()
        Me.gbPersoonOfBand.SuspendLayout()
        Me.gbDiscogsData.SuspendLayout()
        Me.gbAlias.SuspendLayout()
        Me.PnlStep2.SuspendLayout()
        Me.pnlStep3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpgDetails.SuspendLayout()
        CType(Me.dgvPeriode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxFoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsRoles.SuspendLayout()
        Me.tpgBiografie.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.cmsBiografie.SuspendLayout()
        Me.tpgBandleden.SuspendLayout()
        Me.tpgBands.SuspendLayout()
        Me.tpgAlbumCredits.SuspendLayout()
        Me.cmsAlbumCredits.SuspendLayout()
        Me.tpgTrackCredits.SuspendLayout()
        Me.cmsTrackCredits.SuspendLayout()
        Me.tpgDiscografie.SuspendLayout()
        Me.cmsAlbum.SuspendLayout()
        Me.cmsTrack.SuspendLayout()
        Me.SuspendLayout()
        '
        'ilFormIcon
        '
        Me.ilFormIcon.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilFormIcon.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilFormIcon.Images.Add("artist_add", New System.Drawing.Bitmap(16, 16))
        Me.ilFormIcon.Images.Add("artist_edit", New System.Drawing.Bitmap(16, 16))
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.Images.Add("BAND", New System.Drawing.Bitmap(16, 16))
        Me.ImageList1.Images.Add("PERSOON", New System.Drawing.Bitmap(16, 16))
        '
        'ilDiscography
        '
        Me.ilDiscography.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilDiscography.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilDiscography.Images.Add("artist", New System.Drawing.Bitmap(16, 16))
        Me.ilDiscography.Images.Add("artist_open", New System.Drawing.Bitmap(16, 16))
        Me.ilDiscography.Images.Add("album_open", New System.Drawing.Bitmap(16, 16))
        Me.ilDiscography.Images.Add("disc", New System.Drawing.Bitmap(16, 16))
        Me.ilDiscography.Images.Add("side", New System.Drawing.Bitmap(16, 16))
        Me.ilDiscography.Images.Add("track", New System.Drawing.Bitmap(16, 16))
        '
        'PnlStep1
        '
        Me.PnlStep1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlStep1.Controls.Add(Me.gbArtiestOfAlias)
        Me.PnlStep1.Controls.Add(Me.gbPersoonOfBand)
        Me.PnlStep1.Controls.Add(Me.gbDiscogsData)
        Me.PnlStep1.Controls.Add(Me.gbAlias)
        Me.PnlStep1.Location = New System.Drawing.Point(0, 0)
        Me.PnlStep1.Name = "PnlStep1"
        Me.PnlStep1.Size = New System.Drawing.Size(584, 515)
        Me.PnlStep1.TabIndex = 0
        '
        'gbArtiestOfAlias
        '
        Me.gbArtiestOfAlias.Controls.Add(Me.rbToevoegenArtiest)
        Me.gbArtiestOfAlias.Controls.Add(Me.rbToevoegenAlias)
        Me.gbArtiestOfAlias.Location = New System.Drawing.Point(12, 12)
        Me.gbArtiestOfAlias.Name = "gbArtiestOfAlias"
        Me.gbArtiestOfAlias.Size = New System.Drawing.Size(560, 70)
        Me.gbArtiestOfAlias.TabIndex = 0
        Me.gbArtiestOfAlias.TabStop = False
        Me.gbArtiestOfAlias.Text = "Wat wil je toevoegen?"
        '
        'rbToevoegenArtiest
        '
        Me.rbToevoegenArtiest.AutoSize = True
        Me.rbToevoegenArtiest.Checked = True
        Me.rbToevoegenArtiest.Location = New System.Drawing.Point(12, 20)
        Me.rbToevoegenArtiest.Name = "rbToevoegenArtiest"
        Me.rbToevoegenArtiest.Size = New System.Drawing.Size(150, 17)
        Me.rbToevoegenArtiest.TabIndex = 0
        Me.rbToevoegenArtiest.TabStop = True
        Me.rbToevoegenArtiest.Text = "Een nieuwe artiest"
        Me.rbToevoegenArtiest.UseVisualStyleBackColor = True
        '
        'rbToevoegenAlias
        '
        Me.rbToevoegenAlias.AutoSize = True
        Me.rbToevoegenAlias.Location = New System.Drawing.Point(12, 43)
        Me.rbToevoegenAlias.Name = "rbToevoegenAlias"
        Me.rbToevoegenAlias.Size = New System.Drawing.Size(250, 17)
        Me.rbToevoegenAlias.TabIndex = 1
        Me.rbToevoegenAlias.Text = "Een alias bij een bestaande artiest"
        Me.rbToevoegenAlias.UseVisualStyleBackColor = True
        '
        'gbPersoonOfBand
        '
        Me.gbPersoonOfBand.Controls.Add(Me.rbPersoonToevoegen)
        Me.gbPersoonOfBand.Controls.Add(Me.rbBandToevoegen)
        Me.gbPersoonOfBand.Location = New System.Drawing.Point(12, 90)
        Me.gbPersoonOfBand.Name = "gbPersoonOfBand"
        Me.gbPersoonOfBand.Size = New System.Drawing.Size(560, 70)
        Me.gbPersoonOfBand.TabIndex = 1
        Me.gbPersoonOfBand.TabStop = False
        Me.gbPersoonOfBand.Text = "Soort artiest"
        '
        'rbPersoonToevoegen
        '
        Me.rbPersoonToevoegen.AutoSize = True
        Me.rbPersoonToevoegen.Checked = True
        Me.rbPersoonToevoegen.Location = New System.Drawing.Point(12, 20)
        Me.rbPersoonToevoegen.Name = "rbPersoonToevoegen"
        Me.rbPersoonToevoegen.Size = New System.Drawing.Size(150, 17)
        Me.rbPersoonToevoegen.TabIndex = 0
        Me.rbPersoonToevoegen.TabStop = True
        Me.rbPersoonToevoegen.Text = "Persoon"
        Me.rbPersoonToevoegen.UseVisualStyleBackColor = True
        '
        'rbBandToevoegen
        '
        Me.rbBandToevoegen.AutoSize = True
        Me.rbBandToevoegen.Location = New System.Drawing.Point(12, 43)
        Me.rbBandToevoegen.Name = "rbBandToevoegen"
        Me.rbBandToevoegen.Size = New System.Drawing.Size(150, 17)
        Me.rbBandToevoegen.TabIndex = 1
        Me.rbBandToevoegen.Text = "Band / groep"
        Me.rbBandToevoegen.UseVisualStyleBackColor = True
        '
        'gbDiscogsData
        '
        Me.gbDiscogsData.Controls.Add(Me.rbDiscogsDataProvideDataManually)
        Me.gbDiscogsData.Controls.Add(Me.rbDiscogsDataGetExternalData)
        Me.gbDiscogsData.Location = New System.Drawing.Point(12, 168)
        Me.gbDiscogsData.Name = "gbDiscogsData"
        Me.gbDiscogsData.Size = New System.Drawing.Size(560, 70)
        Me.gbDiscogsData.TabIndex = 2
        Me.gbDiscogsData.TabStop = False
        Me.gbDiscogsData.Text = "Gegevens van de artiest"
        '
        'rbDiscogsDataProvideDataManually
        '
        Me.rbDiscogsDataProvideDataManually.AutoSize = True
        Me.rbDiscogsDataProvideDataManually.Checked = True
        Me.rbDiscogsDataProvideDataManually.Location = New System.Drawing.Point(12, 20)
        Me.rbDiscogsDataProvideDataManually.Name = "rbDiscogsDataProvideDataManually"
        Me.rbDiscogsDataProvideDataManually.Size = New System.Drawing.Size(250, 17)
        Me.rbDiscogsDataProvideDataManually.TabIndex = 0
        Me.rbDiscogsDataProvideDataManually.TabStop = True
        Me.rbDiscogsDataProvideDataManually.Text = "Gegevens zelf invoeren"
        Me.rbDiscogsDataProvideDataManually.UseVisualStyleBackColor = True
        '
        'rbDiscogsDataGetExternalData
        '
        Me.rbDiscogsDataGetExternalData.AutoSize = True
        Me.rbDiscogsDataGetExternalData.Location = New System.Drawing.Point(12, 43)
        Me.rbDiscogsDataGetExternalData.Name = "rbDiscogsDataGetExternalData"
        Me.rbDiscogsDataGetExternalData.Size = New System.Drawing.Size(250, 17)
        Me.rbDiscogsDataGetExternalData.TabIndex = 1
        Me.rbDiscogsDataGetExternalData.Text = "Gegevens ophalen bij Discogs"
        Me.rbDiscogsDataGetExternalData.UseVisualStyleBackColor = True
        '
        'gbAlias
        '
        Me.gbAlias.Controls.Add(Me.lblAliasArtiest)
        Me.gbAlias.Controls.Add(Me.cbAliasArtiest)
        Me.gbAlias.Controls.Add(Me.lblAlias)
        Me.gbAlias.Controls.Add(Me.txtAlias)
        Me.gbAlias.Location = New System.Drawing.Point(12, 246)
        Me.gbAlias.Name = "gbAlias"
        Me.gbAlias.Size = New System.Drawing.Size(560, 80)
        Me.gbAlias.TabIndex = 3
        Me.gbAlias.TabStop = False
        Me.gbAlias.Text = "Alias"
        '
        'lblAliasArtiest
        '
        Me.lblAliasArtiest.Location = New System.Drawing.Point(12, 22)
        Me.lblAliasArtiest.Name = "lblAliasArtiest"
        Me.lblAliasArtiest.Size = New System.Drawing.Size(100, 17)
        Me.lblAliasArtiest.TabIndex = 0
        Me.lblAliasArtiest.Text = "Artiest:"
        '
        'cbAliasArtiest
        '
        Me.cbAliasArtiest.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbAliasArtiest.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cbAliasArtiest.Location = New System.Drawing.Point(118, 19)
        Me.cbAliasArtiest.Name = "cbAliasArtiest"
        Me.cbAliasArtiest.Size = New System.Drawing.Size(300, 21)
        Me.cbAliasArtiest.TabIndex = 1
        '
        'lblAlias
        '
        Me.lblAlias.Location = New System.Drawing.Point(12, 50)
        Me.lblAlias.Name = "lblAlias"
        Me.lblAlias.Size = New System.Drawing.Size(100, 17)
        Me.lblAlias.TabIndex = 2
        Me.lblAlias.Text = "Alias:"
        '
        'txtAlias
        '
        Me.txtAlias.Location = New System.Drawing.Point(118, 47)
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.Size = New System.Drawing.Size(300, 20)
        Me.txtAlias.TabIndex = 3
        '
        'PnlStep2
        '
        Me.PnlStep2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlStep2.Controls.Add(Me.lblStep2)
        Me.PnlStep2.Controls.Add(Me.btnDiscogsDataProvideDataManually)
        Me.PnlStep2.Controls.Add(Me.txtDiscogsSearch)
        Me.PnlStep2.Controls.Add(Me.btnDiscogsSearch)
        Me.PnlStep2.Controls.Add(Me.lstvwDiscogsArtists)
        Me.PnlStep2.Controls.Add(Me.btnDiscogsMore)
        Me.PnlStep2.Location = New System.Drawing.Point(0, 0)
        Me.PnlStep2.Name = "PnlStep2"
        Me.PnlStep2.Size = New System.Drawing.Size(584, 515)
        Me.PnlStep2.TabIndex = 1
        Me.PnlStep2.Visible = False
        '
        'lblStep2
        '
        Me.lblStep2.Location = New System.Drawing.Point(12, 12)
        Me.lblStep2.Name = "lblStep2"
        Me.lblStep2.Size = New System.Drawing.Size(560, 40)
        Me.lblStep2.TabIndex = 0
        Me.lblStep2.Text = "Gegevens van de artiest ophalen bij Discogs."
        '
        'btnDiscogsDataProvideDataManually
        '
        Me.btnDiscogsDataProvideDataManually.Location = New System.Drawing.Point(12, 60)
        Me.btnDiscogsDataProvideDataManually.Name = "btnDiscogsDataProvideDataManually"
        Me.btnDiscogsDataProvideDataManually.Size = New System.Drawing.Size(200, 23)
        Me.btnDiscogsDataProvideDataManually.TabIndex = 1
        Me.btnDiscogsDataProvideDataManually.Text = "Gegevens zelf invoeren"
        Me.btnDiscogsDataProvideDataManually.UseVisualStyleBackColor = True
        '
        'txtDiscogsSearch
        '
        Me.txtDiscogsSearch.Location = New System.Drawing.Point(12, 96)
        Me.txtDiscogsSearch.Name = "txtDiscogsSearch"
        Me.txtDiscogsSearch.Size = New System.Drawing.Size(300, 20)
        Me.txtDiscogsSearch.TabIndex = 2
        '
        'btnDiscogsSearch
        '
        Me.btnDiscogsSearch.Location = New System.Drawing.Point(318, 95)
        Me.btnDiscogsSearch.Name = "btnDiscogsSearch"
        Me.btnDiscogsSearch.Size = New System.Drawing.Size(90, 23)
        Me.btnDiscogsSearch.TabIndex = 3
        Me.btnDiscogsSearch.Text = "Zoeken"
        Me.btnDiscogsSearch.UseVisualStyleBackColor = True
        '
        'lstvwDiscogsArtists
        '
        Me.lstvwDiscogsArtists.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvwDiscogsArtists.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmnDiscogsArtist})
        Me.lstvwDiscogsArtists.FullRowSelect = True
        Me.lstvwDiscogsArtists.HideSelection = False
        Me.lstvwDiscogsArtists.Location = New System.Drawing.Point(12, 126)
        Me.lstvwDiscogsArtists.MultiSelect = False
        Me.lstvwDiscogsArtists.Name = "lstvwDiscogsArtists"
        Me.lstvwDiscogsArtists.Size = New System.Drawing.Size(560, 344)
        Me.lstvwDiscogsArtists.TabIndex = 4
        Me.lstvwDiscogsArtists.UseCompatibleStateImageBehavior = False
        Me.lstvwDiscogsArtists.View = System.Windows.Forms.View.Details
        '
        'clmnDiscogsArtist
        '
        Me.clmnDiscogsArtist.Text = "Artiest bij Discogs"
        Me.clmnDiscogsArtist.Width = 530
        '
        'btnDiscogsMore
        '
        Me.btnDiscogsMore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDiscogsMore.Enabled = False
        Me.btnDiscogsMore.Location = New System.Drawing.Point(12, 478)
        Me.btnDiscogsMore.Name = "btnDiscogsMore"
        Me.btnDiscogsMore.Size = New System.Drawing.Size(150, 23)
        Me.btnDiscogsMore.TabIndex = 5
        Me.btnDiscogsMore.Text = "Meer resultaten"
        Me.btnDiscogsMore.UseVisualStyleBackColor = True
        '
        'pnlStep3
        '
        Me.pnlStep3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStep3.Controls.Add(Me.lblArtiest)
        Me.pnlStep3.Controls.Add(Me.txtArtiest)
        Me.pnlStep3.Controls.Add(Me.btnChangeArtiestType)
        Me.pnlStep3.Controls.Add(Me.chkArtistVerified)
        Me.pnlStep3.Controls.Add(Me.TabControl1)
        Me.pnlStep3.Location = New System.Drawing.Point(0, 0)
        Me.pnlStep3.Name = "pnlStep3"
        Me.pnlStep3.Size = New System.Drawing.Size(584, 515)
        Me.pnlStep3.TabIndex = 2
        Me.pnlStep3.Visible = False
        '
        'lblArtiest
        '
        Me.lblArtiest.Location = New System.Drawing.Point(12, 15)
        Me.lblArtiest.Name = "lblArtiest"
        Me.lblArtiest.Size = New System.Drawing.Size(60, 17)
        Me.lblArtiest.TabIndex = 0
        Me.lblArtiest.Text = "Artiest:"
        '
        'txtArtiest
        '
        Me.txtArtiest.Location = New System.Drawing.Point(78, 12)
        Me.txtArtiest.Name = "txtArtiest"
        Me.txtArtiest.Size = New System.Drawing.Size(300, 20)
        Me.txtArtiest.TabIndex = 1
        '
        'btnChangeArtiestType
        '
        Me.btnChangeArtiestType.ImageList = Me.ImageList1
        Me.btnChangeArtiestType.Location = New System.Drawing.Point(384, 10)
        Me.btnChangeArtiestType.Name = "btnChangeArtiestType"
        Me.btnChangeArtiestType.Size = New System.Drawing.Size(24, 24)
        Me.btnChangeArtiestType.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnChangeArtiestType, "Wijzig het type artiest (persoon of band)")
        Me.btnChangeArtiestType.UseVisualStyleBackColor = True
        '
        'chkArtistVerified
        '
        Me.chkArtistVerified.AutoSize = True
        Me.chkArtistVerified.Location = New System.Drawing.Point(420, 14)
        Me.chkArtistVerified.Name = "chkArtistVerified"
        Me.chkArtistVerified.Size = New System.Drawing.Size(100, 17)
        Me.chkArtistVerified.TabIndex = 3
        Me.chkArtistVerified.Text = "Gecontroleerd"
        Me.chkArtistVerified.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpgDetails)
        Me.TabControl1.Controls.Add(Me.tpgBiografie)
        Me.TabControl1.Controls.Add(Me.tpgBandleden)
        Me.TabControl1.Controls.Add(Me.tpgBands)
        Me.TabControl1.Controls.Add(Me.tpgAlbumCredits)
        Me.TabControl1.Controls.Add(Me.tpgTrackCredits)
        Me.TabControl1.Controls.Add(Me.tpgDiscografie)
        Me.TabControl1.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControl1.Location = New System.Drawing.Point(6, 42)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(572, 467)
        Me.TabControl1.TabIndex = 4
        '
        'tpgDetails
        '
        Me.tpgDetails.AutoScroll = True
        Me.tpgDetails.Controls.Add(Me.lblEigenNaam)
        Me.tpgDetails.Controls.Add(Me.txtEigenNaam)
        Me.tpgDetails.Controls.Add(Me.lblDatumA)
        Me.tpgDetails.Controls.Add(Me.txtDatumA)
        Me.tpgDetails.Controls.Add(Me.lblDatumB)
        Me.tpgDetails.Controls.Add(Me.txtDatumB)
        Me.tpgDetails.Controls.Add(Me.lblLandA)
        Me.tpgDetails.Controls.Add(Me.txtCountryA)
        Me.tpgDetails.Controls.Add(Me.lblPlaatsA)
        Me.tpgDetails.Controls.Add(Me.txtCityA)
        Me.tpgDetails.Controls.Add(Me.lblLandB)
        Me.tpgDetails.Controls.Add(Me.txtCountryB)
        Me.tpgDetails.Controls.Add(Me.lblPlaatsB)
        Me.tpgDetails.Controls.Add(Me.txtCityB)
        Me.tpgDetails.Controls.Add(Me.lblGenre)
        Me.tpgDetails.Controls.Add(Me.txtGenre)
        Me.tpgDetails.Controls.Add(Me.lblNativeLanguage)
        Me.tpgDetails.Controls.Add(Me.cbNativeLanguage)
        Me.tpgDetails.Controls.Add(Me.lblGeslacht)
        Me.tpgDetails.Controls.Add(Me.rbMan)
        Me.tpgDetails.Controls.Add(Me.rbVrouw)
        Me.tpgDetails.Controls.Add(Me.dgvPeriode)
        Me.tpgDetails.Controls.Add(Me.pbxFoto)
        Me.tpgDetails.Controls.Add(Me.btnArtiestFotoToevoegen)
        Me.tpgDetails.Controls.Add(Me.btnArtiestFotoVerwijderen)
        Me.tpgDetails.Controls.Add(Me.btnArtiestFotoSelecteren)
        Me.tpgDetails.Controls.Add(Me.lblMultipleArtistPictures)
        Me.tpgDetails.Controls.Add(Me.chk1)
        Me.tpgDetails.Controls.Add(Me.chk2)
        Me.tpgDetails.Controls.Add(Me.chk3)
        Me.tpgDetails.Controls.Add(Me.lblAliassen)
        Me.tpgDetails.Controls.Add(Me.lstvAlias)
        Me.tpgDetails.Controls.Add(Me.btnAliasAdd)
        Me.tpgDetails.Controls.Add(Me.btnAliasEdit)
        Me.tpgDetails.Controls.Add(Me.btnAliasDelete)
        Me.tpgDetails.Controls.Add(Me.lblRollen)
        Me.tpgDetails.Controls.Add(Me.lstvRollen)
        Me.tpgDetails.Controls.Add(Me.btnRoleEdit)
        Me.tpgDetails.Location = New System.Drawing.Point(4, 22)
        Me.tpgDetails.Name = "tpgDetails"
        Me.tpgDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDetails.Size = New System.Drawing.Size(564, 441)
        Me.tpgDetails.TabIndex = 0
        Me.tpgDetails.Text = "Details"
        Me.tpgDetails.UseVisualStyleBackColor = True
        '
        'lblEigenNaam
        '
        Me.lblEigenNaam.Location = New System.Drawing.Point(6, 13)
        Me.lblEigenNaam.Name = "lblEigenNaam"
        Me.lblEigenNaam.Size = New System.Drawing.Size(100, 17)
        Me.lblEigenNaam.TabIndex = 0
        Me.lblEigenNaam.Text = "Eigen naam:"
        '
        'txtEigenNaam
        '
        Me.txtEigenNaam.Location = New System.Drawing.Point(110, 10)
        Me.txtEigenNaam.Name = "txtEigenNaam"
        Me.txtEigenNaam.Size = New System.Drawing.Size(310, 20)
        Me.txtEigenNaam.TabIndex = 1
        '
        'lblDatumA
        '
        Me.lblDatumA.Location = New System.Drawing.Point(6, 39)
        Me.lblDatumA.Name = "lblDatumA"
        Me.lblDatumA.Size = New System.Drawing.Size(100, 17)
        Me.lblDatumA.TabIndex = 2
        Me.lblDatumA.Text = "Geboren:"
        '
        'txtDatumA
        '
        Me.txtDatumA.Location = New System.Drawing.Point(110, 36)
        Me.txtDatumA.Name = "txtDatumA"
        Me.txtDatumA.Size = New System.Drawing.Size(100, 20)
        Me.txtDatumA.TabIndex = 3
        '
        'lblDatumB
        '
        Me.lblDatumB.Location = New System.Drawing.Point(216, 39)
        Me.lblDatumB.Name = "lblDatumB"
        Me.lblDatumB.Size = New System.Drawing.Size(98, 17)
        Me.lblDatumB.TabIndex = 4
        Me.lblDatumB.Text = "Overleden:"
        '
        'txtDatumB
        '
        Me.txtDatumB.Location = New System.Drawing.Point(320, 36)
        Me.txtDatumB.Name = "txtDatumB"
        Me.txtDatumB.Size = New System.Drawing.Size(100, 20)
        Me.txtDatumB.TabIndex = 5
        '
        'lblLandA
        '
        Me.lblLandA.Location = New System.Drawing.Point(6, 65)
        Me.lblLandA.Name = "lblLandA"
        Me.lblLandA.Size = New System.Drawing.Size(100, 17)
        Me.lblLandA.TabIndex = 6
        Me.lblLandA.Text = "Geboorte: land:"
        '
        'txtCountryA
        '
        Me.txtCountryA.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCountryA.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCountryA.Location = New System.Drawing.Point(110, 62)
        Me.txtCountryA.Name = "txtCountryA"
        Me.txtCountryA.Size = New System.Drawing.Size(100, 20)
        Me.txtCountryA.TabIndex = 7
        '
        'lblPlaatsA
        '
        Me.lblPlaatsA.Location = New System.Drawing.Point(216, 65)
        Me.lblPlaatsA.Name = "lblPlaatsA"
        Me.lblPlaatsA.Size = New System.Drawing.Size(98, 17)
        Me.lblPlaatsA.TabIndex = 8
        Me.lblPlaatsA.Text = "Plaats:"
        '
        'txtCityA
        '
        Me.txtCityA.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCityA.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCityA.Location = New System.Drawing.Point(320, 62)
        Me.txtCityA.Name = "txtCityA"
        Me.txtCityA.Size = New System.Drawing.Size(100, 20)
        Me.txtCityA.TabIndex = 9
        '
        'lblLandB
        '
        Me.lblLandB.Location = New System.Drawing.Point(6, 91)
        Me.lblLandB.Name = "lblLandB"
        Me.lblLandB.Size = New System.Drawing.Size(100, 17)
        Me.lblLandB.TabIndex = 10
        Me.lblLandB.Text = "Vestiging: land:"
        '
        'txtCountryB
        '
        Me.txtCountryB.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCountryB.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCountryB.Location = New System.Drawing.Point(110, 88)
        Me.txtCountryB.Name = "txtCountryB"
        Me.txtCountryB.Size = New System.Drawing.Size(100, 20)
        Me.txtCountryB.TabIndex = 11
        '
        'lblPlaatsB
        '
        Me.lblPlaatsB.Location = New System.Drawing.Point(216, 91)
        Me.lblPlaatsB.Name = "lblPlaatsB"
        Me.lblPlaatsB.Size = New System.Drawing.Size(98, 17)
        Me.lblPlaatsB.TabIndex = 12
        Me.lblPlaatsB.Text = "Plaats:"
        '
        'txtCityB
        '
        Me.txtCityB.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCityB.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCityB.Location = New System.Drawing.Point(320, 88)
        Me.txtCityB.Name = "txtCityB"
        Me.txtCityB.Size = New System.Drawing.Size(100, 20)
        Me.txtCityB.TabIndex = 13
        '
        'lblGenre
        '
        Me.lblGenre.Location = New System.Drawing.Point(6, 117)
        Me.lblGenre.Name = "lblGenre"
        Me.lblGenre.Size = New System.Drawing.Size(100, 17)
        Me.lblGenre.TabIndex = 14
        Me.lblGenre.Text = "Genre:"
        '
        'txtGenre
        '
        Me.txtGenre.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtGenre.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtGenre.Location = New System.Drawing.Point(110, 114)
        Me.txtGenre.Name = "txtGenre"
        Me.txtGenre.Size = New System.Drawing.Size(310, 20)
        Me.txtGenre.TabIndex = 15
        '
        'lblNativeLanguage
        '
        Me.lblNativeLanguage.Location = New System.Drawing.Point(6, 143)
        Me.lblNativeLanguage.Name = "lblNativeLanguage"
        Me.lblNativeLanguage.Size = New System.Drawing.Size(100, 17)
        Me.lblNativeLanguage.TabIndex = 16
        Me.lblNativeLanguage.Text = "Moedertaal:"
        '
        'cbNativeLanguage
        '
        Me.cbNativeLanguage.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbNativeLanguage.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cbNativeLanguage.Location = New System.Drawing.Point(110, 140)
        Me.cbNativeLanguage.Name = "cbNativeLanguage"
        Me.cbNativeLanguage.Size = New System.Drawing.Size(310, 21)
        Me.cbNativeLanguage.TabIndex = 17
        '
        'lblGeslacht
        '
        Me.lblGeslacht.Location = New System.Drawing.Point(6, 169)
        Me.lblGeslacht.Name = "lblGeslacht"
        Me.lblGeslacht.Size = New System.Drawing.Size(100, 17)
        Me.lblGeslacht.TabIndex = 18
        Me.lblGeslacht.Text = "Geslacht:"
        '
        'rbMan
        '
        Me.rbMan.AutoSize = True
        Me.rbMan.Location = New System.Drawing.Point(110, 167)
        Me.rbMan.Name = "rbMan"
        Me.rbMan.Size = New System.Drawing.Size(60, 17)
        Me.rbMan.TabIndex = 19
        Me.rbMan.Text = "Man"
        Me.rbMan.UseVisualStyleBackColor = True
        '
        'rbVrouw
        '
        Me.rbVrouw.AutoSize = True
        Me.rbVrouw.Location = New System.Drawing.Point(180, 167)
        Me.rbVrouw.Name = "rbVrouw"
        Me.rbVrouw.Size = New System.Drawing.Size(60, 17)
        Me.rbVrouw.TabIndex = 20
        Me.rbVrouw.Text = "Vrouw"
        Me.rbVrouw.UseVisualStyleBackColor = True
        '
        'dgvPeriode
        '
        Me.dgvPeriode.AllowUserToResizeRows = False
        Me.dgvPeriode.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPeriode.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmnPeriodeNr, Me.clmnPeriodeStart, Me.clmnPeriodeEinde})
        Me.dgvPeriode.Location = New System.Drawing.Point(110, 166)
        Me.dgvPeriode.Name = "dgvPeriode"
        Me.dgvPeriode.RowHeadersVisible = False
        Me.dgvPeriode.Size = New System.Drawing.Size(310, 80)
        Me.dgvPeriode.TabIndex = 21
        Me.dgvPeriode.Visible = False
        '
        'clmnPeriodeNr
        '
        Me.clmnPeriodeNr.HeaderText = "Nr"
        Me.clmnPeriodeNr.Name = "clmnPeriodeNr"
        Me.clmnPeriodeNr.ReadOnly = True
        Me.clmnPeriodeNr.Width = 40
        '
        'clmnPeriodeStart
        '
        Me.clmnPeriodeStart.HeaderText = "Begin"
        Me.clmnPeriodeStart.Name = "clmnPeriodeStart"
        Me.clmnPeriodeStart.Width = 125
        '
        'clmnPeriodeEinde
        '
        Me.clmnPeriodeEinde.HeaderText = "Einde"
        Me.clmnPeriodeEinde.Name = "clmnPeriodeEinde"
        Me.clmnPeriodeEinde.Width = 125
        '
        'pbxFoto
        '
        Me.pbxFoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbxFoto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxFoto.Location = New System.Drawing.Point(430, 10)
        Me.pbxFoto.Name = "pbxFoto"
        Me.pbxFoto.Size = New System.Drawing.Size(126, 126)
        Me.pbxFoto.TabIndex = 22
        Me.pbxFoto.TabStop = False
        '
        'btnArtiestFotoToevoegen
        '
        Me.btnArtiestFotoToevoegen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnArtiestFotoToevoegen.Location = New System.Drawing.Point(430, 140)
        Me.btnArtiestFotoToevoegen.Name = "btnArtiestFotoToevoegen"
        Me.btnArtiestFotoToevoegen.Size = New System.Drawing.Size(40, 23)
        Me.btnArtiestFotoToevoegen.TabIndex = 23
        Me.btnArtiestFotoToevoegen.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btnArtiestFotoToevoegen, "Foto toevoegen")
        Me.btnArtiestFotoToevoegen.UseVisualStyleBackColor = True
        '
        'btnArtiestFotoVerwijderen
        '
        Me.btnArtiestFotoVerwijderen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnArtiestFotoVerwijderen.Location = New System.Drawing.Point(473, 140)
        Me.btnArtiestFotoVerwijderen.Name = "btnArtiestFotoVerwijderen"
        Me.btnArtiestFotoVerwijderen.Size = New System.Drawing.Size(40, 23)
        Me.btnArtiestFotoVerwijderen.TabIndex = 24
        Me.btnArtiestFotoVerwijderen.Text = "-"
        Me.ToolTip1.SetToolTip(Me.btnArtiestFotoVerwijderen, "Foto verwijderen")
        Me.btnArtiestFotoVerwijderen.UseVisualStyleBackColor = True
        '
        'btnArtiestFotoSelecteren
        '
        Me.btnArtiestFotoSelecteren.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnArtiestFotoSelecteren.Location = New System.Drawing.Point(516, 140)
        Me.btnArtiestFotoSelecteren.Name = "btnArtiestFotoSelecteren"
        Me.btnArtiestFotoSelecteren.Size = New System.Drawing.Size(40, 23)
        Me.btnArtiestFotoSelecteren.TabIndex = 25
        Me.btnArtiestFotoSelecteren.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnArtiestFotoSelecteren, "Foto selecteren uit de Discogs-afbeeldingen")
        Me.btnArtiestFotoSelecteren.UseVisualStyleBackColor = True
        '
        'lblMultipleArtistPictures
        '
        Me.lblMultipleArtistPictures.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMultipleArtistPictures.Location = New System.Drawing.Point(430, 166)
        Me.lblMultipleArtistPictures.Name = "lblMultipleArtistPictures"
        Me.lblMultipleArtistPictures.Size = New System.Drawing.Size(126, 30)
        Me.lblMultipleArtistPictures.TabIndex = 26
        Me.lblMultipleArtistPictures.Text = "Meerdere foto's beschikbaar"
        Me.lblMultipleArtistPictures.Visible = False
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(6, 252)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(100, 17)
        Me.chk1.TabIndex = 27
        Me.chk1.Text = "Check 1"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Location = New System.Drawing.Point(150, 252)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(100, 17)
        Me.chk2.TabIndex = 28
        Me.chk2.Text = "Check 2"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Location = New System.Drawing.Point(294, 252)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(100, 17)
        Me.chk3.TabIndex = 29
        Me.chk3.Text = "Check 3"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'lblAliassen
        '
        Me.lblAliassen.Location = New System.Drawing.Point(6, 276)
        Me.lblAliassen.Name = "lblAliassen"
        Me.lblAliassen.Size = New System.Drawing.Size(100, 17)
        Me.lblAliassen.TabIndex = 30
        Me.lblAliassen.Text = "Aliassen:"
        '
        'lstvAlias
        '
        Me.lstvAlias.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstvAlias.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmnAlias})
        Me.lstvAlias.FullRowSelect = True
        Me.lstvAlias.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstvAlias.HideSelection = False
        Me.lstvAlias.LabelEdit = True
        Me.lstvAlias.Location = New System.Drawing.Point(6, 296)
        Me.lstvAlias.Name = "lstvAlias"
        Me.lstvAlias.Size = New System.Drawing.Size(230, 110)
        Me.lstvAlias.TabIndex = 31
        Me.lstvAlias.UseCompatibleStateImageBehavior = False
        Me.lstvAlias.View = System.Windows.Forms.View.Details
        '
        'clmnAlias
        '
        Me.clmnAlias.Text = "Alias"
        Me.clmnAlias.Width = 200
        '
        'btnAliasAdd
        '
        Me.btnAliasAdd.Location = New System.Drawing.Point(242, 296)
        Me.btnAliasAdd.Name = "btnAliasAdd"
        Me.btnAliasAdd.Size = New System.Drawing.Size(30, 23)
        Me.btnAliasAdd.TabIndex = 32
        Me.btnAliasAdd.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btnAliasAdd, "Alias toevoegen")
        Me.btnAliasAdd.UseVisualStyleBackColor = True
        '
        'btnAliasEdit
        '
        Me.btnAliasEdit.Location = New System.Drawing.Point(242, 322)
        Me.btnAliasEdit.Name = "btnAliasEdit"
        Me.btnAliasEdit.Size = New System.Drawing.Size(30, 23)
        Me.btnAliasEdit.TabIndex = 33
        Me.btnAliasEdit.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnAliasEdit, "Alias wijzigen")
        Me.btnAliasEdit.UseVisualStyleBackColor = True
        '
        'btnAliasDelete
        '
        Me.btnAliasDelete.Location = New System.Drawing.Point(242, 348)
        Me.btnAliasDelete.Name = "btnAliasDelete"
        Me.btnAliasDelete.Size = New System.Drawing.Size(30, 23)
        Me.btnAliasDelete.TabIndex = 34
        Me.btnAliasDelete.Text = "-"
        Me.ToolTip1.SetToolTip(Me.btnAliasDelete, "Alias verwijderen")
        Me.btnAliasDelete.UseVisualStyleBackColor = True
        '
        'lblRollen
        '
        Me.lblRollen.Location = New System.Drawing.Point(290, 276)
        Me.lblRollen.Name = "lblRollen"
        Me.lblRollen.Size = New System.Drawing.Size(100, 17)
        Me.lblRollen.TabIndex = 35
        Me.lblRollen.Text = "Rollen:"
        '
        'lstvRollen
        '
        Me.lstvRollen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstvRollen.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmnRol})
        Me.lstvRollen.ContextMenuStrip = Me.cmsRoles
        Me.lstvRollen.FullRowSelect = True
        Me.lstvRollen.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstvRollen.HideSelection = False
        Me.lstvRollen.Location = New System.Drawing.Point(290, 296)
        Me.lstvRollen.Name = "lstvRollen"
        Me.lstvRollen.Size = New System.Drawing.Size(230, 110)
        Me.lstvRollen.TabIndex = 36
        Me.lstvRollen.UseCompatibleStateImageBehavior = False
        Me.lstvRollen.View = System.Windows.Forms.View.Details
        '
        'clmnRol
        '
        Me.clmnRol.Text = "Rol"
        Me.clmnRol.Width = 200
        '
        'btnRoleEdit
        '
        Me.btnRoleEdit.Location = New System.Drawing.Point(526, 296)
        Me.btnRoleEdit.Name = "btnRoleEdit"
        Me.btnRoleEdit.Size = New System.Drawing.Size(30, 23)
        Me.btnRoleEdit.TabIndex = 37
        Me.btnRoleEdit.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnRoleEdit, "Rollen bewerken")
        Me.btnRoleEdit.UseVisualStyleBackColor = True
        '
        'cmsRoles
        '
        Me.cmsRoles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiRoleAddToCollection, Me.tsmiRoleEdit, Me.tsmiRoleDelete})
        Me.cmsRoles.Name = "cmsRoles"
        Me.cmsRoles.Size = New System.Drawing.Size(180, 70)
        '
        'tsmiRoleAddToCollection
        '
        Me.tsmiRoleAddToCollection.Name = "tsmiRoleAddToCollection"
        Me.tsmiRoleAddToCollection.Size = New System.Drawing.Size(179, 22)
        Me.tsmiRoleAddToCollection.Text = "Rol toevoegen"
        '
        'tsmiRoleEdit
        '
        Me.tsmiRoleEdit.Name = "tsmiRoleEdit"
        Me.tsmiRoleEdit.Size = New System.Drawing.Size(179, 22)
        Me.tsmiRoleEdit.Text = "Rol wijzigen"
        '
        'tsmiRoleDelete
        '
        Me.tsmiRoleDelete.Name = "tsmiRoleDelete"
        Me.tsmiRoleDelete.Size = New System.Drawing.Size(179, 22)
        Me.tsmiRoleDelete.Text = "Rol verwijderen"
        '
        'tpgBiografie
        '
        Me.tpgBiografie.Controls.Add(Me.rtxtArtiestInformatie)
        Me.tpgBiografie.Controls.Add(Me.ToolStrip1)
        Me.tpgBiografie.Location = New System.Drawing.Point(4, 22)
        Me.tpgBiografie.Name = "tpgBiografie"
        Me.tpgBiografie.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgBiografie.Size = New System.Drawing.Size(564, 441)
        Me.tpgBiografie.TabIndex = 1
        Me.tpgBiografie.Text = "Biografie"
        Me.tpgBiografie.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tscbFont1, Me.tscbFontSize1, Me.ToolStripColorPicker2, Me.ToolStripSeparator1, Me.tsbBold1, Me.tsbItalic1, Me.tsbUnderline1, Me.ToolStripSeparator2, Me.tsbUndo1, Me.tsbRedo1})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(558, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'tscbFont1
        '
        Me.tscbFont1.Name = "tscbFont1"
        Me.tscbFont1.Size = New System.Drawing.Size(150, 25)
        '
        'tscbFontSize1
        '
        Me.tscbFontSize1.Name = "tscbFontSize1"
        Me.tscbFontSize1.Size = New System.Drawing.Size(50, 25)
        '
        'ToolStripColorPicker2
        '
        Me.ToolStripColorPicker2.Color = System.Drawing.Color.Black
        Me.ToolStripColorPicker2.Name = "ToolStripColorPicker2"
        Me.ToolStripColorPicker2.Size = New System.Drawing.Size(30, 22)
        Me.ToolStripColorPicker2.Text = "A"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbBold1
        '
        Me.tsbBold1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbBold1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tsbBold1.Name = "tsbBold1"
        Me.tsbBold1.Size = New System.Drawing.Size(23, 22)
        Me.tsbBold1.Text = "B"
        Me.tsbBold1.ToolTipText = "Vet (Ctrl+B)"
        '
        'tsbItalic1
        '
        Me.tsbItalic1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbItalic1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.tsbItalic1.Name = "tsbItalic1"
        Me.tsbItalic1.Size = New System.Drawing.Size(23, 22)
        Me.tsbItalic1.Text = "I"
        Me.tsbItalic1.ToolTipText = "Cursief (Ctrl+I)"
        '
        'tsbUnderline1
        '
        Me.tsbUnderline1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbUnderline1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline)
        Me.tsbUnderline1.Name = "tsbUnderline1"
        Me.tsbUnderline1.Size = New System.Drawing.Size(23, 22)
        Me.tsbUnderline1.Text = "U"
        Me.tsbUnderline1.ToolTipText = "Onderstrepen (Ctrl+U)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbUndo1
        '
        Me.tsbUndo1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbUndo1.Name = "tsbUndo1"
        Me.tsbUndo1.Size = New System.Drawing.Size(23, 22)
        Me.tsbUndo1.Text = "<"
        Me.tsbUndo1.ToolTipText = "Ongedaan maken (Ctrl+Z)"
        '
        'tsbRedo1
        '
        Me.tsbRedo1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbRedo1.Name = "tsbRedo1"
        Me.tsbRedo1.Size = New System.Drawing.Size(23, 22)
        Me.tsbRedo1.Text = ">"
        Me.tsbRedo1.ToolTipText = "Opnieuw (Ctrl+R)"
        '
        'rtxtArtiestInformatie
        '
        Me.rtxtArtiestInformatie.ContextMenuStrip = Me.cmsBiografie
        Me.rtxtArtiestInformatie.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtxtArtiestInformatie.Location = New System.Drawing.Point(3, 28)
        Me.rtxtArtiestInformatie.Name = "rtxtArtiestInformatie"
        Me.rtxtArtiestInformatie.Size = New System.Drawing.Size(558, 410)
        Me.rtxtArtiestInformatie.TabIndex = 1
        Me.rtxtArtiestInformatie.Text = ""
        '
        'cmsBiografie
        '
        Me.cmsBiografie.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiKnippen, Me.tsmiKopiëren, Me.tsmiPlakken, Me.tsmiVerwijderen, Me.ToolStripSeparator3, Me.tsmiAllesSelecteren})
        Me.cmsBiografie.Name = "cmsBiografie"
        Me.cmsBiografie.Size = New System.Drawing.Size(160, 120)
        '
        'tsmiKnippen
        '
        Me.tsmiKnippen.Name = "tsmiKnippen"
        Me.tsmiKnippen.Size = New System.Drawing.Size(159, 22)
        Me.tsmiKnippen.Text = "Knippen"
        '
        'tsmiKopiëren
        '
        Me.tsmiKopiëren.Name = "tsmiKopiëren"
        Me.tsmiKopiëren.Size = New System.Drawing.Size(159, 22)
        Me.tsmiKopiëren.Text = "Kopiëren"
        '
        'tsmiPlakken
        '
        Me.tsmiPlakken.Name = "tsmiPlakken"
        Me.tsmiPlakken.Size = New System.Drawing.Size(159, 22)
        Me.tsmiPlakken.Text = "Plakken"
        '
        'tsmiVerwijderen
        '
        Me.tsmiVerwijderen.Name = "tsmiVerwijderen"
        Me.tsmiVerwijderen.Size = New System.Drawing.Size(159, 22)
        Me.tsmiVerwijderen.Text = "Verwijderen"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(156, 6)
        '
        'tsmiAllesSelecteren
        '
        Me.tsmiAllesSelecteren.Name = "tsmiAllesSelecteren"
        Me.tsmiAllesSelecteren.Size = New System.Drawing.Size(159, 22)
        Me.tsmiAllesSelecteren.Text = "Alles selecteren"
        '
        'tpgBandleden
        '
        Me.tpgBandleden.Controls.Add(Me.lstvwBandMembers)
        Me.tpgBandleden.Location = New System.Drawing.Point(4, 22)
        Me.tpgBandleden.Name = "tpgBandleden"
        Me.tpgBandleden.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgBandleden.Size = New System.Drawing.Size(564, 441)
        Me.tpgBandleden.TabIndex = 2
        Me.tpgBandleden.Text = "Bandleden"
        Me.tpgBandleden.UseVisualStyleBackColor = True
        '
        'lstvwBandMembers
        '
        Me.lstvwBandMembers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmBandMemberName, Me.clmRoleCollection, Me.clmPeriod})
        Me.lstvwBandMembers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstvwBandMembers.FullRowSelect = True
        Me.lstvwBandMembers.HideSelection = False
        Me.lstvwBandMembers.Location = New System.Drawing.Point(3, 3)
        Me.lstvwBandMembers.MultiSelect = False
        Me.lstvwBandMembers.Name = "lstvwBandMembers"
        Me.lstvwBandMembers.Size = New System.Drawing.Size(558, 435)
        Me.lstvwBandMembers.TabIndex = 0
        Me.lstvwBandMembers.UseCompatibleStateImageBehavior = False
        Me.lstvwBandMembers.View = System.Windows.Forms.View.Details
        '
        'clmBandMemberName
        '
        Me.clmBandMemberName.Text = "Bandlid"
        Me.clmBandMemberName.Width = 200
        '
        'clmRoleCollection
        '
        Me.clmRoleCollection.Text = "Rollen"
        Me.clmRoleCollection.Width = 200
        '
        'clmPeriod
        '
        Me.clmPeriod.Text = "Periode"
        Me.clmPeriod.Width = 120
        '
        'tpgBands
        '
        Me.tpgBands.Controls.Add(Me.lstvwBands)
        Me.tpgBands.Location = New System.Drawing.Point(4, 22)
        Me.tpgBands.Name = "tpgBands"
        Me.tpgBands.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgBands.Size = New System.Drawing.Size(564, 441)
        Me.tpgBands.TabIndex = 3
        Me.tpgBands.Text = "Bands"
        Me.tpgBands.UseVisualStyleBackColor = True
        '
        'lstvwBands
        '
        Me.lstvwBands.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lstvwBands.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstvwBands.FullRowSelect = True
        Me.lstvwBands.HideSelection = False
        Me.lstvwBands.Location = New System.Drawing.Point(3, 3)
        Me.lstvwBands.MultiSelect = False
        Me.lstvwBands.Name = "lstvwBands"
        Me.lstvwBands.Size = New System.Drawing.Size(558, 435)
        Me.lstvwBands.TabIndex = 0
        Me.lstvwBands.UseCompatibleStateImageBehavior = False
        Me.lstvwBands.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Band"
        Me.ColumnHeader3.Width = 200
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Rollen"
        Me.ColumnHeader4.Width = 200
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Periode"
        Me.ColumnHeader5.Width = 120
        '
        'tpgAlbumCredits
        '
        Me.tpgAlbumCredits.Controls.Add(Me.lstvwAlbumCredits)
        Me.tpgAlbumCredits.Controls.Add(Me.btnAlbumCreditEdit)
        Me.tpgAlbumCredits.Controls.Add(Me.btnAlbumCreditCompactView)
        Me.tpgAlbumCredits.Location = New System.Drawing.Point(4, 22)
        Me.tpgAlbumCredits.Name = "tpgAlbumCredits"
        Me.tpgAlbumCredits.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAlbumCredits.Size = New System.Drawing.Size(564, 441)
        Me.tpgAlbumCredits.TabIndex = 4
        Me.tpgAlbumCredits.Text = "Albumcredits"
        Me.tpgAlbumCredits.UseVisualStyleBackColor = True
        '
        'lstvwAlbumCredits
        '
        Me.lstvwAlbumCredits.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvwAlbumCredits.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmnAlbum, Me.clmnAlbumCreditRoleCollection})
        Me.lstvwAlbumCredits.ContextMenuStrip = Me.cmsAlbumCredits
        Me.lstvwAlbumCredits.FullRowSelect = True
        Me.lstvwAlbumCredits.HideSelection = False
        Me.lstvwAlbumCredits.Location = New System.Drawing.Point(3, 3)
        Me.lstvwAlbumCredits.Name = "lstvwAlbumCredits"
        Me.lstvwAlbumCredits.Size = New System.Drawing.Size(558, 403)
        Me.lstvwAlbumCredits.TabIndex = 0
        Me.lstvwAlbumCredits.UseCompatibleStateImageBehavior = False
        Me.lstvwAlbumCredits.View = System.Windows.Forms.View.Details
        '
        'clmnAlbum
        '
        Me.clmnAlbum.Text = "Album"
        Me.clmnAlbum.Width = 300
        '
        'clmnAlbumCreditRoleCollection
        '
        Me.clmnAlbumCreditRoleCollection.Text = "Rollen"
        Me.clmnAlbumCreditRoleCollection.Width = 220
        '
        'btnAlbumCreditEdit
        '
        Me.btnAlbumCreditEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAlbumCreditEdit.Location = New System.Drawing.Point(3, 412)
        Me.btnAlbumCreditEdit.Name = "btnAlbumCreditEdit"
        Me.btnAlbumCreditEdit.Size = New System.Drawing.Size(100, 23)
        Me.btnAlbumCreditEdit.TabIndex = 1
        Me.btnAlbumCreditEdit.Text = "Rollen wijzigen"
        Me.btnAlbumCreditEdit.UseVisualStyleBackColor = True
        '
        'btnAlbumCreditCompactView
        '
        Me.btnAlbumCreditCompactView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAlbumCreditCompactView.AutoSize = True
        Me.btnAlbumCreditCompactView.Location = New System.Drawing.Point(109, 412)
        Me.btnAlbumCreditCompactView.Name = "btnAlbumCreditCompactView"
        Me.btnAlbumCreditCompactView.Size = New System.Drawing.Size(100, 23)
        Me.btnAlbumCreditCompactView.TabIndex = 2
        Me.btnAlbumCreditCompactView.Text = "Volledig"
        Me.btnAlbumCreditCompactView.UseVisualStyleBackColor = True
        '
        'cmsAlbumCredits
        '
        Me.cmsAlbumCredits.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAlbumCreditAdd, Me.tsmiAlbumCreditEdit, Me.tsmiAlbumCreditDelete, Me.ToolStripSeparator4, Me.tsmiAlbumCreditAlbumInfo, Me.tsmiAlbumCreditArtiestInfo, Me.tsmiAlbumCreditAlbumsVanDezeArtiest, Me.tsmiAlbumCreditTracksVanDezeArtiest})
        Me.cmsAlbumCredits.Name = "cmsAlbumCredits"
        Me.cmsAlbumCredits.Size = New System.Drawing.Size(220, 164)
        '
        'tsmiAlbumCreditAdd
        '
        Me.tsmiAlbumCreditAdd.Name = "tsmiAlbumCreditAdd"
        Me.tsmiAlbumCreditAdd.Size = New System.Drawing.Size(219, 22)
        Me.tsmiAlbumCreditAdd.Text = "Credit toevoegen"
        Me.tsmiAlbumCreditAdd.Visible = False
        '
        'tsmiAlbumCreditEdit
        '
        Me.tsmiAlbumCreditEdit.Name = "tsmiAlbumCreditEdit"
        Me.tsmiAlbumCreditEdit.Size = New System.Drawing.Size(219, 22)
        Me.tsmiAlbumCreditEdit.Text = "Rollen wijzigen"
        '
        'tsmiAlbumCreditDelete
        '
        Me.tsmiAlbumCreditDelete.Name = "tsmiAlbumCreditDelete"
        Me.tsmiAlbumCreditDelete.Size = New System.Drawing.Size(219, 22)
        Me.tsmiAlbumCreditDelete.Text = "Credit verwijderen"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(216, 6)
        '
        'tsmiAlbumCreditAlbumInfo
        '
        Me.tsmiAlbumCreditAlbumInfo.Name = "tsmiAlbumCreditAlbumInfo"
        Me.tsmiAlbumCreditAlbumInfo.Size = New System.Drawing.Size(219, 22)
        Me.tsmiAlbumCreditAlbumInfo.Text = "Albuminfo"
        '
        'tsmiAlbumCreditArtiestInfo
        '
        Me.tsmiAlbumCreditArtiestInfo.Name = "tsmiAlbumCreditArtiestInfo"
        Me.tsmiAlbumCreditArtiestInfo.Size = New System.Drawing.Size(219, 22)
        Me.tsmiAlbumCreditArtiestInfo.Text = "Artiestinfo"
        '
        'tsmiAlbumCreditAlbumsVanDezeArtiest
        '
        Me.tsmiAlbumCreditAlbumsVanDezeArtiest.Name = "tsmiAlbumCreditAlbumsVanDezeArtiest"
        Me.tsmiAlbumCreditAlbumsVanDezeArtiest.Size = New System.Drawing.Size(219, 22)
        Me.tsmiAlbumCreditAlbumsVanDezeArtiest.Text = "Albums van deze artiest"
        '
        'tsmiAlbumCreditTracksVanDezeArtiest
        '
        Me.tsmiAlbumCreditTracksVanDezeArtiest.Name = "tsmiAlbumCreditTracksVanDezeArtiest"
        Me.tsmiAlbumCreditTracksVanDezeArtiest.Size = New System.Drawing.Size(219, 22)
        Me.tsmiAlbumCreditTracksVanDezeArtiest.Text = "Tracks van deze artiest"
        '
        'tpgTrackCredits
        '
        Me.tpgTrackCredits.Controls.Add(Me.lstvwTrackCredits)
        Me.tpgTrackCredits.Controls.Add(Me.btnTrackCreditEdit)
        Me.tpgTrackCredits.Controls.Add(Me.btnTrackCreditCompactView)
        Me.tpgTrackCredits.Location = New System.Drawing.Point(4, 22)
        Me.tpgTrackCredits.Name = "tpgTrackCredits"
        Me.tpgTrackCredits.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgTrackCredits.Size = New System.Drawing.Size(564, 441)
        Me.tpgTrackCredits.TabIndex = 5
        Me.tpgTrackCredits.Text = "Trackcredits"
        Me.tpgTrackCredits.UseVisualStyleBackColor = True
        '
        'lstvwTrackCredits
        '
        Me.lstvwTrackCredits.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvwTrackCredits.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmnTrack, Me.clmnTrackCreditRoleCollection})
        Me.lstvwTrackCredits.ContextMenuStrip = Me.cmsTrackCredits
        Me.lstvwTrackCredits.FullRowSelect = True
        Me.lstvwTrackCredits.HideSelection = False
        Me.lstvwTrackCredits.Location = New System.Drawing.Point(3, 3)
        Me.lstvwTrackCredits.Name = "lstvwTrackCredits"
        Me.lstvwTrackCredits.Size = New System.Drawing.Size(558, 403)
        Me.lstvwTrackCredits.TabIndex = 0
        Me.lstvwTrackCredits.UseCompatibleStateImageBehavior = False
        Me.lstvwTrackCredits.View = System.Windows.Forms.View.Details
        '
        'clmnTrack
        '
        Me.clmnTrack.Text = "Track"
        Me.clmnTrack.Width = 300
        '
        'clmnTrackCreditRoleCollection
        '
        Me.clmnTrackCreditRoleCollection.Text = "Rollen"
        Me.clmnTrackCreditRoleCollection.Width = 220
        '
        'btnTrackCreditEdit
        '
        Me.btnTrackCreditEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTrackCreditEdit.Location = New System.Drawing.Point(3, 412)
        Me.btnTrackCreditEdit.Name = "btnTrackCreditEdit"
        Me.btnTrackCreditEdit.Size = New System.Drawing.Size(100, 23)
        Me.btnTrackCreditEdit.TabIndex = 1
        Me.btnTrackCreditEdit.Text = "Rollen wijzigen"
        Me.btnTrackCreditEdit.UseVisualStyleBackColor = True
        '
        'btnTrackCreditCompactView
        '
        Me.btnTrackCreditCompactView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTrackCreditCompactView.AutoSize = True
        Me.btnTrackCreditCompactView.Location = New System.Drawing.Point(109, 412)
        Me.btnTrackCreditCompactView.Name = "btnTrackCreditCompactView"
        Me.btnTrackCreditCompactView.Size = New System.Drawing.Size(100, 23)
        Me.btnTrackCreditCompactView.TabIndex = 2
        Me.btnTrackCreditCompactView.Text = "Volledig"
        Me.btnTrackCreditCompactView.UseVisualStyleBackColor = True
        '
        'cmsTrackCredits
        '
        Me.cmsTrackCredits.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmitrackCreditAdd, Me.tsmiTrackCreditEdit, Me.tsmiTrackCreditDelete, Me.ToolStripSeparator5, Me.tsmiTrackCreditTrackInfo, Me.tsmiTrackCreditArtiestInfo, Me.tsmiTrackCreditAlbumsVanDezeArtiest, Me.tsmiTrackCreditTracksVanDezeArtiest})
        Me.cmsTrackCredits.Name = "cmsTrackCredits"
        Me.cmsTrackCredits.Size = New System.Drawing.Size(220, 164)
        '
        'tsmitrackCreditAdd
        '
        Me.tsmitrackCreditAdd.Name = "tsmitrackCreditAdd"
        Me.tsmitrackCreditAdd.Size = New System.Drawing.Size(219, 22)
        Me.tsmitrackCreditAdd.Text = "Credit toevoegen"
        Me.tsmitrackCreditAdd.Visible = False
        '
        'tsmiTrackCreditEdit
        '
        Me.tsmiTrackCreditEdit.Name = "tsmiTrackCreditEdit"
        Me.tsmiTrackCreditEdit.Size = New System.Drawing.Size(219, 22)
        Me.tsmiTrackCreditEdit.Text = "Rollen wijzigen"
        '
        'tsmiTrackCreditDelete
        '
        Me.tsmiTrackCreditDelete.Name = "tsmiTrackCreditDelete"
        Me.tsmiTrackCreditDelete.Size = New System.Drawing.Size(219, 22)
        Me.tsmiTrackCreditDelete.Text = "Credit verwijderen"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(216, 6)
        '
        'tsmiTrackCreditTrackInfo
        '
        Me.tsmiTrackCreditTrackInfo.Name = "tsmiTrackCreditTrackInfo"
        Me.tsmiTrackCreditTrackInfo.Size = New System.Drawing.Size(219, 22)
        Me.tsmiTrackCreditTrackInfo.Text = "Trackinfo"
        '
        'tsmiTrackCreditArtiestInfo
        '
        Me.tsmiTrackCreditArtiestInfo.Name = "tsmiTrackCreditArtiestInfo"
        Me.tsmiTrackCreditArtiestInfo.Size = New System.Drawing.Size(219, 22)
        Me.tsmiTrackCreditArtiestInfo.Text = "Artiestinfo"
        '
        'tsmiTrackCreditAlbumsVanDezeArtiest
        '
        Me.tsmiTrackCreditAlbumsVanDezeArtiest.Name = "tsmiTrackCreditAlbumsVanDezeArtiest"
        Me.tsmiTrackCreditAlbumsVanDezeArtiest.Size = New System.Drawing.Size(219, 22)
        Me.tsmiTrackCreditAlbumsVanDezeArtiest.Text = "Albums van deze artiest"
        '
        'tsmiTrackCreditTracksVanDezeArtiest
        '
        Me.tsmiTrackCreditTracksVanDezeArtiest.Name = "tsmiTrackCreditTracksVanDezeArtiest"
        Me.tsmiTrackCreditTracksVanDezeArtiest.Size = New System.Drawing.Size(219, 22)
        Me.tsmiTrackCreditTracksVanDezeArtiest.Text = "Tracks van deze artiest"
        '
        'tpgDiscografie
        '
        Me.tpgDiscografie.Controls.Add(Me.trvwDiscography)
        Me.tpgDiscografie.Location = New System.Drawing.Point(4, 22)
        Me.tpgDiscografie.Name = "tpgDiscografie"
        Me.tpgDiscografie.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDiscografie.Size = New System.Drawing.Size(564, 441)
        Me.tpgDiscografie.TabIndex = 6
        Me.tpgDiscografie.Text = "Discografie"
        Me.tpgDiscografie.UseVisualStyleBackColor = True
        '
        'trvwDiscography
        '
        Me.trvwDiscography.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvwDiscography.HideSelection = False
        Me.trvwDiscography.ImageIndex = 0
        Me.trvwDiscography.ImageList = Me.ilDiscography
        Me.trvwDiscography.Location = New System.Drawing.Point(3, 3)
        Me.trvwDiscography.Name = "trvwDiscography"
        Me.trvwDiscography.SelectedImageIndex = 0
        Me.trvwDiscography.Size = New System.Drawing.Size(558, 435)
        Me.trvwDiscography.TabIndex = 0
        '
        'cmsAlbum
        '
        Me.cmsAlbum.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAlbumInfo1, Me.tsmiAlbumInhoud1})
        Me.cmsAlbum.Name = "cmsAlbum"
        Me.cmsAlbum.Size = New System.Drawing.Size(160, 48)
        '
        'tsmiAlbumInfo1
        '
        Me.tsmiAlbumInfo1.Name = "tsmiAlbumInfo1"
        Me.tsmiAlbumInfo1.Size = New System.Drawing.Size(159, 22)
        Me.tsmiAlbumInfo1.Text = "Albuminfo"
        '
        'tsmiAlbumInhoud1
        '
        Me.tsmiAlbumInhoud1.Name = "tsmiAlbumInhoud1"
        Me.tsmiAlbumInhoud1.Size = New System.Drawing.Size(159, 22)
        Me.tsmiAlbumInhoud1.Text = "Albuminhoud"
        '
        'cmsTrack
        '
        Me.cmsTrack.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTrackInfo, Me.tsmiAlbumInhoud, Me.tsmiAlbumInfo, Me.tsmiSpeelAudiobestand})
        Me.cmsTrack.Name = "cmsTrack"
        Me.cmsTrack.Size = New System.Drawing.Size(180, 92)
        '
        'tsmiTrackInfo
        '
        Me.tsmiTrackInfo.Name = "tsmiTrackInfo"
        Me.tsmiTrackInfo.Size = New System.Drawing.Size(179, 22)
        Me.tsmiTrackInfo.Text = "Trackinfo"
        '
        'tsmiAlbumInhoud
        '
        Me.tsmiAlbumInhoud.Name = "tsmiAlbumInhoud"
        Me.tsmiAlbumInhoud.Size = New System.Drawing.Size(179, 22)
        Me.tsmiAlbumInhoud.Text = "Albuminhoud"
        '
        'tsmiAlbumInfo
        '
        Me.tsmiAlbumInfo.Name = "tsmiAlbumInfo"
        Me.tsmiAlbumInfo.Size = New System.Drawing.Size(179, 22)
        Me.tsmiAlbumInfo.Text = "Albuminfo"
        '
        'tsmiSpeelAudiobestand
        '
        Me.tsmiSpeelAudiobestand.Name = "tsmiSpeelAudiobestand"
        Me.tsmiSpeelAudiobestand.Size = New System.Drawing.Size(179, 22)
        Me.tsmiSpeelAudiobestand.Text = "Speel audiobestand"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(416, 527)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "Volgende"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.Location = New System.Drawing.Point(497, 527)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Annuleren"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnArtistDelete
        '
        Me.btnArtistDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnArtistDelete.CausesValidation = False
        Me.btnArtistDelete.Location = New System.Drawing.Point(12, 527)
        Me.btnArtistDelete.Name = "btnArtistDelete"
        Me.btnArtistDelete.Size = New System.Drawing.Size(120, 23)
        Me.btnArtistDelete.TabIndex = 5
        Me.btnArtistDelete.Text = "Artiest verwijderen"
        Me.ToolTip1.SetToolTip(Me.btnArtistDelete, "Verwijder deze artiest uit de database")
        Me.btnArtistDelete.UseVisualStyleBackColor = True
        Me.btnArtistDelete.Visible = False
        '
        'Frm_325
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 561)
        Me.Controls.Add(Me.PnlStep1)
        Me.Controls.Add(Me.PnlStep2)
        Me.Controls.Add(Me.pnlStep3)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnArtistDelete)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(600, 600)
        Me.Name = "Frm_325"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Artiest"
        Me.PnlStep1.ResumeLayout(False)
        Me.gbArtiestOfAlias.ResumeLayout(False)
        Me.gbArtiestOfAlias.PerformLayout()
        Me.gbPersoonOfBand.ResumeLayout(False)
        Me.gbPersoonOfBand.PerformLayout()
        Me.gbDiscogsData.ResumeLayout(False)
        Me.gbDiscogsData.PerformLayout()
        Me.gbAlias.ResumeLayout(False)
        Me.gbAlias.PerformLayout()
        Me.PnlStep2.ResumeLayout(False)
        Me.pnlStep3.ResumeLayout(False)
        Me.pnlStep3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tpgDetails.ResumeLayout(False)
        Me.tpgDetails.PerformLayout()
        CType(Me.dgvPeriode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxFoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsRoles.ResumeLayout(False)
        Me.tpgBiografie.ResumeLayout(False)
        Me.tpgBiografie.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.cmsBiografie.ResumeLayout(False)
        Me.tpgBandleden.ResumeLayout(False)
        Me.tpgBands.ResumeLayout(False)
        Me.tpgAlbumCredits.ResumeLayout(False)
        Me.tpgAlbumCredits.PerformLayout()
        Me.cmsAlbumCredits.ResumeLayout(False)
        Me.tpgTrackCredits.ResumeLayout(False)
        Me.tpgTrackCredits.PerformLayout()
        Me.cmsTrackCredits.ResumeLayout(False)
        Me.tpgDiscografie.ResumeLayout(False)
        Me.cmsAlbum.ResumeLayout(False)
        Me.cmsTrack.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
