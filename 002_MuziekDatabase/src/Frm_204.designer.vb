Partial Class Frm_204
    Inherits System.Windows.Forms.Form

    Friend WithEvents gbCover As GroupBox
    Friend WithEvents txtTrackCoverTitle As TextBox
    Friend WithEvents txtTrackCoverArtist As TextBox
    Friend WithEvents chkTrackNieuweVersie As CheckBox
    Friend WithEvents chkTrackCover As CheckBox
    Friend WithEvents txtTrackCoverJaar As TextBox
    Friend WithEvents lblCoverJaar As Label
    Friend WithEvents lblCoverTitel As Label
    Friend WithEvents lblCoverArtiest As Label
    Friend WithEvents tpgCredits As TabPage
    Friend WithEvents pnlTrackCredits As Panel
    Friend WithEvents btnTrackCreditEdit As Button
    Friend WithEvents lstvwTrackCredits As ListView
    Friend WithEvents ClmArtist As ColumnHeader
    Friend WithEvents clmRoles As ColumnHeader
    Friend WithEvents cmsTrackCredit As ContextMenuStrip
    Friend WithEvents tsmiTrackCreditEdit As ToolStripMenuItem
    Friend WithEvents tsmiTrackCreditAdd As ToolStripMenuItem
    Friend WithEvents tsmiTrackCreditDelete As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents tsmiTrackCreditArtiestInfo As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents tsmiTrackCreditAlbumsVanDezeArtiest As ToolStripMenuItem
    Friend WithEvents tsmiTrackCreditTracksVanDezeArtiest As ToolStripMenuItem
    Friend WithEvents btntrackCreditAdd As Button
    Friend WithEvents btntrackCreditDelete As Button
    Friend WithEvents tpgTrackinfo As TabPage
    Friend WithEvents tsTractTextEditor As ToolStrip
    Friend WithEvents tscbTrackFont As ToolStripComboBox
    Friend WithEvents tscbTrackFontSize As ToolStripComboBox
    Friend WithEvents tscpTrack As OfficePickers.ColorPicker.ToolStripColorPicker
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsbTrackBold As ToolStripButton
    Friend WithEvents tsbTrackItalic As ToolStripButton
    Friend WithEvents tsbTrackUnderline As ToolStripButton
    Friend WithEvents tsbTrackBullets As ToolStripButton
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    Friend WithEvents tsbTrackCut As ToolStripButton
    Friend WithEvents tsbTrackCopy As ToolStripButton
    Friend WithEvents tsbTrackPaste As ToolStripButton
    Friend WithEvents tsbTrackUndo As ToolStripButton
    Friend WithEvents tsbTrackRedo As ToolStripButton
    Friend WithEvents rtxtTrackInformatie As RichTextBox
    Friend WithEvents cmsTrackTextEdit As ContextMenuStrip
    Friend WithEvents tsmiTrackTextEditBewerken As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tsmiTrackTextEditKnippen As ToolStripMenuItem
    Friend WithEvents tsmiTrackTextEditKopiëren As ToolStripMenuItem
    Friend WithEvents tsmiTrackTextEditPlakken As ToolStripMenuItem
    Friend WithEvents tsmiTrackTextEditVerwijderen As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents tsmiTrackTextEditAllesSelecteren As ToolStripMenuItem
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
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents tsmiAudioFragmentOpmerking As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents tsmiAudioFragmentAfspelen As ToolStripMenuItem
    Friend WithEvents ImageList2 As ImageList
    Friend WithEvents tpgTrackTags As TabPage
    Friend WithEvents btnVerwijderenTags As Button
    Friend WithEvents btnKopierenTrackGegevensNaarTags As Button
    Friend WithEvents btnOpslaanTags As Button
    Friend WithEvents txtTagTrackNummer As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents txtTagOndertitel As TextBox
    Friend WithEvents Label39 As Label
    Friend WithEvents txtTagComment As TextBox
    Friend WithEvents Label40 As Label
    Friend WithEvents txtTagComponist As TextBox
    Friend WithEvents Label41 As Label
    Friend WithEvents txtTagAlbumTitel As TextBox
    Friend WithEvents Label42 As Label
    Friend WithEvents txtTagAlbumArtiest As TextBox
    Friend WithEvents Label43 As Label
    Friend WithEvents txtTagGenre As TextBox
    Friend WithEvents Label44 As Label
    Friend WithEvents txtTagJaar As TextBox
    Friend WithEvents lblTagJaar As Label
    Friend WithEvents txtTagTitel As TextBox
    Friend WithEvents lblTagTitel As Label
    Friend WithEvents txtTagArtiest As TextBox
    Friend WithEvents Label45 As Label
    Friend WithEvents tpgTrackBestandsGegevens As TabPage
    Friend WithEvents btnRenameAudioFile As Button
    Friend WithEvents lblAudioFileFrequentie As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents lblAudioFileBitrateMode As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents lblAudioFileMode As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents lblAudioFileBitrate As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents lblAudioFileGrootte As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents lblAudioFileType As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents lblAudioFileName As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents btnTrackBevestig As Button
    Friend WithEvents cbTrackTaal As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtTrackTrefwoord As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtTrackJaar As TextBox
    Friend WithEvents lblJaar As Label
    Friend WithEvents lblGenre As Label
    Friend WithEvents lblComponist As Label
    Friend WithEvents lblUitvoering As Label
    Friend WithEvents lblTitel As Label
    Friend WithEvents lblArtiest As Label
    Friend WithEvents gbAlbumData As GroupBox
    Friend WithEvents txtAlbumUitvoering As TextBox
    Friend WithEvents txtAlbumLabel As TextBox
    Friend WithEvents txtAlbumTitle As TextBox
    Friend WithEvents txtAlbumGenre As TextBox
    Friend WithEvents txtAlbumArtist As TextBox
    Friend WithEvents btnPlayAlbum As Button
    Friend WithEvents TabControlAlbum As TabControl
    Friend WithEvents tpgAlbumDetails As TabPage
    Friend WithEvents gbAlbumWaardering As GroupBox
    Friend WithEvents srAlbum As StarRateControl.StarRate
    Friend WithEvents chkAlbum2 As CheckBox
    Friend WithEvents chkAlbum3 As CheckBox
    Friend WithEvents chkAlbum1 As CheckBox

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_204))
        Me.gbCover.Size = New System.Drawing.Size(288, 116)
        Me.gbCover.TabIndex = 0
        Me.gbCover.TabStop = False
        Me.gbCover.Text = "Cover / Nieuwe versie"
        Me.txtTrackCoverTitle.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTrackCoverTitle.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTrackCoverTitle.Location = New System.Drawing.Point(42, 64)
        Me.txtTrackCoverTitle.MaxLength = 100
        Me.txtTrackCoverTitle.Name = "txtTrackCoverTitle"
        Me.txtTrackCoverTitle.Size = New System.Drawing.Size(242, 20)
        Me.txtTrackCoverTitle.TabIndex = 3
        Me.txtTrackCoverArtist.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTrackCoverArtist.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTrackCoverArtist.Location = New System.Drawing.Point(42, 40)
        Me.txtTrackCoverArtist.MaxLength = 100
        Me.txtTrackCoverArtist.Name = "txtTrackCoverArtist"
        Me.txtTrackCoverArtist.Size = New System.Drawing.Size(242, 20)
        Me.txtTrackCoverArtist.TabIndex = 2
        Me.chkTrackNieuweVersie.AutoSize = True
        Me.chkTrackNieuweVersie.Location = New System.Drawing.Point(188, 16)
        Me.chkTrackNieuweVersie.Name = "chkTrackNieuweVersie"
        Me.chkTrackNieuweVersie.Size = New System.Drawing.Size(93, 17)
        Me.chkTrackNieuweVersie.TabIndex = 1
        Me.chkTrackNieuweVersie.Text = "Nieuwe versie"
        Me.chkTrackNieuweVersie.UseVisualStyleBackColor = True
        Me.chkTrackCover.AutoSize = True
        Me.chkTrackCover.Location = New System.Drawing.Point(6, 18)
        Me.chkTrackCover.Name = "chkTrackCover"
        Me.chkTrackCover.Size = New System.Drawing.Size(54, 17)
        Me.chkTrackCover.TabIndex = 0
        Me.chkTrackCover.Text = "Cover"
        Me.chkTrackCover.UseVisualStyleBackColor = True
        Me.txtTrackCoverJaar.Location = New System.Drawing.Point(42, 88)
        Me.txtTrackCoverJaar.MaxLength = 4
        Me.txtTrackCoverJaar.Name = "txtTrackCoverJaar"
        Me.txtTrackCoverJaar.Size = New System.Drawing.Size(39, 20)
        Me.txtTrackCoverJaar.TabIndex = 4
        Me.txtTrackCoverJaar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lblCoverJaar.AutoSize = True
        Me.lblCoverJaar.Location = New System.Drawing.Point(3, 91)
        Me.lblCoverJaar.Name = "lblCoverJaar"
        Me.lblCoverJaar.Size = New System.Drawing.Size(30, 13)
        Me.lblCoverJaar.TabIndex = 16
        Me.lblCoverJaar.Text = "Jaar:"
        Me.lblCoverTitel.AutoSize = True
        Me.lblCoverTitel.Location = New System.Drawing.Point(3, 68)
        Me.lblCoverTitel.Name = "lblCoverTitel"
        Me.lblCoverTitel.Size = New System.Drawing.Size(30, 13)
        Me.lblCoverTitel.TabIndex = 16
        Me.lblCoverTitel.Text = "Titel:"
        Me.lblCoverArtiest.AutoSize = True
        Me.lblCoverArtiest.Location = New System.Drawing.Point(3, 44)
        Me.lblCoverArtiest.Name = "lblCoverArtiest"
        Me.lblCoverArtiest.Size = New System.Drawing.Size(39, 13)
        Me.lblCoverArtiest.TabIndex = 16
        Me.lblCoverArtiest.Text = "Artiest:"
        Me.tpgCredits.Controls.Add(Me.pnlTrackCredits)
        Me.tpgCredits.Location = New System.Drawing.Point(4, 22)
        Me.tpgCredits.Name = "tpgCredits"
        Me.tpgCredits.Size = New System.Drawing.Size(568, 298)
        Me.tpgCredits.TabIndex = 4
        Me.tpgCredits.Text = "Credits"
        Me.tpgCredits.UseVisualStyleBackColor = True
        Me.pnlTrackCredits.Controls.Add(Me.btnTrackCreditEdit)
        Me.pnlTrackCredits.Controls.Add(Me.lstvwTrackCredits)
        Me.pnlTrackCredits.Controls.Add(Me.btntrackCreditAdd)
        Me.pnlTrackCredits.Controls.Add(Me.btntrackCreditDelete)
        Me.pnlTrackCredits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTrackCredits.Location = New System.Drawing.Point(0, 0)
        Me.pnlTrackCredits.Name = "pnlTrackCredits"
        Me.pnlTrackCredits.Size = New System.Drawing.Size(568, 298)
        Me.pnlTrackCredits.TabIndex = 0
        Me.btnTrackCreditEdit.Location = New System.Drawing.Point(197, 196)
        Me.btnTrackCreditEdit.Name = "btnTrackCreditEdit"
        Me.btnTrackCreditEdit.Size = New System.Drawing.Size(80, 22)
        Me.btnTrackCreditEdit.TabIndex = 14
        Me.btnTrackCreditEdit.Text = "Bewerken"
        Me.ToolTip1.SetToolTip(Me.btnTrackCreditEdit, "Bewerk een trackcredit.")
        Me.btnTrackCreditEdit.UseVisualStyleBackColor = True
        Me.lstvwTrackCredits.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ClmArtist, Me.clmRoles})
        Me.lstvwTrackCredits.ContextMenuStrip = Me.cmsTrackCredit
        Me.lstvwTrackCredits.FullRowSelect = True
        Me.lstvwTrackCredits.HideSelection = False
        Me.lstvwTrackCredits.Location = New System.Drawing.Point(142, 80)
        Me.lstvwTrackCredits.Name = "lstvwTrackCredits"
        Me.lstvwTrackCredits.Size = New System.Drawing.Size(284, 97)
        Me.lstvwTrackCredits.TabIndex = 13
        Me.lstvwTrackCredits.UseCompatibleStateImageBehavior = False
        Me.lstvwTrackCredits.View = System.Windows.Forms.View.Details
        Me.ClmArtist.Text = "Artiest"
        Me.ClmArtist.Width = 53
        Me.clmRoles.Text = "Rol(len)"
        Me.clmRoles.Width = 96
        Me.cmsTrackCredit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTrackCreditEdit, Me.tsmiTrackCreditAdd, Me.tsmiTrackCreditDelete, Me.ToolStripSeparator7, Me.tsmiTrackCreditArtiestInfo, Me.ToolStripSeparator5, Me.tsmiTrackCreditAlbumsVanDezeArtiest, Me.tsmiTrackCreditTracksVanDezeArtiest})
        Me.cmsTrackCredit.Name = "ContextMenuStrip4"
        Me.cmsTrackCredit.Size = New System.Drawing.Size(200, 148)
        Me.tsmiTrackCreditEdit.Image = Global.MuziekDatabase.My.Resources.Resources.pencil
        Me.tsmiTrackCreditEdit.Name = "tsmiTrackCreditEdit"
        Me.tsmiTrackCreditEdit.Size = New System.Drawing.Size(199, 22)
        Me.tsmiTrackCreditEdit.Text = "Bewerk credit"
        Me.tsmiTrackCreditAdd.Image = Global.MuziekDatabase.My.Resources.Resources.icnAddItem
        Me.tsmiTrackCreditAdd.Name = "tsmiTrackCreditAdd"
        Me.tsmiTrackCreditAdd.Size = New System.Drawing.Size(199, 22)
        Me.tsmiTrackCreditAdd.Text = "Voeg credit toe"
        Me.tsmiTrackCreditDelete.Image = Global.MuziekDatabase.My.Resources.Resources.delete_16
        Me.tsmiTrackCreditDelete.Name = "tsmiTrackCreditDelete"
        Me.tsmiTrackCreditDelete.Size = New System.Drawing.Size(199, 22)
        Me.tsmiTrackCreditDelete.Text = "Verwijder credit"
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(196, 6)
        Me.tsmiTrackCreditArtiestInfo.Image = Global.MuziekDatabase.My.Resources.Resources.artist_edit
        Me.tsmiTrackCreditArtiestInfo.Name = "tsmiTrackCreditArtiestInfo"
        Me.tsmiTrackCreditArtiestInfo.Size = New System.Drawing.Size(199, 22)
        Me.tsmiTrackCreditArtiestInfo.Text = "Artiest bewerken"
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(196, 6)
        Me.tsmiTrackCreditAlbumsVanDezeArtiest.Name = "tsmiTrackCreditAlbumsVanDezeArtiest"
        Me.tsmiTrackCreditAlbumsVanDezeArtiest.Size = New System.Drawing.Size(199, 22)
        Me.tsmiTrackCreditAlbumsVanDezeArtiest.Text = "Albums van deze artiest"
        Me.tsmiTrackCreditTracksVanDezeArtiest.Name = "tsmiTrackCreditTracksVanDezeArtiest"
        Me.tsmiTrackCreditTracksVanDezeArtiest.Size = New System.Drawing.Size(199, 22)
        Me.tsmiTrackCreditTracksVanDezeArtiest.Text = "Tracks van deze artiest"
        Me.btntrackCreditAdd.Location = New System.Drawing.Point(317, 178)
        Me.btntrackCreditAdd.Name = "btntrackCreditAdd"
        Me.btntrackCreditAdd.Size = New System.Drawing.Size(80, 22)
        Me.btntrackCreditAdd.TabIndex = 1
        Me.btntrackCreditAdd.Text = "Toevoegen"
        Me.btntrackCreditAdd.UseVisualStyleBackColor = True
        Me.btntrackCreditDelete.Location = New System.Drawing.Point(400, 178)
        Me.btntrackCreditDelete.Name = "btntrackCreditDelete"
        Me.btntrackCreditDelete.Size = New System.Drawing.Size(80, 22)
        Me.btntrackCreditDelete.TabIndex = 2
        Me.btntrackCreditDelete.Text = "Verwijderen"
        Me.btntrackCreditDelete.UseVisualStyleBackColor = True
        Me.tpgTrackinfo.Controls.Add(Me.tsTractTextEditor)
        Me.tpgTrackinfo.Controls.Add(Me.rtxtTrackInformatie)
        Me.tpgTrackinfo.Location = New System.Drawing.Point(4, 22)
        Me.tpgTrackinfo.Name = "tpgTrackinfo"
        Me.tpgTrackinfo.Padding = New System.Windows.Forms.Padding(5)
        Me.tpgTrackinfo.Size = New System.Drawing.Size(568, 298)
        Me.tpgTrackinfo.TabIndex = 5
        Me.tpgTrackinfo.Text = "Trackinfo"
        Me.tpgTrackinfo.UseVisualStyleBackColor = True
        Me.tsTractTextEditor.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsTractTextEditor.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tscbTrackFont, Me.tscbTrackFontSize, Me.tscpTrack, Me.ToolStripSeparator1, Me.tsbTrackBold, Me.tsbTrackItalic, Me.tsbTrackUnderline, Me.tsbTrackBullets, Me.ToolStripSeparator15, Me.tsbTrackCut, Me.tsbTrackCopy, Me.tsbTrackPaste, Me.tsbTrackUndo, Me.tsbTrackRedo})
        Me.tsTractTextEditor.Location = New System.Drawing.Point(5, 5)
        Me.tsTractTextEditor.Margin = New System.Windows.Forms.Padding(3)
        Me.tsTractTextEditor.Name = "tsTractTextEditor"
        Me.tsTractTextEditor.Padding = New System.Windows.Forms.Padding(5)
        Me.tsTractTextEditor.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tsTractTextEditor.Size = New System.Drawing.Size(558, 36)
        Me.tsTractTextEditor.TabIndex = 49
        Me.tsTractTextEditor.Text = "tsTextEditorTrack"
        Me.tscbTrackFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscbTrackFont.Name = "tscbTrackFont"
        Me.tscbTrackFont.Size = New System.Drawing.Size(200, 26)
        Me.tscbTrackFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscbTrackFontSize.Name = "tscbTrackFontSize"
        Me.tscbTrackFontSize.Size = New System.Drawing.Size(75, 26)
        Me.tscpTrack.AutoSize = False
        Me.tscpTrack.ButtonDisplayStyle = OfficePickers.ColorPicker.ToolStripColorPickerDisplayType.NormalImageAndUnderLine
        Me.tscpTrack.Color = System.Drawing.Color.Black
        Me.tscpTrack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.tscpTrack.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tscpTrack.Image = CType(resources.GetObject("tscpTrack.Image"), System.Drawing.Image)
        Me.tscpTrack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tscpTrack.Name = "tscpTrack"
        Me.tscpTrack.Size = New System.Drawing.Size(30, 23)
        Me.tscpTrack.Text = "A"
        Me.tscpTrack.ToolTipText = ""
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 26)
        Me.tsbTrackBold.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTrackBold.Image = Global.MuziekDatabase.My.Resources.Resources.icnbold
        Me.tsbTrackBold.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTrackBold.Name = "tsbTrackBold"
        Me.tsbTrackBold.Size = New System.Drawing.Size(23, 23)
        Me.tsbTrackBold.Text = "Vet"
        Me.tsbTrackItalic.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTrackItalic.Image = Global.MuziekDatabase.My.Resources.Resources.icnitalic
        Me.tsbTrackItalic.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTrackItalic.Name = "tsbTrackItalic"
        Me.tsbTrackItalic.Size = New System.Drawing.Size(23, 23)
        Me.tsbTrackItalic.Text = "Cursief"
        Me.tsbTrackUnderline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTrackUnderline.Image = Global.MuziekDatabase.My.Resources.Resources.icnunderline
        Me.tsbTrackUnderline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTrackUnderline.Name = "tsbTrackUnderline"
        Me.tsbTrackUnderline.Size = New System.Drawing.Size(23, 23)
        Me.tsbTrackUnderline.Text = "Onderstreept"
        Me.tsbTrackBullets.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTrackBullets.Image = Global.MuziekDatabase.My.Resources.Resources.icnbullets
        Me.tsbTrackBullets.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTrackBullets.Name = "tsbTrackBullets"
        Me.tsbTrackBullets.Size = New System.Drawing.Size(23, 23)
        Me.tsbTrackBullets.Text = "Opsommingstekens"
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 26)
        Me.tsbTrackCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTrackCut.Image = Global.MuziekDatabase.My.Resources.Resources.icnCut1
        Me.tsbTrackCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTrackCut.Name = "tsbTrackCut"
        Me.tsbTrackCut.Size = New System.Drawing.Size(23, 23)
        Me.tsbTrackCut.Text = "Knippen"
        Me.tsbTrackCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTrackCopy.Image = Global.MuziekDatabase.My.Resources.Resources.icncopy
        Me.tsbTrackCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTrackCopy.Name = "tsbTrackCopy"
        Me.tsbTrackCopy.Size = New System.Drawing.Size(23, 23)
        Me.tsbTrackCopy.Text = "Kopiëren"
        Me.tsbTrackPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTrackPaste.Image = Global.MuziekDatabase.My.Resources.Resources.icnpaste1
        Me.tsbTrackPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTrackPaste.Name = "tsbTrackPaste"
        Me.tsbTrackPaste.Size = New System.Drawing.Size(23, 23)
        Me.tsbTrackPaste.Text = "Plakken"
        Me.tsbTrackUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTrackUndo.Image = Global.MuziekDatabase.My.Resources.Resources.icnundo
        Me.tsbTrackUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTrackUndo.Name = "tsbTrackUndo"
        Me.tsbTrackUndo.Size = New System.Drawing.Size(23, 23)
        Me.tsbTrackUndo.Text = "Ongedaan maken"
        Me.tsbTrackRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTrackRedo.Image = Global.MuziekDatabase.My.Resources.Resources.icnredo
        Me.tsbTrackRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTrackRedo.Name = "tsbTrackRedo"
        Me.tsbTrackRedo.Size = New System.Drawing.Size(23, 23)
        Me.tsbTrackRedo.Text = "Opnieuw"
        Me.rtxtTrackInformatie.AcceptsTab = True
        Me.rtxtTrackInformatie.ContextMenuStrip = Me.cmsTrackTextEdit
        Me.rtxtTrackInformatie.HideSelection = False
        Me.rtxtTrackInformatie.Location = New System.Drawing.Point(200, 180)
        Me.rtxtTrackInformatie.Name = "rtxtTrackInformatie"
        Me.rtxtTrackInformatie.Size = New System.Drawing.Size(171, 87)
        Me.rtxtTrackInformatie.TabIndex = 0
        Me.rtxtTrackInformatie.Text = ""
        Me.cmsTrackTextEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTrackTextEditBewerken, Me.ToolStripSeparator2, Me.tsmiTrackTextEditKnippen, Me.tsmiTrackTextEditKopiëren, Me.tsmiTrackTextEditPlakken, Me.tsmiTrackTextEditVerwijderen, Me.ToolStripSeparator3, Me.tsmiTrackTextEditAllesSelecteren})
        Me.cmsTrackTextEdit.Name = "ContextMenuStrip1"
        Me.cmsTrackTextEdit.Size = New System.Drawing.Size(204, 148)
        Me.tsmiTrackTextEditBewerken.Name = "tsmiTrackTextEditBewerken"
        Me.tsmiTrackTextEditBewerken.Size = New System.Drawing.Size(203, 22)
        Me.tsmiTrackTextEditBewerken.Text = "Bewerken"
        Me.tsmiTrackTextEditBewerken.Visible = False
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(200, 6)
        Me.ToolStripSeparator2.Visible = False
        Me.tsmiTrackTextEditKnippen.Image = Global.MuziekDatabase.My.Resources.Resources.icnCut1
        Me.tsmiTrackTextEditKnippen.Name = "tsmiTrackTextEditKnippen"
        Me.tsmiTrackTextEditKnippen.ShortcutKeyDisplayString = "Ctrl + X"
        Me.tsmiTrackTextEditKnippen.Size = New System.Drawing.Size(203, 22)
        Me.tsmiTrackTextEditKnippen.Text = "Knippen"
        Me.tsmiTrackTextEditKopiëren.Image = Global.MuziekDatabase.My.Resources.Resources.icncopy
        Me.tsmiTrackTextEditKopiëren.Name = "tsmiTrackTextEditKopiëren"
        Me.tsmiTrackTextEditKopiëren.ShortcutKeyDisplayString = "Ctrl + C"
        Me.tsmiTrackTextEditKopiëren.Size = New System.Drawing.Size(203, 22)
        Me.tsmiTrackTextEditKopiëren.Text = "Kopiëren"
        Me.tsmiTrackTextEditPlakken.Image = Global.MuziekDatabase.My.Resources.Resources.icnpaste1
        Me.tsmiTrackTextEditPlakken.Name = "tsmiTrackTextEditPlakken"
        Me.tsmiTrackTextEditPlakken.ShortcutKeyDisplayString = "Ctrl + V"
        Me.tsmiTrackTextEditPlakken.ShortcutKeys = System.Windows.Forms.Keys.V Or System.Windows.Forms.Keys.Control
        Me.tsmiTrackTextEditPlakken.Size = New System.Drawing.Size(203, 22)
        Me.tsmiTrackTextEditPlakken.Text = "Plakken"
        Me.tsmiTrackTextEditVerwijderen.Name = "tsmiTrackTextEditVerwijderen"
        Me.tsmiTrackTextEditVerwijderen.ShortcutKeyDisplayString = "Del"
        Me.tsmiTrackTextEditVerwijderen.Size = New System.Drawing.Size(203, 22)
        Me.tsmiTrackTextEditVerwijderen.Text = "Verwijderen"
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(200, 6)
        Me.tsmiTrackTextEditAllesSelecteren.Name = "tsmiTrackTextEditAllesSelecteren"
        Me.tsmiTrackTextEditAllesSelecteren.ShortcutKeyDisplayString = "Ctrl + A"
        Me.tsmiTrackTextEditAllesSelecteren.Size = New System.Drawing.Size(203, 22)
        Me.tsmiTrackTextEditAllesSelecteren.Text = "Alles selecteren"
        Me.tpgAudioFragment.Controls.Add(Me.pnlAudioFragment)
        Me.tpgAudioFragment.Location = New System.Drawing.Point(4, 22)
        Me.tpgAudioFragment.Name = "tpgAudioFragment"
        Me.tpgAudioFragment.Size = New System.Drawing.Size(568, 298)
        Me.tpgAudioFragment.TabIndex = 6
        Me.tpgAudioFragment.Text = "TabPage1"
        Me.tpgAudioFragment.UseVisualStyleBackColor = True
        Me.pnlAudioFragment.Controls.Add(Me.btnAudioFragmentAfspelen)
        Me.pnlAudioFragment.Controls.Add(Me.btnAudioFragmentToevoegen)
        Me.pnlAudioFragment.Controls.Add(Me.btnAudioFragmentVerwijderen)
        Me.pnlAudioFragment.Controls.Add(Me.lstvAudioFragmenten)
        Me.pnlAudioFragment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAudioFragment.Location = New System.Drawing.Point(0, 0)
        Me.pnlAudioFragment.Name = "pnlAudioFragment"
        Me.pnlAudioFragment.Size = New System.Drawing.Size(568, 298)
        Me.pnlAudioFragment.TabIndex = 1
        Me.btnAudioFragmentAfspelen.Location = New System.Drawing.Point(98, 168)
        Me.btnAudioFragmentAfspelen.Name = "btnAudioFragmentAfspelen"
        Me.btnAudioFragmentAfspelen.Size = New System.Drawing.Size(75, 23)
        Me.btnAudioFragmentAfspelen.TabIndex = 7
        Me.btnAudioFragmentAfspelen.Text = "Afspelen"
        Me.ToolTip1.SetToolTip(Me.btnAudioFragmentAfspelen, "Speel het geselecteerde audiofragment af.")
        Me.btnAudioFragmentAfspelen.UseVisualStyleBackColor = True
        Me.btnAudioFragmentToevoegen.Location = New System.Drawing.Point(218, 168)
        Me.btnAudioFragmentToevoegen.Name = "btnAudioFragmentToevoegen"
        Me.btnAudioFragmentToevoegen.Size = New System.Drawing.Size(75, 23)
        Me.btnAudioFragmentToevoegen.TabIndex = 6
        Me.btnAudioFragmentToevoegen.Text = "Toevoegen"
        Me.ToolTip1.SetToolTip(Me.btnAudioFragmentToevoegen, "Voeg een audiofragment toe.")
        Me.btnAudioFragmentToevoegen.UseVisualStyleBackColor = True
        Me.btnAudioFragmentVerwijderen.Location = New System.Drawing.Point(298, 168)
        Me.btnAudioFragmentVerwijderen.Name = "btnAudioFragmentVerwijderen"
        Me.btnAudioFragmentVerwijderen.Size = New System.Drawing.Size(75, 23)
        Me.btnAudioFragmentVerwijderen.TabIndex = 5
        Me.btnAudioFragmentVerwijderen.Text = "Verwijderen"
        Me.ToolTip1.SetToolTip(Me.btnAudioFragmentVerwijderen, "Verwijder het geselecteerde audiofragment.")
        Me.btnAudioFragmentVerwijderen.UseVisualStyleBackColor = True
        Me.lstvAudioFragmenten.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lstvAudioFragmenten.ContextMenuStrip = Me.cmsAudioFragment
        Me.lstvAudioFragmenten.FullRowSelect = True
        Me.lstvAudioFragmenten.HideSelection = False
        Me.lstvAudioFragmenten.Location = New System.Drawing.Point(74, 8)
        Me.lstvAudioFragmenten.Name = "lstvAudioFragmenten"
        Me.lstvAudioFragmenten.Size = New System.Drawing.Size(304, 156)
        Me.lstvAudioFragmenten.SmallImageList = Me.ImageList2
        Me.lstvAudioFragmenten.TabIndex = 4
        Me.lstvAudioFragmenten.UseCompatibleStateImageBehavior = False
        Me.lstvAudioFragmenten.View = System.Windows.Forms.View.Details
        Me.ColumnHeader1.Text = "Audiofragment"
        Me.ColumnHeader2.Text = "Opmerking"
        Me.cmsAudioFragment.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAudioFragmentToevoegen, Me.tsmiAudioFragmentVerwijderen, Me.ToolStripSeparator8, Me.tsmiAudioFragmentOpmerking, Me.ToolStripSeparator9, Me.tsmiAudioFragmentAfspelen})
        Me.cmsAudioFragment.Name = "ContextMenuStrip2"
        Me.cmsAudioFragment.Size = New System.Drawing.Size(205, 104)
        Me.tsmiAudioFragmentToevoegen.Name = "tsmiAudioFragmentToevoegen"
        Me.tsmiAudioFragmentToevoegen.Size = New System.Drawing.Size(204, 22)
        Me.tsmiAudioFragmentToevoegen.Text = "Voeg audiofragment toe"
        Me.tsmiAudioFragmentVerwijderen.Name = "tsmiAudioFragmentVerwijderen"
        Me.tsmiAudioFragmentVerwijderen.Size = New System.Drawing.Size(204, 22)
        Me.tsmiAudioFragmentVerwijderen.Text = "Verwijder audiofragment"
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(201, 6)
        Me.tsmiAudioFragmentOpmerking.Name = "tsmiAudioFragmentOpmerking"
        Me.tsmiAudioFragmentOpmerking.Size = New System.Drawing.Size(204, 22)
        Me.tsmiAudioFragmentOpmerking.Text = "Opmerking"
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(201, 6)
        Me.tsmiAudioFragmentAfspelen.Image = Global.MuziekDatabase.My.Resources.Resources.audiospeler_16
        Me.tsmiAudioFragmentAfspelen.Name = "tsmiAudioFragmentAfspelen"
        Me.tsmiAudioFragmentAfspelen.Size = New System.Drawing.Size(204, 22)
        Me.tsmiAudioFragmentAfspelen.Text = "Speel audiofragment af"
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "AudioFile")
        Me.ImageList2.Images.SetKeyName(1, "Artiest")
        Me.ImageList2.Images.SetKeyName(2, "Rol")
        Me.ImageList2.Images.SetKeyName(3, "wizard_completeren_16.ico")
        Me.ImageList2.Images.SetKeyName(4, "wizard_toevoegen_16.ico")
        Me.ImageList2.Images.SetKeyName(5, "album_add")
        Me.ImageList2.Images.SetKeyName(6, "album_append")
        Me.tpgTrackTags.Controls.Add(Me.btnVerwijderenTags)
        Me.tpgTrackTags.Controls.Add(Me.btnKopierenTrackGegevensNaarTags)
        Me.tpgTrackTags.Controls.Add(Me.btnOpslaanTags)
        Me.tpgTrackTags.Controls.Add(Me.txtTagTrackNummer)
        Me.tpgTrackTags.Controls.Add(Me.Label38)
        Me.tpgTrackTags.Controls.Add(Me.txtTagOndertitel)
        Me.tpgTrackTags.Controls.Add(Me.Label39)
        Me.tpgTrackTags.Controls.Add(Me.txtTagComment)
        Me.tpgTrackTags.Controls.Add(Me.Label40)
        Me.tpgTrackTags.Controls.Add(Me.txtTagComponist)
        Me.tpgTrackTags.Controls.Add(Me.Label41)
        Me.tpgTrackTags.Controls.Add(Me.txtTagAlbumTitel)
        Me.tpgTrackTags.Controls.Add(Me.Label42)
        Me.tpgTrackTags.Controls.Add(Me.txtTagAlbumArtiest)
        Me.tpgTrackTags.Controls.Add(Me.Label43)
        Me.tpgTrackTags.Controls.Add(Me.txtTagGenre)
        Me.tpgTrackTags.Controls.Add(Me.Label44)
        Me.tpgTrackTags.Controls.Add(Me.txtTagJaar)
        Me.tpgTrackTags.Controls.Add(Me.lblTagJaar)
        Me.tpgTrackTags.Controls.Add(Me.txtTagTitel)
        Me.tpgTrackTags.Controls.Add(Me.lblTagTitel)
        Me.tpgTrackTags.Controls.Add(Me.txtTagArtiest)
        Me.tpgTrackTags.Controls.Add(Me.Label45)
        Me.tpgTrackTags.Location = New System.Drawing.Point(4, 22)
        Me.tpgTrackTags.Name = "tpgTrackTags"
        Me.tpgTrackTags.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgTrackTags.Size = New System.Drawing.Size(568, 298)
        Me.tpgTrackTags.TabIndex = 7
        Me.tpgTrackTags.Text = "Tags"
        Me.tpgTrackTags.UseVisualStyleBackColor = True
        Me.btnVerwijderenTags.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVerwijderenTags.Location = New System.Drawing.Point(295, 243)
        Me.btnVerwijderenTags.Name = "btnVerwijderenTags"
        Me.btnVerwijderenTags.Size = New System.Drawing.Size(80, 22)
        Me.btnVerwijderenTags.TabIndex = 74
        Me.btnVerwijderenTags.Text = "Verwijderen"
        Me.ToolTip1.SetToolTip(Me.btnVerwijderenTags, "Verwijder alle tags van het audiobestand.")
        Me.btnVerwijderenTags.UseVisualStyleBackColor = True
        Me.btnKopierenTrackGegevensNaarTags.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKopierenTrackGegevensNaarTags.Location = New System.Drawing.Point(381, 243)
        Me.btnKopierenTrackGegevensNaarTags.Name = "btnKopierenTrackGegevensNaarTags"
        Me.btnKopierenTrackGegevensNaarTags.Size = New System.Drawing.Size(80, 22)
        Me.btnKopierenTrackGegevensNaarTags.TabIndex = 75
        Me.btnKopierenTrackGegevensNaarTags.Text = "Kopiëren"
        Me.ToolTip1.SetToolTip(Me.btnKopierenTrackGegevensNaarTags, "Kopieer databasegegevens naar tags.")
        Me.btnKopierenTrackGegevensNaarTags.UseVisualStyleBackColor = True
        Me.btnOpslaanTags.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpslaanTags.Location = New System.Drawing.Point(468, 243)
        Me.btnOpslaanTags.Name = "btnOpslaanTags"
        Me.btnOpslaanTags.Size = New System.Drawing.Size(80, 22)
        Me.btnOpslaanTags.TabIndex = 76
        Me.btnOpslaanTags.Text = "Opslaan"
        Me.ToolTip1.SetToolTip(Me.btnOpslaanTags, "Sla de tags op in het audiobestand.")
        Me.btnOpslaanTags.UseVisualStyleBackColor = True
        Me.txtTagTrackNummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagTrackNummer.Location = New System.Drawing.Point(89, 159)
        Me.txtTagTrackNummer.Name = "txtTagTrackNummer"
        Me.txtTagTrackNummer.Size = New System.Drawing.Size(39, 20)
        Me.txtTagTrackNummer.TabIndex = 72
        Me.txtTagTrackNummer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(5, 163)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(38, 13)
        Me.Label38.TabIndex = 86
        Me.Label38.Text = "Track:"
        Me.txtTagOndertitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagOndertitel.Location = New System.Drawing.Point(463, 216)
        Me.txtTagOndertitel.Name = "txtTagOndertitel"
        Me.txtTagOndertitel.Size = New System.Drawing.Size(23, 20)
        Me.txtTagOndertitel.TabIndex = 66
        Me.txtTagOndertitel.Visible = False
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(379, 219)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(55, 13)
        Me.Label39.TabIndex = 85
        Me.Label39.Text = "Ondertitel:"
        Me.Label39.Visible = False
        Me.txtTagComment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagComment.Location = New System.Drawing.Point(360, 25)
        Me.txtTagComment.Multiline = True
        Me.txtTagComment.Name = "txtTagComment"
        Me.txtTagComment.Size = New System.Drawing.Size(202, 157)
        Me.txtTagComment.TabIndex = 73
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(360, 8)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(28, 13)
        Me.Label40.TabIndex = 84
        Me.Label40.Text = "Info:"
        Me.txtTagComponist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagComponist.Location = New System.Drawing.Point(89, 56)
        Me.txtTagComponist.Name = "txtTagComponist"
        Me.txtTagComponist.Size = New System.Drawing.Size(264, 20)
        Me.txtTagComponist.TabIndex = 67
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(5, 60)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(59, 13)
        Me.Label41.TabIndex = 83
        Me.Label41.Text = "Componist:"
        Me.txtTagAlbumTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagAlbumTitel.Location = New System.Drawing.Point(89, 133)
        Me.txtTagAlbumTitel.Name = "txtTagAlbumTitel"
        Me.txtTagAlbumTitel.Size = New System.Drawing.Size(264, 20)
        Me.txtTagAlbumTitel.TabIndex = 71
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(5, 137)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(67, 13)
        Me.Label42.TabIndex = 82
        Me.Label42.Text = "Titel (album):"
        Me.txtTagAlbumArtiest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagAlbumArtiest.Location = New System.Drawing.Point(89, 107)
        Me.txtTagAlbumArtiest.Name = "txtTagAlbumArtiest"
        Me.txtTagAlbumArtiest.Size = New System.Drawing.Size(264, 20)
        Me.txtTagAlbumArtiest.TabIndex = 70
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(5, 111)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(76, 13)
        Me.Label43.TabIndex = 81
        Me.Label43.Text = "Artiest (album):"
        Me.txtTagGenre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagGenre.Location = New System.Drawing.Point(89, 82)
        Me.txtTagGenre.Name = "txtTagGenre"
        Me.txtTagGenre.Size = New System.Drawing.Size(180, 20)
        Me.txtTagGenre.TabIndex = 68
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(5, 86)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(39, 13)
        Me.Label44.TabIndex = 80
        Me.Label44.Text = "Genre:"
        Me.txtTagJaar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagJaar.Location = New System.Drawing.Point(314, 82)
        Me.txtTagJaar.Name = "txtTagJaar"
        Me.txtTagJaar.Size = New System.Drawing.Size(39, 20)
        Me.txtTagJaar.TabIndex = 69
        Me.txtTagJaar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lblTagJaar.AutoSize = True
        Me.lblTagJaar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagJaar.Location = New System.Drawing.Point(277, 86)
        Me.lblTagJaar.Name = "lblTagJaar"
        Me.lblTagJaar.Size = New System.Drawing.Size(30, 13)
        Me.lblTagJaar.TabIndex = 79
        Me.lblTagJaar.Text = "Jaar:"
        Me.txtTagTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagTitel.Location = New System.Drawing.Point(89, 30)
        Me.txtTagTitel.Name = "txtTagTitel"
        Me.txtTagTitel.Size = New System.Drawing.Size(264, 20)
        Me.txtTagTitel.TabIndex = 65
        Me.lblTagTitel.AutoSize = True
        Me.lblTagTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagTitel.Location = New System.Drawing.Point(5, 34)
        Me.lblTagTitel.Name = "lblTagTitel"
        Me.lblTagTitel.Size = New System.Drawing.Size(30, 13)
        Me.lblTagTitel.TabIndex = 78
        Me.lblTagTitel.Text = "Titel:"
        Me.txtTagArtiest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagArtiest.Location = New System.Drawing.Point(89, 4)
        Me.txtTagArtiest.Name = "txtTagArtiest"
        Me.txtTagArtiest.Size = New System.Drawing.Size(264, 20)
        Me.txtTagArtiest.TabIndex = 64
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(5, 8)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(39, 13)
        Me.Label45.TabIndex = 77
        Me.Label45.Text = "Artiest:"
        Me.tpgTrackBestandsGegevens.Controls.Add(Me.btnRenameAudioFile)
        Me.tpgTrackBestandsGegevens.Controls.Add(Me.lblAudioFileFrequentie)
        Me.tpgTrackBestandsGegevens.Controls.Add(Me.Label25)
        Me.tpgTrackBestandsGegevens.Controls.Add(Me.lblAudioFileBitrateMode)
        Me.tpgTrackBestandsGegevens.Controls.Add(Me.Label26)
        Me.tpgTrackBestandsGegevens.Controls.Add(Me.lblAudioFileMode)
        Me.tpgTrackBestandsGegevens.Controls.Add(Me.Label33)
        Me.tpgTrackBestandsGegevens.Controls.Add(Me.lblAudioFileBitrate)
        Me.tpgTrackBestandsGegevens.Controls.Add(Me.Label34)
        Me.tpgTrackBestandsGegevens.Controls.Add(Me.lblAudioFileGrootte)
        Me.tpgTrackBestandsGegevens.Controls.Add(Me.Label35)
        Me.tpgTrackBestandsGegevens.Controls.Add(Me.lblAudioFileType)
        Me.tpgTrackBestandsGegevens.Controls.Add(Me.Label36)
        Me.tpgTrackBestandsGegevens.Controls.Add(Me.lblAudioFileName)
        Me.tpgTrackBestandsGegevens.Controls.Add(Me.Label37)
        Me.tpgTrackBestandsGegevens.Location = New System.Drawing.Point(4, 22)
        Me.tpgTrackBestandsGegevens.Name = "tpgTrackBestandsGegevens"
        Me.tpgTrackBestandsGegevens.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgTrackBestandsGegevens.Size = New System.Drawing.Size(568, 298)
        Me.tpgTrackBestandsGegevens.TabIndex = 9
        Me.tpgTrackBestandsGegevens.Text = "Bestandsgegevens"
        Me.tpgTrackBestandsGegevens.UseVisualStyleBackColor = True
        Me.btnRenameAudioFile.Location = New System.Drawing.Point(166, 253)
        Me.btnRenameAudioFile.Name = "btnRenameAudioFile"
        Me.btnRenameAudioFile.Size = New System.Drawing.Size(75, 23)
        Me.btnRenameAudioFile.TabIndex = 62
        Me.btnRenameAudioFile.Text = "Hernoemen"
        Me.btnRenameAudioFile.UseVisualStyleBackColor = True
        Me.lblAudioFileFrequentie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAudioFileFrequentie.Location = New System.Drawing.Point(84, 129)
        Me.lblAudioFileFrequentie.Name = "lblAudioFileFrequentie"
        Me.lblAudioFileFrequentie.Size = New System.Drawing.Size(296, 14)
        Me.lblAudioFileFrequentie.TabIndex = 61
        Me.lblAudioFileFrequentie.Text = "Label5"
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(4, 130)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(60, 13)
        Me.Label25.TabIndex = 60
        Me.Label25.Text = "Frequentie:"
        Me.lblAudioFileBitrateMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAudioFileBitrateMode.Location = New System.Drawing.Point(84, 170)
        Me.lblAudioFileBitrateMode.Name = "lblAudioFileBitrateMode"
        Me.lblAudioFileBitrateMode.Size = New System.Drawing.Size(296, 12)
        Me.lblAudioFileBitrateMode.TabIndex = 59
        Me.lblAudioFileBitrateMode.Text = "Label5"
        Me.lblAudioFileBitrateMode.Visible = False
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(4, 170)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(69, 13)
        Me.Label26.TabIndex = 58
        Me.Label26.Text = "Bitrate-mode:"
        Me.Label26.Visible = False
        Me.lblAudioFileMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAudioFileMode.Location = New System.Drawing.Point(84, 109)
        Me.lblAudioFileMode.Name = "lblAudioFileMode"
        Me.lblAudioFileMode.Size = New System.Drawing.Size(296, 15)
        Me.lblAudioFileMode.TabIndex = 57
        Me.lblAudioFileMode.Text = "Label5"
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(4, 110)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(37, 13)
        Me.Label33.TabIndex = 56
        Me.Label33.Text = "Mode:"
        Me.lblAudioFileBitrate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAudioFileBitrate.Location = New System.Drawing.Point(84, 86)
        Me.lblAudioFileBitrate.Name = "lblAudioFileBitrate"
        Me.lblAudioFileBitrate.Size = New System.Drawing.Size(296, 14)
        Me.lblAudioFileBitrate.TabIndex = 55
        Me.lblAudioFileBitrate.Text = "Label5"
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(4, 87)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(40, 13)
        Me.Label34.TabIndex = 54
        Me.Label34.Text = "Bitrate:"
        Me.lblAudioFileGrootte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAudioFileGrootte.Location = New System.Drawing.Point(84, 65)
        Me.lblAudioFileGrootte.Name = "lblAudioFileGrootte"
        Me.lblAudioFileGrootte.Size = New System.Drawing.Size(296, 12)
        Me.lblAudioFileGrootte.TabIndex = 53
        Me.lblAudioFileGrootte.Text = "Label5"
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(4, 65)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(45, 13)
        Me.Label35.TabIndex = 52
        Me.Label35.Text = "Grootte:"
        Me.lblAudioFileType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAudioFileType.Location = New System.Drawing.Point(84, 41)
        Me.lblAudioFileType.Name = "lblAudioFileType"
        Me.lblAudioFileType.Size = New System.Drawing.Size(296, 15)
        Me.lblAudioFileType.TabIndex = 51
        Me.lblAudioFileType.Text = "Label5"
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(4, 42)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(34, 13)
        Me.Label36.TabIndex = 50
        Me.Label36.Text = "Type:"
        Me.lblAudioFileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAudioFileName.Location = New System.Drawing.Point(84, 6)
        Me.lblAudioFileName.Name = "lblAudioFileName"
        Me.lblAudioFileName.Size = New System.Drawing.Size(388, 29)
        Me.lblAudioFileName.TabIndex = 49
        Me.lblAudioFileName.Text = "Label4"
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(4, 8)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(49, 13)
        Me.Label37.TabIndex = 48
        Me.Label37.Text = "Bestand:"
        Me.btnTrackBevestig.Location = New System.Drawing.Point(420, 516)
        Me.btnTrackBevestig.Name = "btnTrackBevestig"
        Me.btnTrackBevestig.Size = New System.Drawing.Size(163, 23)
        Me.btnTrackBevestig.TabIndex = 10
        Me.btnTrackBevestig.Text = "Opslaan && naar volgende track"
        Me.ToolTip1.SetToolTip(Me.btnTrackBevestig, "Sla de track op in de database")
        Me.btnTrackBevestig.UseVisualStyleBackColor = True
        Me.cbTrackTaal.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbTrackTaal.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cbTrackTaal.FormattingEnabled = True
        Me.cbTrackTaal.Location = New System.Drawing.Point(72, 161)
        Me.cbTrackTaal.MaxLength = 100
        Me.cbTrackTaal.Name = "cbTrackTaal"
        Me.cbTrackTaal.Size = New System.Drawing.Size(251, 21)
        Me.cbTrackTaal.TabIndex = 7
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 165)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 60
        Me.Label2.Text = "Taal:"
        Me.txtTrackTrefwoord.Location = New System.Drawing.Point(178, 138)
        Me.txtTrackTrefwoord.MaxLength = 100
        Me.txtTrackTrefwoord.Name = "txtTrackTrefwoord"
        Me.txtTrackTrefwoord.Size = New System.Drawing.Size(145, 20)
        Me.txtTrackTrefwoord.TabIndex = 6
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(114, 142)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 59
        Me.Label7.Text = "Trefwoord:"
        Me.txtTrackJaar.Location = New System.Drawing.Point(72, 138)
        Me.txtTrackJaar.MaxLength = 4
        Me.txtTrackJaar.Name = "txtTrackJaar"
        Me.txtTrackJaar.Size = New System.Drawing.Size(39, 20)
        Me.txtTrackJaar.TabIndex = 5
        Me.txtTrackJaar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lblJaar.AutoSize = True
        Me.lblJaar.Location = New System.Drawing.Point(8, 142)
        Me.lblJaar.Name = "lblJaar"
        Me.lblJaar.Size = New System.Drawing.Size(30, 13)
        Me.lblJaar.TabIndex = 58
        Me.lblJaar.Text = "Jaar:"
        Me.lblGenre.AutoSize = True
        Me.lblGenre.Location = New System.Drawing.Point(8, 118)
        Me.lblGenre.Name = "lblGenre"
        Me.lblGenre.Size = New System.Drawing.Size(39, 13)
        Me.lblGenre.TabIndex = 56
        Me.lblGenre.Text = "Genre:"
        Me.lblComponist.AutoSize = True
        Me.lblComponist.Location = New System.Drawing.Point(8, 94)
        Me.lblComponist.Name = "lblComponist"
        Me.lblComponist.Size = New System.Drawing.Size(59, 13)
        Me.lblComponist.TabIndex = 55
        Me.lblComponist.Text = "Componist:"
        Me.lblUitvoering.AutoSize = True
        Me.lblUitvoering.Location = New System.Drawing.Point(8, 71)
        Me.lblUitvoering.Name = "lblUitvoering"
        Me.lblUitvoering.Size = New System.Drawing.Size(58, 13)
        Me.lblUitvoering.TabIndex = 54
        Me.lblUitvoering.Text = "Uitvoering:"
        Me.lblTitel.AutoSize = True
        Me.lblTitel.Location = New System.Drawing.Point(8, 47)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(30, 13)
        Me.lblTitel.TabIndex = 53
        Me.lblTitel.Text = "Titel:"
        Me.lblArtiest.AutoSize = True
        Me.lblArtiest.Location = New System.Drawing.Point(8, 24)
        Me.lblArtiest.Name = "lblArtiest"
        Me.lblArtiest.Size = New System.Drawing.Size(39, 13)
        Me.lblArtiest.TabIndex = 52
        Me.lblArtiest.Text = "Artiest:"
        Me.gbAlbumData.Controls.Add(Me.txtAlbumUitvoering)
        Me.gbAlbumData.Controls.Add(Me.txtAlbumLabel)
        Me.gbAlbumData.Controls.Add(Me.txtAlbumTitle)
        Me.gbAlbumData.Controls.Add(Me.txtAlbumGenre)
        Me.gbAlbumData.Controls.Add(Me.txtAlbumArtist)
        Me.gbAlbumData.Controls.Add(Me.btnPlayAlbum)
        Me.gbAlbumData.Controls.Add(Me.TabControlAlbum)
        Me.gbAlbumData.Controls.Add(Me.gbAlbumCollectie)
        Me.gbAlbumData.Controls.Add(Me.btnAlbumBevestig)
        Me.gbAlbumData.Controls.Add(Me.cbAlbumTaal)
        Me.gbAlbumData.Controls.Add(Me.Label19)
        Me.gbAlbumData.Controls.Add(Me.txtAlbumBestelNummer)
        Me.gbAlbumData.Controls.Add(Me.Label8)
        Me.gbAlbumData.Controls.Add(Me.Label9)
        Me.gbAlbumData.Controls.Add(Me.Label10)
        Me.gbAlbumData.Controls.Add(Me.Label11)
        Me.gbAlbumData.Controls.Add(Me.txtAlbumJaar)
        Me.gbAlbumData.Controls.Add(Me.Label14)
        Me.gbAlbumData.Controls.Add(Me.Label15)
        Me.gbAlbumData.Controls.Add(Me.Label16)
        Me.gbAlbumData.Location = New System.Drawing.Point(360, 4)
        Me.gbAlbumData.Name = "gbAlbumData"
        Me.gbAlbumData.Size = New System.Drawing.Size(592, 528)
        Me.gbAlbumData.TabIndex = 1
        Me.gbAlbumData.TabStop = False
        Me.gbAlbumData.Text = "Albumgegevens"
        Me.txtAlbumUitvoering.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAlbumUitvoering.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAlbumUitvoering.Location = New System.Drawing.Point(68, 138)
        Me.txtAlbumUitvoering.MaxLength = 50
        Me.txtAlbumUitvoering.Name = "txtAlbumUitvoering"
        Me.txtAlbumUitvoering.Size = New System.Drawing.Size(256, 20)
        Me.txtAlbumUitvoering.TabIndex = 5
        Me.txtAlbumLabel.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAlbumLabel.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAlbumLabel.Location = New System.Drawing.Point(68, 114)
        Me.txtAlbumLabel.MaxLength = 50
        Me.txtAlbumLabel.Name = "txtAlbumLabel"
        Me.txtAlbumLabel.Size = New System.Drawing.Size(256, 20)
        Me.txtAlbumLabel.TabIndex = 4
        Me.txtAlbumTitle.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAlbumTitle.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAlbumTitle.Location = New System.Drawing.Point(68, 43)
        Me.txtAlbumTitle.MaxLength = 100
        Me.txtAlbumTitle.Name = "txtAlbumTitle"
        Me.txtAlbumTitle.Size = New System.Drawing.Size(256, 20)
        Me.txtAlbumTitle.TabIndex = 1
        Me.txtAlbumGenre.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAlbumGenre.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAlbumGenre.Location = New System.Drawing.Point(68, 91)
        Me.txtAlbumGenre.MaxLength = 50
        Me.txtAlbumGenre.Name = "txtAlbumGenre"
        Me.txtAlbumGenre.Size = New System.Drawing.Size(256, 20)
        Me.txtAlbumGenre.TabIndex = 3
        Me.txtAlbumArtist.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtAlbumArtist.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtAlbumArtist.Location = New System.Drawing.Point(68, 20)
        Me.txtAlbumArtist.MaxLength = 100
        Me.txtAlbumArtist.Name = "txtAlbumArtist"
        Me.txtAlbumArtist.Size = New System.Drawing.Size(256, 20)
        Me.txtAlbumArtist.TabIndex = 0
        Me.btnPlayAlbum.Location = New System.Drawing.Point(12, 498)
        Me.btnPlayAlbum.Name = "btnPlayAlbum"
        Me.btnPlayAlbum.Size = New System.Drawing.Size(75, 23)
        Me.btnPlayAlbum.TabIndex = 31
        Me.btnPlayAlbum.Text = "Afspelen"
        Me.btnPlayAlbum.UseVisualStyleBackColor = True
        Me.btnPlayAlbum.Visible = False
        Me.TabControlAlbum.Controls.Add(Me.tpgAlbumDetails)
        Me.TabControlAlbum.Controls.Add(Me.tpgAlbumCredits)
        Me.TabControlAlbum.Controls.Add(Me.tpgAlbumInfo)
        Me.TabControlAlbum.Controls.Add(Me.tpgAlbumDiscogs)
        Me.TabControlAlbum.Controls.Add(Me.tpgAlbumHDA)
        Me.TabControlAlbum.Controls.Add(Me.tpgImages)
        Me.TabControlAlbum.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControlAlbum.Location = New System.Drawing.Point(8, 236)
        Me.TabControlAlbum.Name = "TabControlAlbum"
        Me.TabControlAlbum.SelectedIndex = 0
        Me.TabControlAlbum.Size = New System.Drawing.Size(580, 260)
        Me.TabControlAlbum.TabIndex = 10
        Me.tpgAlbumDetails.Controls.Add(Me.gbAlbumWaardering)
        Me.tpgAlbumDetails.Controls.Add(Me.chkAlbum2)
        Me.tpgAlbumDetails.Controls.Add(Me.chkAlbum3)
        Me.tpgAlbumDetails.Controls.Add(Me.chkAlbum1)
        Me.tpgAlbumDetails.Controls.Add(Me.chkAlbumOngemasterd)
        Me.tpgAlbumDetails.Controls.Add(Me.chkAlbumGeremasterd)
        Me.tpgAlbumDetails.Controls.Add(Me.gbAanschaf)
        Me.tpgAlbumDetails.Controls.Add(Me.gbAlbumFilm)
        Me.tpgAlbumDetails.Location = New System.Drawing.Point(4, 22)
        Me.tpgAlbumDetails.Name = "tpgAlbumDetails"
        Me.tpgAlbumDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAlbumDetails.Size = New System.Drawing.Size(572, 234)
        Me.tpgAlbumDetails.TabIndex = 0
        Me.tpgAlbumDetails.Text = "Details"
        Me.tpgAlbumDetails.UseVisualStyleBackColor = True
        Me.gbAlbumWaardering.Controls.Add(Me.srAlbum)
        Me.gbAlbumWaardering.Location = New System.Drawing.Point(408, 5)
        Me.gbAlbumWaardering.Name = "gbAlbumWaardering"
        Me.gbAlbumWaardering.Size = New System.Drawing.Size(132, 56)
        Me.gbAlbumWaardering.TabIndex = 18
        Me.gbAlbumWaardering.TabStop = False
        Me.gbAlbumWaardering.Text = "Waardering"
        Me.srAlbum.DisplayOnly = False
        Me.srAlbum.Location = New System.Drawing.Point(16, 24)
        Me.srAlbum.Name = "srAlbum"
        Me.srAlbum.Size = New System.Drawing.Size(100, 20)
        Me.srAlbum.StarCount = 5
        Me.srAlbum.StarGold = Nothing
        Me.srAlbum.StarGray = Nothing
        Me.srAlbum.StarHeight = 20
        Me.srAlbum.StarWidth = 20
        Me.srAlbum.TabIndex = 0
        Me.srAlbum.Value = 0
        Me.chkAlbum2.AutoSize = True
        Me.chkAlbum2.Location = New System.Drawing.Point(300, 132)
        Me.chkAlbum2.Name = "chkAlbum2"
        Me.chkAlbum2.Size = New System.Drawing.Size(63, 17)
        Me.chkAlbum2.TabIndex = 5
        Me.chkAlbum2.Text = "Check2"
        Me.chkAlbum2.UseVisualStyleBackColor = True
        Me.chkAlbum3.AutoSize = True
        Me.chkAlbum3.Location = New System.Drawing.Point(300, 152)
        Me.chkAlbum3.Name = "chkAlbum3"
        Me.chkAlbum3.Size = New System.Drawing.Size(63, 17)
        Me.chkAlbum3.TabIndex = 6
        Me.chkAlbum3.Text = "Check3"
        Me.chkAlbum3.UseVisualStyleBackColor = True
        Me.chkAlbum1.AutoSize = True
        Me.chkAlbum1.Location = New System.Drawing.Point(300, 113)
        Me.chkAlbum1.Name = "chkAlbum1"
        Me.chkAlbum1.Size = New System.Drawing.Size(63, 17)
        Me.chkAlbum1.TabIndex = 4
        Me.chkAlbum1.Text = "Check1"
    End Sub
End Class
