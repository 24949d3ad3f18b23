Partial Class Frm_203
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblEigenSchijfDatum As Label
    Friend WithEvents chkSingleVersie As CheckBox
    Friend WithEvents chkOngemasterd As CheckBox
    Friend WithEvents chkGeremasterd As CheckBox
    Friend WithEvents chkNummer1 As CheckBox
    Friend WithEvents gbIntroEinde As GroupBox
    Friend WithEvents txtEinde As TextBox
    Friend WithEvents txtIntro As TextBox
    Friend WithEvents lblEinde As Label
    Friend WithEvents lblIntro As Label
    Friend WithEvents tpgAudioFragment As TabPage
    Friend WithEvents pnlAudioFragment As Panel
    Friend WithEvents btnAudioFragmentAfspelen As Button
    Friend WithEvents btnAudioFragmentToevoegen As Button
    Friend WithEvents btnAudioFragmentVerwijderen As Button
    Friend WithEvents lstvAudioFragmenten As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents cmsAudioFragment As ContextMenuStrip
    Friend WithEvents tsmiAudioFragmentToevoegen As ToolStripMenuItem
    Friend WithEvents tsmiAudioFragmentVerwijderen As ToolStripMenuItem
    Friend WithEvents tsmiAudioFragmentOpmerking As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents tsmiAudioFragmentAfspelen As ToolStripMenuItem
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents Chk5 As CheckBox
    Friend WithEvents chk4 As CheckBox
    Friend WithEvents tsmiTrackCreditAdd As ToolStripMenuItem
    Friend WithEvents cbFilmTitel As ComboBox
    Friend WithEvents btnOKModifyMultipleTracks As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents gbWaardering As GroupBox
    Friend WithEvents srTrack As StarRateControl.StarRate
    Friend WithEvents btnPlayTrack As Button
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tscbFont1 As ToolStripComboBox
    Friend WithEvents tscbFontSize1 As ToolStripComboBox
    Friend WithEvents ToolStripColorPicker2 As OfficePickers.ColorPicker.ToolStripColorPicker
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents tsbBold1 As ToolStripButton
    Friend WithEvents tsbItalic1 As ToolStripButton
    Friend WithEvents tsbUnderline1 As ToolStripButton
    Friend WithEvents tsbBullets As ToolStripButton
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    Friend WithEvents tsbCut As ToolStripButton
    Friend WithEvents tsbCopy As ToolStripButton
    Friend WithEvents tsbPaste As ToolStripButton
    Friend WithEvents tsbUndo1 As ToolStripButton
    Friend WithEvents tsbRedo1 As ToolStripButton

    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlTrackGegevens = New System.Windows.Forms.Panel()
        Me.lblArtiest = New System.Windows.Forms.Label()
        Me.txtArtist = New System.Windows.Forms.TextBox()
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.lblUitvoering = New System.Windows.Forms.Label()
        Me.txtUitvoering = New System.Windows.Forms.TextBox()
        Me.lblComponist = New System.Windows.Forms.Label()
        Me.txtComposer = New System.Windows.Forms.TextBox()
        Me.lblGenre = New System.Windows.Forms.Label()
        Me.txtGenre = New System.Windows.Forms.TextBox()
        Me.btnDefaultGenre = New System.Windows.Forms.Button()
        Me.lblAlbum = New System.Windows.Forms.Label()
        Me.txtAlbum = New System.Windows.Forms.TextBox()
        Me.lblJaar = New System.Windows.Forms.Label()
        Me.txtJaar = New System.Windows.Forms.TextBox()
        Me.lblTrefwoord = New System.Windows.Forms.Label()
        Me.txtTrefwoord = New System.Windows.Forms.TextBox()
        Me.lblTaal = New System.Windows.Forms.Label()
        Me.cbTaal = New System.Windows.Forms.ComboBox()
        Me.pnlCollectieGegevens = New System.Windows.Forms.Panel()
        Me.gbCollectie = New System.Windows.Forms.GroupBox()
        Me.lblMediumType = New System.Windows.Forms.Label()
        Me.LabelMediumType = New System.Windows.Forms.Label()
        Me.lblMediumNummer = New System.Windows.Forms.Label()
        Me.LabelMediumNummer = New System.Windows.Forms.Label()
        Me.txtRef01 = New System.Windows.Forms.Label()
        Me.lblDiscKant = New System.Windows.Forms.Label()
        Me.txtDiscKant = New System.Windows.Forms.TextBox()
        Me.lblTrackNummer = New System.Windows.Forms.Label()
        Me.txtTrack = New System.Windows.Forms.TextBox()
        Me.lblTijd = New System.Windows.Forms.Label()
        Me.txtTijd = New System.Windows.Forms.TextBox()
        Me.lblKwaliteit = New System.Windows.Forms.Label()
        Me.cbKwaliteit = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgDetails1 = New System.Windows.Forms.TabPage()
        Me.chkGeremasterd = New System.Windows.Forms.CheckBox()
        Me.chkOngemasterd = New System.Windows.Forms.CheckBox()
        Me.chkNummer1 = New System.Windows.Forms.CheckBox()
        Me.chkSingleVersie = New System.Windows.Forms.CheckBox()
        Me.chkInVerzameling = New System.Windows.Forms.CheckBox()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.chk2 = New System.Windows.Forms.CheckBox()
        Me.chk3 = New System.Windows.Forms.CheckBox()
        Me.chk4 = New System.Windows.Forms.CheckBox()
        Me.Chk5 = New System.Windows.Forms.CheckBox()
        Me.gbEigenSchijf = New System.Windows.Forms.GroupBox()
        Me.chkEigenSchijf = New System.Windows.Forms.CheckBox()
        Me.lblEigenSchijfDatum = New System.Windows.Forms.Label()
        Me.txtEigenSchijfDatum = New System.Windows.Forms.TextBox()
        Me.chkCover = New System.Windows.Forms.CheckBox()
        Me.chkNieuweVersie = New System.Windows.Forms.CheckBox()
        Me.txtCoverArtist = New System.Windows.Forms.TextBox()
        Me.txtCoverTitle = New System.Windows.Forms.TextBox()
        Me.txtCoverJaar = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cbFilmType = New System.Windows.Forms.ComboBox()
        Me.cbFilmTitel = New System.Windows.Forms.ComboBox()
        Me.txtFilmJaar = New System.Windows.Forms.TextBox()
        Me.btnFilmAdd = New System.Windows.Forms.Button()
        Me.btnFilmEdit = New System.Windows.Forms.Button()
        Me.lblMuziekUitgever = New System.Windows.Forms.Label()
        Me.cbMuziekUitgever = New System.Windows.Forms.ComboBox()
        Me.lblMood = New System.Windows.Forms.Label()
        Me.cbMood = New System.Windows.Forms.ComboBox()
        Me.gbIntroEinde = New System.Windows.Forms.GroupBox()
        Me.lblIntro = New System.Windows.Forms.Label()
        Me.txtIntro = New System.Windows.Forms.TextBox()
        Me.lblEinde = New System.Windows.Forms.Label()
        Me.txtEinde = New System.Windows.Forms.TextBox()
        Me.gbWaardering = New System.Windows.Forms.GroupBox()
        Me.srTrack = New StarRateControl.StarRate()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tpgCredits = New System.Windows.Forms.TabPage()
        Me.pnlCredits = New System.Windows.Forms.Panel()
        Me.lstvwTrackCredits = New System.Windows.Forms.ListView()
        Me.ClmArtist = New System.Windows.Forms.ColumnHeader()
        Me.clmRoles = New System.Windows.Forms.ColumnHeader()
        Me.btnTrackCreditEdit = New System.Windows.Forms.Button()
        Me.btnTrackCreditAdd = New System.Windows.Forms.Button()
        Me.btnTrackCreditDelete = New System.Windows.Forms.Button()
        Me.cmsTrackCredit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiTrackCreditAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrackCreditEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpgTrackinfo = New System.Windows.Forms.TabPage()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tscbFont1 = New System.Windows.Forms.ToolStripComboBox()
        Me.tscbFontSize1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripColorPicker2 = New OfficePickers.ColorPicker.ToolStripColorPicker()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbBold1 = New System.Windows.Forms.ToolStripButton()
        Me.tsbItalic1 = New System.Windows.Forms.ToolStripButton()
        Me.tsbUnderline1 = New System.Windows.Forms.ToolStripButton()
        Me.tsbBullets = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbCut = New System.Windows.Forms.ToolStripButton()
        Me.tsbCopy = New System.Windows.Forms.ToolStripButton()
        Me.tsbPaste = New System.Windows.Forms.ToolStripButton()
        Me.tsbUndo1 = New System.Windows.Forms.ToolStripButton()
        Me.tsbRedo1 = New System.Windows.Forms.ToolStripButton()
        Me.rtxtTrackInformatie = New System.Windows.Forms.RichTextBox()
        Me.cmsTrackInformatie = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiKnippen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiKopiëren = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVerwijderen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAllesSelecteren = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpgAudioFragment = New System.Windows.Forms.TabPage()
        Me.pnlAudioFragment = New System.Windows.Forms.Panel()
        Me.lstvAudioFragmenten = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.btnAudioFragmentAfspelen = New System.Windows.Forms.Button()
        Me.btnAudioFragmentToevoegen = New System.Windows.Forms.Button()
        Me.btnAudioFragmentVerwijderen = New System.Windows.Forms.Button()
        Me.cmsAudioFragment = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAudioFragmentToevoegen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAudioFragmentOpmerking = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAudioFragmentVerwijderen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAudioFragmentAfspelen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpgBestandsGegevens = New System.Windows.Forms.TabPage()
        Me.pnlBestandsGegevens = New System.Windows.Forms.Panel()
        Me.lblAudioFileName = New System.Windows.Forms.Label()
        Me.lblAudioFileType = New System.Windows.Forms.Label()
        Me.lblAudioFileGrootte = New System.Windows.Forms.Label()
        Me.lblAudioFileBitrate = New System.Windows.Forms.Label()
        Me.lblAudioFileBitrateMode = New System.Windows.Forms.Label()
        Me.lblAudioFileMode = New System.Windows.Forms.Label()
        Me.lblAudioFileFrequentie = New System.Windows.Forms.Label()
        Me.btnRenameAudioFile = New System.Windows.Forms.Button()
        Me.btnOntkoppelen = New System.Windows.Forms.Button()
        Me.btnOpenFile = New System.Windows.Forms.Button()
        Me.tpgTags = New System.Windows.Forms.TabPage()
        Me.pnlTags = New System.Windows.Forms.Panel()
        Me.lblTagArtiest = New System.Windows.Forms.Label()
        Me.txtTagArtiest = New System.Windows.Forms.TextBox()
        Me.lblTagTitel = New System.Windows.Forms.Label()
        Me.txtTagTitel = New System.Windows.Forms.TextBox()
        Me.lblTagOndertitel = New System.Windows.Forms.Label()
        Me.txtTagOndertitel = New System.Windows.Forms.TextBox()
        Me.lblTagComponist = New System.Windows.Forms.Label()
        Me.txtTagComponist = New System.Windows.Forms.TextBox()
        Me.lblTagGenre = New System.Windows.Forms.Label()
        Me.txtTagGenre = New System.Windows.Forms.TextBox()
        Me.lblTagJaar = New System.Windows.Forms.Label()
        Me.txtTagJaar = New System.Windows.Forms.TextBox()
        Me.lblTagAlbumArtiest = New System.Windows.Forms.Label()
        Me.txtTagAlbumArtiest = New System.Windows.Forms.TextBox()
        Me.lblTagAlbumTitel = New System.Windows.Forms.Label()
        Me.txtTagAlbumTitel = New System.Windows.Forms.TextBox()
        Me.lblTagTrackNummer = New System.Windows.Forms.Label()
        Me.txtTagTrackNummer = New System.Windows.Forms.TextBox()
        Me.lblTagComment = New System.Windows.Forms.Label()
        Me.txtTagComment = New System.Windows.Forms.TextBox()
        Me.btnVerwijderenTags = New System.Windows.Forms.Button()
        Me.btnKopierenTrackGegevensNaarTags = New System.Windows.Forms.Button()
        Me.btnOpslaanTags = New System.Windows.Forms.Button()
        Me.btnPlayTrack = New System.Windows.Forms.Button()
        Me.btnTrackDelete = New System.Windows.Forms.Button()
        Me.btnOKModifyMultipleTracks = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.pnlTrackGegevens.SuspendLayout()
        Me.pnlCollectieGegevens.SuspendLayout()
        Me.gbCollectie.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpgDetails1.SuspendLayout()
        Me.gbEigenSchijf.SuspendLayout()
        Me.gbIntroEinde.SuspendLayout()
        Me.gbWaardering.SuspendLayout()
        Me.tpgCredits.SuspendLayout()
        Me.pnlCredits.SuspendLayout()
        Me.cmsTrackCredit.SuspendLayout()
        Me.tpgTrackinfo.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.cmsTrackInformatie.SuspendLayout()
        Me.tpgAudioFragment.SuspendLayout()
        Me.pnlAudioFragment.SuspendLayout()
        Me.cmsAudioFragment.SuspendLayout()
        Me.tpgBestandsGegevens.SuspendLayout()
        Me.pnlBestandsGegevens.SuspendLayout()
        Me.tpgTags.SuspendLayout()
        Me.pnlTags.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTrackGegevens
        '
        Me.pnlTrackGegevens.Controls.Add(Me.lblArtiest)
        Me.pnlTrackGegevens.Controls.Add(Me.txtArtist)
        Me.pnlTrackGegevens.Controls.Add(Me.lblTitel)
        Me.pnlTrackGegevens.Controls.Add(Me.txtTitle)
        Me.pnlTrackGegevens.Controls.Add(Me.lblUitvoering)
        Me.pnlTrackGegevens.Controls.Add(Me.txtUitvoering)
        Me.pnlTrackGegevens.Controls.Add(Me.lblComponist)
        Me.pnlTrackGegevens.Controls.Add(Me.txtComposer)
        Me.pnlTrackGegevens.Controls.Add(Me.lblGenre)
        Me.pnlTrackGegevens.Controls.Add(Me.txtGenre)
        Me.pnlTrackGegevens.Controls.Add(Me.btnDefaultGenre)
        Me.pnlTrackGegevens.Controls.Add(Me.lblAlbum)
        Me.pnlTrackGegevens.Controls.Add(Me.txtAlbum)
        Me.pnlTrackGegevens.Controls.Add(Me.lblJaar)
        Me.pnlTrackGegevens.Controls.Add(Me.txtJaar)
        Me.pnlTrackGegevens.Controls.Add(Me.lblTrefwoord)
        Me.pnlTrackGegevens.Controls.Add(Me.txtTrefwoord)
        Me.pnlTrackGegevens.Controls.Add(Me.lblTaal)
        Me.pnlTrackGegevens.Controls.Add(Me.cbTaal)
        Me.pnlTrackGegevens.Location = New System.Drawing.Point(5, 5)
        Me.pnlTrackGegevens.Size = New System.Drawing.Size(440, 205)
        Me.pnlTrackGegevens.Name = "pnlTrackGegevens"
        Me.pnlTrackGegevens.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblArtiest
        '
        Me.lblArtiest.AutoSize = True
        Me.lblArtiest.Location = New System.Drawing.Point(3, 6)
        Me.lblArtiest.Size = New System.Drawing.Size(80, 13)
        Me.lblArtiest.Name = "lblArtiest"
        Me.lblArtiest.Text = "Artiest"
        '
        'txtArtist
        '
        Me.txtArtist.Location = New System.Drawing.Point(90, 3)
        Me.txtArtist.Size = New System.Drawing.Size(340, 20)
        Me.txtArtist.Name = "txtArtist"
        Me.txtArtist.MaxLength = 100
        Me.txtArtist.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtArtist.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        'lblTitel
        '
        Me.lblTitel.AutoSize = True
        Me.lblTitel.Location = New System.Drawing.Point(3, 28)
        Me.lblTitel.Size = New System.Drawing.Size(80, 13)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Text = "Titel"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(90, 25)
        Me.txtTitle.Size = New System.Drawing.Size(340, 20)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.MaxLength = 100
        Me.txtTitle.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTitle.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        'lblUitvoering
        '
        Me.lblUitvoering.AutoSize = True
        Me.lblUitvoering.Location = New System.Drawing.Point(3, 50)
        Me.lblUitvoering.Size = New System.Drawing.Size(80, 13)
        Me.lblUitvoering.Name = "lblUitvoering"
        Me.lblUitvoering.Text = "Uitvoering"
        '
        'txtUitvoering
        '
        Me.txtUitvoering.Location = New System.Drawing.Point(90, 47)
        Me.txtUitvoering.Size = New System.Drawing.Size(340, 20)
        Me.txtUitvoering.Name = "txtUitvoering"
        Me.txtUitvoering.MaxLength = 100
        Me.txtUitvoering.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtUitvoering.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        'lblComponist
        '
        Me.lblComponist.AutoSize = True
        Me.lblComponist.Location = New System.Drawing.Point(3, 72)
        Me.lblComponist.Size = New System.Drawing.Size(80, 13)
        Me.lblComponist.Name = "lblComponist"
        Me.lblComponist.Text = "Componist"
        '
        'txtComposer
        '
        Me.txtComposer.Location = New System.Drawing.Point(90, 69)
        Me.txtComposer.Size = New System.Drawing.Size(340, 20)
        Me.txtComposer.Name = "txtComposer"
        Me.txtComposer.MaxLength = 100
        Me.txtComposer.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtComposer.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        'lblGenre
        '
        Me.lblGenre.AutoSize = True
        Me.lblGenre.Location = New System.Drawing.Point(3, 94)
        Me.lblGenre.Size = New System.Drawing.Size(80, 13)
        Me.lblGenre.Name = "lblGenre"
        Me.lblGenre.Text = "Genre"
        '
        'txtGenre
        '
        Me.txtGenre.Location = New System.Drawing.Point(90, 91)
        Me.txtGenre.Size = New System.Drawing.Size(280, 20)
        Me.txtGenre.Name = "txtGenre"
        Me.txtGenre.MaxLength = 50
        Me.txtGenre.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtGenre.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        'btnDefaultGenre
        '
        Me.btnDefaultGenre.Location = New System.Drawing.Point(375, 90)
        Me.btnDefaultGenre.Size = New System.Drawing.Size(55, 22)
        Me.btnDefaultGenre.Name = "btnDefaultGenre"
        Me.btnDefaultGenre.Text = "Album"
        '
        'lblAlbum
        '
        Me.lblAlbum.AutoSize = True
        Me.lblAlbum.Location = New System.Drawing.Point(3, 116)
        Me.lblAlbum.Size = New System.Drawing.Size(80, 13)
        Me.lblAlbum.Name = "lblAlbum"
        Me.lblAlbum.Text = "Album"
        '
        'txtAlbum
        '
        Me.txtAlbum.Location = New System.Drawing.Point(90, 113)
        Me.txtAlbum.Size = New System.Drawing.Size(340, 20)
        Me.txtAlbum.Name = "txtAlbum"
        Me.txtAlbum.ReadOnly = True
        Me.txtAlbum.TabStop = False
        '
        'lblJaar
        '
        Me.lblJaar.AutoSize = True
        Me.lblJaar.Location = New System.Drawing.Point(3, 138)
        Me.lblJaar.Size = New System.Drawing.Size(80, 13)
        Me.lblJaar.Name = "lblJaar"
        Me.lblJaar.Text = "Jaar"
        '
        'txtJaar
        '
        Me.txtJaar.Location = New System.Drawing.Point(90, 135)
        Me.txtJaar.Size = New System.Drawing.Size(60, 20)
        Me.txtJaar.Name = "txtJaar"
        Me.txtJaar.MaxLength = 4
        '
        'lblTrefwoord
        '
        Me.lblTrefwoord.AutoSize = True
        Me.lblTrefwoord.Location = New System.Drawing.Point(3, 160)
        Me.lblTrefwoord.Size = New System.Drawing.Size(80, 13)
        Me.lblTrefwoord.Name = "lblTrefwoord"
        Me.lblTrefwoord.Text = "Trefwoord"
        '
        'txtTrefwoord
        '
        Me.txtTrefwoord.Location = New System.Drawing.Point(90, 157)
        Me.txtTrefwoord.Size = New System.Drawing.Size(340, 20)
        Me.txtTrefwoord.Name = "txtTrefwoord"
        Me.txtTrefwoord.MaxLength = 100
        '
        'lblTaal
        '
        Me.lblTaal.AutoSize = True
        Me.lblTaal.Location = New System.Drawing.Point(3, 182)
        Me.lblTaal.Size = New System.Drawing.Size(80, 13)
        Me.lblTaal.Name = "lblTaal"
        Me.lblTaal.Text = "Taal"
        '
        'cbTaal
        '
        Me.cbTaal.Location = New System.Drawing.Point(90, 179)
        Me.cbTaal.Size = New System.Drawing.Size(340, 21)
        Me.cbTaal.Name = "cbTaal"
        Me.cbTaal.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbTaal.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        'pnlCollectieGegevens
        '
        Me.pnlCollectieGegevens.Controls.Add(Me.gbCollectie)
        Me.pnlCollectieGegevens.Location = New System.Drawing.Point(450, 5)
        Me.pnlCollectieGegevens.Size = New System.Drawing.Size(345, 160)
        Me.pnlCollectieGegevens.Name = "pnlCollectieGegevens"
        '
        'gbCollectie
        '
        Me.gbCollectie.Controls.Add(Me.lblMediumType)
        Me.gbCollectie.Controls.Add(Me.LabelMediumType)
        Me.gbCollectie.Controls.Add(Me.lblMediumNummer)
        Me.gbCollectie.Controls.Add(Me.LabelMediumNummer)
        Me.gbCollectie.Controls.Add(Me.txtRef01)
        Me.gbCollectie.Controls.Add(Me.lblDiscKant)
        Me.gbCollectie.Controls.Add(Me.txtDiscKant)
        Me.gbCollectie.Controls.Add(Me.lblTrackNummer)
        Me.gbCollectie.Controls.Add(Me.txtTrack)
        Me.gbCollectie.Controls.Add(Me.lblTijd)
        Me.gbCollectie.Controls.Add(Me.txtTijd)
        Me.gbCollectie.Controls.Add(Me.lblKwaliteit)
        Me.gbCollectie.Controls.Add(Me.cbKwaliteit)
        Me.gbCollectie.Location = New System.Drawing.Point(0, 0)
        Me.gbCollectie.Size = New System.Drawing.Size(345, 154)
        Me.gbCollectie.Name = "gbCollectie"
        Me.gbCollectie.Text = "Collectie"
        '
        'lblMediumType
        '
        Me.lblMediumType.AutoSize = True
        Me.lblMediumType.Location = New System.Drawing.Point(6, 19)
        Me.lblMediumType.Size = New System.Drawing.Size(100, 13)
        Me.lblMediumType.Name = "lblMediumType"
        Me.lblMediumType.Text = "Mediumtype"
        '
        'LabelMediumType
        '
        Me.LabelMediumType.AutoSize = True
        Me.LabelMediumType.Location = New System.Drawing.Point(110, 19)
        Me.LabelMediumType.Size = New System.Drawing.Size(200, 13)
        Me.LabelMediumType.Name = "LabelMediumType"
        '
        'lblMediumNummer
        '
        Me.lblMediumNummer.AutoSize = True
        Me.lblMediumNummer.Location = New System.Drawing.Point(6, 41)
        Me.lblMediumNummer.Size = New System.Drawing.Size(100, 13)
        Me.lblMediumNummer.Name = "lblMediumNummer"
        Me.lblMediumNummer.Text = "Mediumnummer"
        '
        'LabelMediumNummer
        '
        Me.LabelMediumNummer.AutoSize = True
        Me.LabelMediumNummer.Location = New System.Drawing.Point(110, 41)
        Me.LabelMediumNummer.Size = New System.Drawing.Size(60, 13)
        Me.LabelMediumNummer.Name = "LabelMediumNummer"
        '
        'txtRef01
        '
        Me.txtRef01.Location = New System.Drawing.Point(110, 38)
        Me.txtRef01.Size = New System.Drawing.Size(60, 20)
        Me.txtRef01.Name = "txtRef01"
        Me.txtRef01.Visible = False
        '
        'lblDiscKant
        '
        Me.lblDiscKant.AutoSize = True
        Me.lblDiscKant.Location = New System.Drawing.Point(6, 63)
        Me.lblDiscKant.Size = New System.Drawing.Size(100, 13)
        Me.lblDiscKant.Name = "lblDiscKant"
        Me.lblDiscKant.Text = "Disc/kant"
        '
        'txtDiscKant
        '
        Me.txtDiscKant.Location = New System.Drawing.Point(110, 60)
        Me.txtDiscKant.Size = New System.Drawing.Size(60, 20)
        Me.txtDiscKant.Name = "txtDiscKant"
        Me.txtDiscKant.MaxLength = 2
        '
        'lblTrackNummer
        '
        Me.lblTrackNummer.AutoSize = True
        Me.lblTrackNummer.Location = New System.Drawing.Point(6, 85)
        Me.lblTrackNummer.Size = New System.Drawing.Size(100, 13)
        Me.lblTrackNummer.Name = "lblTrackNummer"
        Me.lblTrackNummer.Text = "Tracknummer"
        '
        'txtTrack
        '
        Me.txtTrack.Location = New System.Drawing.Point(110, 82)
        Me.txtTrack.Size = New System.Drawing.Size(60, 20)
        Me.txtTrack.Name = "txtTrack"
        Me.txtTrack.MaxLength = 3
        '
        'lblTijd
        '
        Me.lblTijd.AutoSize = True
        Me.lblTijd.Location = New System.Drawing.Point(6, 107)
        Me.lblTijd.Size = New System.Drawing.Size(100, 13)
        Me.lblTijd.Name = "lblTijd"
        Me.lblTijd.Text = "Tijd"
        '
        'txtTijd
        '
        Me.txtTijd.Location = New System.Drawing.Point(110, 104)
        Me.txtTijd.Size = New System.Drawing.Size(60, 20)
        Me.txtTijd.Name = "txtTijd"
        Me.txtTijd.MaxLength = 8
        '
        'lblKwaliteit
        '
        Me.lblKwaliteit.AutoSize = True
        Me.lblKwaliteit.Location = New System.Drawing.Point(6, 129)
        Me.lblKwaliteit.Size = New System.Drawing.Size(100, 13)
        Me.lblKwaliteit.Name = "lblKwaliteit"
        Me.lblKwaliteit.Text = "Kwaliteit"
        '
        'cbKwaliteit
        '
        Me.cbKwaliteit.Location = New System.Drawing.Point(110, 126)
        Me.cbKwaliteit.Size = New System.Drawing.Size(200, 21)
        Me.cbKwaliteit.Name = "cbKwaliteit"
        Me.cbKwaliteit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbKwaliteit.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgDetails1)
        Me.TabControl1.Controls.Add(Me.tpgCredits)
        Me.TabControl1.Controls.Add(Me.tpgTrackinfo)
        Me.TabControl1.Controls.Add(Me.tpgAudioFragment)
        Me.TabControl1.Controls.Add(Me.tpgBestandsGegevens)
        Me.TabControl1.Controls.Add(Me.tpgTags)
        Me.TabControl1.Location = New System.Drawing.Point(5, 215)
        Me.TabControl1.Size = New System.Drawing.Size(790, 345)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.AllowDrop = True
        '
        'tpgDetails1
        '
        Me.tpgDetails1.Controls.Add(Me.chkGeremasterd)
        Me.tpgDetails1.Controls.Add(Me.chkOngemasterd)
        Me.tpgDetails1.Controls.Add(Me.chkNummer1)
        Me.tpgDetails1.Controls.Add(Me.chkSingleVersie)
        Me.tpgDetails1.Controls.Add(Me.chkInVerzameling)
        Me.tpgDetails1.Controls.Add(Me.chk1)
        Me.tpgDetails1.Controls.Add(Me.chk2)
        Me.tpgDetails1.Controls.Add(Me.chk3)
        Me.tpgDetails1.Controls.Add(Me.chk4)
        Me.tpgDetails1.Controls.Add(Me.Chk5)
        Me.tpgDetails1.Controls.Add(Me.gbEigenSchijf)
        Me.tpgDetails1.Controls.Add(Me.chkCover)
        Me.tpgDetails1.Controls.Add(Me.chkNieuweVersie)
        Me.tpgDetails1.Controls.Add(Me.txtCoverArtist)
        Me.tpgDetails1.Controls.Add(Me.txtCoverTitle)
        Me.tpgDetails1.Controls.Add(Me.txtCoverJaar)
        Me.tpgDetails1.Controls.Add(Me.Label19)
        Me.tpgDetails1.Controls.Add(Me.cbFilmType)
        Me.tpgDetails1.Controls.Add(Me.cbFilmTitel)
        Me.tpgDetails1.Controls.Add(Me.txtFilmJaar)
        Me.tpgDetails1.Controls.Add(Me.btnFilmAdd)
        Me.tpgDetails1.Controls.Add(Me.btnFilmEdit)
        Me.tpgDetails1.Controls.Add(Me.lblMuziekUitgever)
        Me.tpgDetails1.Controls.Add(Me.cbMuziekUitgever)
        Me.tpgDetails1.Controls.Add(Me.lblMood)
        Me.tpgDetails1.Controls.Add(Me.cbMood)
        Me.tpgDetails1.Controls.Add(Me.gbIntroEinde)
        Me.tpgDetails1.Controls.Add(Me.gbWaardering)
        Me.tpgDetails1.Controls.Add(Me.Label11)
        Me.tpgDetails1.Location = New System.Drawing.Point(4, 22)
        Me.tpgDetails1.Size = New System.Drawing.Size(782, 319)
        Me.tpgDetails1.Name = "tpgDetails1"
        Me.tpgDetails1.Text = "Details"
        Me.tpgDetails1.UseVisualStyleBackColor = True
        '
        'chkGeremasterd
        '
        Me.chkGeremasterd.Location = New System.Drawing.Point(6, 6)
        Me.chkGeremasterd.Size = New System.Drawing.Size(150, 17)
        Me.chkGeremasterd.Name = "chkGeremasterd"
        Me.chkGeremasterd.Text = "Geremasterd"
        '
        'chkOngemasterd
        '
        Me.chkOngemasterd.Location = New System.Drawing.Point(6, 26)
        Me.chkOngemasterd.Size = New System.Drawing.Size(150, 17)
        Me.chkOngemasterd.Name = "chkOngemasterd"
        Me.chkOngemasterd.Text = "Ongemasterd"
        '
        'chkNummer1
        '
        Me.chkNummer1.Location = New System.Drawing.Point(6, 46)
        Me.chkNummer1.Size = New System.Drawing.Size(150, 17)
        Me.chkNummer1.Name = "chkNummer1"
        Me.chkNummer1.Text = "Nummer 1"
        '
        'chkSingleVersie
        '
        Me.chkSingleVersie.Location = New System.Drawing.Point(6, 66)
        Me.chkSingleVersie.Size = New System.Drawing.Size(150, 17)
        Me.chkSingleVersie.Name = "chkSingleVersie"
        Me.chkSingleVersie.Text = "Singleversie"
        '
        'chkInVerzameling
        '
        Me.chkInVerzameling.Location = New System.Drawing.Point(6, 86)
        Me.chkInVerzameling.Size = New System.Drawing.Size(150, 17)
        Me.chkInVerzameling.Name = "chkInVerzameling"
        Me.chkInVerzameling.Text = "In verzameling"
        '
        'chk1
        '
        Me.chk1.Location = New System.Drawing.Point(6, 106)
        Me.chk1.Size = New System.Drawing.Size(150, 17)
        Me.chk1.Name = "chk1"
        Me.chk1.Text = "Check 1"
        '
        'chk2
        '
        Me.chk2.Location = New System.Drawing.Point(6, 126)
        Me.chk2.Size = New System.Drawing.Size(150, 17)
        Me.chk2.Name = "chk2"
        Me.chk2.Text = "Check 2"
        '
        'chk3
        '
        Me.chk3.Location = New System.Drawing.Point(6, 146)
        Me.chk3.Size = New System.Drawing.Size(150, 17)
        Me.chk3.Name = "chk3"
        Me.chk3.Text = "Check 3"
        '
        'chk4
        '
        Me.chk4.Location = New System.Drawing.Point(6, 166)
        Me.chk4.Size = New System.Drawing.Size(150, 17)
        Me.chk4.Name = "chk4"
        Me.chk4.Text = "Check 4"
        '
        'Chk5
        '
        Me.Chk5.Location = New System.Drawing.Point(6, 186)
        Me.Chk5.Size = New System.Drawing.Size(150, 17)
        Me.Chk5.Name = "Chk5"
        Me.Chk5.Text = "Check 5"
        '
        'gbEigenSchijf
        '
        Me.gbEigenSchijf.Controls.Add(Me.chkEigenSchijf)
        Me.gbEigenSchijf.Controls.Add(Me.lblEigenSchijfDatum)
        Me.gbEigenSchijf.Controls.Add(Me.txtEigenSchijfDatum)
        Me.gbEigenSchijf.Location = New System.Drawing.Point(6, 208)
        Me.gbEigenSchijf.Size = New System.Drawing.Size(180, 70)
        Me.gbEigenSchijf.Name = "gbEigenSchijf"
        Me.gbEigenSchijf.Text = "Eigen schijf"
        '
        'chkEigenSchijf
        '
        Me.chkEigenSchijf.Location = New System.Drawing.Point(6, 18)
        Me.chkEigenSchijf.Size = New System.Drawing.Size(160, 17)
        Me.chkEigenSchijf.Name = "chkEigenSchijf"
        Me.chkEigenSchijf.Text = "Eigen schijf"
        '
        'lblEigenSchijfDatum
        '
        Me.lblEigenSchijfDatum.AutoSize = True
        Me.lblEigenSchijfDatum.Location = New System.Drawing.Point(6, 44)
        Me.lblEigenSchijfDatum.Size = New System.Drawing.Size(45, 13)
        Me.lblEigenSchijfDatum.Name = "lblEigenSchijfDatum"
        Me.lblEigenSchijfDatum.Text = "Datum"
        '
        'txtEigenSchijfDatum
        '
        Me.txtEigenSchijfDatum.Location = New System.Drawing.Point(55, 41)
        Me.txtEigenSchijfDatum.Size = New System.Drawing.Size(100, 20)
        Me.txtEigenSchijfDatum.Name = "txtEigenSchijfDatum"
        Me.txtEigenSchijfDatum.MaxLength = 10
        '
        'chkCover
        '
        Me.chkCover.Location = New System.Drawing.Point(200, 6)
        Me.chkCover.Size = New System.Drawing.Size(80, 17)
        Me.chkCover.Name = "chkCover"
        Me.chkCover.Text = "Cover"
        '
        'chkNieuweVersie
        '
        Me.chkNieuweVersie.Location = New System.Drawing.Point(290, 6)
        Me.chkNieuweVersie.Size = New System.Drawing.Size(120, 17)
        Me.chkNieuweVersie.Name = "chkNieuweVersie"
        Me.chkNieuweVersie.Text = "Nieuwe versie"
        '
        'txtCoverArtist
        '
        Me.txtCoverArtist.Location = New System.Drawing.Point(200, 26)
        Me.txtCoverArtist.Size = New System.Drawing.Size(200, 20)
        Me.txtCoverArtist.Name = "txtCoverArtist"
        Me.txtCoverArtist.MaxLength = 100
        Me.txtCoverArtist.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCoverArtist.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        'txtCoverTitle
        '
        Me.txtCoverTitle.Location = New System.Drawing.Point(200, 48)
        Me.txtCoverTitle.Size = New System.Drawing.Size(200, 20)
        Me.txtCoverTitle.Name = "txtCoverTitle"
        Me.txtCoverTitle.MaxLength = 100
        Me.txtCoverTitle.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCoverTitle.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        'txtCoverJaar
        '
        Me.txtCoverJaar.Location = New System.Drawing.Point(405, 48)
        Me.txtCoverJaar.Size = New System.Drawing.Size(50, 20)
        Me.txtCoverJaar.Name = "txtCoverJaar"
        Me.txtCoverJaar.MaxLength = 4
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(200, 76)
        Me.Label19.Size = New System.Drawing.Size(80, 13)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Film/TV"
        '
        'cbFilmType
        '
        Me.cbFilmType.Location = New System.Drawing.Point(200, 92)
        Me.cbFilmType.Size = New System.Drawing.Size(100, 21)
        Me.cbFilmType.Name = "cbFilmType"
        Me.cbFilmType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cbFilmTitel
        '
        Me.cbFilmTitel.Location = New System.Drawing.Point(305, 92)
        Me.cbFilmTitel.Size = New System.Drawing.Size(150, 21)
        Me.cbFilmTitel.Name = "cbFilmTitel"
        Me.cbFilmTitel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'txtFilmJaar
        '
        Me.txtFilmJaar.Location = New System.Drawing.Point(460, 92)
        Me.txtFilmJaar.Size = New System.Drawing.Size(45, 20)
        Me.txtFilmJaar.Name = "txtFilmJaar"
        Me.txtFilmJaar.ReadOnly = True
        Me.txtFilmJaar.TabStop = False
        '
        'btnFilmAdd
        '
        Me.btnFilmAdd.Location = New System.Drawing.Point(510, 91)
        Me.btnFilmAdd.Size = New System.Drawing.Size(30, 23)
        Me.btnFilmAdd.Name = "btnFilmAdd"
        Me.btnFilmAdd.Text = "+"
        '
        'btnFilmEdit
        '
        Me.btnFilmEdit.Location = New System.Drawing.Point(545, 91)
        Me.btnFilmEdit.Size = New System.Drawing.Size(30, 23)
        Me.btnFilmEdit.Name = "btnFilmEdit"
        Me.btnFilmEdit.Text = "..."
        Me.btnFilmEdit.Enabled = False
        '
        'lblMuziekUitgever
        '
        Me.lblMuziekUitgever.AutoSize = True
        Me.lblMuziekUitgever.Location = New System.Drawing.Point(200, 124)
        Me.lblMuziekUitgever.Size = New System.Drawing.Size(100, 13)
        Me.lblMuziekUitgever.Name = "lblMuziekUitgever"
        Me.lblMuziekUitgever.Text = "Muziekuitgever"
        '
        'cbMuziekUitgever
        '
        Me.cbMuziekUitgever.Location = New System.Drawing.Point(305, 120)
        Me.cbMuziekUitgever.Size = New System.Drawing.Size(200, 21)
        Me.cbMuziekUitgever.Name = "cbMuziekUitgever"
        Me.cbMuziekUitgever.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbMuziekUitgever.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        'lblMood
        '
        Me.lblMood.AutoSize = True
        Me.lblMood.Location = New System.Drawing.Point(200, 150)
        Me.lblMood.Size = New System.Drawing.Size(100, 13)
        Me.lblMood.Name = "lblMood"
        Me.lblMood.Text = "Mood"
        '
        'cbMood
        '
        Me.cbMood.Location = New System.Drawing.Point(305, 146)
        Me.cbMood.Size = New System.Drawing.Size(200, 21)
        Me.cbMood.Name = "cbMood"
        Me.cbMood.MaxLength = 25
        Me.cbMood.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbMood.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        'gbIntroEinde
        '
        Me.gbIntroEinde.Controls.Add(Me.lblIntro)
        Me.gbIntroEinde.Controls.Add(Me.txtIntro)
        Me.gbIntroEinde.Controls.Add(Me.lblEinde)
        Me.gbIntroEinde.Controls.Add(Me.txtEinde)
        Me.gbIntroEinde.Location = New System.Drawing.Point(200, 175)
        Me.gbIntroEinde.Size = New System.Drawing.Size(305, 70)
        Me.gbIntroEinde.Name = "gbIntroEinde"
        Me.gbIntroEinde.Text = "Intro / einde"
        '
        'lblIntro
        '
        Me.lblIntro.AutoSize = True
        Me.lblIntro.Location = New System.Drawing.Point(6, 20)
        Me.lblIntro.Size = New System.Drawing.Size(45, 13)
        Me.lblIntro.Name = "lblIntro"
        Me.lblIntro.Text = "Intro"
        '
        'txtIntro
        '
        Me.txtIntro.Location = New System.Drawing.Point(55, 17)
        Me.txtIntro.Size = New System.Drawing.Size(240, 20)
        Me.txtIntro.Name = "txtIntro"
        Me.txtIntro.MaxLength = 30
        '
        'lblEinde
        '
        Me.lblEinde.AutoSize = True
        Me.lblEinde.Location = New System.Drawing.Point(6, 44)
        Me.lblEinde.Size = New System.Drawing.Size(45, 13)
        Me.lblEinde.Name = "lblEinde"
        Me.lblEinde.Text = "Einde"
        '
        'txtEinde
        '
        Me.txtEinde.Location = New System.Drawing.Point(55, 41)
        Me.txtEinde.Size = New System.Drawing.Size(240, 20)
        Me.txtEinde.Name = "txtEinde"
        Me.txtEinde.MaxLength = 30
        '
        'gbWaardering
        '
        Me.gbWaardering.Controls.Add(Me.srTrack)
        Me.gbWaardering.Location = New System.Drawing.Point(520, 6)
        Me.gbWaardering.Size = New System.Drawing.Size(150, 50)
        Me.gbWaardering.Name = "gbWaardering"
        Me.gbWaardering.Text = "Waardering"
        '
        'srTrack
        '
        Me.srTrack.Location = New System.Drawing.Point(8, 18)
        Me.srTrack.Size = New System.Drawing.Size(130, 24)
        Me.srTrack.Name = "srTrack"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(520, 64)
        Me.Label11.Size = New System.Drawing.Size(150, 13)
        Me.Label11.Name = "Label11"
        '
        'tpgCredits
        '
        Me.tpgCredits.Controls.Add(Me.pnlCredits)
        Me.tpgCredits.Location = New System.Drawing.Point(4, 22)
        Me.tpgCredits.Size = New System.Drawing.Size(782, 319)
        Me.tpgCredits.Name = "tpgCredits"
        Me.tpgCredits.Text = "Credits"
        Me.tpgCredits.UseVisualStyleBackColor = True
        '
        'pnlCredits
        '
        Me.pnlCredits.Controls.Add(Me.lstvwTrackCredits)
        Me.pnlCredits.Controls.Add(Me.btnTrackCreditEdit)
        Me.pnlCredits.Controls.Add(Me.btnTrackCreditAdd)
        Me.pnlCredits.Controls.Add(Me.btnTrackCreditDelete)
        Me.pnlCredits.Location = New System.Drawing.Point(0, 0)
        Me.pnlCredits.Size = New System.Drawing.Size(782, 319)
        Me.pnlCredits.Name = "pnlCredits"
        Me.pnlCredits.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'lstvwTrackCredits
        '
        Me.lstvwTrackCredits.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ClmArtist, Me.clmRoles})
        Me.lstvwTrackCredits.Location = New System.Drawing.Point(5, 5)
        Me.lstvwTrackCredits.Size = New System.Drawing.Size(770, 275)
        Me.lstvwTrackCredits.Name = "lstvwTrackCredits"
        Me.lstvwTrackCredits.FullRowSelect = True
        Me.lstvwTrackCredits.HideSelection = False
        Me.lstvwTrackCredits.View = System.Windows.Forms.View.Details
        Me.lstvwTrackCredits.ContextMenuStrip = Me.cmsTrackCredit
        '
        'ClmArtist
        '
        Me.ClmArtist.Width = 200
        Me.ClmArtist.Text = "Artiest"
        '
        'clmRoles
        '
        Me.clmRoles.Width = 300
        Me.clmRoles.Text = "Rollen"
        '
        'btnTrackCreditEdit
        '
        Me.btnTrackCreditEdit.Location = New System.Drawing.Point(530, 290)
        Me.btnTrackCreditEdit.Size = New System.Drawing.Size(75, 23)
        Me.btnTrackCreditEdit.Name = "btnTrackCreditEdit"
        Me.btnTrackCreditEdit.Text = "Wijzigen"
        Me.btnTrackCreditEdit.Enabled = False
        '
        'btnTrackCreditAdd
        '
        Me.btnTrackCreditAdd.Location = New System.Drawing.Point(610, 290)
        Me.btnTrackCreditAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnTrackCreditAdd.Name = "btnTrackCreditAdd"
        Me.btnTrackCreditAdd.Text = "Toevoegen"
        '
        'btnTrackCreditDelete
        '
        Me.btnTrackCreditDelete.Location = New System.Drawing.Point(690, 290)
        Me.btnTrackCreditDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnTrackCreditDelete.Name = "btnTrackCreditDelete"
        Me.btnTrackCreditDelete.Text = "Verwijderen"
        Me.btnTrackCreditDelete.Enabled = False
        '
        'cmsTrackCredit
        '
        Me.cmsTrackCredit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTrackCreditAdd, Me.tsmiTrackCreditEdit})
        Me.cmsTrackCredit.Size = New System.Drawing.Size(160, 48)
        Me.cmsTrackCredit.Name = "cmsTrackCredit"
        '
        'tsmiTrackCreditAdd
        '
        Me.tsmiTrackCreditAdd.Size = New System.Drawing.Size(159, 22)
        Me.tsmiTrackCreditAdd.Name = "tsmiTrackCreditAdd"
        Me.tsmiTrackCreditAdd.Text = "Toevoegen"
        '
        'tsmiTrackCreditEdit
        '
        Me.tsmiTrackCreditEdit.Size = New System.Drawing.Size(159, 22)
        Me.tsmiTrackCreditEdit.Name = "tsmiTrackCreditEdit"
        Me.tsmiTrackCreditEdit.Text = "Wijzigen"
        Me.tsmiTrackCreditEdit.Enabled = False
        '
        'tpgTrackinfo
        '
        Me.tpgTrackinfo.Controls.Add(Me.ToolStrip1)
        Me.tpgTrackinfo.Controls.Add(Me.rtxtTrackInformatie)
        Me.tpgTrackinfo.Location = New System.Drawing.Point(4, 22)
        Me.tpgTrackinfo.Size = New System.Drawing.Size(782, 319)
        Me.tpgTrackinfo.Name = "tpgTrackinfo"
        Me.tpgTrackinfo.Text = "Trackinfo"
        Me.tpgTrackinfo.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tscbFont1, Me.tscbFontSize1, Me.ToolStripColorPicker2, Me.ToolStripSeparator13, Me.tsbBold1, Me.tsbItalic1, Me.tsbUnderline1, Me.tsbBullets, Me.ToolStripSeparator15, Me.tsbCut, Me.tsbCopy, Me.tsbPaste, Me.tsbUndo1, Me.tsbRedo1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(782, 25)
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'tscbFont1
        '
        Me.tscbFont1.Size = New System.Drawing.Size(150, 25)
        Me.tscbFont1.Name = "tscbFont1"
        '
        'tscbFontSize1
        '
        Me.tscbFontSize1.Size = New System.Drawing.Size(50, 25)
        Me.tscbFontSize1.Name = "tscbFontSize1"
        '
        'ToolStripColorPicker2
        '
        Me.ToolStripColorPicker2.Size = New System.Drawing.Size(32, 22)
        Me.ToolStripColorPicker2.Name = "ToolStripColorPicker2"
        Me.ToolStripColorPicker2.Text = "Kleur"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        '
        'tsbBold1
        '
        Me.tsbBold1.Size = New System.Drawing.Size(23, 22)
        Me.tsbBold1.Name = "tsbBold1"
        Me.tsbBold1.Text = "B"
        '
        'tsbItalic1
        '
        Me.tsbItalic1.Size = New System.Drawing.Size(23, 22)
        Me.tsbItalic1.Name = "tsbItalic1"
        Me.tsbItalic1.Text = "I"
        '
        'tsbUnderline1
        '
        Me.tsbUnderline1.Size = New System.Drawing.Size(23, 22)
        Me.tsbUnderline1.Name = "tsbUnderline1"
        Me.tsbUnderline1.Text = "U"
        '
        'tsbBullets
        '
        Me.tsbBullets.Size = New System.Drawing.Size(23, 22)
        Me.tsbBullets.Name = "tsbBullets"
        Me.tsbBullets.Text = "•"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        '
        'tsbCut
        '
        Me.tsbCut.Size = New System.Drawing.Size(23, 22)
        Me.tsbCut.Name = "tsbCut"
        Me.tsbCut.Text = "Knippen"
        '
        'tsbCopy
        '
        Me.tsbCopy.Size = New System.Drawing.Size(23, 22)
        Me.tsbCopy.Name = "tsbCopy"
        Me.tsbCopy.Text = "Kopiëren"
        '
        'tsbPaste
        '
        Me.tsbPaste.Size = New System.Drawing.Size(23, 22)
        Me.tsbPaste.Name = "tsbPaste"
        Me.tsbPaste.Text = "Plakken"
        '
        'tsbUndo1
        '
        Me.tsbUndo1.Size = New System.Drawing.Size(23, 22)
        Me.tsbUndo1.Name = "tsbUndo1"
        Me.tsbUndo1.Text = "Ongedaan maken"
        '
        'tsbRedo1
        '
        Me.tsbRedo1.Size = New System.Drawing.Size(23, 22)
        Me.tsbRedo1.Name = "tsbRedo1"
        Me.tsbRedo1.Text = "Opnieuw"
        '
        'rtxtTrackInformatie
        '
        Me.rtxtTrackInformatie.Location = New System.Drawing.Point(5, 30)
        Me.rtxtTrackInformatie.Size = New System.Drawing.Size(770, 280)
        Me.rtxtTrackInformatie.Name = "rtxtTrackInformatie"
        Me.rtxtTrackInformatie.ContextMenuStrip = Me.cmsTrackInformatie
        '
        'cmsTrackInformatie
        '
        Me.cmsTrackInformatie.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiKnippen, Me.tsmiKopiëren, Me.tsmiVerwijderen, Me.tsmiAllesSelecteren})
        Me.cmsTrackInformatie.Size = New System.Drawing.Size(160, 92)
        Me.cmsTrackInformatie.Name = "cmsTrackInformatie"
        '
        'tsmiKnippen
        '
        Me.tsmiKnippen.Size = New System.Drawing.Size(159, 22)
        Me.tsmiKnippen.Name = "tsmiKnippen"
        Me.tsmiKnippen.Text = "Knippen"
        '
        'tsmiKopiëren
        '
        Me.tsmiKopiëren.Size = New System.Drawing.Size(159, 22)
        Me.tsmiKopiëren.Name = "tsmiKopiëren"
        Me.tsmiKopiëren.Text = "Kopiëren"
        '
        'tsmiVerwijderen
        '
        Me.tsmiVerwijderen.Size = New System.Drawing.Size(159, 22)
        Me.tsmiVerwijderen.Name = "tsmiVerwijderen"
        Me.tsmiVerwijderen.Text = "Verwijderen"
        '
        'tsmiAllesSelecteren
        '
        Me.tsmiAllesSelecteren.Size = New System.Drawing.Size(159, 22)
        Me.tsmiAllesSelecteren.Name = "tsmiAllesSelecteren"
        Me.tsmiAllesSelecteren.Text = "Alles selecteren"
        '
        'tpgAudioFragment
        '
        Me.tpgAudioFragment.Controls.Add(Me.pnlAudioFragment)
        Me.tpgAudioFragment.Location = New System.Drawing.Point(4, 22)
        Me.tpgAudioFragment.Size = New System.Drawing.Size(782, 319)
        Me.tpgAudioFragment.Name = "tpgAudioFragment"
        Me.tpgAudioFragment.Text = "Audiofragment"
        Me.tpgAudioFragment.UseVisualStyleBackColor = True
        '
        'pnlAudioFragment
        '
        Me.pnlAudioFragment.Controls.Add(Me.lstvAudioFragmenten)
        Me.pnlAudioFragment.Controls.Add(Me.btnAudioFragmentAfspelen)
        Me.pnlAudioFragment.Controls.Add(Me.btnAudioFragmentToevoegen)
        Me.pnlAudioFragment.Controls.Add(Me.btnAudioFragmentVerwijderen)
        Me.pnlAudioFragment.Location = New System.Drawing.Point(0, 0)
        Me.pnlAudioFragment.Size = New System.Drawing.Size(782, 319)
        Me.pnlAudioFragment.Name = "pnlAudioFragment"
        Me.pnlAudioFragment.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'lstvAudioFragmenten
        '
        Me.lstvAudioFragmenten.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lstvAudioFragmenten.Location = New System.Drawing.Point(5, 5)
        Me.lstvAudioFragmenten.Size = New System.Drawing.Size(770, 275)
        Me.lstvAudioFragmenten.Name = "lstvAudioFragmenten"
        Me.lstvAudioFragmenten.FullRowSelect = True
        Me.lstvAudioFragmenten.HideSelection = False
        Me.lstvAudioFragmenten.View = System.Windows.Forms.View.Details
        Me.lstvAudioFragmenten.ContextMenuStrip = Me.cmsAudioFragment
        Me.lstvAudioFragmenten.SmallImageList = Me.ImageList1
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 250
        Me.ColumnHeader1.Text = "Audiofragment"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Width = 400
        Me.ColumnHeader2.Text = "Opmerking"
        '
        'btnAudioFragmentAfspelen
        '
        Me.btnAudioFragmentAfspelen.Location = New System.Drawing.Point(5, 290)
        Me.btnAudioFragmentAfspelen.Size = New System.Drawing.Size(75, 23)
        Me.btnAudioFragmentAfspelen.Name = "btnAudioFragmentAfspelen"
        Me.btnAudioFragmentAfspelen.Text = "Afspelen"
        '
        'btnAudioFragmentToevoegen
        '
        Me.btnAudioFragmentToevoegen.Location = New System.Drawing.Point(610, 290)
        Me.btnAudioFragmentToevoegen.Size = New System.Drawing.Size(75, 23)
        Me.btnAudioFragmentToevoegen.Name = "btnAudioFragmentToevoegen"
        Me.btnAudioFragmentToevoegen.Text = "Toevoegen"
        '
        'btnAudioFragmentVerwijderen
        '
        Me.btnAudioFragmentVerwijderen.Location = New System.Drawing.Point(690, 290)
        Me.btnAudioFragmentVerwijderen.Size = New System.Drawing.Size(75, 23)
        Me.btnAudioFragmentVerwijderen.Name = "btnAudioFragmentVerwijderen"
        Me.btnAudioFragmentVerwijderen.Text = "Verwijderen"
        '
        'cmsAudioFragment
        '
        Me.cmsAudioFragment.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAudioFragmentToevoegen, Me.ToolStripSeparator3, Me.tsmiAudioFragmentOpmerking, Me.tsmiAudioFragmentVerwijderen, Me.ToolStripSeparator4, Me.tsmiAudioFragmentAfspelen})
        Me.cmsAudioFragment.Size = New System.Drawing.Size(180, 104)
        Me.cmsAudioFragment.Name = "cmsAudioFragment"
        '
        'tsmiAudioFragmentToevoegen
        '
        Me.tsmiAudioFragmentToevoegen.Size = New System.Drawing.Size(179, 22)
        Me.tsmiAudioFragmentToevoegen.Name = "tsmiAudioFragmentToevoegen"
        Me.tsmiAudioFragmentToevoegen.Text = "Toevoegen"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(176, 6)
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'tsmiAudioFragmentOpmerking
        '
        Me.tsmiAudioFragmentOpmerking.Size = New System.Drawing.Size(179, 22)
        Me.tsmiAudioFragmentOpmerking.Name = "tsmiAudioFragmentOpmerking"
        Me.tsmiAudioFragmentOpmerking.Text = "Opmerking"
        '
        'tsmiAudioFragmentVerwijderen
        '
        Me.tsmiAudioFragmentVerwijderen.Size = New System.Drawing.Size(179, 22)
        Me.tsmiAudioFragmentVerwijderen.Name = "tsmiAudioFragmentVerwijderen"
        Me.tsmiAudioFragmentVerwijderen.Text = "Verwijderen"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(176, 6)
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'tsmiAudioFragmentAfspelen
        '
        Me.tsmiAudioFragmentAfspelen.Size = New System.Drawing.Size(179, 22)
        Me.tsmiAudioFragmentAfspelen.Name = "tsmiAudioFragmentAfspelen"
        Me.tsmiAudioFragmentAfspelen.Text = "Afspelen"
        '
        'tpgBestandsGegevens
        '
        Me.tpgBestandsGegevens.Controls.Add(Me.pnlBestandsGegevens)
        Me.tpgBestandsGegevens.Location = New System.Drawing.Point(4, 22)
        Me.tpgBestandsGegevens.Size = New System.Drawing.Size(782, 319)
        Me.tpgBestandsGegevens.Name = "tpgBestandsGegevens"
        Me.tpgBestandsGegevens.Text = "Bestandsgegevens"
        Me.tpgBestandsGegevens.UseVisualStyleBackColor = True
        '
        'pnlBestandsGegevens
        '
        Me.pnlBestandsGegevens.Controls.Add(Me.lblAudioFileName)
        Me.pnlBestandsGegevens.Controls.Add(Me.lblAudioFileType)
        Me.pnlBestandsGegevens.Controls.Add(Me.lblAudioFileGrootte)
        Me.pnlBestandsGegevens.Controls.Add(Me.lblAudioFileBitrate)
        Me.pnlBestandsGegevens.Controls.Add(Me.lblAudioFileBitrateMode)
        Me.pnlBestandsGegevens.Controls.Add(Me.lblAudioFileMode)
        Me.pnlBestandsGegevens.Controls.Add(Me.lblAudioFileFrequentie)
        Me.pnlBestandsGegevens.Controls.Add(Me.btnRenameAudioFile)
        Me.pnlBestandsGegevens.Controls.Add(Me.btnOntkoppelen)
        Me.pnlBestandsGegevens.Controls.Add(Me.btnOpenFile)
        Me.pnlBestandsGegevens.Location = New System.Drawing.Point(0, 0)
        Me.pnlBestandsGegevens.Size = New System.Drawing.Size(782, 319)
        Me.pnlBestandsGegevens.Name = "pnlBestandsGegevens"
        Me.pnlBestandsGegevens.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'lblAudioFileName
        '
        Me.lblAudioFileName.AutoSize = True
        Me.lblAudioFileName.Location = New System.Drawing.Point(5, 8)
        Me.lblAudioFileName.Size = New System.Drawing.Size(770, 13)
        Me.lblAudioFileName.Name = "lblAudioFileName"
        Me.lblAudioFileName.AutoEllipsis = True
        '
        'lblAudioFileType
        '
        Me.lblAudioFileType.AutoSize = True
        Me.lblAudioFileType.Location = New System.Drawing.Point(5, 32)
        Me.lblAudioFileType.Size = New System.Drawing.Size(200, 13)
        Me.lblAudioFileType.Name = "lblAudioFileType"
        '
        'lblAudioFileGrootte
        '
        Me.lblAudioFileGrootte.AutoSize = True
        Me.lblAudioFileGrootte.Location = New System.Drawing.Point(5, 52)
        Me.lblAudioFileGrootte.Size = New System.Drawing.Size(200, 13)
        Me.lblAudioFileGrootte.Name = "lblAudioFileGrootte"
        '
        'lblAudioFileBitrate
        '
        Me.lblAudioFileBitrate.AutoSize = True
        Me.lblAudioFileBitrate.Location = New System.Drawing.Point(5, 72)
        Me.lblAudioFileBitrate.Size = New System.Drawing.Size(200, 13)
        Me.lblAudioFileBitrate.Name = "lblAudioFileBitrate"
        '
        'lblAudioFileBitrateMode
        '
        Me.lblAudioFileBitrateMode.AutoSize = True
        Me.lblAudioFileBitrateMode.Location = New System.Drawing.Point(5, 92)
        Me.lblAudioFileBitrateMode.Size = New System.Drawing.Size(200, 13)
        Me.lblAudioFileBitrateMode.Name = "lblAudioFileBitrateMode"
        '
        'lblAudioFileMode
        '
        Me.lblAudioFileMode.AutoSize = True
        Me.lblAudioFileMode.Location = New System.Drawing.Point(5, 112)
        Me.lblAudioFileMode.Size = New System.Drawing.Size(200, 13)
        Me.lblAudioFileMode.Name = "lblAudioFileMode"
        '
        'lblAudioFileFrequentie
        '
        Me.lblAudioFileFrequentie.AutoSize = True
        Me.lblAudioFileFrequentie.Location = New System.Drawing.Point(5, 132)
        Me.lblAudioFileFrequentie.Size = New System.Drawing.Size(200, 13)
        Me.lblAudioFileFrequentie.Name = "lblAudioFileFrequentie"
        '
        'btnRenameAudioFile
        '
        Me.btnRenameAudioFile.Location = New System.Drawing.Point(450, 290)
        Me.btnRenameAudioFile.Size = New System.Drawing.Size(100, 23)
        Me.btnRenameAudioFile.Name = "btnRenameAudioFile"
        Me.btnRenameAudioFile.Text = "Hernoemen"
        '
        'btnOntkoppelen
        '
        Me.btnOntkoppelen.Location = New System.Drawing.Point(560, 290)
        Me.btnOntkoppelen.Size = New System.Drawing.Size(100, 23)
        Me.btnOntkoppelen.Name = "btnOntkoppelen"
        Me.btnOntkoppelen.Text = "Ontkoppelen"
        '
        'btnOpenFile
        '
        Me.btnOpenFile.Location = New System.Drawing.Point(670, 290)
        Me.btnOpenFile.Size = New System.Drawing.Size(100, 23)
        Me.btnOpenFile.Name = "btnOpenFile"
        Me.btnOpenFile.Text = "Bestand..."
        '
        'tpgTags
        '
        Me.tpgTags.Controls.Add(Me.pnlTags)
        Me.tpgTags.Location = New System.Drawing.Point(4, 22)
        Me.tpgTags.Size = New System.Drawing.Size(782, 319)
        Me.tpgTags.Name = "tpgTags"
        Me.tpgTags.Text = "Tags"
        Me.tpgTags.UseVisualStyleBackColor = True
        '
        'pnlTags
        '
        Me.pnlTags.Controls.Add(Me.lblTagArtiest)
        Me.pnlTags.Controls.Add(Me.txtTagArtiest)
        Me.pnlTags.Controls.Add(Me.lblTagTitel)
        Me.pnlTags.Controls.Add(Me.txtTagTitel)
        Me.pnlTags.Controls.Add(Me.lblTagOndertitel)
        Me.pnlTags.Controls.Add(Me.txtTagOndertitel)
        Me.pnlTags.Controls.Add(Me.lblTagComponist)
        Me.pnlTags.Controls.Add(Me.txtTagComponist)
        Me.pnlTags.Controls.Add(Me.lblTagGenre)
        Me.pnlTags.Controls.Add(Me.txtTagGenre)
        Me.pnlTags.Controls.Add(Me.lblTagJaar)
        Me.pnlTags.Controls.Add(Me.txtTagJaar)
        Me.pnlTags.Controls.Add(Me.lblTagAlbumArtiest)
        Me.pnlTags.Controls.Add(Me.txtTagAlbumArtiest)
        Me.pnlTags.Controls.Add(Me.lblTagAlbumTitel)
        Me.pnlTags.Controls.Add(Me.txtTagAlbumTitel)
        Me.pnlTags.Controls.Add(Me.lblTagTrackNummer)
        Me.pnlTags.Controls.Add(Me.txtTagTrackNummer)
        Me.pnlTags.Controls.Add(Me.lblTagComment)
        Me.pnlTags.Controls.Add(Me.txtTagComment)
        Me.pnlTags.Controls.Add(Me.btnVerwijderenTags)
        Me.pnlTags.Controls.Add(Me.btnKopierenTrackGegevensNaarTags)
        Me.pnlTags.Controls.Add(Me.btnOpslaanTags)
        Me.pnlTags.Location = New System.Drawing.Point(0, 0)
        Me.pnlTags.Size = New System.Drawing.Size(782, 319)
        Me.pnlTags.Name = "pnlTags"
        Me.pnlTags.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'lblTagArtiest
        '
        Me.lblTagArtiest.AutoSize = True
        Me.lblTagArtiest.Location = New System.Drawing.Point(5, 8)
        Me.lblTagArtiest.Size = New System.Drawing.Size(95, 13)
        Me.lblTagArtiest.Name = "lblTagArtiest"
        Me.lblTagArtiest.Text = "Artiest"
        '
        'txtTagArtiest
        '
        Me.txtTagArtiest.Location = New System.Drawing.Point(105, 5)
        Me.txtTagArtiest.Size = New System.Drawing.Size(300, 20)
        Me.txtTagArtiest.Name = "txtTagArtiest"
        '
        'lblTagTitel
        '
        Me.lblTagTitel.AutoSize = True
        Me.lblTagTitel.Location = New System.Drawing.Point(5, 30)
        Me.lblTagTitel.Size = New System.Drawing.Size(95, 13)
        Me.lblTagTitel.Name = "lblTagTitel"
        Me.lblTagTitel.Text = "Titel"
        '
        'txtTagTitel
        '
        Me.txtTagTitel.Location = New System.Drawing.Point(105, 27)
        Me.txtTagTitel.Size = New System.Drawing.Size(300, 20)
        Me.txtTagTitel.Name = "txtTagTitel"
        '
        'lblTagOndertitel
        '
        Me.lblTagOndertitel.AutoSize = True
        Me.lblTagOndertitel.Location = New System.Drawing.Point(5, 52)
        Me.lblTagOndertitel.Size = New System.Drawing.Size(95, 13)
        Me.lblTagOndertitel.Name = "lblTagOndertitel"
        Me.lblTagOndertitel.Text = "Ondertitel"
        '
        'txtTagOndertitel
        '
        Me.txtTagOndertitel.Location = New System.Drawing.Point(105, 49)
        Me.txtTagOndertitel.Size = New System.Drawing.Size(300, 20)
        Me.txtTagOndertitel.Name = "txtTagOndertitel"
        '
        'lblTagComponist
        '
        Me.lblTagComponist.AutoSize = True
        Me.lblTagComponist.Location = New System.Drawing.Point(5, 74)
        Me.lblTagComponist.Size = New System.Drawing.Size(95, 13)
        Me.lblTagComponist.Name = "lblTagComponist"
        Me.lblTagComponist.Text = "Componist"
        '
        'txtTagComponist
        '
        Me.txtTagComponist.Location = New System.Drawing.Point(105, 71)
        Me.txtTagComponist.Size = New System.Drawing.Size(300, 20)
        Me.txtTagComponist.Name = "txtTagComponist"
        '
        'lblTagGenre
        '
        Me.lblTagGenre.AutoSize = True
        Me.lblTagGenre.Location = New System.Drawing.Point(5, 96)
        Me.lblTagGenre.Size = New System.Drawing.Size(95, 13)
        Me.lblTagGenre.Name = "lblTagGenre"
        Me.lblTagGenre.Text = "Genre"
        '
        'txtTagGenre
        '
        Me.txtTagGenre.Location = New System.Drawing.Point(105, 93)
        Me.txtTagGenre.Size = New System.Drawing.Size(300, 20)
        Me.txtTagGenre.Name = "txtTagGenre"
        '
        'lblTagJaar
        '
        Me.lblTagJaar.AutoSize = True
        Me.lblTagJaar.Location = New System.Drawing.Point(5, 118)
        Me.lblTagJaar.Size = New System.Drawing.Size(95, 13)
        Me.lblTagJaar.Name = "lblTagJaar"
        Me.lblTagJaar.Text = "Jaar"
        '
        'txtTagJaar
        '
        Me.txtTagJaar.Location = New System.Drawing.Point(105, 115)
        Me.txtTagJaar.Size = New System.Drawing.Size(60, 20)
        Me.txtTagJaar.Name = "txtTagJaar"
        '
        'lblTagAlbumArtiest
        '
        Me.lblTagAlbumArtiest.AutoSize = True
        Me.lblTagAlbumArtiest.Location = New System.Drawing.Point(5, 140)
        Me.lblTagAlbumArtiest.Size = New System.Drawing.Size(95, 13)
        Me.lblTagAlbumArtiest.Name = "lblTagAlbumArtiest"
        Me.lblTagAlbumArtiest.Text = "Albumartiest"
        '
        'txtTagAlbumArtiest
        '
        Me.txtTagAlbumArtiest.Location = New System.Drawing.Point(105, 137)
        Me.txtTagAlbumArtiest.Size = New System.Drawing.Size(300, 20)
        Me.txtTagAlbumArtiest.Name = "txtTagAlbumArtiest"
        '
        'lblTagAlbumTitel
        '
        Me.lblTagAlbumTitel.AutoSize = True
        Me.lblTagAlbumTitel.Location = New System.Drawing.Point(5, 162)
        Me.lblTagAlbumTitel.Size = New System.Drawing.Size(95, 13)
        Me.lblTagAlbumTitel.Name = "lblTagAlbumTitel"
        Me.lblTagAlbumTitel.Text = "Albumtitel"
        '
        'txtTagAlbumTitel
        '
        Me.txtTagAlbumTitel.Location = New System.Drawing.Point(105, 159)
        Me.txtTagAlbumTitel.Size = New System.Drawing.Size(300, 20)
        Me.txtTagAlbumTitel.Name = "txtTagAlbumTitel"
        '
        'lblTagTrackNummer
        '
        Me.lblTagTrackNummer.AutoSize = True
        Me.lblTagTrackNummer.Location = New System.Drawing.Point(5, 184)
        Me.lblTagTrackNummer.Size = New System.Drawing.Size(95, 13)
        Me.lblTagTrackNummer.Name = "lblTagTrackNummer"
        Me.lblTagTrackNummer.Text = "Tracknummer"
        '
        'txtTagTrackNummer
        '
        Me.txtTagTrackNummer.Location = New System.Drawing.Point(105, 181)
        Me.txtTagTrackNummer.Size = New System.Drawing.Size(60, 20)
        Me.txtTagTrackNummer.Name = "txtTagTrackNummer"
        '
        'lblTagComment
        '
        Me.lblTagComment.AutoSize = True
        Me.lblTagComment.Location = New System.Drawing.Point(5, 206)
        Me.lblTagComment.Size = New System.Drawing.Size(95, 13)
        Me.lblTagComment.Name = "lblTagComment"
        Me.lblTagComment.Text = "Commentaar"
        '
        'txtTagComment
        '
        Me.txtTagComment.Location = New System.Drawing.Point(105, 203)
        Me.txtTagComment.Size = New System.Drawing.Size(670, 20)
        Me.txtTagComment.Name = "txtTagComment"
        '
        'btnVerwijderenTags
        '
        Me.btnVerwijderenTags.Location = New System.Drawing.Point(450, 290)
        Me.btnVerwijderenTags.Size = New System.Drawing.Size(100, 23)
        Me.btnVerwijderenTags.Name = "btnVerwijderenTags"
        Me.btnVerwijderenTags.Text = "Tags verwijderen"
        '
        'btnKopierenTrackGegevensNaarTags
        '
        Me.btnKopierenTrackGegevensNaarTags.Location = New System.Drawing.Point(560, 290)
        Me.btnKopierenTrackGegevensNaarTags.Size = New System.Drawing.Size(100, 23)
        Me.btnKopierenTrackGegevensNaarTags.Name = "btnKopierenTrackGegevensNaarTags"
        Me.btnKopierenTrackGegevensNaarTags.Text = "Trackgegevens"
        '
        'btnOpslaanTags
        '
        Me.btnOpslaanTags.Location = New System.Drawing.Point(670, 290)
        Me.btnOpslaanTags.Size = New System.Drawing.Size(100, 23)
        Me.btnOpslaanTags.Name = "btnOpslaanTags"
        Me.btnOpslaanTags.Text = "Tags opslaan"
        '
        'btnPlayTrack
        '
        Me.btnPlayTrack.Location = New System.Drawing.Point(5, 570)
        Me.btnPlayTrack.Size = New System.Drawing.Size(75, 23)
        Me.btnPlayTrack.Name = "btnPlayTrack"
        Me.btnPlayTrack.Text = "Afspelen"
        '
        'btnTrackDelete
        '
        Me.btnTrackDelete.Location = New System.Drawing.Point(540, 570)
        Me.btnTrackDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnTrackDelete.Name = "btnTrackDelete"
        Me.btnTrackDelete.Text = "Verwijderen"
        '
        'btnOKModifyMultipleTracks
        '
        Me.btnOKModifyMultipleTracks.Location = New System.Drawing.Point(620, 570)
        Me.btnOKModifyMultipleTracks.Size = New System.Drawing.Size(95, 23)
        Me.btnOKModifyMultipleTracks.Name = "btnOKModifyMultipleTracks"
        Me.btnOKModifyMultipleTracks.Text = "OK (alle)"
        Me.btnOKModifyMultipleTracks.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(720, 570)
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Text = "OK"
        '
        'ToolTip1
        '
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        '
        'OpenFileDialog1
        '
        '
        'Frm_203
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.pnlTrackGegevens)
        Me.Controls.Add(Me.pnlCollectieGegevens)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnPlayTrack)
        Me.Controls.Add(Me.btnTrackDelete)
        Me.Controls.Add(Me.btnOKModifyMultipleTracks)
        Me.Controls.Add(Me.btnOK)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(816, 639)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "Frm_203"
        Me.Text = "Trackdetails"
        Me.pnlTags.ResumeLayout(False)
        Me.pnlTags.PerformLayout()
        Me.tpgTags.ResumeLayout(False)
        Me.tpgTags.PerformLayout()
        Me.pnlBestandsGegevens.ResumeLayout(False)
        Me.pnlBestandsGegevens.PerformLayout()
        Me.tpgBestandsGegevens.ResumeLayout(False)
        Me.tpgBestandsGegevens.PerformLayout()
        Me.cmsAudioFragment.ResumeLayout(False)
        Me.pnlAudioFragment.ResumeLayout(False)
        Me.pnlAudioFragment.PerformLayout()
        Me.tpgAudioFragment.ResumeLayout(False)
        Me.tpgAudioFragment.PerformLayout()
        Me.cmsTrackInformatie.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.tpgTrackinfo.ResumeLayout(False)
        Me.tpgTrackinfo.PerformLayout()
        Me.cmsTrackCredit.ResumeLayout(False)
        Me.pnlCredits.ResumeLayout(False)
        Me.pnlCredits.PerformLayout()
        Me.tpgCredits.ResumeLayout(False)
        Me.tpgCredits.PerformLayout()
        Me.gbWaardering.ResumeLayout(False)
        Me.gbWaardering.PerformLayout()
        Me.gbIntroEinde.ResumeLayout(False)
        Me.gbIntroEinde.PerformLayout()
        Me.gbEigenSchijf.ResumeLayout(False)
        Me.gbEigenSchijf.PerformLayout()
        Me.tpgDetails1.ResumeLayout(False)
        Me.tpgDetails1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.gbCollectie.ResumeLayout(False)
        Me.gbCollectie.PerformLayout()
        Me.pnlCollectieGegevens.ResumeLayout(False)
        Me.pnlCollectieGegevens.PerformLayout()
        Me.pnlTrackGegevens.ResumeLayout(False)
        Me.pnlTrackGegevens.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnlTrackGegevens As System.Windows.Forms.Panel
    Friend WithEvents lblArtiest As System.Windows.Forms.Label
    Friend WithEvents lblTitel As System.Windows.Forms.Label
    Friend WithEvents lblUitvoering As System.Windows.Forms.Label
    Friend WithEvents lblComponist As System.Windows.Forms.Label
    Friend WithEvents lblGenre As System.Windows.Forms.Label
    Friend WithEvents btnDefaultGenre As System.Windows.Forms.Button
    Friend WithEvents lblAlbum As System.Windows.Forms.Label
    Friend WithEvents lblJaar As System.Windows.Forms.Label
    Friend WithEvents lblTrefwoord As System.Windows.Forms.Label
    Friend WithEvents lblTaal As System.Windows.Forms.Label
    Friend WithEvents cbTaal As System.Windows.Forms.ComboBox
    Friend WithEvents pnlCollectieGegevens As System.Windows.Forms.Panel
    Friend WithEvents gbCollectie As System.Windows.Forms.GroupBox
    Friend WithEvents txtRef01 As System.Windows.Forms.Label
    Friend WithEvents pnlCredits As System.Windows.Forms.Panel
    Friend WithEvents btnTrackCreditAdd As System.Windows.Forms.Button
    Friend WithEvents btnTrackCreditDelete As System.Windows.Forms.Button
    Friend WithEvents cmsTrackCredit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsTrackInformatie As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents pnlBestandsGegevens As System.Windows.Forms.Panel
    Friend WithEvents pnlTags As System.Windows.Forms.Panel
    Friend WithEvents lblTagArtiest As System.Windows.Forms.Label
    Friend WithEvents lblTagTitel As System.Windows.Forms.Label
    Friend WithEvents lblTagOndertitel As System.Windows.Forms.Label
    Friend WithEvents lblTagComponist As System.Windows.Forms.Label
    Friend WithEvents lblTagGenre As System.Windows.Forms.Label
    Friend WithEvents lblTagJaar As System.Windows.Forms.Label
    Friend WithEvents lblTagAlbumArtiest As System.Windows.Forms.Label
    Friend WithEvents lblTagAlbumTitel As System.Windows.Forms.Label
    Friend WithEvents lblTagTrackNummer As System.Windows.Forms.Label
    Friend WithEvents lblTagComment As System.Windows.Forms.Label
    Friend WithEvents btnVerwijderenTags As System.Windows.Forms.Button
    Friend WithEvents btnKopierenTrackGegevensNaarTags As System.Windows.Forms.Button
    Friend WithEvents btnOpslaanTags As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button

End Class
