Partial Class Frm_243
    Inherits Form

    Friend WithEvents tsbCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbUndo1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRedo1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPlayAlbum As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cbFilmType As System.Windows.Forms.ComboBox
    Friend WithEvents btnFilmAdd As System.Windows.Forms.Button
    Friend WithEvents tpgDiscogs As System.Windows.Forms.TabPage
    Friend WithEvents txtOpnameDatum As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmsAudioFile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiRenameAudioFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tpgImages As System.Windows.Forms.TabPage
    Friend WithEvents btnAlbumImagePrevious As System.Windows.Forms.Button
    Friend WithEvents btnAlbumImageNext As System.Windows.Forms.Button
    Friend WithEvents cmsImageCollection As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiImageCollectionSetAsMainImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImageCollectionDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImageCollectionAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiImageCollectionShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ilExtensions As System.Windows.Forms.ImageList
    Friend WithEvents pnlDiscogsUnknown As System.Windows.Forms.Panel
    Friend WithEvents btnDiscogsAddToWantedListOrCollection As System.Windows.Forms.Button
    Friend WithEvents rbDiscogsAddToWantedList As System.Windows.Forms.RadioButton
    Friend WithEvents rbDiscogsAddToCollection As System.Windows.Forms.RadioButton
    Friend WithEvents lblDiscogsInfo As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtDiscogsReleaseCode As System.Windows.Forms.TextBox
    Friend WithEvents pnlDiscogsWanted As System.Windows.Forms.Panel
    Friend WithEvents gbDiscogsWantedListDelete As System.Windows.Forms.GroupBox
    Friend WithEvents chkDiscogsWantedListDelete As System.Windows.Forms.CheckBox
    Friend WithEvents btnDiscogsWantedListDelete As System.Windows.Forms.Button
    Friend WithEvents lblDiscogsWantedlist As System.Windows.Forms.Label
    Friend WithEvents pnlDiscogsInCollection As System.Windows.Forms.Panel
    Friend WithEvents gbDiscogsCollectionDelete As System.Windows.Forms.GroupBox
    Friend WithEvents chkDiscogsCollectionDelete As System.Windows.Forms.CheckBox
    Friend WithEvents btnDiscogsCollectionDelete As System.Windows.Forms.Button
    Friend WithEvents gbDiscogsfolder As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cbDiscogsFolder As System.Windows.Forms.ComboBox
    Friend WithEvents lblDiscogsInCollection As System.Windows.Forms.Label
    Friend WithEvents txtArtist As System.Windows.Forms.TextBox
    Friend WithEvents txtGenre As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtLabel As System.Windows.Forms.TextBox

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
        Me.pbMainAlbumImage = New System.Windows.Forms.PictureBox()
        Me.lblArtist = New System.Windows.Forms.Label()
        Me.txtArtist = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.lblGenre = New System.Windows.Forms.Label()
        Me.txtGenre = New System.Windows.Forms.TextBox()
        Me.lblLabel = New System.Windows.Forms.Label()
        Me.txtLabel = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgDetails = New System.Windows.Forms.TabPage()
        Me.lblWaardering = New System.Windows.Forms.Label()
        Me.srAlbum = New StarRateControl.StarRate()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cbFilmType = New System.Windows.Forms.ComboBox()
        Me.cbFilmTitel = New System.Windows.Forms.ComboBox()
        Me.txtFilmJaar = New System.Windows.Forms.TextBox()
        Me.btnFilmAdd = New System.Windows.Forms.Button()
        Me.btnFilmEdit = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtOpnameDatum = New System.Windows.Forms.TextBox()
        Me.lblAanschafDatum = New System.Windows.Forms.Label()
        Me.txtAanschafDatum = New System.Windows.Forms.TextBox()
        Me.lblOntvangstDatum = New System.Windows.Forms.Label()
        Me.txtOntvangstDatum = New System.Windows.Forms.TextBox()
        Me.lblAanschafPrijs = New System.Windows.Forms.Label()
        Me.txtAanschafPrijs = New System.Windows.Forms.TextBox()
        Me.tpgCredits = New System.Windows.Forms.TabPage()
        Me.lstvwAlbumCredits = New System.Windows.Forms.ListView()
        Me.clmAlbumCreditArtist = New System.Windows.Forms.ColumnHeader()
        Me.clmAlbumCreditRoles = New System.Windows.Forms.ColumnHeader()
        Me.cmsAlbumCredits = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAlbumCreditToevoegen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiCreditArtiestInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCreditAlbumsVanDezeArtiest = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCreditTracksVanDezeArtiest = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiCreditVerwijder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpgInhoud = New System.Windows.Forms.TabPage()
        Me.trvwAlbumInhoud = New System.Windows.Forms.TreeView()
        Me.cmsAlbumInhoud = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiTrackInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiArtiestInfo1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpgAlbumInfo = New System.Windows.Forms.TabPage()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tscbFont1 = New System.Windows.Forms.ToolStripComboBox()
        Me.tscbFontSize1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripColorPicker2 = New OfficePickers.ColorPicker.ToolStripColorPicker()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbBold1 = New System.Windows.Forms.ToolStripButton()
        Me.tsbItalic1 = New System.Windows.Forms.ToolStripButton()
        Me.tsbUnderline1 = New System.Windows.Forms.ToolStripButton()
        Me.tsbBullets = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbCut = New System.Windows.Forms.ToolStripButton()
        Me.tsbCopy = New System.Windows.Forms.ToolStripButton()
        Me.tsbPaste = New System.Windows.Forms.ToolStripButton()
        Me.tsbUndo1 = New System.Windows.Forms.ToolStripButton()
        Me.tsbRedo1 = New System.Windows.Forms.ToolStripButton()
        Me.rtxtAlbumInformatie = New System.Windows.Forms.RichTextBox()
        Me.tpgFolder = New System.Windows.Forms.TabPage()
        Me.txtHDALocatie = New System.Windows.Forms.TextBox()
        Me.lstvFolderInhoud = New System.Windows.Forms.ListView()
        Me.clmFolderBestand = New System.Windows.Forms.ColumnHeader()
        Me.btnPlayAlbum = New System.Windows.Forms.Button()
        Me.cmsAudioFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiRenameAudioFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpgImages = New System.Windows.Forms.TabPage()
        Me.btnAlbumImagePrevious = New System.Windows.Forms.Button()
        Me.btnAlbumImageNext = New System.Windows.Forms.Button()
        Me.cmsImageCollection = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiImageCollectionSetAsMainImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiImageCollectionAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiImageCollectionDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiImageCollectionShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpgDiscogs = New System.Windows.Forms.TabPage()
        Me.pnlDiscogsUnknown = New System.Windows.Forms.Panel()
        Me.lblDiscogsInfo = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtDiscogsReleaseCode = New System.Windows.Forms.TextBox()
        Me.rbDiscogsAddToCollection = New System.Windows.Forms.RadioButton()
        Me.rbDiscogsAddToWantedList = New System.Windows.Forms.RadioButton()
        Me.btnDiscogsAddToWantedListOrCollection = New System.Windows.Forms.Button()
        Me.pnlDiscogsWanted = New System.Windows.Forms.Panel()
        Me.lblDiscogsWantedlist = New System.Windows.Forms.Label()
        Me.gbDiscogsWantedListDelete = New System.Windows.Forms.GroupBox()
        Me.chkDiscogsWantedListDelete = New System.Windows.Forms.CheckBox()
        Me.btnDiscogsWantedListDelete = New System.Windows.Forms.Button()
        Me.pnlDiscogsInCollection = New System.Windows.Forms.Panel()
        Me.lblDiscogsInCollection = New System.Windows.Forms.Label()
        Me.gbDiscogsfolder = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cbDiscogsFolder = New System.Windows.Forms.ComboBox()
        Me.gbDiscogsCollectionDelete = New System.Windows.Forms.GroupBox()
        Me.chkDiscogsCollectionDelete = New System.Windows.Forms.CheckBox()
        Me.btnDiscogsCollectionDelete = New System.Windows.Forms.Button()
        Me.btnDiscogsCollectionDisconnect = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.ilExtensions = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TabControl1.SuspendLayout()
        Me.tpgDetails.SuspendLayout()
        Me.tpgCredits.SuspendLayout()
        Me.cmsAlbumCredits.SuspendLayout()
        Me.tpgInhoud.SuspendLayout()
        Me.cmsAlbumInhoud.SuspendLayout()
        Me.tpgAlbumInfo.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.tpgFolder.SuspendLayout()
        Me.cmsAudioFile.SuspendLayout()
        Me.tpgImages.SuspendLayout()
        Me.cmsImageCollection.SuspendLayout()
        Me.tpgDiscogs.SuspendLayout()
        Me.pnlDiscogsUnknown.SuspendLayout()
        Me.pnlDiscogsWanted.SuspendLayout()
        Me.gbDiscogsWantedListDelete.SuspendLayout()
        Me.pnlDiscogsInCollection.SuspendLayout()
        Me.gbDiscogsfolder.SuspendLayout()
        Me.gbDiscogsCollectionDelete.SuspendLayout()
        Me.SuspendLayout()
        '
        'pbMainAlbumImage
        '
        Me.pbMainAlbumImage.Location = New System.Drawing.Point(5, 5)
        Me.pbMainAlbumImage.Size = New System.Drawing.Size(130, 130)
        Me.pbMainAlbumImage.Name = "pbMainAlbumImage"
        Me.pbMainAlbumImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbMainAlbumImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'lblArtist
        '
        Me.lblArtist.AutoSize = True
        Me.lblArtist.Location = New System.Drawing.Point(145, 9)
        Me.lblArtist.Size = New System.Drawing.Size(70, 13)
        Me.lblArtist.Name = "lblArtist"
        Me.lblArtist.Text = "Artiest"
        '
        'txtArtist
        '
        Me.txtArtist.Location = New System.Drawing.Point(220, 6)
        Me.txtArtist.Size = New System.Drawing.Size(590, 20)
        Me.txtArtist.Name = "txtArtist"
        Me.txtArtist.MaxLength = 100
        Me.txtArtist.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtArtist.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(145, 33)
        Me.lblTitle.Size = New System.Drawing.Size(70, 13)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Text = "Titel"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(220, 30)
        Me.txtTitle.Size = New System.Drawing.Size(590, 20)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.MaxLength = 100
        Me.txtTitle.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTitle.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        'lblGenre
        '
        Me.lblGenre.AutoSize = True
        Me.lblGenre.Location = New System.Drawing.Point(145, 57)
        Me.lblGenre.Size = New System.Drawing.Size(70, 13)
        Me.lblGenre.Name = "lblGenre"
        Me.lblGenre.Text = "Genre"
        '
        'txtGenre
        '
        Me.txtGenre.Location = New System.Drawing.Point(220, 54)
        Me.txtGenre.Size = New System.Drawing.Size(300, 20)
        Me.txtGenre.Name = "txtGenre"
        Me.txtGenre.MaxLength = 50
        Me.txtGenre.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtGenre.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        'lblLabel
        '
        Me.lblLabel.AutoSize = True
        Me.lblLabel.Location = New System.Drawing.Point(145, 81)
        Me.lblLabel.Size = New System.Drawing.Size(70, 13)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.Text = "Label"
        '
        'txtLabel
        '
        Me.txtLabel.Location = New System.Drawing.Point(220, 78)
        Me.txtLabel.Size = New System.Drawing.Size(300, 20)
        Me.txtLabel.Name = "txtLabel"
        Me.txtLabel.MaxLength = 100
        Me.txtLabel.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtLabel.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgDetails)
        Me.TabControl1.Controls.Add(Me.tpgCredits)
        Me.TabControl1.Controls.Add(Me.tpgInhoud)
        Me.TabControl1.Controls.Add(Me.tpgAlbumInfo)
        Me.TabControl1.Controls.Add(Me.tpgFolder)
        Me.TabControl1.Controls.Add(Me.tpgImages)
        Me.TabControl1.Controls.Add(Me.tpgDiscogs)
        Me.TabControl1.Location = New System.Drawing.Point(5, 145)
        Me.TabControl1.Size = New System.Drawing.Size(810, 430)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'tpgDetails
        '
        Me.tpgDetails.Controls.Add(Me.lblWaardering)
        Me.tpgDetails.Controls.Add(Me.srAlbum)
        Me.tpgDetails.Controls.Add(Me.Label11)
        Me.tpgDetails.Controls.Add(Me.cbFilmType)
        Me.tpgDetails.Controls.Add(Me.cbFilmTitel)
        Me.tpgDetails.Controls.Add(Me.txtFilmJaar)
        Me.tpgDetails.Controls.Add(Me.btnFilmAdd)
        Me.tpgDetails.Controls.Add(Me.btnFilmEdit)
        Me.tpgDetails.Controls.Add(Me.Label18)
        Me.tpgDetails.Controls.Add(Me.txtOpnameDatum)
        Me.tpgDetails.Controls.Add(Me.lblAanschafDatum)
        Me.tpgDetails.Controls.Add(Me.txtAanschafDatum)
        Me.tpgDetails.Controls.Add(Me.lblOntvangstDatum)
        Me.tpgDetails.Controls.Add(Me.txtOntvangstDatum)
        Me.tpgDetails.Controls.Add(Me.lblAanschafPrijs)
        Me.tpgDetails.Controls.Add(Me.txtAanschafPrijs)
        Me.tpgDetails.Location = New System.Drawing.Point(4, 22)
        Me.tpgDetails.Size = New System.Drawing.Size(802, 404)
        Me.tpgDetails.Name = "tpgDetails"
        Me.tpgDetails.Text = "Details"
        Me.tpgDetails.UseVisualStyleBackColor = True
        '
        'lblWaardering
        '
        Me.lblWaardering.AutoSize = True
        Me.lblWaardering.Location = New System.Drawing.Point(10, 14)
        Me.lblWaardering.Size = New System.Drawing.Size(100, 13)
        Me.lblWaardering.Name = "lblWaardering"
        Me.lblWaardering.Text = "Waardering"
        '
        'srAlbum
        '
        Me.srAlbum.Location = New System.Drawing.Point(120, 8)
        Me.srAlbum.Size = New System.Drawing.Size(130, 24)
        Me.srAlbum.Name = "srAlbum"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 48)
        Me.Label11.Size = New System.Drawing.Size(100, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Film/TV"
        '
        'cbFilmType
        '
        Me.cbFilmType.Location = New System.Drawing.Point(120, 44)
        Me.cbFilmType.Size = New System.Drawing.Size(110, 21)
        Me.cbFilmType.Name = "cbFilmType"
        Me.cbFilmType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cbFilmTitel
        '
        Me.cbFilmTitel.Location = New System.Drawing.Point(235, 44)
        Me.cbFilmTitel.Size = New System.Drawing.Size(220, 21)
        Me.cbFilmTitel.Name = "cbFilmTitel"
        Me.cbFilmTitel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'txtFilmJaar
        '
        Me.txtFilmJaar.Location = New System.Drawing.Point(460, 44)
        Me.txtFilmJaar.Size = New System.Drawing.Size(50, 20)
        Me.txtFilmJaar.Name = "txtFilmJaar"
        Me.txtFilmJaar.ReadOnly = True
        Me.txtFilmJaar.TabStop = False
        '
        'btnFilmAdd
        '
        Me.btnFilmAdd.Location = New System.Drawing.Point(515, 43)
        Me.btnFilmAdd.Size = New System.Drawing.Size(30, 23)
        Me.btnFilmAdd.Name = "btnFilmAdd"
        Me.btnFilmAdd.Text = "+"
        '
        'btnFilmEdit
        '
        Me.btnFilmEdit.Location = New System.Drawing.Point(550, 43)
        Me.btnFilmEdit.Size = New System.Drawing.Size(30, 23)
        Me.btnFilmEdit.Name = "btnFilmEdit"
        Me.btnFilmEdit.Text = "..."
        Me.btnFilmEdit.Enabled = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 80)
        Me.Label18.Size = New System.Drawing.Size(100, 13)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Opnamedatum"
        '
        'txtOpnameDatum
        '
        Me.txtOpnameDatum.Location = New System.Drawing.Point(120, 77)
        Me.txtOpnameDatum.Size = New System.Drawing.Size(100, 20)
        Me.txtOpnameDatum.Name = "txtOpnameDatum"
        Me.txtOpnameDatum.MaxLength = 10
        '
        'lblAanschafDatum
        '
        Me.lblAanschafDatum.AutoSize = True
        Me.lblAanschafDatum.Location = New System.Drawing.Point(10, 106)
        Me.lblAanschafDatum.Size = New System.Drawing.Size(100, 13)
        Me.lblAanschafDatum.Name = "lblAanschafDatum"
        Me.lblAanschafDatum.Text = "Aanschafdatum"
        '
        'txtAanschafDatum
        '
        Me.txtAanschafDatum.Location = New System.Drawing.Point(120, 103)
        Me.txtAanschafDatum.Size = New System.Drawing.Size(100, 20)
        Me.txtAanschafDatum.Name = "txtAanschafDatum"
        Me.txtAanschafDatum.MaxLength = 10
        '
        'lblOntvangstDatum
        '
        Me.lblOntvangstDatum.AutoSize = True
        Me.lblOntvangstDatum.Location = New System.Drawing.Point(10, 132)
        Me.lblOntvangstDatum.Size = New System.Drawing.Size(100, 13)
        Me.lblOntvangstDatum.Name = "lblOntvangstDatum"
        Me.lblOntvangstDatum.Text = "Ontvangstdatum"
        '
        'txtOntvangstDatum
        '
        Me.txtOntvangstDatum.Location = New System.Drawing.Point(120, 129)
        Me.txtOntvangstDatum.Size = New System.Drawing.Size(100, 20)
        Me.txtOntvangstDatum.Name = "txtOntvangstDatum"
        Me.txtOntvangstDatum.MaxLength = 10
        '
        'lblAanschafPrijs
        '
        Me.lblAanschafPrijs.AutoSize = True
        Me.lblAanschafPrijs.Location = New System.Drawing.Point(10, 158)
        Me.lblAanschafPrijs.Size = New System.Drawing.Size(100, 13)
        Me.lblAanschafPrijs.Name = "lblAanschafPrijs"
        Me.lblAanschafPrijs.Text = "Aanschafprijs"
        '
        'txtAanschafPrijs
        '
        Me.txtAanschafPrijs.Location = New System.Drawing.Point(120, 155)
        Me.txtAanschafPrijs.Size = New System.Drawing.Size(100, 20)
        Me.txtAanschafPrijs.Name = "txtAanschafPrijs"
        Me.txtAanschafPrijs.MaxLength = 12
        '
        'tpgCredits
        '
        Me.tpgCredits.Controls.Add(Me.lstvwAlbumCredits)
        Me.tpgCredits.Location = New System.Drawing.Point(4, 22)
        Me.tpgCredits.Size = New System.Drawing.Size(802, 404)
        Me.tpgCredits.Name = "tpgCredits"
        Me.tpgCredits.Text = "Credits"
        Me.tpgCredits.UseVisualStyleBackColor = True
        '
        'lstvwAlbumCredits
        '
        Me.lstvwAlbumCredits.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmAlbumCreditArtist, Me.clmAlbumCreditRoles})
        Me.lstvwAlbumCredits.Location = New System.Drawing.Point(0, 0)
        Me.lstvwAlbumCredits.Size = New System.Drawing.Size(802, 404)
        Me.lstvwAlbumCredits.Name = "lstvwAlbumCredits"
        Me.lstvwAlbumCredits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstvwAlbumCredits.FullRowSelect = True
        Me.lstvwAlbumCredits.HideSelection = False
        Me.lstvwAlbumCredits.View = System.Windows.Forms.View.Details
        Me.lstvwAlbumCredits.ContextMenuStrip = Me.cmsAlbumCredits
        '
        'clmAlbumCreditArtist
        '
        Me.clmAlbumCreditArtist.Width = 200
        Me.clmAlbumCreditArtist.Text = "Artiest"
        '
        'clmAlbumCreditRoles
        '
        Me.clmAlbumCreditRoles.Width = 300
        Me.clmAlbumCreditRoles.Text = "Rollen"
        '
        'cmsAlbumCredits
        '
        Me.cmsAlbumCredits.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAlbumCreditToevoegen, Me.ToolStripSeparator1, Me.tsmiCreditArtiestInfo, Me.tsmiCreditAlbumsVanDezeArtiest, Me.tsmiCreditTracksVanDezeArtiest, Me.ToolStripSeparator2, Me.tsmiCreditVerwijder})
        Me.cmsAlbumCredits.Size = New System.Drawing.Size(230, 126)
        Me.cmsAlbumCredits.Name = "cmsAlbumCredits"
        '
        'tsmiAlbumCreditToevoegen
        '
        Me.tsmiAlbumCreditToevoegen.Size = New System.Drawing.Size(229, 22)
        Me.tsmiAlbumCreditToevoegen.Name = "tsmiAlbumCreditToevoegen"
        Me.tsmiAlbumCreditToevoegen.Text = "Toevoegen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(226, 6)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'tsmiCreditArtiestInfo
        '
        Me.tsmiCreditArtiestInfo.Size = New System.Drawing.Size(229, 22)
        Me.tsmiCreditArtiestInfo.Name = "tsmiCreditArtiestInfo"
        Me.tsmiCreditArtiestInfo.Text = "Artiestinfo"
        '
        'tsmiCreditAlbumsVanDezeArtiest
        '
        Me.tsmiCreditAlbumsVanDezeArtiest.Size = New System.Drawing.Size(229, 22)
        Me.tsmiCreditAlbumsVanDezeArtiest.Name = "tsmiCreditAlbumsVanDezeArtiest"
        Me.tsmiCreditAlbumsVanDezeArtiest.Text = "Albums van deze artiest"
        '
        'tsmiCreditTracksVanDezeArtiest
        '
        Me.tsmiCreditTracksVanDezeArtiest.Size = New System.Drawing.Size(229, 22)
        Me.tsmiCreditTracksVanDezeArtiest.Name = "tsmiCreditTracksVanDezeArtiest"
        Me.tsmiCreditTracksVanDezeArtiest.Text = "Tracks van deze artiest"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(226, 6)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'tsmiCreditVerwijder
        '
        Me.tsmiCreditVerwijder.Size = New System.Drawing.Size(229, 22)
        Me.tsmiCreditVerwijder.Name = "tsmiCreditVerwijder"
        Me.tsmiCreditVerwijder.Text = "Verwijderen"
        '
        'tpgInhoud
        '
        Me.tpgInhoud.Controls.Add(Me.trvwAlbumInhoud)
        Me.tpgInhoud.Location = New System.Drawing.Point(4, 22)
        Me.tpgInhoud.Size = New System.Drawing.Size(802, 404)
        Me.tpgInhoud.Name = "tpgInhoud"
        Me.tpgInhoud.Text = "Inhoud"
        Me.tpgInhoud.UseVisualStyleBackColor = True
        '
        'trvwAlbumInhoud
        '
        Me.trvwAlbumInhoud.Location = New System.Drawing.Point(0, 0)
        Me.trvwAlbumInhoud.Size = New System.Drawing.Size(802, 404)
        Me.trvwAlbumInhoud.Name = "trvwAlbumInhoud"
        Me.trvwAlbumInhoud.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvwAlbumInhoud.HideSelection = False
        Me.trvwAlbumInhoud.ContextMenuStrip = Me.cmsAlbumInhoud
        '
        'cmsAlbumInhoud
        '
        Me.cmsAlbumInhoud.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTrackInfo, Me.tsmiArtiestInfo1})
        Me.cmsAlbumInhoud.Size = New System.Drawing.Size(160, 48)
        Me.cmsAlbumInhoud.Name = "cmsAlbumInhoud"
        '
        'tsmiTrackInfo
        '
        Me.tsmiTrackInfo.Size = New System.Drawing.Size(159, 22)
        Me.tsmiTrackInfo.Name = "tsmiTrackInfo"
        Me.tsmiTrackInfo.Text = "Trackinfo"
        '
        'tsmiArtiestInfo1
        '
        Me.tsmiArtiestInfo1.Size = New System.Drawing.Size(159, 22)
        Me.tsmiArtiestInfo1.Name = "tsmiArtiestInfo1"
        Me.tsmiArtiestInfo1.Text = "Artiestinfo"
        '
        'tpgAlbumInfo
        '
        Me.tpgAlbumInfo.Controls.Add(Me.ToolStrip1)
        Me.tpgAlbumInfo.Controls.Add(Me.rtxtAlbumInformatie)
        Me.tpgAlbumInfo.Location = New System.Drawing.Point(4, 22)
        Me.tpgAlbumInfo.Size = New System.Drawing.Size(802, 404)
        Me.tpgAlbumInfo.Name = "tpgAlbumInfo"
        Me.tpgAlbumInfo.Text = "Albuminfo"
        Me.tpgAlbumInfo.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tscbFont1, Me.tscbFontSize1, Me.ToolStripColorPicker2, Me.ToolStripSeparator4, Me.tsbBold1, Me.tsbItalic1, Me.tsbUnderline1, Me.tsbBullets, Me.ToolStripSeparator5, Me.tsbCut, Me.tsbCopy, Me.tsbPaste, Me.tsbUndo1, Me.tsbRedo1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(802, 25)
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
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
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
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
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
        'rtxtAlbumInformatie
        '
        Me.rtxtAlbumInformatie.Location = New System.Drawing.Point(5, 30)
        Me.rtxtAlbumInformatie.Size = New System.Drawing.Size(790, 365)
        Me.rtxtAlbumInformatie.Name = "rtxtAlbumInformatie"
        Me.rtxtAlbumInformatie.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'tpgFolder
        '
        Me.tpgFolder.Controls.Add(Me.txtHDALocatie)
        Me.tpgFolder.Controls.Add(Me.lstvFolderInhoud)
        Me.tpgFolder.Controls.Add(Me.btnPlayAlbum)
        Me.tpgFolder.Location = New System.Drawing.Point(4, 22)
        Me.tpgFolder.Size = New System.Drawing.Size(802, 404)
        Me.tpgFolder.Name = "tpgFolder"
        Me.tpgFolder.Text = "Map"
        Me.tpgFolder.UseVisualStyleBackColor = True
        '
        'txtHDALocatie
        '
        Me.txtHDALocatie.Location = New System.Drawing.Point(5, 5)
        Me.txtHDALocatie.Size = New System.Drawing.Size(790, 20)
        Me.txtHDALocatie.Name = "txtHDALocatie"
        Me.txtHDALocatie.ReadOnly = True
        Me.txtHDALocatie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'lstvFolderInhoud
        '
        Me.lstvFolderInhoud.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmFolderBestand})
        Me.lstvFolderInhoud.Location = New System.Drawing.Point(5, 30)
        Me.lstvFolderInhoud.Size = New System.Drawing.Size(790, 340)
        Me.lstvFolderInhoud.Name = "lstvFolderInhoud"
        Me.lstvFolderInhoud.FullRowSelect = True
        Me.lstvFolderInhoud.HideSelection = False
        Me.lstvFolderInhoud.View = System.Windows.Forms.View.Details
        Me.lstvFolderInhoud.ContextMenuStrip = Me.cmsAudioFile
        Me.lstvFolderInhoud.SmallImageList = Me.ilExtensions
        Me.lstvFolderInhoud.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'clmFolderBestand
        '
        Me.clmFolderBestand.Width = 500
        Me.clmFolderBestand.Text = "Bestand"
        '
        'btnPlayAlbum
        '
        Me.btnPlayAlbum.Location = New System.Drawing.Point(5, 375)
        Me.btnPlayAlbum.Size = New System.Drawing.Size(100, 23)
        Me.btnPlayAlbum.Name = "btnPlayAlbum"
        Me.btnPlayAlbum.Text = "Afspelen"
        Me.btnPlayAlbum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'cmsAudioFile
        '
        Me.cmsAudioFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiRenameAudioFile})
        Me.cmsAudioFile.Size = New System.Drawing.Size(160, 26)
        Me.cmsAudioFile.Name = "cmsAudioFile"
        '
        'tsmiRenameAudioFile
        '
        Me.tsmiRenameAudioFile.Size = New System.Drawing.Size(159, 22)
        Me.tsmiRenameAudioFile.Name = "tsmiRenameAudioFile"
        Me.tsmiRenameAudioFile.Text = "Hernoemen"
        '
        'tpgImages
        '
        Me.tpgImages.Controls.Add(Me.btnAlbumImagePrevious)
        Me.tpgImages.Controls.Add(Me.btnAlbumImageNext)
        Me.tpgImages.Location = New System.Drawing.Point(4, 22)
        Me.tpgImages.Size = New System.Drawing.Size(802, 404)
        Me.tpgImages.Name = "tpgImages"
        Me.tpgImages.Text = "Afbeeldingen"
        Me.tpgImages.UseVisualStyleBackColor = True
        '
        'btnAlbumImagePrevious
        '
        Me.btnAlbumImagePrevious.Location = New System.Drawing.Point(5, 375)
        Me.btnAlbumImagePrevious.Size = New System.Drawing.Size(30, 23)
        Me.btnAlbumImagePrevious.Name = "btnAlbumImagePrevious"
        Me.btnAlbumImagePrevious.Text = "<"
        '
        'btnAlbumImageNext
        '
        Me.btnAlbumImageNext.Location = New System.Drawing.Point(767, 375)
        Me.btnAlbumImageNext.Size = New System.Drawing.Size(30, 23)
        Me.btnAlbumImageNext.Name = "btnAlbumImageNext"
        Me.btnAlbumImageNext.Text = ">"
        Me.btnAlbumImageNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'cmsImageCollection
        '
        Me.cmsImageCollection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImageCollectionSetAsMainImage, Me.ToolStripSeparator3, Me.tsmiImageCollectionAdd, Me.tsmiImageCollectionDelete, Me.ToolStripSeparator8, Me.tsmiImageCollectionShow})
        Me.cmsImageCollection.Size = New System.Drawing.Size(200, 104)
        Me.cmsImageCollection.Name = "cmsImageCollection"
        '
        'tsmiImageCollectionSetAsMainImage
        '
        Me.tsmiImageCollectionSetAsMainImage.Size = New System.Drawing.Size(199, 22)
        Me.tsmiImageCollectionSetAsMainImage.Name = "tsmiImageCollectionSetAsMainImage"
        Me.tsmiImageCollectionSetAsMainImage.Text = "Als hoofdafbeelding"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(196, 6)
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'tsmiImageCollectionAdd
        '
        Me.tsmiImageCollectionAdd.Size = New System.Drawing.Size(199, 22)
        Me.tsmiImageCollectionAdd.Name = "tsmiImageCollectionAdd"
        Me.tsmiImageCollectionAdd.Text = "Toevoegen"
        '
        'tsmiImageCollectionDelete
        '
        Me.tsmiImageCollectionDelete.Size = New System.Drawing.Size(199, 22)
        Me.tsmiImageCollectionDelete.Name = "tsmiImageCollectionDelete"
        Me.tsmiImageCollectionDelete.Text = "Verwijderen"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(196, 6)
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'tsmiImageCollectionShow
        '
        Me.tsmiImageCollectionShow.Size = New System.Drawing.Size(199, 22)
        Me.tsmiImageCollectionShow.Name = "tsmiImageCollectionShow"
        Me.tsmiImageCollectionShow.Text = "Tonen"
        '
        'tpgDiscogs
        '
        Me.tpgDiscogs.Controls.Add(Me.pnlDiscogsUnknown)
        Me.tpgDiscogs.Controls.Add(Me.pnlDiscogsWanted)
        Me.tpgDiscogs.Controls.Add(Me.pnlDiscogsInCollection)
        Me.tpgDiscogs.Location = New System.Drawing.Point(4, 22)
        Me.tpgDiscogs.Size = New System.Drawing.Size(802, 404)
        Me.tpgDiscogs.Name = "tpgDiscogs"
        Me.tpgDiscogs.Text = "Discogs"
        Me.tpgDiscogs.UseVisualStyleBackColor = True
        '
        'pnlDiscogsUnknown
        '
        Me.pnlDiscogsUnknown.Controls.Add(Me.lblDiscogsInfo)
        Me.pnlDiscogsUnknown.Controls.Add(Me.Label23)
        Me.pnlDiscogsUnknown.Controls.Add(Me.txtDiscogsReleaseCode)
        Me.pnlDiscogsUnknown.Controls.Add(Me.rbDiscogsAddToCollection)
        Me.pnlDiscogsUnknown.Controls.Add(Me.rbDiscogsAddToWantedList)
        Me.pnlDiscogsUnknown.Controls.Add(Me.btnDiscogsAddToWantedListOrCollection)
        Me.pnlDiscogsUnknown.Location = New System.Drawing.Point(0, 0)
        Me.pnlDiscogsUnknown.Size = New System.Drawing.Size(802, 404)
        Me.pnlDiscogsUnknown.Name = "pnlDiscogsUnknown"
        '
        'lblDiscogsInfo
        '
        Me.lblDiscogsInfo.AutoSize = True
        Me.lblDiscogsInfo.Location = New System.Drawing.Point(10, 10)
        Me.lblDiscogsInfo.Size = New System.Drawing.Size(600, 13)
        Me.lblDiscogsInfo.Name = "lblDiscogsInfo"
        Me.lblDiscogsInfo.Text = "Dit album is niet gekoppeld aan Discogs."
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 40)
        Me.Label23.Size = New System.Drawing.Size(100, 13)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Releasecode"
        '
        'txtDiscogsReleaseCode
        '
        Me.txtDiscogsReleaseCode.Location = New System.Drawing.Point(120, 37)
        Me.txtDiscogsReleaseCode.Size = New System.Drawing.Size(120, 20)
        Me.txtDiscogsReleaseCode.Name = "txtDiscogsReleaseCode"
        '
        'rbDiscogsAddToCollection
        '
        Me.rbDiscogsAddToCollection.Location = New System.Drawing.Point(120, 65)
        Me.rbDiscogsAddToCollection.Size = New System.Drawing.Size(250, 17)
        Me.rbDiscogsAddToCollection.Name = "rbDiscogsAddToCollection"
        Me.rbDiscogsAddToCollection.Text = "Toevoegen aan collectie"
        Me.rbDiscogsAddToCollection.Checked = True
        '
        'rbDiscogsAddToWantedList
        '
        Me.rbDiscogsAddToWantedList.Location = New System.Drawing.Point(120, 88)
        Me.rbDiscogsAddToWantedList.Size = New System.Drawing.Size(250, 17)
        Me.rbDiscogsAddToWantedList.Name = "rbDiscogsAddToWantedList"
        Me.rbDiscogsAddToWantedList.Text = "Toevoegen aan verlanglijst"
        '
        'btnDiscogsAddToWantedListOrCollection
        '
        Me.btnDiscogsAddToWantedListOrCollection.Location = New System.Drawing.Point(120, 115)
        Me.btnDiscogsAddToWantedListOrCollection.Size = New System.Drawing.Size(150, 23)
        Me.btnDiscogsAddToWantedListOrCollection.Name = "btnDiscogsAddToWantedListOrCollection"
        Me.btnDiscogsAddToWantedListOrCollection.Text = "Toevoegen"
        '
        'pnlDiscogsWanted
        '
        Me.pnlDiscogsWanted.Controls.Add(Me.lblDiscogsWantedlist)
        Me.pnlDiscogsWanted.Controls.Add(Me.gbDiscogsWantedListDelete)
        Me.pnlDiscogsWanted.Location = New System.Drawing.Point(0, 0)
        Me.pnlDiscogsWanted.Size = New System.Drawing.Size(802, 404)
        Me.pnlDiscogsWanted.Name = "pnlDiscogsWanted"
        Me.pnlDiscogsWanted.Visible = False
        '
        'lblDiscogsWantedlist
        '
        Me.lblDiscogsWantedlist.AutoSize = True
        Me.lblDiscogsWantedlist.Location = New System.Drawing.Point(10, 10)
        Me.lblDiscogsWantedlist.Size = New System.Drawing.Size(600, 13)
        Me.lblDiscogsWantedlist.Name = "lblDiscogsWantedlist"
        Me.lblDiscogsWantedlist.Text = "Dit album staat op je Discogs-verlanglijst."
        '
        'gbDiscogsWantedListDelete
        '
        Me.gbDiscogsWantedListDelete.Controls.Add(Me.chkDiscogsWantedListDelete)
        Me.gbDiscogsWantedListDelete.Controls.Add(Me.btnDiscogsWantedListDelete)
        Me.gbDiscogsWantedListDelete.Location = New System.Drawing.Point(10, 35)
        Me.gbDiscogsWantedListDelete.Size = New System.Drawing.Size(300, 80)
        Me.gbDiscogsWantedListDelete.Name = "gbDiscogsWantedListDelete"
        Me.gbDiscogsWantedListDelete.Text = "Verwijderen"
        '
        'chkDiscogsWantedListDelete
        '
        Me.chkDiscogsWantedListDelete.Location = New System.Drawing.Point(10, 20)
        Me.chkDiscogsWantedListDelete.Size = New System.Drawing.Size(250, 17)
        Me.chkDiscogsWantedListDelete.Name = "chkDiscogsWantedListDelete"
        Me.chkDiscogsWantedListDelete.Text = "Verwijderen van de verlanglijst"
        '
        'btnDiscogsWantedListDelete
        '
        Me.btnDiscogsWantedListDelete.Location = New System.Drawing.Point(10, 45)
        Me.btnDiscogsWantedListDelete.Size = New System.Drawing.Size(100, 23)
        Me.btnDiscogsWantedListDelete.Name = "btnDiscogsWantedListDelete"
        Me.btnDiscogsWantedListDelete.Text = "Verwijderen"
        Me.btnDiscogsWantedListDelete.Enabled = False
        '
        'pnlDiscogsInCollection
        '
        Me.pnlDiscogsInCollection.Controls.Add(Me.lblDiscogsInCollection)
        Me.pnlDiscogsInCollection.Controls.Add(Me.gbDiscogsfolder)
        Me.pnlDiscogsInCollection.Controls.Add(Me.gbDiscogsCollectionDelete)
        Me.pnlDiscogsInCollection.Controls.Add(Me.btnDiscogsCollectionDisconnect)
        Me.pnlDiscogsInCollection.Location = New System.Drawing.Point(0, 0)
        Me.pnlDiscogsInCollection.Size = New System.Drawing.Size(802, 404)
        Me.pnlDiscogsInCollection.Name = "pnlDiscogsInCollection"
        Me.pnlDiscogsInCollection.Visible = False
        '
        'lblDiscogsInCollection
        '
        Me.lblDiscogsInCollection.AutoSize = True
        Me.lblDiscogsInCollection.Location = New System.Drawing.Point(10, 10)
        Me.lblDiscogsInCollection.Size = New System.Drawing.Size(600, 13)
        Me.lblDiscogsInCollection.Name = "lblDiscogsInCollection"
        Me.lblDiscogsInCollection.Text = "Dit album staat in je Discogs-collectie."
        '
        'gbDiscogsfolder
        '
        Me.gbDiscogsfolder.Controls.Add(Me.Label24)
        Me.gbDiscogsfolder.Controls.Add(Me.cbDiscogsFolder)
        Me.gbDiscogsfolder.Location = New System.Drawing.Point(10, 35)
        Me.gbDiscogsfolder.Size = New System.Drawing.Size(300, 60)
        Me.gbDiscogsfolder.Name = "gbDiscogsfolder"
        Me.gbDiscogsfolder.Text = "Map"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(10, 26)
        Me.Label24.Size = New System.Drawing.Size(50, 13)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Map"
        '
        'cbDiscogsFolder
        '
        Me.cbDiscogsFolder.Location = New System.Drawing.Point(65, 22)
        Me.cbDiscogsFolder.Size = New System.Drawing.Size(220, 21)
        Me.cbDiscogsFolder.Name = "cbDiscogsFolder"
        Me.cbDiscogsFolder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'gbDiscogsCollectionDelete
        '
        Me.gbDiscogsCollectionDelete.Controls.Add(Me.chkDiscogsCollectionDelete)
        Me.gbDiscogsCollectionDelete.Controls.Add(Me.btnDiscogsCollectionDelete)
        Me.gbDiscogsCollectionDelete.Location = New System.Drawing.Point(10, 100)
        Me.gbDiscogsCollectionDelete.Size = New System.Drawing.Size(300, 80)
        Me.gbDiscogsCollectionDelete.Name = "gbDiscogsCollectionDelete"
        Me.gbDiscogsCollectionDelete.Text = "Verwijderen"
        '
        'chkDiscogsCollectionDelete
        '
        Me.chkDiscogsCollectionDelete.Location = New System.Drawing.Point(10, 20)
        Me.chkDiscogsCollectionDelete.Size = New System.Drawing.Size(250, 17)
        Me.chkDiscogsCollectionDelete.Name = "chkDiscogsCollectionDelete"
        Me.chkDiscogsCollectionDelete.Text = "Verwijderen uit de collectie"
        '
        'btnDiscogsCollectionDelete
        '
        Me.btnDiscogsCollectionDelete.Location = New System.Drawing.Point(10, 45)
        Me.btnDiscogsCollectionDelete.Size = New System.Drawing.Size(100, 23)
        Me.btnDiscogsCollectionDelete.Name = "btnDiscogsCollectionDelete"
        Me.btnDiscogsCollectionDelete.Text = "Verwijderen"
        Me.btnDiscogsCollectionDelete.Enabled = False
        '
        'btnDiscogsCollectionDisconnect
        '
        Me.btnDiscogsCollectionDisconnect.Location = New System.Drawing.Point(10, 190)
        Me.btnDiscogsCollectionDisconnect.Size = New System.Drawing.Size(150, 23)
        Me.btnDiscogsCollectionDisconnect.Name = "btnDiscogsCollectionDisconnect"
        Me.btnDiscogsCollectionDisconnect.Text = "Ontkoppelen"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(740, 580)
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Text = "OK"
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'ilExtensions
        '
        Me.ilExtensions.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilExtensions.ImageSize = New System.Drawing.Size(16, 16)
        '
        'ToolTip1
        '
        '
        'OpenFileDialog1
        '
        '
        'Frm_243
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(820, 610)
        Me.Controls.Add(Me.pbMainAlbumImage)
        Me.Controls.Add(Me.lblArtist)
        Me.Controls.Add(Me.txtArtist)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblGenre)
        Me.Controls.Add(Me.txtGenre)
        Me.Controls.Add(Me.lblLabel)
        Me.Controls.Add(Me.txtLabel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnOK)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(836, 649)
        Me.Name = "Frm_243"
        Me.Text = "Album"
        Me.gbDiscogsCollectionDelete.ResumeLayout(False)
        Me.gbDiscogsCollectionDelete.PerformLayout()
        Me.gbDiscogsfolder.ResumeLayout(False)
        Me.gbDiscogsfolder.PerformLayout()
        Me.pnlDiscogsInCollection.ResumeLayout(False)
        Me.pnlDiscogsInCollection.PerformLayout()
        Me.gbDiscogsWantedListDelete.ResumeLayout(False)
        Me.gbDiscogsWantedListDelete.PerformLayout()
        Me.pnlDiscogsWanted.ResumeLayout(False)
        Me.pnlDiscogsWanted.PerformLayout()
        Me.pnlDiscogsUnknown.ResumeLayout(False)
        Me.pnlDiscogsUnknown.PerformLayout()
        Me.tpgDiscogs.ResumeLayout(False)
        Me.tpgDiscogs.PerformLayout()
        Me.cmsImageCollection.ResumeLayout(False)
        Me.tpgImages.ResumeLayout(False)
        Me.tpgImages.PerformLayout()
        Me.cmsAudioFile.ResumeLayout(False)
        Me.tpgFolder.ResumeLayout(False)
        Me.tpgFolder.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.tpgAlbumInfo.ResumeLayout(False)
        Me.tpgAlbumInfo.PerformLayout()
        Me.cmsAlbumInhoud.ResumeLayout(False)
        Me.tpgInhoud.ResumeLayout(False)
        Me.tpgInhoud.PerformLayout()
        Me.cmsAlbumCredits.ResumeLayout(False)
        Me.tpgCredits.ResumeLayout(False)
        Me.tpgCredits.PerformLayout()
        Me.tpgDetails.ResumeLayout(False)
        Me.tpgDetails.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblArtist As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblGenre As System.Windows.Forms.Label
    Friend WithEvents lblLabel As System.Windows.Forms.Label
    Friend WithEvents lblWaardering As System.Windows.Forms.Label
    Friend WithEvents lblAanschafDatum As System.Windows.Forms.Label
    Friend WithEvents txtAanschafDatum As System.Windows.Forms.TextBox
    Friend WithEvents lblOntvangstDatum As System.Windows.Forms.Label
    Friend WithEvents txtOntvangstDatum As System.Windows.Forms.TextBox
    Friend WithEvents lblAanschafPrijs As System.Windows.Forms.Label
    Friend WithEvents txtAanschafPrijs As System.Windows.Forms.TextBox
    Friend WithEvents clmAlbumCreditArtist As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmAlbumCreditRoles As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmsAlbumCredits As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiAlbumCreditToevoegen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiCreditArtiestInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCreditAlbumsVanDezeArtiest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCreditTracksVanDezeArtiest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiCreditVerwijder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tpgInhoud As System.Windows.Forms.TabPage
    Friend WithEvents cmsAlbumInhoud As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiTrackInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiArtiestInfo1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tpgAlbumInfo As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbBullets As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents tpgFolder As System.Windows.Forms.TabPage
    Friend WithEvents clmFolderBestand As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

End Class
