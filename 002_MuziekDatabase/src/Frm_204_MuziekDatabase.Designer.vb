Partial Class Frm_204
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_204))
        Me.gbSelectExpressMode.Controls.Add(Me.rbAddTrackByTrack)
        Me.gbSelectExpressMode.Controls.Add(Me.Label47)
        Me.gbSelectExpressMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSelectExpressMode.Location = New System.Drawing.Point(465, 205)
        Me.gbSelectExpressMode.Name = "gbSelectExpressMode"
        Me.gbSelectExpressMode.Size = New System.Drawing.Size(540, 115)
        Me.gbSelectExpressMode.TabIndex = 24
        Me.gbSelectExpressMode.TabStop = False
        Me.gbSelectExpressMode.Tag = "Done"
        Me.gbSelectExpressMode.Text = "Track voor track of in één keer"
        '
        'rbAddAllTracksAtOnce
        '
        Me.rbAddAllTracksAtOnce.AutoSize = True
        Me.rbAddAllTracksAtOnce.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAddAllTracksAtOnce.Location = New System.Drawing.Point(8, 75)
        Me.rbAddAllTracksAtOnce.Name = "rbAddAllTracksAtOnce"
        Me.rbAddAllTracksAtOnce.Size = New System.Drawing.Size(293, 17)
        Me.rbAddAllTracksAtOnce.TabIndex = 34
        Me.rbAddAllTracksAtOnce.TabStop = True
        Me.rbAddAllTracksAtOnce.Text = "Laat MuziekDatabase alle tracks in één keer toevoegen."
        Me.rbAddAllTracksAtOnce.UseVisualStyleBackColor = True
        '
        'rbAddTrackByTrack
        '
        Me.rbAddTrackByTrack.AutoSize = True
        Me.rbAddTrackByTrack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAddTrackByTrack.Location = New System.Drawing.Point(8, 55)
        Me.rbAddTrackByTrack.Name = "rbAddTrackByTrack"
        Me.rbAddTrackByTrack.Size = New System.Drawing.Size(180, 17)
        Me.rbAddTrackByTrack.TabIndex = 33
        Me.rbAddTrackByTrack.TabStop = True
        Me.rbAddTrackByTrack.Text = "Ik voeg tracks één voor één toe."
        Me.rbAddTrackByTrack.UseVisualStyleBackColor = True
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(8, 20)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(520, 13)
        Me.Label47.TabIndex = 32
        Me.Label47.Text = "Wil je zelf alle tracks één voor één toevoegen of wil je dat MuziekDatabase alle " & _
    "tracks in één keer toevoegt?"
        '
        'gbDataSourceExternalOrManual
        '
        Me.gbDataSourceExternalOrManual.Controls.Add(Me.Label21)
        Me.gbDataSourceExternalOrManual.Controls.Add(Me.rbExterneGegevens)
        Me.gbDataSourceExternalOrManual.Controls.Add(Me.rbHandmatig)
        Me.gbDataSourceExternalOrManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDataSourceExternalOrManual.Location = New System.Drawing.Point(0, 386)
        Me.gbDataSourceExternalOrManual.Name = "gbDataSourceExternalOrManual"
        Me.gbDataSourceExternalOrManual.Size = New System.Drawing.Size(540, 115)
        Me.gbDataSourceExternalOrManual.TabIndex = 16
        Me.gbDataSourceExternalOrManual.TabStop = False
        Me.gbDataSourceExternalOrManual.Tag = "Done"
        Me.gbDataSourceExternalOrManual.Text = "Manier van gegevens invoeren"
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(8, 20)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(527, 35)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "Selecteer of je de gegevens ophaalt (uit Discogs of via Bestandsnaamimport of het" & _
    " lezen van de CD) of dat je de gegevens zelf invoert."
        '
        'rbExterneGegevens
        '
        Me.rbExterneGegevens.AutoSize = True
        Me.rbExterneGegevens.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbExterneGegevens.Location = New System.Drawing.Point(8, 55)
        Me.rbExterneGegevens.Name = "rbExterneGegevens"
        Me.rbExterneGegevens.Size = New System.Drawing.Size(215, 17)
        Me.rbExterneGegevens.TabIndex = 0
        Me.rbExterneGegevens.Text = "Discogs, CD lezen, bestandsnaamimport"
        Me.rbExterneGegevens.UseVisualStyleBackColor = True
        '
        'rbHandmatig
        '
        Me.rbHandmatig.AutoSize = True
        Me.rbHandmatig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbHandmatig.Location = New System.Drawing.Point(8, 75)
        Me.rbHandmatig.Name = "rbHandmatig"
        Me.rbHandmatig.Size = New System.Drawing.Size(244, 17)
        Me.rbHandmatig.TabIndex = 3
        Me.rbHandmatig.Text = "Handmatig album- en trackgegevens opgeven"
        Me.rbHandmatig.UseVisualStyleBackColor = True
        '
        'pgbDiscogsAlbumImagesDownload
        '
        Me.pgbDiscogsAlbumImagesDownload.Location = New System.Drawing.Point(550, 624)
        Me.pgbDiscogsAlbumImagesDownload.Name = "pgbDiscogsAlbumImagesDownload"
        Me.pgbDiscogsAlbumImagesDownload.Size = New System.Drawing.Size(288, 23)
        Me.pgbDiscogsAlbumImagesDownload.TabIndex = 27
        Me.pgbDiscogsAlbumImagesDownload.Visible = False
        '
        'lblNotificationDiscogsAlbumImages
        '
        Me.lblNotificationDiscogsAlbumImages.AutoSize = True
        Me.lblNotificationDiscogsAlbumImages.Location = New System.Drawing.Point(552, 607)
        Me.lblNotificationDiscogsAlbumImages.Name = "lblNotificationDiscogsAlbumImages"
        Me.lblNotificationDiscogsAlbumImages.Size = New System.Drawing.Size(286, 13)
        Me.lblNotificationDiscogsAlbumImages.TabIndex = 3
        Me.lblNotificationDiscogsAlbumImages.Text = "De albumafbeeldingen worden gedownload van Discogs ..."
        Me.lblNotificationDiscogsAlbumImages.Visible = False
        '
        'gbSelectAudioFiles
        '
        Me.gbSelectAudioFiles.Controls.Add(Me.lblWarning)
        Me.gbSelectAudioFiles.Controls.Add(Me.pbWarning)
        Me.gbSelectAudioFiles.Controls.Add(Me.btnSelectAudioFilesReset)
        Me.gbSelectAudioFiles.Controls.Add(Me.txtSelectAudioFilesAlbumTitle)
        Me.gbSelectAudioFiles.Controls.Add(Me.txtSelectAudioFilesAlbumArtist)
        Me.gbSelectAudioFiles.Controls.Add(Me.Label49)
        Me.gbSelectAudioFiles.Controls.Add(Me.Label48)
        Me.gbSelectAudioFiles.Controls.Add(Me.lblHint)
        Me.gbSelectAudioFiles.Controls.Add(Me.lstvSelectedAudioFiles)
        Me.gbSelectAudioFiles.Controls.Add(Me.dgvFNI_HarddiskAudio)
        Me.gbSelectAudioFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSelectAudioFiles.Location = New System.Drawing.Point(0, 648)
        Me.gbSelectAudioFiles.Name = "gbSelectAudioFiles"
        Me.gbSelectAudioFiles.Size = New System.Drawing.Size(680, 395)
        Me.gbSelectAudioFiles.TabIndex = 21
        Me.gbSelectAudioFiles.TabStop = False
        Me.gbSelectAudioFiles.Tag = "Done"
        Me.gbSelectAudioFiles.Text = "Selecteer audiobestanden"
        '
        'lblWarning
        '
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.Maroon
        Me.lblWarning.Location = New System.Drawing.Point(455, 31)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(220, 50)
        Me.lblWarning.TabIndex = 25
        Me.lblWarning.Text = "Dit harddiskaudio-album bestaat al! Je kunt dit niet nogmaals toevoegen!"
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbWarning
        '
        Me.pbWarning.Image = My.Resources.Resources.MessageboxIconWarning
        Me.pbWarning.Location = New System.Drawing.Point(395, 31)
        Me.pbWarning.Name = "pbWarning"
        Me.pbWarning.Size = New System.Drawing.Size(60, 50)
        Me.pbWarning.TabIndex = 24
        Me.pbWarning.TabStop = False
        '
        'btnSelectAudioFilesReset
        '
        Me.btnSelectAudioFilesReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAudioFilesReset.Location = New System.Drawing.Point(595, 300)
        Me.btnSelectAudioFilesReset.Name = "btnSelectAudioFilesReset"
        Me.btnSelectAudioFilesReset.Size = New System.Drawing.Size(75, 23)
        Me.btnSelectAudioFilesReset.TabIndex = 23
        Me.btnSelectAudioFilesReset.Text = "Opnieuw"
        Me.ToolTip1.SetToolTip(Me.btnSelectAudioFilesReset, "Negeer de geselecteerde audiobestanden en selecteer opnieuw de audiobestanden.")
        Me.btnSelectAudioFilesReset.UseVisualStyleBackColor = True
        '
        'txtSelectAudioFilesAlbumTitle
        '
        Me.txtSelectAudioFilesAlbumTitle.Location = New System.Drawing.Point(75, 55)
        Me.txtSelectAudioFilesAlbumTitle.Name = "txtSelectAudioFilesAlbumTitle"
        Me.txtSelectAudioFilesAlbumTitle.Size = New System.Drawing.Size(287, 20)
        Me.txtSelectAudioFilesAlbumTitle.TabIndex = 22
        '
        'txtSelectAudioFilesAlbumArtist
        '
        Me.txtSelectAudioFilesAlbumArtist.Location = New System.Drawing.Point(75, 27)
        Me.txtSelectAudioFilesAlbumArtist.Name = "txtSelectAudioFilesAlbumArtist"
        Me.txtSelectAudioFilesAlbumArtist.Size = New System.Drawing.Size(287, 20)
        Me.txtSelectAudioFilesAlbumArtist.TabIndex = 21
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(8, 59)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(55, 13)
        Me.Label49.TabIndex = 20
        Me.Label49.Text = "Albumtitel:"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(8, 31)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(67, 13)
        Me.Label48.TabIndex = 19
        Me.Label48.Text = "Albumartiest:"
        '
        'lblHint
        '
        Me.lblHint.AllowDrop = True
        Me.lblHint.BackColor = System.Drawing.SystemColors.Control
        Me.lblHint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHint.Location = New System.Drawing.Point(43, 130)
        Me.lblHint.Name = "lblHint"
        Me.lblHint.Size = New System.Drawing.Size(500, 140)
        Me.lblHint.TabIndex = 3
        Me.lblHint.Text = "Dubbelklik om audiobestanden toe te voegen of sleep de audiobestanden vanuit Verk" & _
    "enner naar dit kader."
        Me.lblHint.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstvSelectedAudioFiles
        '
        Me.lstvSelectedAudioFiles.AllowDrop = True
        Me.lstvSelectedAudioFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmAudioFileName})
        Me.lstvSelectedAudioFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstvSelectedAudioFiles.FullRowSelect = True
        Me.lstvSelectedAudioFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstvSelectedAudioFiles.HideSelection = False
        Me.lstvSelectedAudioFiles.Location = New System.Drawing.Point(33, 110)
        Me.lstvSelectedAudioFiles.Name = "lstvSelectedAudioFiles"
        Me.lstvSelectedAudioFiles.Size = New System.Drawing.Size(525, 190)
        Me.lstvSelectedAudioFiles.TabIndex = 18
        Me.lstvSelectedAudioFiles.UseCompatibleStateImageBehavior = False
        Me.lstvSelectedAudioFiles.View = System.Windows.Forms.View.Details
        '
        'dgvFNI_HarddiskAudio
        '
        Me.dgvFNI_HarddiskAudio.AllowDrop = True
        Me.dgvFNI_HarddiskAudio.AllowUserToAddRows = False
        Me.dgvFNI_HarddiskAudio.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvFNI_HarddiskAudio.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvFNI_HarddiskAudio.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFNI_HarddiskAudio.Location = New System.Drawing.Point(8, 85)
        Me.dgvFNI_HarddiskAudio.Name = "dgvFNI_HarddiskAudio"
        Me.dgvFNI_HarddiskAudio.ReadOnly = True
        Me.dgvFNI_HarddiskAudio.RowHeadersVisible = False
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvFNI_HarddiskAudio.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvFNI_HarddiskAudio.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvFNI_HarddiskAudio.Size = New System.Drawing.Size(545, 219)
        Me.dgvFNI_HarddiskAudio.TabIndex = 17
        '
        'gbInCollection
        '
        Me.gbInCollection.Controls.Add(Me.rbInCollectionFalse)
        Me.gbInCollection.Controls.Add(Me.rbInCollectionTrue)
        Me.gbInCollection.Controls.Add(Me.Label17)
        Me.gbInCollection.Controls.Add(Me.btnGetAvailableMediumtypeNummers)
        Me.gbInCollection.Controls.Add(Me.Label12)
        Me.gbInCollection.Controls.Add(Me.txtMediumNummer)
        Me.gbInCollection.Controls.Add(Me.cbMediumType)
        Me.gbInCollection.Controls.Add(Me.Label13)
        Me.gbInCollection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbInCollection.Location = New System.Drawing.Point(0, 204)
        Me.gbInCollection.Name = "gbInCollection"
        Me.gbInCollection.Size = New System.Drawing.Size(540, 175)
        Me.gbInCollection.TabIndex = 15
        Me.gbInCollection.TabStop = False
        Me.gbInCollection.Tag = "Done"
        Me.gbInCollection.Text = "Mediumtype en -nummer"
        '
        'rbInCollectionFalse
        '
        Me.rbInCollectionFalse.AutoSize = True
        Me.rbInCollectionFalse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbInCollectionFalse.Location = New System.Drawing.Point(8, 133)
        Me.rbInCollectionFalse.Name = "rbInCollectionFalse"
        Me.rbInCollectionFalse.Size = New System.Drawing.Size(208, 17)
        Me.rbInCollectionFalse.TabIndex = 16
        Me.rbInCollectionFalse.TabStop = True
        Me.rbInCollectionFalse.Text = "Ik heb het album (nog) niet in mijn bezit"
        Me.rbInCollectionFalse.UseVisualStyleBackColor = True
        '
        'rbInCollectionTrue
        '
        Me.rbInCollectionTrue.AutoSize = True
        Me.rbInCollectionTrue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbInCollectionTrue.Location = New System.Drawing.Point(8, 45)
        Me.rbInCollectionTrue.Name = "rbInCollectionTrue"
        Me.rbInCollectionTrue.Size = New System.Drawing.Size(161, 17)
        Me.rbInCollectionTrue.TabIndex = 15
        Me.rbInCollectionTrue.TabStop = True
        Me.rbInCollectionTrue.Text = "Ik heb het album in mijn bezit"
        Me.rbInCollectionTrue.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(8, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(500, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Geef aan of je het album dat je toe wil voegen in je bezit hebt en zoja wat het m" & _
    "ediumtype en -nummer is."
        '
        'btnGetAvailableMediumtypeNummers
        '
        Me.btnGetAvailableMediumtypeNummers.Image = My.Resources.Resources.GetMediumNummer
        Me.btnGetAvailableMediumtypeNummers.Location = New System.Drawing.Point(213, 97)
        Me.btnGetAvailableMediumtypeNummers.Margin = New System.Windows.Forms.Padding(0)
        Me.btnGetAvailableMediumtypeNummers.Name = "btnGetAvailableMediumtypeNummers"
        Me.btnGetAvailableMediumtypeNummers.Size = New System.Drawing.Size(44, 25)
        Me.btnGetAvailableMediumtypeNummers.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.btnGetAvailableMediumtypeNummers, "Bepaal of selecteer een beschikbaar mediumnummer")
        Me.btnGetAvailableMediumtypeNummers.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(25, 76)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(67, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Mediumtype:"
        '
        'txtMediumNummer
        '
        Me.txtMediumNummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMediumNummer.Location = New System.Drawing.Point(115, 100)
        Me.txtMediumNummer.MaxLength = 10
        Me.txtMediumNummer.Name = "txtMediumNummer"
        Me.txtMediumNummer.Size = New System.Drawing.Size(94, 20)
        Me.txtMediumNummer.TabIndex = 12
        '
        'cbMediumType
        '
        Me.cbMediumType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbMediumType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbMediumType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMediumType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMediumType.FormattingEnabled = True
        Me.cbMediumType.Location = New System.Drawing.Point(115, 72)
        Me.cbMediumType.Name = "cbMediumType"
        Me.cbMediumType.Size = New System.Drawing.Size(142, 21)
        Me.cbMediumType.TabIndex = 11
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(25, 104)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(84, 13)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "Mediumnummer:"
        '
        'gbTagsOrBNI
        '
        Me.gbTagsOrBNI.Controls.Add(Me.rbHDAAlbumTags)
        Me.gbTagsOrBNI.Controls.Add(Me.rbHDAAlbumBNI)
        Me.gbTagsOrBNI.Controls.Add(Me.Label23)
        Me.gbTagsOrBNI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbTagsOrBNI.Location = New System.Drawing.Point(0, 528)
        Me.gbTagsOrBNI.Name = "gbTagsOrBNI"
        Me.gbTagsOrBNI.Size = New System.Drawing.Size(540, 115)
        Me.gbTagsOrBNI.TabIndex = 20
        Me.gbTagsOrBNI.TabStop = False
        Me.gbTagsOrBNI.Tag = "Done"
        Me.gbTagsOrBNI.Text = "Trackinformatie"
        '
        'rbHDAAlbumTags
        '
        Me.rbHDAAlbumTags.AutoSize = True
        Me.rbHDAAlbumTags.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbHDAAlbumTags.Location = New System.Drawing.Point(8, 55)
        Me.rbHDAAlbumTags.Name = "rbHDAAlbumTags"
        Me.rbHDAAlbumTags.Size = New System.Drawing.Size(49, 17)
        Me.rbHDAAlbumTags.TabIndex = 12
        Me.rbHDAAlbumTags.Text = "Tags"
        Me.rbHDAAlbumTags.UseVisualStyleBackColor = True
        '
        'rbHDAAlbumBNI
        '
        Me.rbHDAAlbumBNI.AutoSize = True
        Me.rbHDAAlbumBNI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbHDAAlbumBNI.Location = New System.Drawing.Point(8, 75)
        Me.rbHDAAlbumBNI.Name = "rbHDAAlbumBNI"
        Me.rbHDAAlbumBNI.Size = New System.Drawing.Size(123, 17)
        Me.rbHDAAlbumBNI.TabIndex = 14
        Me.rbHDAAlbumBNI.Text = "Bestandsnaamimport"
        Me.rbHDAAlbumBNI.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(8, 20)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(525, 20)
        Me.Label23.TabIndex = 13
        Me.Label23.Text = "Je kunt op twee manieren informatie verkrijgen uit de audiobestanden. Selecteer h" & _
    "ieronder de gewenste wijze."
        '
        'gbSelectAlbum
        '
        Me.gbSelectAlbum.Controls.Add(Me.txtSearchForAlbumToBeCompletedTitle)
        Me.gbSelectAlbum.Controls.Add(Me.Label57)
        Me.gbSelectAlbum.Controls.Add(Me.lstvAlbumsToBeCompleted)
        Me.gbSelectAlbum.Controls.Add(Me.btnSearchForAlbumToBeCompleted)
        Me.gbSelectAlbum.Controls.Add(Me.txtSearchForAlbumToBeCompletedArtist)
        Me.gbSelectAlbum.Controls.Add(Me.Label4)
        Me.gbSelectAlbum.Controls.Add(Me.Label3)
        Me.gbSelectAlbum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSelectAlbum.Location = New System.Drawing.Point(0, 76)
        Me.gbSelectAlbum.Name = "gbSelectAlbum"
        Me.gbSelectAlbum.Size = New System.Drawing.Size(540, 249)
        Me.gbSelectAlbum.TabIndex = 19
        Me.gbSelectAlbum.TabStop = False
        Me.gbSelectAlbum.Tag = "Done"
        Me.gbSelectAlbum.Text = "Selecteer album"
        '
        'txtSearchForAlbumToBeCompletedTitle
        '
        Me.txtSearchForAlbumToBeCompletedTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchForAlbumToBeCompletedTitle.Location = New System.Drawing.Point(280, 46)
        Me.txtSearchForAlbumToBeCompletedTitle.Name = "txtSearchForAlbumToBeCompletedTitle"
        Me.txtSearchForAlbumToBeCompletedTitle.Size = New System.Drawing.Size(180, 20)
        Me.txtSearchForAlbumToBeCompletedTitle.TabIndex = 1
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(238, 50)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(30, 13)
        Me.Label57.TabIndex = 32
        Me.Label57.Text = "Titel:"
        '
        'lstvAlbumsToBeCompleted
        '
        Me.lstvAlbumsToBeCompleted.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmAlbum})
        Me.lstvAlbumsToBeCompleted.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstvAlbumsToBeCompleted.FullRowSelect = True
        Me.lstvAlbumsToBeCompleted.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstvAlbumsToBeCompleted.HideSelection = False
        Me.lstvAlbumsToBeCompleted.Location = New System.Drawing.Point(55, 69)
        Me.lstvAlbumsToBeCompleted.MultiSelect = False
        Me.lstvAlbumsToBeCompleted.Name = "lstvAlbumsToBeCompleted"
        Me.lstvAlbumsToBeCompleted.Size = New System.Drawing.Size(480, 171)
        Me.lstvAlbumsToBeCompleted.TabIndex = 3
        Me.lstvAlbumsToBeCompleted.UseCompatibleStateImageBehavior = False
        Me.lstvAlbumsToBeCompleted.View = System.Windows.Forms.View.Details
        '
        'clmAlbum
        '
        Me.clmAlbum.Text = "Album"
        '
        'btnSearchForAlbumToBeCompleted
        '
        Me.btnSearchForAlbumToBeCompleted.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearchForAlbumToBeCompleted.Location = New System.Drawing.Point(460, 45)
        Me.btnSearchForAlbumToBeCompleted.Name = "btnSearchForAlbumToBeCompleted"
        Me.btnSearchForAlbumToBeCompleted.Size = New System.Drawing.Size(75, 23)
        Me.btnSearchForAlbumToBeCompleted.TabIndex = 2
        Me.btnSearchForAlbumToBeCompleted.Text = "Zoek"
        Me.btnSearchForAlbumToBeCompleted.UseVisualStyleBackColor = True
        '
        'txtSearchForAlbumToBeCompletedArtist
        '
        Me.txtSearchForAlbumToBeCompletedArtist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchForAlbumToBeCompletedArtist.Location = New System.Drawing.Point(55, 44)
        Me.txtSearchForAlbumToBeCompletedArtist.Name = "txtSearchForAlbumToBeCompletedArtist"
        Me.txtSearchForAlbumToBeCompletedArtist.Size = New System.Drawing.Size(180, 20)
        Me.txtSearchForAlbumToBeCompletedArtist.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(177, 13)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Zoek het album dat je wil aanvullen."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Artiest:"
        '
        'gbSelectAlbumType
        '
        Me.gbSelectAlbumType.Controls.Add(Me.rbHarddiskAudioAlbum)
        Me.gbSelectAlbumType.Controls.Add(Me.rbPhysicalAlbum)
        Me.gbSelectAlbumType.Controls.Add(Me.Label46)
        Me.gbSelectAlbumType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSelectAlbumType.Location = New System.Drawing.Point(460, 76)
        Me.gbSelectAlbumType.Name = "gbSelectAlbumType"
        Me.gbSelectAlbumType.Size = New System.Drawing.Size(540, 115)
        Me.gbSelectAlbumType.TabIndex = 22
        Me.gbSelectAlbumType.TabStop = False
        Me.gbSelectAlbumType.Tag = "Done"
        Me.gbSelectAlbumType.Text = "Selecteer type album"
        '
        'rbHarddiskAudioAlbum
        '
        Me.rbHarddiskAudioAlbum.AutoSize = True
        Me.rbHarddiskAudioAlbum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbHarddiskAudioAlbum.Location = New System.Drawing.Point(8, 75)
        Me.rbHarddiskAudioAlbum.Name = "rbHarddiskAudioAlbum"
        Me.rbHarddiskAudioAlbum.Size = New System.Drawing.Size(124, 17)
        Me.rbHarddiskAudioAlbum.TabIndex = 31
        Me.rbHarddiskAudioAlbum.TabStop = True
        Me.rbHarddiskAudioAlbum.Text = "Harddiskaudio-album"
        Me.rbHarddiskAudioAlbum.UseVisualStyleBackColor = True
        '
        'rbPhysicalAlbum
        '
        Me.rbPhysicalAlbum.AutoSize = True
        Me.rbPhysicalAlbum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPhysicalAlbum.Location = New System.Drawing.Point(8, 55)
        Me.rbPhysicalAlbum.Name = "rbPhysicalAlbum"
        Me.rbPhysicalAlbum.Size = New System.Drawing.Size(250, 17)
        Me.rbPhysicalAlbum.TabIndex = 1
        Me.rbPhysicalAlbum.TabStop = True
        Me.rbPhysicalAlbum.Text = "Fysiek album (CD, LP, DAT, MD, cassette, etc.)"
        Me.rbPhysicalAlbum.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(8, 20)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(231, 13)
        Me.Label46.TabIndex = 0
        Me.Label46.Text = "Selecteer het type album dat je toe wilt voegen:"
        '
        'pnlResultExpressMode
        '
        Me.pnlResultExpressMode.Controls.Add(Me.prgbExpressMode)
        Me.pnlResultExpressMode.Controls.Add(Me.lblResultExpressMode)
        Me.pnlResultExpressMode.Location = New System.Drawing.Point(405, 425)
        Me.pnlResultExpressMode.Name = "pnlResultExpressMode"
        Me.pnlResultExpressMode.Size = New System.Drawing.Size(540, 115)
        Me.pnlResultExpressMode.TabIndex = 26
        '
        'prgbExpressMode
        '
        Me.prgbExpressMode.Location = New System.Drawing.Point(95, 65)
        Me.prgbExpressMode.Name = "prgbExpressMode"
        Me.prgbExpressMode.Size = New System.Drawing.Size(345, 23)
        Me.prgbExpressMode.TabIndex = 34
        '
        'lblResultExpressMode
        '
        Me.lblResultExpressMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultExpressMode.Location = New System.Drawing.Point(0, 35)
        Me.lblResultExpressMode.Name = "lblResultExpressMode"
        Me.lblResultExpressMode.Size = New System.Drawing.Size(540, 35)
        Me.lblResultExpressMode.TabIndex = 33
        Me.lblResultExpressMode.Text = "Wil je alleen een album toevoegen of een album mét tracks?"
        Me.lblResultExpressMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmsHDAAudioFiles
        '
        Me.cmsHDAAudioFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSelectAudioFile, Me.tsmiDeleteSelectedAudioFile})
        Me.cmsHDAAudioFiles.Name = "cmsHDAAudioFiles"
        Me.cmsHDAAudioFiles.Size = New System.Drawing.Size(215, 48)
        '
        'tsmiSelectAudioFile
        '
        Me.tsmiSelectAudioFile.Name = "tsmiSelectAudioFile"
        Me.tsmiSelectAudioFile.Size = New System.Drawing.Size(214, 22)
        Me.tsmiSelectAudioFile.Text = "Selecteer audio-bestanden"
        '
        'tsmiDeleteSelectedAudioFile
        '
        Me.tsmiDeleteSelectedAudioFile.Name = "tsmiDeleteSelectedAudioFile"
        Me.tsmiDeleteSelectedAudioFile.Size = New System.Drawing.Size(214, 22)
        Me.tsmiDeleteSelectedAudioFile.Text = "Verwijder audio-bestand"
        '
        'pnlStep2
        '
        Me.pnlStep2.Controls.Add(Me.trvwAlbum)
        Me.pnlStep2.Controls.Add(Me.gbTrackData)
        Me.pnlStep2.Controls.Add(Me.gbAlbumData)
        Me.pnlStep2.Location = New System.Drawing.Point(964, 4)
        Me.pnlStep2.Name = "pnlStep2"
        Me.pnlStep2.Size = New System.Drawing.Size(956, 552)
        Me.pnlStep2.TabIndex = 2
        '
        'trvwAlbum
        '
        Me.trvwAlbum.HideSelection = False
        Me.trvwAlbum.ImageIndex = 0
        Me.trvwAlbum.ImageList = Me.ImageList1
        Me.trvwAlbum.Location = New System.Drawing.Point(4, 4)
        Me.trvwAlbum.Name = "trvwAlbum"
        Me.trvwAlbum.SelectedImageIndex = 0
        Me.trvwAlbum.Size = New System.Drawing.Size(352, 528)
        Me.trvwAlbum.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Album")
        Me.ImageList1.Images.SetKeyName(1, "LP")
        Me.ImageList1.Images.SetKeyName(2, "Track")
        '
        'gbTrackData
        '
        Me.gbTrackData.Controls.Add(Me.txtTrackComposer)
        Me.gbTrackData.Controls.Add(Me.txtTrackUitvoering)
        Me.gbTrackData.Controls.Add(Me.txtTrackTitle)
        Me.gbTrackData.Controls.Add(Me.txtTrackGenre)
        Me.gbTrackData.Controls.Add(Me.txtTrackArtist)
        Me.gbTrackData.Controls.Add(Me.pnlCollectieGegevens)
        Me.gbTrackData.Controls.Add(Me.TabControlTrack)
        Me.gbTrackData.Controls.Add(Me.btnTrackBevestig)
        Me.gbTrackData.Controls.Add(Me.cbTrackTaal)
        Me.gbTrackData.Controls.Add(Me.Label2)
        Me.gbTrackData.Controls.Add(Me.txtTrackTrefwoord)
        Me.gbTrackData.Controls.Add(Me.Label7)
        Me.gbTrackData.Controls.Add(Me.txtTrackJaar)
        Me.gbTrackData.Controls.Add(Me.lblJaar)
        Me.gbTrackData.Controls.Add(Me.lblGenre)
        Me.gbTrackData.Controls.Add(Me.lblComponist)
        Me.gbTrackData.Controls.Add(Me.lblUitvoering)
        Me.gbTrackData.Controls.Add(Me.lblTitel)
        Me.gbTrackData.Controls.Add(Me.lblArtiest)
        Me.gbTrackData.Location = New System.Drawing.Point(360, 2)
        Me.gbTrackData.Name = "gbTrackData"
        Me.gbTrackData.Size = New System.Drawing.Size(588, 544)
        Me.gbTrackData.TabIndex = 2
        Me.gbTrackData.TabStop = False
        Me.gbTrackData.Text = "Trackgegevens"
        '
        'txtTrackComposer
        '
        Me.txtTrackComposer.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTrackComposer.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTrackComposer.Location = New System.Drawing.Point(72, 90)
        Me.txtTrackComposer.MaxLength = 100
        Me.txtTrackComposer.Name = "txtTrackComposer"
        Me.txtTrackComposer.Size = New System.Drawing.Size(251, 20)
        Me.txtTrackComposer.TabIndex = 3
        '
        'txtTrackUitvoering
        '
        Me.txtTrackUitvoering.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTrackUitvoering.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTrackUitvoering.Location = New System.Drawing.Point(72, 67)
        Me.txtTrackUitvoering.MaxLength = 50
        Me.txtTrackUitvoering.Name = "txtTrackUitvoering"
        Me.txtTrackUitvoering.Size = New System.Drawing.Size(251, 20)
        Me.txtTrackUitvoering.TabIndex = 2
        '
        'txtTrackTitle
        '
        Me.txtTrackTitle.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTrackTitle.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTrackTitle.Location = New System.Drawing.Point(72, 43)
        Me.txtTrackTitle.MaxLength = 100
        Me.txtTrackTitle.Name = "txtTrackTitle"
        Me.txtTrackTitle.Size = New System.Drawing.Size(251, 20)
        Me.txtTrackTitle.TabIndex = 1
        '
        'txtTrackGenre
        '
        Me.txtTrackGenre.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTrackGenre.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTrackGenre.Location = New System.Drawing.Point(72, 114)
        Me.txtTrackGenre.MaxLength = 50
        Me.txtTrackGenre.Name = "txtTrackGenre"
        Me.txtTrackGenre.Size = New System.Drawing.Size(251, 20)
        Me.txtTrackGenre.TabIndex = 4
        '
        'txtTrackArtist
        '
        Me.txtTrackArtist.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTrackArtist.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTrackArtist.Location = New System.Drawing.Point(72, 20)
        Me.txtTrackArtist.MaxLength = 100
        Me.txtTrackArtist.Name = "txtTrackArtist"
        Me.txtTrackArtist.Size = New System.Drawing.Size(251, 20)
        Me.txtTrackArtist.TabIndex = 0
        '
        'pnlCollectieGegevens
        '
        Me.pnlCollectieGegevens.Controls.Add(Me.GbTrackCollectie)
        Me.pnlCollectieGegevens.Location = New System.Drawing.Point(328, 8)
        Me.pnlCollectieGegevens.Name = "pnlCollectieGegevens"
        Me.pnlCollectieGegevens.Size = New System.Drawing.Size(256, 180)
        Me.pnlCollectieGegevens.TabIndex = 9
        '
        'GbTrackCollectie
        '
        Me.GbTrackCollectie.Controls.Add(Me.txtTrackDiscKant)
        Me.GbTrackCollectie.Controls.Add(Me.txtTrackNummer)
        Me.GbTrackCollectie.Controls.Add(Me.cbTrackKwaliteit)
        Me.GbTrackCollectie.Controls.Add(Me.lblKwaliteit)
        Me.GbTrackCollectie.Controls.Add(Me.txtTrackTijd)
        Me.GbTrackCollectie.Controls.Add(Me.lblTijd)
        Me.GbTrackCollectie.Controls.Add(Me.lblTrackNummer)
        Me.GbTrackCollectie.Controls.Add(Me.lblDiscKant)
        Me.GbTrackCollectie.Controls.Add(Me.lblTrackMediumTypeEnNummer)
        Me.GbTrackCollectie.Controls.Add(Me.lblMediumType)
        Me.GbTrackCollectie.Location = New System.Drawing.Point(2, 2)
        Me.GbTrackCollectie.Name = "GbTrackCollectie"
        Me.GbTrackCollectie.Size = New System.Drawing.Size(254, 174)
        Me.GbTrackCollectie.TabIndex = 8
        Me.GbTrackCollectie.TabStop = False
        Me.GbTrackCollectie.Text = "Collectie"
        '
        'txtTrackDiscKant
        '
        Me.txtTrackDiscKant.Location = New System.Drawing.Point(74, 40)
        Me.txtTrackDiscKant.Name = "txtTrackDiscKant"
        Me.txtTrackDiscKant.Size = New System.Drawing.Size(29, 20)
        Me.txtTrackDiscKant.TabIndex = 0
        Me.txtTrackDiscKant.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTrackDiscKant.Visible = False
        '
        'txtTrackNummer
        '
        Me.txtTrackNummer.Location = New System.Drawing.Point(74, 66)
        Me.txtTrackNummer.MaxLength = 2
        Me.txtTrackNummer.Name = "txtTrackNummer"
        Me.txtTrackNummer.Size = New System.Drawing.Size(29, 20)
        Me.txtTrackNummer.TabIndex = 1
        Me.txtTrackNummer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cbTrackKwaliteit
        '
        Me.cbTrackKwaliteit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbTrackKwaliteit.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cbTrackKwaliteit.FormattingEnabled = True
        Me.cbTrackKwaliteit.IntegralHeight = False
        Me.cbTrackKwaliteit.Location = New System.Drawing.Point(74, 118)
        Me.cbTrackKwaliteit.MaxLength = 40
        Me.cbTrackKwaliteit.Name = "cbTrackKwaliteit"
        Me.cbTrackKwaliteit.Size = New System.Drawing.Size(174, 21)
        Me.cbTrackKwaliteit.TabIndex = 3
        '
        'lblKwaliteit
        '
        Me.lblKwaliteit.AutoSize = True
        Me.lblKwaliteit.Location = New System.Drawing.Point(6, 122)
        Me.lblKwaliteit.Name = "lblKwaliteit"
        Me.lblKwaliteit.Size = New System.Drawing.Size(49, 13)
        Me.lblKwaliteit.TabIndex = 11
        Me.lblKwaliteit.Text = "Kwaliteit:"
        '
        'txtTrackTijd
        '
        Me.txtTrackTijd.Location = New System.Drawing.Point(74, 92)
        Me.txtTrackTijd.Name = "txtTrackTijd"
        Me.txtTrackTijd.Size = New System.Drawing.Size(49, 20)
        Me.txtTrackTijd.TabIndex = 2
        Me.txtTrackTijd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblTijd
        '
        Me.lblTijd.AutoSize = True
        Me.lblTijd.Location = New System.Drawing.Point(6, 96)
        Me.lblTijd.Name = "lblTijd"
        Me.lblTijd.Size = New System.Drawing.Size(27, 13)
        Me.lblTijd.TabIndex = 9
        Me.lblTijd.Text = "Tijd:"
        '
        'lblTrackNummer
        '
        Me.lblTrackNummer.AutoSize = True
        Me.lblTrackNummer.Location = New System.Drawing.Point(6, 70)
        Me.lblTrackNummer.Name = "lblTrackNummer"
        Me.lblTrackNummer.Size = New System.Drawing.Size(38, 13)
        Me.lblTrackNummer.TabIndex = 7
        Me.lblTrackNummer.Text = "Track:"
        '
        'lblDiscKant
        '
        Me.lblDiscKant.AutoSize = True
        Me.lblDiscKant.Location = New System.Drawing.Point(6, 44)
        Me.lblDiscKant.Name = "lblDiscKant"
        Me.lblDiscKant.Size = New System.Drawing.Size(31, 13)
        Me.lblDiscKant.TabIndex = 5
        Me.lblDiscKant.Text = "Disc:"
        '
        'lblTrackMediumTypeEnNummer
        '
        Me.lblTrackMediumTypeEnNummer.AutoSize = True
        Me.lblTrackMediumTypeEnNummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrackMediumTypeEnNummer.Location = New System.Drawing.Point(74, 20)
        Me.lblTrackMediumTypeEnNummer.Name = "lblTrackMediumTypeEnNummer"
        Me.lblTrackMediumTypeEnNummer.Size = New System.Drawing.Size(45, 13)
        Me.lblTrackMediumTypeEnNummer.TabIndex = 11
        Me.lblTrackMediumTypeEnNummer.Text = "Label1"
        '
        'lblMediumType
        '
        Me.lblMediumType.AutoSize = True
        Me.lblMediumType.Location = New System.Drawing.Point(6, 20)
        Me.lblMediumType.Name = "lblMediumType"
        Me.lblMediumType.Size = New System.Drawing.Size(47, 13)
        Me.lblMediumType.TabIndex = 1
        Me.lblMediumType.Text = "Medium:"
        '
        'TabControlTrack
        '
        Me.TabControlTrack.Controls.Add(Me.tpgDetails)
        Me.TabControlTrack.Controls.Add(Me.tpgCredits)
        Me.TabControlTrack.Controls.Add(Me.tpgTrackinfo)
        Me.TabControlTrack.Controls.Add(Me.tpgAudioFragment)
        Me.TabControlTrack.Controls.Add(Me.tpgTrackTags)
        Me.TabControlTrack.Controls.Add(Me.tpgTrackBestandsGegevens)
        Me.TabControlTrack.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControlTrack.Location = New System.Drawing.Point(8, 188)
        Me.TabControlTrack.Name = "TabControlTrack"
        Me.TabControlTrack.SelectedIndex = 0
        Me.TabControlTrack.Size = New System.Drawing.Size(576, 324)
        Me.TabControlTrack.TabIndex = 9
        '
        'tpgDetails
        '
        Me.tpgDetails.Controls.Add(Me.lblMood)
        Me.tpgDetails.Controls.Add(Me.cbTrackMood)
        Me.tpgDetails.Controls.Add(Me.lblMuziekUitgever)
        Me.tpgDetails.Controls.Add(Me.cbTrackMuziekUitgever)
        Me.tpgDetails.Controls.Add(Me.gbTrackWaardering)
        Me.tpgDetails.Controls.Add(Me.chkTrack5)
        Me.tpgDetails.Controls.Add(Me.chkTrack4)
        Me.tpgDetails.Controls.Add(Me.chkTrack1)
        Me.tpgDetails.Controls.Add(Me.chkTrack2)
        Me.tpgDetails.Controls.Add(Me.chkTrack3)
        Me.tpgDetails.Controls.Add(Me.gbEigenSchijf)
        Me.tpgDetails.Controls.Add(Me.chkTrackSingleVersie)
        Me.tpgDetails.Controls.Add(Me.chkTrackOngemasterd)
        Me.tpgDetails.Controls.Add(Me.chkTrackGeremasterd)
        Me.tpgDetails.Controls.Add(Me.chkTrackNummer1)
        Me.tpgDetails.Controls.Add(Me.gbIntroEinde)
        Me.tpgDetails.Controls.Add(Me.gbFilm)
        Me.tpgDetails.Controls.Add(Me.gbCover)
        Me.tpgDetails.Location = New System.Drawing.Point(4, 22)
        Me.tpgDetails.Name = "tpgDetails"
        Me.tpgDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDetails.Size = New System.Drawing.Size(568, 298)
        Me.tpgDetails.TabIndex = 0
        Me.tpgDetails.Text = "Details"
        Me.tpgDetails.UseVisualStyleBackColor = True
        '
        'lblMood
        '
        Me.lblMood.AutoSize = True
        Me.lblMood.Location = New System.Drawing.Point(299, 169)
        Me.lblMood.Name = "lblMood"
        Me.lblMood.Size = New System.Drawing.Size(56, 13)
        Me.lblMood.TabIndex = 22
        Me.lblMood.Text = "Stemming:"
        '
        'cbTrackMood
        '
        Me.cbTrackMood.FormattingEnabled = True
        Me.cbTrackMood.Location = New System.Drawing.Point(392, 165)
        Me.cbTrackMood.Name = "cbTrackMood"
        Me.cbTrackMood.Size = New System.Drawing.Size(168, 21)
        Me.cbTrackMood.TabIndex = 13
        '
        'lblMuziekUitgever
        '
        Me.lblMuziekUitgever.AutoSize = True
        Me.lblMuziekUitgever.Location = New System.Drawing.Point(299, 144)
        Me.lblMuziekUitgever.Name = "lblMuziekUitgever"
        Me.lblMuziekUitgever.Size = New System.Drawing.Size(82, 13)
        Me.lblMuziekUitgever.TabIndex = 20
        Me.lblMuziekUitgever.Text = "Muziekuitgever:"
        '
        'cbTrackMuziekUitgever
        '
        Me.cbTrackMuziekUitgever.FormattingEnabled = True
        Me.cbTrackMuziekUitgever.Location = New System.Drawing.Point(392, 140)
        Me.cbTrackMuziekUitgever.Name = "cbTrackMuziekUitgever"
        Me.cbTrackMuziekUitgever.Size = New System.Drawing.Size(168, 21)
        Me.cbTrackMuziekUitgever.TabIndex = 12
        '
        'gbTrackWaardering
        '
        Me.gbTrackWaardering.Controls.Add(Me.srTrack)
        Me.gbTrackWaardering.Location = New System.Drawing.Point(299, 203)
        Me.gbTrackWaardering.Name = "gbTrackWaardering"
        Me.gbTrackWaardering.Size = New System.Drawing.Size(122, 90)
        Me.gbTrackWaardering.TabIndex = 14
        Me.gbTrackWaardering.TabStop = False
        Me.gbTrackWaardering.Text = "Waardering"
        '
        'srTrack
        '
        Me.srTrack.DisplayOnly = False
        Me.srTrack.Location = New System.Drawing.Point(12, 39)
        Me.srTrack.Name = "srTrack"
        Me.srTrack.Size = New System.Drawing.Size(100, 20)
        Me.srTrack.StarCount = 5
        Me.srTrack.StarGold = Nothing
        Me.srTrack.StarGray = Nothing
        Me.srTrack.StarHeight = 20
        Me.srTrack.StarWidth = 20
        Me.srTrack.TabIndex = 0
        Me.srTrack.Value = 0
        '
        'chkTrack5
        '
        Me.chkTrack5.AutoSize = True
        Me.chkTrack5.Location = New System.Drawing.Point(392, 85)
        Me.chkTrack5.Name = "chkTrack5"
        Me.chkTrack5.Size = New System.Drawing.Size(50, 17)
        Me.chkTrack5.TabIndex = 11
        Me.chkTrack5.Text = "chk5"
        Me.chkTrack5.UseVisualStyleBackColor = True
        '
        'chkTrack4
        '
        Me.chkTrack4.AutoSize = True
        Me.chkTrack4.Location = New System.Drawing.Point(392, 65)
        Me.chkTrack4.Name = "chkTrack4"
        Me.chkTrack4.Size = New System.Drawing.Size(50, 17)
        Me.chkTrack4.TabIndex = 10
        Me.chkTrack4.Text = "chk4"
        Me.chkTrack4.UseVisualStyleBackColor = True
        '
        'chkTrack1
        '
        Me.chkTrack1.AutoSize = True
        Me.chkTrack1.Location = New System.Drawing.Point(392, 4)
        Me.chkTrack1.Name = "chkTrack1"
        Me.chkTrack1.Size = New System.Drawing.Size(51, 17)
        Me.chkTrack1.TabIndex = 7
        Me.chkTrack1.Text = "Chk1"
        Me.chkTrack1.UseVisualStyleBackColor = True
        '
        'chkTrack2
        '
        Me.chkTrack2.AutoSize = True
        Me.chkTrack2.Location = New System.Drawing.Point(392, 25)
        Me.chkTrack2.Name = "chkTrack2"
        Me.chkTrack2.Size = New System.Drawing.Size(50, 17)
        Me.chkTrack2.TabIndex = 8
        Me.chkTrack2.Text = "chk2"
        Me.chkTrack2.UseVisualStyleBackColor = True
        '
        'chkTrack3
        '
        Me.chkTrack3.AutoSize = True
        Me.chkTrack3.Location = New System.Drawing.Point(392, 45)
        Me.chkTrack3.Name = "chkTrack3"
        Me.chkTrack3.Size = New System.Drawing.Size(50, 17)
        Me.chkTrack3.TabIndex = 9
        Me.chkTrack3.Text = "chk3"
        Me.chkTrack3.UseVisualStyleBackColor = True
        '
        'gbEigenSchijf
        '
        Me.gbEigenSchijf.Controls.Add(Me.chkTrackEigenSchijf)
        Me.gbEigenSchijf.Controls.Add(Me.txtTrackEigenSchijfDatum)
        Me.gbEigenSchijf.Controls.Add(Me.lblEigenSchijfDatum)
        Me.gbEigenSchijf.Location = New System.Drawing.Point(428, 203)
        Me.gbEigenSchijf.Name = "gbEigenSchijf"
        Me.gbEigenSchijf.Size = New System.Drawing.Size(132, 90)
        Me.gbEigenSchijf.TabIndex = 15
        Me.gbEigenSchijf.TabStop = False
        Me.gbEigenSchijf.Text = "Eigen schijf"
        '
        'chkTrackEigenSchijf
        '
        Me.chkTrackEigenSchijf.AutoSize = True
        Me.chkTrackEigenSchijf.Location = New System.Drawing.Point(6, 28)
        Me.chkTrackEigenSchijf.Name = "chkTrackEigenSchijf"
        Me.chkTrackEigenSchijf.Size = New System.Drawing.Size(80, 17)
        Me.chkTrackEigenSchijf.TabIndex = 0
        Me.chkTrackEigenSchijf.Text = "Eigen schijf"
        Me.chkTrackEigenSchijf.UseVisualStyleBackColor = True
        '
        'txtTrackEigenSchijfDatum
        '
        Me.txtTrackEigenSchijfDatum.Location = New System.Drawing.Point(54, 56)
        Me.txtTrackEigenSchijfDatum.MaxLength = 10
        Me.txtTrackEigenSchijfDatum.Name = "txtTrackEigenSchijfDatum"
        Me.txtTrackEigenSchijfDatum.Size = New System.Drawing.Size(66, 20)
        Me.txtTrackEigenSchijfDatum.TabIndex = 1
        Me.txtTrackEigenSchijfDatum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblEigenSchijfDatum
        '
        Me.lblEigenSchijfDatum.AutoSize = True
        Me.lblEigenSchijfDatum.Location = New System.Drawing.Point(3, 60)
        Me.lblEigenSchijfDatum.Name = "lblEigenSchijfDatum"
        Me.lblEigenSchijfDatum.Size = New System.Drawing.Size(41, 13)
        Me.lblEigenSchijfDatum.TabIndex = 16
        Me.lblEigenSchijfDatum.Text = "Datum:"
        '
        'chkTrackSingleVersie
        '
        Me.chkTrackSingleVersie.AutoSize = True
        Me.chkTrackSingleVersie.Location = New System.Drawing.Point(299, 65)
        Me.chkTrackSingleVersie.Name = "chkTrackSingleVersie"
        Me.chkTrackSingleVersie.Size = New System.Drawing.Size(86, 17)
        Me.chkTrackSingleVersie.TabIndex = 6
        Me.chkTrackSingleVersie.Text = "Single versie"
        Me.chkTrackSingleVersie.UseVisualStyleBackColor = True
        '
        'chkTrackOngemasterd
        '
        Me.chkTrackOngemasterd.AutoSize = True
        Me.chkTrackOngemasterd.Location = New System.Drawing.Point(299, 45)
        Me.chkTrackOngemasterd.Name = "chkTrackOngemasterd"
        Me.chkTrackOngemasterd.Size = New System.Drawing.Size(89, 17)
        Me.chkTrackOngemasterd.TabIndex = 5
        Me.chkTrackOngemasterd.Text = "Ongemasterd"
        Me.chkTrackOngemasterd.UseVisualStyleBackColor = True
        '
        'chkTrackGeremasterd
        '
        Me.chkTrackGeremasterd.AutoSize = True
        Me.chkTrackGeremasterd.Location = New System.Drawing.Point(299, 25)
        Me.chkTrackGeremasterd.Name = "chkTrackGeremasterd"
        Me.chkTrackGeremasterd.Size = New System.Drawing.Size(86, 17)
        Me.chkTrackGeremasterd.TabIndex = 4
        Me.chkTrackGeremasterd.Text = "Geremasterd"
        Me.chkTrackGeremasterd.UseVisualStyleBackColor = True
        '
        'chkTrackNummer1
        '
        Me.chkTrackNummer1.AutoSize = True
        Me.chkTrackNummer1.Location = New System.Drawing.Point(299, 4)
        Me.chkTrackNummer1.Name = "chkTrackNummer1"
        Me.chkTrackNummer1.Size = New System.Drawing.Size(74, 17)
        Me.chkTrackNummer1.TabIndex = 3
        Me.chkTrackNummer1.Text = "Nummer 1"
        Me.chkTrackNummer1.UseVisualStyleBackColor = True
        '
        'gbIntroEinde
        '
        Me.gbIntroEinde.Controls.Add(Me.txtTrackEinde)
        Me.gbIntroEinde.Controls.Add(Me.txtTrackIntro)
        Me.gbIntroEinde.Controls.Add(Me.lblEinde)
        Me.gbIntroEinde.Controls.Add(Me.lblIntro)
        Me.gbIntroEinde.Location = New System.Drawing.Point(4, 220)
        Me.gbIntroEinde.Name = "gbIntroEinde"
        Me.gbIntroEinde.Size = New System.Drawing.Size(288, 73)
        Me.gbIntroEinde.TabIndex = 2
        Me.gbIntroEinde.TabStop = False
        Me.gbIntroEinde.Text = "Intro / einde"
        '
        'txtTrackEinde
        '
        Me.txtTrackEinde.Location = New System.Drawing.Point(54, 44)
        Me.txtTrackEinde.MaxLength = 30
        Me.txtTrackEinde.Name = "txtTrackEinde"
        Me.txtTrackEinde.Size = New System.Drawing.Size(230, 20)
        Me.txtTrackEinde.TabIndex = 1
        '
        'txtTrackIntro
        '
        Me.txtTrackIntro.Location = New System.Drawing.Point(54, 21)
        Me.txtTrackIntro.MaxLength = 30
        Me.txtTrackIntro.Name = "txtTrackIntro"
        Me.txtTrackIntro.Size = New System.Drawing.Size(230, 20)
        Me.txtTrackIntro.TabIndex = 0
        '
        'lblEinde
        '
        Me.lblEinde.AutoSize = True
        Me.lblEinde.Location = New System.Drawing.Point(3, 48)
        Me.lblEinde.Name = "lblEinde"
        Me.lblEinde.Size = New System.Drawing.Size(37, 13)
        Me.lblEinde.TabIndex = 16
        Me.lblEinde.Text = "Einde:"
        '
        'lblIntro
        '
        Me.lblIntro.AutoSize = True
        Me.lblIntro.Location = New System.Drawing.Point(3, 25)
        Me.lblIntro.Name = "lblIntro"
        Me.lblIntro.Size = New System.Drawing.Size(31, 13)
        Me.lblIntro.TabIndex = 16
        Me.lblIntro.Text = "Intro:"
        '
        'gbFilm
        '
        Me.gbFilm.Controls.Add(Me.btnTrackFilmEdit)
        Me.gbFilm.Controls.Add(Me.btnTrackFilmAdd)
        Me.gbFilm.Controls.Add(Me.Label6)
        Me.gbFilm.Controls.Add(Me.cbTrackFilmType)
        Me.gbFilm.Controls.Add(Me.cbTrackFilmTitel)
        Me.gbFilm.Controls.Add(Me.txtTrackFilmJaar)
        Me.gbFilm.Controls.Add(Me.lblFilmJaar)
        Me.gbFilm.Controls.Add(Me.lblFilmTitel)
        Me.gbFilm.Location = New System.Drawing.Point(4, 128)
        Me.gbFilm.Name = "gbFilm"
        Me.gbFilm.Size = New System.Drawing.Size(288, 90)
        Me.gbFilm.TabIndex = 1
        Me.gbFilm.TabStop = False
        Me.gbFilm.Text = "Film / musical / TV-serie / (Rock)opera"
        '
        'btnTrackFilmEdit
        '
        Me.btnTrackFilmEdit.Image = My.Resources.Resources.movies_edit_16
        Me.btnTrackFilmEdit.Location = New System.Drawing.Point(210, 15)
        Me.btnTrackFilmEdit.Name = "btnTrackFilmEdit"
        Me.btnTrackFilmEdit.Size = New System.Drawing.Size(36, 23)
        Me.btnTrackFilmEdit.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.btnTrackFilmEdit, "Film bewerken")
        Me.btnTrackFilmEdit.UseVisualStyleBackColor = True
        '
        'btnTrackFilmAdd
        '
        Me.btnTrackFilmAdd.Image = My.Resources.Resources.movies_add_16
        Me.btnTrackFilmAdd.Location = New System.Drawing.Point(248, 15)
        Me.btnTrackFilmAdd.Name = "btnTrackFilmAdd"
        Me.btnTrackFilmAdd.Size = New System.Drawing.Size(36, 23)
        Me.btnTrackFilmAdd.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.btnTrackFilmAdd, "Film toevoegen")
        Me.btnTrackFilmAdd.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 13)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Type:"
        '
        'cbTrackFilmType
        '
        Me.cbTrackFilmType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTrackFilmType.FormattingEnabled = True
        Me.cbTrackFilmType.Location = New System.Drawing.Point(42, 16)
        Me.cbTrackFilmType.Name = "cbTrackFilmType"
        Me.cbTrackFilmType.Size = New System.Drawing.Size(121, 21)
        Me.cbTrackFilmType.TabIndex = 19
        '
        'cbTrackFilmTitel
        '
        Me.cbTrackFilmTitel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTrackFilmTitel.FormattingEnabled = True
        Me.cbTrackFilmTitel.Location = New System.Drawing.Point(42, 40)
        Me.cbTrackFilmTitel.Name = "cbTrackFilmTitel"
        Me.cbTrackFilmTitel.Size = New System.Drawing.Size(242, 21)
        Me.cbTrackFilmTitel.TabIndex = 3
        '
        'txtTrackFilmJaar
        '
        Me.txtTrackFilmJaar.Location = New System.Drawing.Point(42, 64)
        Me.txtTrackFilmJaar.MaxLength = 4
        Me.txtTrackFilmJaar.Name = "txtTrackFilmJaar"
        Me.txtTrackFilmJaar.ReadOnly = True
        Me.txtTrackFilmJaar.Size = New System.Drawing.Size(39, 20)
        Me.txtTrackFilmJaar.TabIndex = 4
        Me.txtTrackFilmJaar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblFilmJaar
        '
        Me.lblFilmJaar.AutoSize = True
        Me.lblFilmJaar.Location = New System.Drawing.Point(3, 68)
        Me.lblFilmJaar.Name = "lblFilmJaar"
        Me.lblFilmJaar.Size = New System.Drawing.Size(30, 13)
        Me.lblFilmJaar.TabIndex = 16
        Me.lblFilmJaar.Text = "Jaar:"
        '
        'lblFilmTitel
        '
        Me.lblFilmTitel.AutoSize = True
        Me.lblFilmTitel.Location = New System.Drawing.Point(3, 44)
        Me.lblFilmTitel.Name = "lblFilmTitel"
        Me.lblFilmTitel.Size = New System.Drawing.Size(30, 13)
        Me.lblFilmTitel.TabIndex = 16
        Me.lblFilmTitel.Text = "Titel:"
        '
        'gbCover
        '
        Me.gbCover.Controls.Add(Me.txtTrackCoverTitle)
        Me.gbCover.Controls.Add(Me.txtTrackCoverArtist)
        Me.gbCover.Controls.Add(Me.chkTrackNieuweVersie)
        Me.gbCover.Controls.Add(Me.chkTrackCover)
        Me.gbCover.Controls.Add(Me.txtTrackCoverJaar)
        Me.gbCover.Controls.Add(Me.lblCoverJaar)
        Me.gbCover.Controls.Add(Me.lblCoverTitel)
        Me.gbCover.Controls.Add(Me.lblCoverArtiest)
        Me.gbCover.Location = New System.Drawing.Point(4, 4)
        Me.gbCover.Name = "gbCover"
    End Sub

End Class
