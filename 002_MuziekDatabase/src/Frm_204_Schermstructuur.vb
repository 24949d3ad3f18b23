Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_204))
        Me.chkAlbum1.UseVisualStyleBackColor = True
        Me.chkAlbumOngemasterd.AutoSize = True
        Me.chkAlbumOngemasterd.Location = New System.Drawing.Point(300, 36)
        Me.chkAlbumOngemasterd.Name = "chkAlbumOngemasterd"
        Me.chkAlbumOngemasterd.Size = New System.Drawing.Size(89, 17)
        Me.chkAlbumOngemasterd.TabIndex = 2
        Me.chkAlbumOngemasterd.Text = "Ongemasterd"
        Me.chkAlbumOngemasterd.UseVisualStyleBackColor = True
        '
        'chkAlbumGeremasterd
        '
        Me.chkAlbumGeremasterd.AutoSize = True
        Me.chkAlbumGeremasterd.Location = New System.Drawing.Point(300, 16)
        Me.chkAlbumGeremasterd.Name = "chkAlbumGeremasterd"
        Me.chkAlbumGeremasterd.Size = New System.Drawing.Size(86, 17)
        Me.chkAlbumGeremasterd.TabIndex = 1
        Me.chkAlbumGeremasterd.Text = "Geremasterd"
        Me.chkAlbumGeremasterd.UseVisualStyleBackColor = True
        '
        'gbAanschaf
        '
        Me.gbAanschaf.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.gbAanschaf.Controls.Add(Me.txtAlbumOpnameDatum)
        Me.gbAanschaf.Controls.Add(Me.Label22)
        Me.gbAanschaf.Controls.Add(Me.cbAanschafWinkel)
        Me.gbAanschaf.Controls.Add(Me.txtAlbumOntvangstDatum)
        Me.gbAanschaf.Controls.Add(Me.Label27)
        Me.gbAanschaf.Controls.Add(Me.txtAlbumAanschafPrijs)
        Me.gbAanschaf.Controls.Add(Me.Label28)
        Me.gbAanschaf.Controls.Add(Me.txtAlbumAanschafDatum)
        Me.gbAanschaf.Controls.Add(Me.Label29)
        Me.gbAanschaf.Controls.Add(Me.Label30)
        Me.gbAanschaf.Location = New System.Drawing.Point(5, 105)
        Me.gbAanschaf.Name = "gbAanschaf"
        Me.gbAanschaf.Size = New System.Drawing.Size(288, 118)
        Me.gbAanschaf.TabIndex = 3
        Me.gbAanschaf.TabStop = False
        Me.gbAanschaf.Text = "Aanschaf"
        '
        'txtAlbumOpnameDatum
        '
        Me.txtAlbumOpnameDatum.Location = New System.Drawing.Point(92, 92)
        Me.txtAlbumOpnameDatum.MaxLength = 10
        Me.txtAlbumOpnameDatum.Name = "txtAlbumOpnameDatum"
        Me.txtAlbumOpnameDatum.Size = New System.Drawing.Size(64, 20)
        Me.txtAlbumOpnameDatum.TabIndex = 3
        Me.txtAlbumOpnameDatum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(4, 96)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(79, 13)
        Me.Label22.TabIndex = 8
        Me.Label22.Text = "Opnamedatum:"
        '
        'cbAanschafWinkel
        '
        Me.cbAanschafWinkel.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbAanschafWinkel.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cbAanschafWinkel.FormattingEnabled = True
        Me.cbAanschafWinkel.Location = New System.Drawing.Point(56, 20)
        Me.cbAanschafWinkel.Name = "cbAanschafWinkel"
        Me.cbAanschafWinkel.Size = New System.Drawing.Size(228, 21)
        Me.cbAanschafWinkel.TabIndex = 0
        '
        'txtAlbumOntvangstDatum
        '
        Me.txtAlbumOntvangstDatum.Location = New System.Drawing.Point(92, 68)
        Me.txtAlbumOntvangstDatum.MaxLength = 10
        Me.txtAlbumOntvangstDatum.Name = "txtAlbumOntvangstDatum"
        Me.txtAlbumOntvangstDatum.Size = New System.Drawing.Size(64, 20)
        Me.txtAlbumOntvangstDatum.TabIndex = 2
        Me.txtAlbumOntvangstDatum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(4, 72)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 13)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = "Ontvangstdatum:"
        '
        'txtAlbumAanschafPrijs
        '
        Me.txtAlbumAanschafPrijs.Location = New System.Drawing.Point(241, 44)
        Me.txtAlbumAanschafPrijs.MaxLength = 10
        Me.txtAlbumAanschafPrijs.Name = "txtAlbumAanschafPrijs"
        Me.txtAlbumAanschafPrijs.Size = New System.Drawing.Size(43, 20)
        Me.txtAlbumAanschafPrijs.TabIndex = 4
        Me.txtAlbumAanschafPrijs.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(157, 48)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(86, 13)
        Me.Label28.TabIndex = 4
        Me.Label28.Text = "Aankoopbedrag:"
        '
        'txtAlbumAanschafDatum
        '
        Me.txtAlbumAanschafDatum.Location = New System.Drawing.Point(92, 44)
        Me.txtAlbumAanschafDatum.MaxLength = 10
        Me.txtAlbumAanschafDatum.Name = "txtAlbumAanschafDatum"
        Me.txtAlbumAanschafDatum.Size = New System.Drawing.Size(64, 20)
        Me.txtAlbumAanschafDatum.TabIndex = 1
        Me.txtAlbumAanschafDatum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(4, 48)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(84, 13)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "Aanschafdatum:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(4, 24)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(43, 13)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "Winkel:"
        '
        'gbAlbumFilm
        '
        Me.gbAlbumFilm.Controls.Add(Me.btnAlbumFilmEdit)
        Me.gbAlbumFilm.Controls.Add(Me.btnAlbumFilmAdd)
        Me.gbAlbumFilm.Controls.Add(Me.Label1)
        Me.gbAlbumFilm.Controls.Add(Me.cbAlbumFilmType)
        Me.gbAlbumFilm.Controls.Add(Me.cbAlbumFilmTitel)
        Me.gbAlbumFilm.Controls.Add(Me.Label31)
        Me.gbAlbumFilm.Controls.Add(Me.txtAlbumFilmJaar)
        Me.gbAlbumFilm.Controls.Add(Me.Label32)
        Me.gbAlbumFilm.Location = New System.Drawing.Point(5, 5)
        Me.gbAlbumFilm.Name = "gbAlbumFilm"
        Me.gbAlbumFilm.Size = New System.Drawing.Size(288, 94)
        Me.gbAlbumFilm.TabIndex = 0
        Me.gbAlbumFilm.TabStop = False
        Me.gbAlbumFilm.Text = "Film / musical / TV-serie / (Rock)opera"
        '
        'btnAlbumFilmEdit
        '
        Me.btnAlbumFilmEdit.Image = My.Resources.Resources.movies_edit_16
        Me.btnAlbumFilmEdit.Location = New System.Drawing.Point(210, 20)
        Me.btnAlbumFilmEdit.Name = "btnAlbumFilmEdit"
        Me.btnAlbumFilmEdit.Size = New System.Drawing.Size(36, 23)
        Me.btnAlbumFilmEdit.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.btnAlbumFilmEdit, "Film bewerken")
        Me.btnAlbumFilmEdit.UseVisualStyleBackColor = True
        '
        'btnAlbumFilmAdd
        '
        Me.btnAlbumFilmAdd.Image = My.Resources.Resources.movies_add_16
        Me.btnAlbumFilmAdd.Location = New System.Drawing.Point(248, 19)
        Me.btnAlbumFilmAdd.Name = "btnAlbumFilmAdd"
        Me.btnAlbumFilmAdd.Size = New System.Drawing.Size(36, 23)
        Me.btnAlbumFilmAdd.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.btnAlbumFilmAdd, "Film toevoegen")
        Me.btnAlbumFilmAdd.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Type:"
        '
        'cbAlbumFilmType
        '
        Me.cbAlbumFilmType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAlbumFilmType.FormattingEnabled = True
        Me.cbAlbumFilmType.Location = New System.Drawing.Point(42, 20)
        Me.cbAlbumFilmType.Name = "cbAlbumFilmType"
        Me.cbAlbumFilmType.Size = New System.Drawing.Size(121, 21)
        Me.cbAlbumFilmType.TabIndex = 19
        '
        'cbAlbumFilmTitel
        '
        Me.cbAlbumFilmTitel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAlbumFilmTitel.FormattingEnabled = True
        Me.cbAlbumFilmTitel.Location = New System.Drawing.Point(42, 43)
        Me.cbAlbumFilmTitel.Name = "cbAlbumFilmTitel"
        Me.cbAlbumFilmTitel.Size = New System.Drawing.Size(242, 21)
        Me.cbAlbumFilmTitel.TabIndex = 3
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(4, 71)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(30, 13)
        Me.Label31.TabIndex = 6
        Me.Label31.Text = "Jaar:"
        '
        'txtAlbumFilmJaar
        '
        Me.txtAlbumFilmJaar.Location = New System.Drawing.Point(42, 67)
        Me.txtAlbumFilmJaar.Name = "txtAlbumFilmJaar"
        Me.txtAlbumFilmJaar.ReadOnly = True
        Me.txtAlbumFilmJaar.Size = New System.Drawing.Size(39, 20)
        Me.txtAlbumFilmJaar.TabIndex = 4
        Me.txtAlbumFilmJaar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(4, 47)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(30, 13)
        Me.Label32.TabIndex = 4
        Me.Label32.Text = "Titel:"
        '
        'tpgAlbumCredits
        '
        Me.tpgAlbumCredits.Controls.Add(Me.pnlAlbumCredits)
        Me.tpgAlbumCredits.Location = New System.Drawing.Point(4, 22)
        Me.tpgAlbumCredits.Name = "tpgAlbumCredits"
        Me.tpgAlbumCredits.Size = New System.Drawing.Size(572, 234)
        Me.tpgAlbumCredits.TabIndex = 1
        Me.tpgAlbumCredits.Text = "Credits"
        Me.tpgAlbumCredits.UseVisualStyleBackColor = True
        '
        'pnlAlbumCredits
        '
        Me.pnlAlbumCredits.Controls.Add(Me.btnAlbumCreditEdit)
        Me.pnlAlbumCredits.Controls.Add(Me.lstvwAlbumCredits)
        Me.pnlAlbumCredits.Controls.Add(Me.btnAlbumCreditAdd)
        Me.pnlAlbumCredits.Controls.Add(Me.btnAlbumCreditDelete)
        Me.pnlAlbumCredits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAlbumCredits.Location = New System.Drawing.Point(0, 0)
        Me.pnlAlbumCredits.Name = "pnlAlbumCredits"
        Me.pnlAlbumCredits.Size = New System.Drawing.Size(572, 234)
        Me.pnlAlbumCredits.TabIndex = 0
        '
        'btnAlbumCreditEdit
        '
        Me.btnAlbumCreditEdit.Location = New System.Drawing.Point(111, 146)
        Me.btnAlbumCreditEdit.Name = "btnAlbumCreditEdit"
        Me.btnAlbumCreditEdit.Size = New System.Drawing.Size(80, 22)
        Me.btnAlbumCreditEdit.TabIndex = 14
        Me.btnAlbumCreditEdit.Text = "Bewerken"
        Me.ToolTip1.SetToolTip(Me.btnAlbumCreditEdit, "Bewerk een trackcredit.")
        Me.btnAlbumCreditEdit.UseVisualStyleBackColor = True
        '
        'lstvwAlbumCredits
        '
        Me.lstvwAlbumCredits.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lstvwAlbumCredits.ContextMenuStrip = Me.cmsAlbumCredit
        Me.lstvwAlbumCredits.FullRowSelect = True
        Me.lstvwAlbumCredits.HideSelection = False
        Me.lstvwAlbumCredits.Location = New System.Drawing.Point(56, 30)
        Me.lstvwAlbumCredits.Name = "lstvwAlbumCredits"
        Me.lstvwAlbumCredits.Size = New System.Drawing.Size(284, 97)
        Me.lstvwAlbumCredits.TabIndex = 13
        Me.lstvwAlbumCredits.UseCompatibleStateImageBehavior = False
        Me.lstvwAlbumCredits.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Artiest"
        Me.ColumnHeader3.Width = 53
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Rol(len)"
        Me.ColumnHeader4.Width = 96
        '
        'cmsAlbumCredit
        '
        Me.cmsAlbumCredit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAlbumCreditEdit, Me.tsmiAlbumCreditAdd, Me.tsmiAlbumCreditDelete, Me.ToolStripSeparator12, Me.tsmiAlbumCreditArtiestInfo, Me.ToolStripSeparator11, Me.tsmiAlbumCreditAlbumsVanDezeArtiest, Me.tsmiAlbumCreditTracksVanDezeArtiest})
        Me.cmsAlbumCredit.Name = "ContextMenuStrip4"
        Me.cmsAlbumCredit.Size = New System.Drawing.Size(200, 148)
        '
        'tsmiAlbumCreditEdit
        '
        Me.tsmiAlbumCreditEdit.Image = My.Resources.Resources.pencil
        Me.tsmiAlbumCreditEdit.Name = "tsmiAlbumCreditEdit"
        Me.tsmiAlbumCreditEdit.Size = New System.Drawing.Size(199, 22)
        Me.tsmiAlbumCreditEdit.Text = "Bewerk credit"
        '
        'tsmiAlbumCreditAdd
        '
        Me.tsmiAlbumCreditAdd.Image = My.Resources.Resources.icnAddItem
        Me.tsmiAlbumCreditAdd.Name = "tsmiAlbumCreditAdd"
        Me.tsmiAlbumCreditAdd.Size = New System.Drawing.Size(199, 22)
        Me.tsmiAlbumCreditAdd.Text = "Voeg credit toe"
        '
        'tsmiAlbumCreditDelete
        '
        Me.tsmiAlbumCreditDelete.Image = My.Resources.Resources.delete_16
        Me.tsmiAlbumCreditDelete.Name = "tsmiAlbumCreditDelete"
        Me.tsmiAlbumCreditDelete.Size = New System.Drawing.Size(199, 22)
        Me.tsmiAlbumCreditDelete.Text = "Verwijder credit"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(196, 6)
        '
        'tsmiAlbumCreditArtiestInfo
        '
        Me.tsmiAlbumCreditArtiestInfo.Image = My.Resources.Resources.artist_edit
        Me.tsmiAlbumCreditArtiestInfo.Name = "tsmiAlbumCreditArtiestInfo"
        Me.tsmiAlbumCreditArtiestInfo.Size = New System.Drawing.Size(199, 22)
        Me.tsmiAlbumCreditArtiestInfo.Text = "Artiest bewerken"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(196, 6)
        '
        'tsmiAlbumCreditAlbumsVanDezeArtiest
        '
        Me.tsmiAlbumCreditAlbumsVanDezeArtiest.Name = "tsmiAlbumCreditAlbumsVanDezeArtiest"
        Me.tsmiAlbumCreditAlbumsVanDezeArtiest.Size = New System.Drawing.Size(199, 22)
        Me.tsmiAlbumCreditAlbumsVanDezeArtiest.Text = "Albums van deze artiest"
        '
        'tsmiAlbumCreditTracksVanDezeArtiest
        '
        Me.tsmiAlbumCreditTracksVanDezeArtiest.Name = "tsmiAlbumCreditTracksVanDezeArtiest"
        Me.tsmiAlbumCreditTracksVanDezeArtiest.Size = New System.Drawing.Size(199, 22)
        Me.tsmiAlbumCreditTracksVanDezeArtiest.Text = "Tracks van deze artiest"
        '
        'btnAlbumCreditAdd
        '
        Me.btnAlbumCreditAdd.Location = New System.Drawing.Point(188, 136)
        Me.btnAlbumCreditAdd.Name = "btnAlbumCreditAdd"
        Me.btnAlbumCreditAdd.Size = New System.Drawing.Size(80, 22)
        Me.btnAlbumCreditAdd.TabIndex = 1
        Me.btnAlbumCreditAdd.Text = "Toevoegen"
        Me.ToolTip1.SetToolTip(Me.btnAlbumCreditAdd, "Voeg albumcredit(s) toe")
        Me.btnAlbumCreditAdd.UseVisualStyleBackColor = True
        '
        'btnAlbumCreditDelete
        '
        Me.btnAlbumCreditDelete.Location = New System.Drawing.Point(269, 136)
        Me.btnAlbumCreditDelete.Name = "btnAlbumCreditDelete"
        Me.btnAlbumCreditDelete.Size = New System.Drawing.Size(80, 22)
        Me.btnAlbumCreditDelete.TabIndex = 2
        Me.btnAlbumCreditDelete.Text = "Verwijderen"
        Me.ToolTip1.SetToolTip(Me.btnAlbumCreditDelete, "Verwijder de geselecteerde albumcredit(s)")
        Me.btnAlbumCreditDelete.UseVisualStyleBackColor = True
        '
        'tpgAlbumInfo
        '
        Me.tpgAlbumInfo.Controls.Add(Me.tsAlbumTextEditor)
        Me.tpgAlbumInfo.Controls.Add(Me.rtxtAlbumInformatie)
        Me.tpgAlbumInfo.Location = New System.Drawing.Point(4, 22)
        Me.tpgAlbumInfo.Name = "tpgAlbumInfo"
        Me.tpgAlbumInfo.Padding = New System.Windows.Forms.Padding(5)
        Me.tpgAlbumInfo.Size = New System.Drawing.Size(572, 234)
        Me.tpgAlbumInfo.TabIndex = 2
        Me.tpgAlbumInfo.Text = "Albuminfo"
        Me.tpgAlbumInfo.UseVisualStyleBackColor = True
        '
        'tsAlbumTextEditor
        '
        Me.tsAlbumTextEditor.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsAlbumTextEditor.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tscbAlbumFont, Me.tscbAlbumFontSize, Me.tscpAlbum, Me.ToolStripSeparator14, Me.tsbAlbumBold, Me.tsbAlbumItalic, Me.tsbAlbumUnderline, Me.tsbAlbumBullets, Me.ToolStripSeparator16, Me.tsbAlbumCut, Me.tsbAlbumCopy, Me.tsbAlbumPaste, Me.tsbAlbumUndo, Me.tsbAlbumRedo})
        Me.tsAlbumTextEditor.Location = New System.Drawing.Point(5, 5)
        Me.tsAlbumTextEditor.Margin = New System.Windows.Forms.Padding(3)
        Me.tsAlbumTextEditor.Name = "tsAlbumTextEditor"
        Me.tsAlbumTextEditor.Padding = New System.Windows.Forms.Padding(5)
        Me.tsAlbumTextEditor.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tsAlbumTextEditor.Size = New System.Drawing.Size(562, 36)
        Me.tsAlbumTextEditor.TabIndex = 50
        Me.tsAlbumTextEditor.Text = "tsTextEditorTrack"
        '
        'tscbAlbumFont
        '
        Me.tscbAlbumFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscbAlbumFont.Name = "tscbAlbumFont"
        Me.tscbAlbumFont.Size = New System.Drawing.Size(200, 26)
        '
        'tscbAlbumFontSize
        '
        Me.tscbAlbumFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscbAlbumFontSize.Name = "tscbAlbumFontSize"
        Me.tscbAlbumFontSize.Size = New System.Drawing.Size(75, 26)
        '
        'tscpAlbum
        '
        Me.tscpAlbum.AutoSize = False
        Me.tscpAlbum.ButtonDisplayStyle = OfficePickers.ColorPicker.ToolStripColorPickerDisplayType.Button
        Me.tscpAlbum.Color = System.Drawing.Color.Black
        Me.tscpAlbum.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.tscpAlbum.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tscpAlbum.Image = CType(resources.GetObject("tscpAlbum.Image"), System.Drawing.Image)
        Me.tscpAlbum.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tscpAlbum.Name = "tscpAlbum"
        Me.tscpAlbum.Size = New System.Drawing.Size(30, 23)
        Me.tscpAlbum.Text = "A"
        Me.tscpAlbum.ToolTipText = ""
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 26)
        '
        'tsbAlbumBold
        '
        Me.tsbAlbumBold.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAlbumBold.Image = My.Resources.Resources.icnbold
        Me.tsbAlbumBold.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAlbumBold.Name = "tsbAlbumBold"
        Me.tsbAlbumBold.Size = New System.Drawing.Size(23, 23)
        Me.tsbAlbumBold.Text = "Vet"
        '
        'tsbAlbumItalic
        '
        Me.tsbAlbumItalic.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAlbumItalic.Image = My.Resources.Resources.icnitalic
        Me.tsbAlbumItalic.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAlbumItalic.Name = "tsbAlbumItalic"
        Me.tsbAlbumItalic.Size = New System.Drawing.Size(23, 23)
        Me.tsbAlbumItalic.Text = "Cursief"
        '
        'tsbAlbumUnderline
        '
        Me.tsbAlbumUnderline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAlbumUnderline.Image = My.Resources.Resources.icnunderline
        Me.tsbAlbumUnderline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAlbumUnderline.Name = "tsbAlbumUnderline"
        Me.tsbAlbumUnderline.Size = New System.Drawing.Size(23, 23)
        Me.tsbAlbumUnderline.Text = "Onderstreept"
        '
        'tsbAlbumBullets
        '
        Me.tsbAlbumBullets.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAlbumBullets.Image = My.Resources.Resources.icnbullets
        Me.tsbAlbumBullets.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAlbumBullets.Name = "tsbAlbumBullets"
        Me.tsbAlbumBullets.Size = New System.Drawing.Size(23, 23)
        Me.tsbAlbumBullets.Text = "Opsommingstekens"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 26)
        '
        'tsbAlbumCut
        '
        Me.tsbAlbumCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAlbumCut.Image = My.Resources.Resources.icnCut1
        Me.tsbAlbumCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAlbumCut.Name = "tsbAlbumCut"
        Me.tsbAlbumCut.Size = New System.Drawing.Size(23, 23)
        Me.tsbAlbumCut.Text = "Knippen"
        '
        'tsbAlbumCopy
        '
        Me.tsbAlbumCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAlbumCopy.Image = My.Resources.Resources.icncopy
        Me.tsbAlbumCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAlbumCopy.Name = "tsbAlbumCopy"
        Me.tsbAlbumCopy.Size = New System.Drawing.Size(23, 23)
        Me.tsbAlbumCopy.Text = "Kopiëren"
        '
        'tsbAlbumPaste
        '
        Me.tsbAlbumPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAlbumPaste.Image = My.Resources.Resources.icnpaste1
        Me.tsbAlbumPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAlbumPaste.Name = "tsbAlbumPaste"
        Me.tsbAlbumPaste.Size = New System.Drawing.Size(23, 23)
        Me.tsbAlbumPaste.Text = "Plakken"
        '
        'tsbAlbumUndo
        '
        Me.tsbAlbumUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAlbumUndo.Image = My.Resources.Resources.icnundo
        Me.tsbAlbumUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAlbumUndo.Name = "tsbAlbumUndo"
        Me.tsbAlbumUndo.Size = New System.Drawing.Size(23, 23)
        Me.tsbAlbumUndo.Text = "Ongedaan maken"
        '
        'tsbAlbumRedo
        '
        Me.tsbAlbumRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAlbumRedo.Image = My.Resources.Resources.icnredo
        Me.tsbAlbumRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAlbumRedo.Name = "tsbAlbumRedo"
        Me.tsbAlbumRedo.Size = New System.Drawing.Size(23, 23)
        Me.tsbAlbumRedo.Text = "Opnieuw"
        '
        'rtxtAlbumInformatie
        '
        Me.rtxtAlbumInformatie.AcceptsTab = True
        Me.rtxtAlbumInformatie.ContextMenuStrip = Me.cmsAlbumTextEdit
        Me.rtxtAlbumInformatie.HideSelection = False
        Me.rtxtAlbumInformatie.Location = New System.Drawing.Point(5, 184)
        Me.rtxtAlbumInformatie.Name = "rtxtAlbumInformatie"
        Me.rtxtAlbumInformatie.Size = New System.Drawing.Size(306, 45)
        Me.rtxtAlbumInformatie.TabIndex = 15
        Me.rtxtAlbumInformatie.Text = ""
        '
        'cmsAlbumTextEdit
        '
        Me.cmsAlbumTextEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAlbumTextEditBewerken, Me.ToolStripSeparator4, Me.tsmiAlbumTextEditKnippen, Me.tsmiAlbumTextEditKopiëren, Me.tsmiAlbumTextEditPlakken, Me.tsmiAlbumTextEditVerwijderen, Me.ToolStripSeparator6, Me.tsmiAlbumTextEditAllesSelecteren})
        Me.cmsAlbumTextEdit.Name = "ContextMenuStrip1"
        Me.cmsAlbumTextEdit.Size = New System.Drawing.Size(204, 148)
        '
        'tsmiAlbumTextEditBewerken
        '
        Me.tsmiAlbumTextEditBewerken.Name = "tsmiAlbumTextEditBewerken"
        Me.tsmiAlbumTextEditBewerken.Size = New System.Drawing.Size(203, 22)
        Me.tsmiAlbumTextEditBewerken.Text = "Bewerken"
        Me.tsmiAlbumTextEditBewerken.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(200, 6)
        Me.ToolStripSeparator4.Visible = False
        '
        'tsmiAlbumTextEditKnippen
        '
        Me.tsmiAlbumTextEditKnippen.Image = My.Resources.Resources.icnCut1
        Me.tsmiAlbumTextEditKnippen.Name = "tsmiAlbumTextEditKnippen"
        Me.tsmiAlbumTextEditKnippen.ShortcutKeyDisplayString = "Ctrl + X"
        Me.tsmiAlbumTextEditKnippen.Size = New System.Drawing.Size(203, 22)
        Me.tsmiAlbumTextEditKnippen.Text = "Knippen"
        '
        'tsmiAlbumTextEditKopiëren
        '
        Me.tsmiAlbumTextEditKopiëren.Image = My.Resources.Resources.icncopy
        Me.tsmiAlbumTextEditKopiëren.Name = "tsmiAlbumTextEditKopiëren"
        Me.tsmiAlbumTextEditKopiëren.ShortcutKeyDisplayString = "Ctrl + C"
        Me.tsmiAlbumTextEditKopiëren.Size = New System.Drawing.Size(203, 22)
        Me.tsmiAlbumTextEditKopiëren.Text = "Kopiëren"
        '
        'tsmiAlbumTextEditPlakken
        '
        Me.tsmiAlbumTextEditPlakken.Image = My.Resources.Resources.icnpaste1
        Me.tsmiAlbumTextEditPlakken.Name = "tsmiAlbumTextEditPlakken"
        Me.tsmiAlbumTextEditPlakken.ShortcutKeyDisplayString = "Ctrl + V"
        Me.tsmiAlbumTextEditPlakken.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.tsmiAlbumTextEditPlakken.Size = New System.Drawing.Size(203, 22)
        Me.tsmiAlbumTextEditPlakken.Text = "Plakken"
        '
        'tsmiAlbumTextEditVerwijderen
        '
        Me.tsmiAlbumTextEditVerwijderen.Name = "tsmiAlbumTextEditVerwijderen"
        Me.tsmiAlbumTextEditVerwijderen.ShortcutKeyDisplayString = "Del"
        Me.tsmiAlbumTextEditVerwijderen.Size = New System.Drawing.Size(203, 22)
        Me.tsmiAlbumTextEditVerwijderen.Text = "Verwijderen"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(200, 6)
        '
        'tsmiAlbumTextEditAllesSelecteren
        '
        Me.tsmiAlbumTextEditAllesSelecteren.Name = "tsmiAlbumTextEditAllesSelecteren"
        Me.tsmiAlbumTextEditAllesSelecteren.ShortcutKeyDisplayString = "Ctrl + A"
        Me.tsmiAlbumTextEditAllesSelecteren.Size = New System.Drawing.Size(203, 22)
        Me.tsmiAlbumTextEditAllesSelecteren.Text = "Alles selecteren"
        '
        'tpgAlbumDiscogs
        '
        Me.tpgAlbumDiscogs.Controls.Add(Me.pnlDiscogsUnknown)
        Me.tpgAlbumDiscogs.Controls.Add(Me.pnlDiscogsInCollection)
        Me.tpgAlbumDiscogs.Controls.Add(Me.pnlDiscogsWanted)
        Me.tpgAlbumDiscogs.Location = New System.Drawing.Point(4, 22)
        Me.tpgAlbumDiscogs.Name = "tpgAlbumDiscogs"
        Me.tpgAlbumDiscogs.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAlbumDiscogs.Size = New System.Drawing.Size(572, 234)
        Me.tpgAlbumDiscogs.TabIndex = 3
        Me.tpgAlbumDiscogs.Text = "Discogs"
        Me.tpgAlbumDiscogs.UseVisualStyleBackColor = True
        '
        'pnlDiscogsUnknown
        '
        Me.pnlDiscogsUnknown.Controls.Add(Me.btnDiscogsAddToWantedListOrCollection)
        Me.pnlDiscogsUnknown.Controls.Add(Me.rbDiscogsAddToWantedList)
        Me.pnlDiscogsUnknown.Controls.Add(Me.rbDiscogsAddToCollection)
        Me.pnlDiscogsUnknown.Controls.Add(Me.lblDiscogsInfo)
        Me.pnlDiscogsUnknown.Controls.Add(Me.lblDiscogsReleaseCode)
        Me.pnlDiscogsUnknown.Controls.Add(Me.txtDiscogsReleaseCode)
        Me.pnlDiscogsUnknown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDiscogsUnknown.Location = New System.Drawing.Point(3, 3)
        Me.pnlDiscogsUnknown.Name = "pnlDiscogsUnknown"
        Me.pnlDiscogsUnknown.Size = New System.Drawing.Size(566, 228)
        Me.pnlDiscogsUnknown.TabIndex = 19
        '
        'btnDiscogsAddToWantedListOrCollection
        '
        Me.btnDiscogsAddToWantedListOrCollection.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDiscogsAddToWantedListOrCollection.Location = New System.Drawing.Point(485, 200)
        Me.btnDiscogsAddToWantedListOrCollection.Name = "btnDiscogsAddToWantedListOrCollection"
        Me.btnDiscogsAddToWantedListOrCollection.Size = New System.Drawing.Size(75, 23)
        Me.btnDiscogsAddToWantedListOrCollection.TabIndex = 3
        Me.btnDiscogsAddToWantedListOrCollection.Text = "Toepassen"
        Me.btnDiscogsAddToWantedListOrCollection.UseVisualStyleBackColor = True
        '
        'rbDiscogsAddToWantedList
        '
        Me.rbDiscogsAddToWantedList.AutoSize = True
        Me.rbDiscogsAddToWantedList.Location = New System.Drawing.Point(5, 105)
        Me.rbDiscogsAddToWantedList.Name = "rbDiscogsAddToWantedList"
        Me.rbDiscogsAddToWantedList.Size = New System.Drawing.Size(245, 17)
        Me.rbDiscogsAddToWantedList.TabIndex = 2
        Me.rbDiscogsAddToWantedList.TabStop = True
        Me.rbDiscogsAddToWantedList.Text = "Voeg de release toe aan je Discogs-verlanglijst"
        Me.rbDiscogsAddToWantedList.UseVisualStyleBackColor = True
        '
        'rbDiscogsAddToCollection
        '
        Me.rbDiscogsAddToCollection.AutoSize = True
        Me.rbDiscogsAddToCollection.Location = New System.Drawing.Point(5, 80)
        Me.rbDiscogsAddToCollection.Name = "rbDiscogsAddToCollection"
        Me.rbDiscogsAddToCollection.Size = New System.Drawing.Size(382, 17)
        Me.rbDiscogsAddToCollection.TabIndex = 1
        Me.rbDiscogsAddToCollection.TabStop = True
        Me.rbDiscogsAddToCollection.Text = "Voeg de release toe aan Discogs en/of synchroniseer met MuziekDatabase"
        Me.rbDiscogsAddToCollection.UseVisualStyleBackColor = True
        '
        'lblDiscogsInfo
        '
        Me.lblDiscogsInfo.Location = New System.Drawing.Point(5, 5)
        Me.lblDiscogsInfo.Name = "lblDiscogsInfo"
        Me.lblDiscogsInfo.Size = New System.Drawing.Size(552, 37)
        Me.lblDiscogsInfo.TabIndex = 2
        Me.lblDiscogsInfo.Text = "Dit album is nog niet toegevoegd aan je Discogs-verlanglijst of je Discogs-collect" &
    "ie. Op basis van de release-code kun je dit album toevoegen aan je verlanglijst o" &
    "f collectie."
        '
        'lblDiscogsReleaseCode
        '
        Me.lblDiscogsReleaseCode.AutoSize = True
        Me.lblDiscogsReleaseCode.Location = New System.Drawing.Point(5, 50)
        Me.lblDiscogsReleaseCode.Name = "lblDiscogsReleaseCode"
        Me.lblDiscogsReleaseCode.Size = New System.Drawing.Size(76, 13)
        Me.lblDiscogsReleaseCode.TabIndex = 1
        Me.lblDiscogsReleaseCode.Text = "Release code:"
        '
        'txtDiscogsReleaseCode
        '
        Me.txtDiscogsReleaseCode.Location = New System.Drawing.Point(81, 46)
        Me.txtDiscogsReleaseCode.Name = "txtDiscogsReleaseCode"
        Me.txtDiscogsReleaseCode.Size = New System.Drawing.Size(100, 20)
        Me.txtDiscogsReleaseCode.TabIndex = 0
        '
        'pnlDiscogsInCollection
        '
        Me.pnlDiscogsInCollection.Controls.Add(Me.gbDiscogsfolder)
        Me.pnlDiscogsInCollection.Controls.Add(Me.gbDiscogsCollectionDelete)
        Me.pnlDiscogsInCollection.Controls.Add(Me.lblDiscogsInCollection)
        Me.pnlDiscogsInCollection.Location = New System.Drawing.Point(3, 3)
        Me.pnlDiscogsInCollection.Name = "pnlDiscogsInCollection"
        Me.pnlDiscogsInCollection.Size = New System.Drawing.Size(566, 187)
        Me.pnlDiscogsInCollection.TabIndex = 20
        '
        'gbDiscogsfolder
        '
        Me.gbDiscogsfolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbDiscogsfolder.Controls.Add(Me.lblDiscogsFolder)
        Me.gbDiscogsfolder.Controls.Add(Me.cbDiscogsFolder)
        Me.gbDiscogsfolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDiscogsfolder.Location = New System.Drawing.Point(5, 40)
        Me.gbDiscogsfolder.Name = "gbDiscogsfolder"
        Me.gbDiscogsfolder.Size = New System.Drawing.Size(555, 50)
        Me.gbDiscogsfolder.TabIndex = 0
        Me.gbDiscogsfolder.TabStop = False
        Me.gbDiscogsfolder.Text = "Discogs-folder"
        '
        'lblDiscogsFolder
        '
        Me.lblDiscogsFolder.AutoSize = True
        Me.lblDiscogsFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiscogsFolder.Location = New System.Drawing.Point(6, 22)
        Me.lblDiscogsFolder.Name = "lblDiscogsFolder"
        Me.lblDiscogsFolder.Size = New System.Drawing.Size(77, 13)
        Me.lblDiscogsFolder.TabIndex = 3
        Me.lblDiscogsFolder.Text = "Discogs-folder:"
        '
        'cbDiscogsFolder
        '
        Me.cbDiscogsFolder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDiscogsFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDiscogsFolder.FormattingEnabled = True
        Me.cbDiscogsFolder.Location = New System.Drawing.Point(87, 19)
        Me.cbDiscogsFolder.Name = "cbDiscogsFolder"
        Me.cbDiscogsFolder.Size = New System.Drawing.Size(216, 21)
        Me.cbDiscogsFolder.TabIndex = 0
        '
        'gbDiscogsCollectionDelete
        '
        Me.gbDiscogsCollectionDelete.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbDiscogsCollectionDelete.Controls.Add(Me.chkDiscogsCollectionDelete)
        Me.gbDiscogsCollectionDelete.Controls.Add(Me.btnDiscogsCollectionDelete)
        Me.gbDiscogsCollectionDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDiscogsCollectionDelete.Location = New System.Drawing.Point(5, 99)
        Me.gbDiscogsCollectionDelete.Name = "gbDiscogsCollectionDelete"
        Me.gbDiscogsCollectionDelete.Size = New System.Drawing.Size(555, 50)
        Me.gbDiscogsCollectionDelete.TabIndex = 1
        Me.gbDiscogsCollectionDelete.TabStop = False
        Me.gbDiscogsCollectionDelete.Text = "Verwijder van Discogs-collectie"
        '
        'chkDiscogsCollectionDelete
        '
        Me.chkDiscogsCollectionDelete.AutoSize = True
        Me.chkDiscogsCollectionDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDiscogsCollectionDelete.Location = New System.Drawing.Point(5, 25)
        Me.chkDiscogsCollectionDelete.Name = "chkDiscogsCollectionDelete"
        Me.chkDiscogsCollectionDelete.Size = New System.Drawing.Size(229, 17)
        Me.chkDiscogsCollectionDelete.TabIndex = 0
        Me.chkDiscogsCollectionDelete.Text = "Verwijder dit album van je Discogs-collectie"
        Me.chkDiscogsCollectionDelete.UseVisualStyleBackColor = True
        '
        'btnDiscogsCollectionDelete
        '
        Me.btnDiscogsCollectionDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDiscogsCollectionDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDiscogsCollectionDelete.Location = New System.Drawing.Point(245, 20)
        Me.btnDiscogsCollectionDelete.Name = "btnDiscogsCollectionDelete"
        Me.btnDiscogsCollectionDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDiscogsCollectionDelete.TabIndex = 1
        Me.btnDiscogsCollectionDelete.Text = "Verwijder"
        Me.ToolTip1.SetToolTip(Me.btnDiscogsCollectionDelete, "Verwijder dit album van je Discogs-collectie")
        Me.btnDiscogsCollectionDelete.UseVisualStyleBackColor = True
        '
        'lblDiscogsInCollection
        '
        Me.lblDiscogsInCollection.Location = New System.Drawing.Point(5, 5)
        Me.lblDiscogsInCollection.Name = "lblDiscogsInCollection"
        Me.lblDiscogsInCollection.Size = New System.Drawing.Size(559, 35)
        Me.lblDiscogsInCollection.TabIndex = 4
        Me.lblDiscogsInCollection.Text = "Je hebt dit album toegevoegd aan je Discogs-collectie. Je kunt dit album verplaats" &
    "en naar een andere Discogs-folder of verwijderen uit je Discogs-collectie."
        '
        'pnlDiscogsWanted
        '
        Me.pnlDiscogsWanted.Controls.Add(Me.gbDiscogsWantedListDelete)
        Me.pnlDiscogsWanted.Controls.Add(Me.lblDiscogsWantedlist)
        Me.pnlDiscogsWanted.Location = New System.Drawing.Point(3, 3)
        Me.pnlDiscogsWanted.Name = "pnlDiscogsWanted"
        Me.pnlDiscogsWanted.Size = New System.Drawing.Size(566, 228)
        Me.pnlDiscogsWanted.TabIndex = 21
        '
        'gbDiscogsWantedListDelete
        '
        Me.gbDiscogsWantedListDelete.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbDiscogsWantedListDelete.Controls.Add(Me.chkDiscogsWantedListDelete)
        Me.gbDiscogsWantedListDelete.Controls.Add(Me.btnDiscogsWantedListDelete)
        Me.gbDiscogsWantedListDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDiscogsWantedListDelete.Location = New System.Drawing.Point(5, 30)
        Me.gbDiscogsWantedListDelete.Name = "gbDiscogsWantedListDelete"
        Me.gbDiscogsWantedListDelete.Size = New System.Drawing.Size(555, 50)
        Me.gbDiscogsWantedListDelete.TabIndex = 7
        Me.gbDiscogsWantedListDelete.TabStop = False
        Me.gbDiscogsWantedListDelete.Text = "Verwijder van Discogs-verlanglijst"
        '
        'chkDiscogsWantedListDelete
        '
        Me.chkDiscogsWantedListDelete.AutoSize = True
        Me.chkDiscogsWantedListDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDiscogsWantedListDelete.Location = New System.Drawing.Point(5, 25)
        Me.chkDiscogsWantedListDelete.Name = "chkDiscogsWantedListDelete"
        Me.chkDiscogsWantedListDelete.Size = New System.Drawing.Size(239, 17)
        Me.chkDiscogsWantedListDelete.TabIndex = 0
        Me.chkDiscogsWantedListDelete.Text = "Verwijder dit album van je Discogs-verlanglijst"
        Me.chkDiscogsWantedListDelete.UseVisualStyleBackColor = True
        '
        'btnDiscogsWantedListDelete
        '
        Me.btnDiscogsWantedListDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDiscogsWantedListDelete.Location = New System.Drawing.Point(252, 21)
        Me.btnDiscogsWantedListDelete.Name = "btnDiscogsWantedListDelete"
        Me.btnDiscogsWantedListDelete.Size = New System.Drawing.Size(68, 23)
        Me.btnDiscogsWantedListDelete.TabIndex = 6
        Me.btnDiscogsWantedListDelete.Text = "Verwijder"
        Me.ToolTip1.SetToolTip(Me.btnDiscogsWantedListDelete, "Verwijder dit album van je Discogs-verlanglijst")
        Me.btnDiscogsWantedListDelete.UseVisualStyleBackColor = True
        '
        'lblDiscogsWantedlist
        '
        Me.lblDiscogsWantedlist.Location = New System.Drawing.Point(5, 5)
        Me.lblDiscogsWantedlist.Name = "lblDiscogsWantedlist"
        Me.lblDiscogsWantedlist.Size = New System.Drawing.Size(559, 35)
        Me.lblDiscogsWantedlist.TabIndex = 5
        Me.lblDiscogsWantedlist.Text = "Je hebt dit album toegevoegd aan je Discogs-verlanglijst. Je kunt dit album verwij" &
    "deren uit je Discogs-collectie."
        '
        'tpgAlbumHDA
        '
        Me.tpgAlbumHDA.Controls.Add(Me.lblAlbumHDALocation)
        Me.tpgAlbumHDA.Controls.Add(Me.lstvFolderInhoud)
        Me.tpgAlbumHDA.Controls.Add(Me.btnChangeHDALocatie)
        Me.tpgAlbumHDA.Controls.Add(Me.Label24)
        Me.tpgAlbumHDA.Controls.Add(Me.chkIsHDA)
        Me.tpgAlbumHDA.Location = New System.Drawing.Point(4, 22)
        Me.tpgAlbumHDA.Name = "tpgAlbumHDA"
        Me.tpgAlbumHDA.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAlbumHDA.Size = New System.Drawing.Size(572, 234)
        Me.tpgAlbumHDA.TabIndex = 4
        Me.tpgAlbumHDA.Text = "Harddiskaudio"
        Me.tpgAlbumHDA.UseVisualStyleBackColor = True
        '
        'lblAlbumHDALocation
        '
        Me.lblAlbumHDALocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlbumHDALocation.Location = New System.Drawing.Point(60, 33)
        Me.lblAlbumHDALocation.Name = "lblAlbumHDALocation"
        Me.lblAlbumHDALocation.Size = New System.Drawing.Size(500, 15)
        Me.lblAlbumHDALocation.TabIndex = 18
        Me.lblAlbumHDALocation.Text = "Label25"
        '
        'lstvFolderInhoud
        '
        Me.lstvFolderInhoud.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmNaam, Me.clmGewijzigdOp, Me.clmGrootte})
        Me.lstvFolderInhoud.FullRowSelect = True
        Me.lstvFolderInhoud.GridLines = True
        Me.lstvFolderInhoud.HideSelection = False
        Me.lstvFolderInhoud.Location = New System.Drawing.Point(10, 56)
        Me.lstvFolderInhoud.Name = "lstvFolderInhoud"
        Me.lstvFolderInhoud.Size = New System.Drawing.Size(438, 148)
        Me.lstvFolderInhoud.SmallImageList = Me.ImageList2
        Me.lstvFolderInhoud.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lstvFolderInhoud.TabIndex = 17
        Me.lstvFolderInhoud.UseCompatibleStateImageBehavior = False
        Me.lstvFolderInhoud.View = System.Windows.Forms.View.Details
        '
        'clmNaam
        '
        Me.clmNaam.Text = "Naam"
        '
        'clmGewijzigdOp
        '
        Me.clmGewijzigdOp.Text = "Gewijzigd op"
        '
        'clmGrootte
        '
        Me.clmGrootte.Text = "Grootte"
        '
        'btnChangeHDALocatie
        '
        Me.btnChangeHDALocatie.Image = My.Resources.Resources.icnFolderOpenen1
        Me.btnChangeHDALocatie.Location = New System.Drawing.Point(135, 5)
        Me.btnChangeHDALocatie.Name = "btnChangeHDALocatie"
        Me.btnChangeHDALocatie.Size = New System.Drawing.Size(28, 22)
        Me.btnChangeHDALocatie.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.btnChangeHDALocatie, "Wijzig locatie.")
        Me.btnChangeHDALocatie.UseVisualStyleBackColor = True
        Me.btnChangeHDALocatie.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(5, 34)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 13)
        Me.Label24.TabIndex = 14
        Me.Label24.Text = "Locatie:"
        '
        'chkIsHDA
        '
        Me.chkIsHDA.AutoSize = True
        Me.chkIsHDA.Location = New System.Drawing.Point(8, 8)
        Me.chkIsHDA.Name = "chkIsHDA"
        Me.chkIsHDA.Size = New System.Drawing.Size(125, 17)
        Me.chkIsHDA.TabIndex = 13
        Me.chkIsHDA.Text = "Harddiskaudio-album"
        Me.chkIsHDA.UseVisualStyleBackColor = True
        '
        'tpgImages
        '
        Me.tpgImages.Controls.Add(Me.btnAlbumImagePrevious)
        Me.tpgImages.Controls.Add(Me.btnAlbumImageNext)
        Me.tpgImages.Location = New System.Drawing.Point(4, 22)
        Me.tpgImages.Name = "tpgImages"
        Me.tpgImages.Size = New System.Drawing.Size(572, 234)
        Me.tpgImages.TabIndex = 5
        Me.tpgImages.Text = "Afbeeldingen"
        Me.tpgImages.UseVisualStyleBackColor = True
        '
        'btnAlbumImagePrevious
        '
        Me.btnAlbumImagePrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAlbumImagePrevious.Location = New System.Drawing.Point(412, 205)
        Me.btnAlbumImagePrevious.Name = "btnAlbumImagePrevious"
        Me.btnAlbumImagePrevious.Size = New System.Drawing.Size(75, 23)
        Me.btnAlbumImagePrevious.TabIndex = 12
        Me.btnAlbumImagePrevious.Text = "Vorige"
        Me.btnAlbumImagePrevious.UseVisualStyleBackColor = True
        '
        'btnAlbumImageNext
        '
        Me.btnAlbumImageNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAlbumImageNext.Location = New System.Drawing.Point(490, 205)
        Me.btnAlbumImageNext.Name = "btnAlbumImageNext"
        Me.btnAlbumImageNext.Size = New System.Drawing.Size(75, 23)
        Me.btnAlbumImageNext.TabIndex = 13
        Me.btnAlbumImageNext.Text = "Volgende"
        Me.btnAlbumImageNext.UseVisualStyleBackColor = True
        '
        'gbAlbumCollectie
        '
        Me.gbAlbumCollectie.Controls.Add(Me.chkInVerzameling)
        Me.gbAlbumCollectie.Controls.Add(Me.txtAlbumLocatie)
        Me.gbAlbumCollectie.Controls.Add(Me.Label20)
        Me.gbAlbumCollectie.Controls.Add(Me.lblAlbumMediumTypeEnNummer)
        Me.gbAlbumCollectie.Controls.Add(Me.cbAlbumKwaliteit)
        Me.gbAlbumCollectie.Controls.Add(Me.Label18)
        Me.gbAlbumCollectie.Controls.Add(Me.lblMediumTypeEnNummerLabel)
        Me.gbAlbumCollectie.Location = New System.Drawing.Point(328, 12)
        Me.gbAlbumCollectie.Name = "gbAlbumCollectie"
        Me.gbAlbumCollectie.Size = New System.Drawing.Size(260, 108)
        Me.gbAlbumCollectie.TabIndex = 8
        Me.gbAlbumCollectie.TabStop = False
        Me.gbAlbumCollectie.Text = "Collectie"
        '
        'chkInVerzameling
        '
        Me.chkInVerzameling.AutoSize = True
        Me.chkInVerzameling.Checked = True
        Me.chkInVerzameling.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInVerzameling.Location = New System.Drawing.Point(8, 20)
        Me.chkInVerzameling.Name = "chkInVerzameling"
        Me.chkInVerzameling.Size = New System.Drawing.Size(94, 17)
        Me.chkInVerzameling.TabIndex = 12
        Me.chkInVerzameling.TabStop = False
        Me.chkInVerzameling.Text = "In verzameling"
        Me.chkInVerzameling.UseVisualStyleBackColor = True
        '
        'txtAlbumLocatie
        '
        Me.txtAlbumLocatie.Location = New System.Drawing.Point(56, 84)
        Me.txtAlbumLocatie.MaxLength = 100
        Me.txtAlbumLocatie.Name = "txtAlbumLocatie"
        Me.txtAlbumLocatie.Size = New System.Drawing.Size(200, 20)
        Me.txtAlbumLocatie.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(4, 88)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(45, 13)
        Me.Label20.TabIndex = 10
        Me.Label20.Text = "Locatie:"
        '
        'lblAlbumMediumTypeEnNummer
        '
        Me.lblAlbumMediumTypeEnNummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlbumMediumTypeEnNummer.Location = New System.Drawing.Point(56, 43)
        Me.lblAlbumMediumTypeEnNummer.Name = "lblAlbumMediumTypeEnNummer"
        Me.lblAlbumMediumTypeEnNummer.Size = New System.Drawing.Size(135, 13)
        Me.lblAlbumMediumTypeEnNummer.TabIndex = 7
        Me.lblAlbumMediumTypeEnNummer.Text = "Label19"
        '
        'cbAlbumKwaliteit
        '
        Me.cbAlbumKwaliteit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbAlbumKwaliteit.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cbAlbumKwaliteit.FormattingEnabled = True
        Me.cbAlbumKwaliteit.Location = New System.Drawing.Point(56, 60)
        Me.cbAlbumKwaliteit.MaxLength = 40
        Me.cbAlbumKwaliteit.Name = "cbAlbumKwaliteit"
        Me.cbAlbumKwaliteit.Size = New System.Drawing.Size(200, 21)
        Me.cbAlbumKwaliteit.TabIndex = 0
    End Sub
End Class
