Partial Class Frm_101
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_101))
        Me.Label_Artiest = New System.Windows.Forms.Label()
        Me.txtArtiest = New System.Windows.Forms.TextBox()
        Me.txtTitel = New System.Windows.Forms.TextBox()
        Me.Label_Titel = New System.Windows.Forms.Label()
        Me.cmsTrack = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiTrackEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAlbumTracks = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiArtistEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiExportTrackData = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExportArtistData = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAudioFilePlay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiTrackDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiModifyShownColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtUitvoering = New System.Windows.Forms.TextBox()
        Me.Label_Uitvoering = New System.Windows.Forms.Label()
        Me.txtComponist = New System.Windows.Forms.TextBox()
        Me.Label_Componist = New System.Windows.Forms.Label()
        Me.txtGenre = New System.Windows.Forms.TextBox()
        Me.Label_Genre = New System.Windows.Forms.Label()
        Me.txtTrefwoord = New System.Windows.Forms.TextBox()
        Me.Label_Trefwoord = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btAllesWissen = New System.Windows.Forms.Button()
        Me.btZoeken = New System.Windows.Forms.Button()
        Me.txtKwaliteit = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtTaal = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDiscOrSide = New System.Windows.Forms.TextBox()
        Me.lblDiscOrSide = New System.Windows.Forms.Label()
        Me.txtTrackNummer = New System.Windows.Forms.TextBox()
        Me.chkSingleVersie = New System.Windows.Forms.CheckBox()
        Me.lblTrackNummer = New System.Windows.Forms.Label()
        Me.txtJaar = New System.Windows.Forms.TextBox()
        Me.lblTrackJaar = New System.Windows.Forms.Label()
        Me.txtTijd = New System.Windows.Forms.TextBox()
        Me.Label_Tijd = New System.Windows.Forms.Label()
        Me.txtMediumNummer = New System.Windows.Forms.TextBox()
        Me.Label_Nummer = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtOmni = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtArgumentTitel = New System.Windows.Forms.TextBox()
        Me.Label_ArgumentTitel = New System.Windows.Forms.Label()
        Me.txtArgumentArtiest = New System.Windows.Forms.TextBox()
        Me.Label_ArgumentArtiest = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkExacteWaarden = New System.Windows.Forms.CheckBox()
        Me.chkBegintMet = New System.Windows.Forms.CheckBox()
        Me.ftvZoekResultaat = New ARMSoft.FlexibleTreeView.FlexibleTreeView()
        Me.ntxtArtiest = New ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox()
        Me.ntxtTitel = New ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox()
        Me.ntxtUitvoering = New ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox()
        Me.ntxtComponist = New ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox()
        Me.ntxtGenre = New ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox()
        Me.ntxtTrackJaar = New ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox()
        Me.ntxtTaal = New ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox()
        Me.ntxtKwaliteit = New ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox()
        Me.ntxtTijd = New ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox()
        Me.ntxtTrefwoord = New ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox()
        Me.nchk1 = New ARMSoft.FlexibleTreeView.NodeControls.NodeCheckBox()
        Me.nchk2 = New ARMSoft.FlexibleTreeView.NodeControls.NodeCheckBox()
        Me.nchk3 = New ARMSoft.FlexibleTreeView.NodeControls.NodeCheckBox()
        Me.nchk4 = New ARMSoft.FlexibleTreeView.NodeControls.NodeCheckBox()
        Me.nchk5 = New ARMSoft.FlexibleTreeView.NodeControls.NodeCheckBox()
        Me.ntxtArtistTitleVersion = New ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox()
        Me.txtAlbumTitel = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtAlbumUitvoering = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAlbumLocatie = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.gbAlbumDetails = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAlbumArtiest = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtMediumtype = New System.Windows.Forms.TextBox()
        Me.gbTrackDetails = New System.Windows.Forms.GroupBox()
        Me.cmsTrack.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.gbAlbumDetails.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.gbTrackDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label_Artiest
        '
        Me.Label_Artiest.AutoSize = True
        Me.Label_Artiest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Artiest.Location = New System.Drawing.Point(5, 20)
        Me.Label_Artiest.Name = "Label_Artiest"
        Me.Label_Artiest.Size = New System.Drawing.Size(39, 13)
        Me.Label_Artiest.TabIndex = 0
        Me.Label_Artiest.Text = "Artiest:"
        '
        'txtArtiest
        '
        Me.txtArtiest.BackColor = System.Drawing.SystemColors.Control
        Me.txtArtiest.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtArtiest.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtArtiest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArtiest.Location = New System.Drawing.Point(69, 20)
        Me.txtArtiest.Name = "txtArtiest"
        Me.txtArtiest.ReadOnly = True
        Me.txtArtiest.Size = New System.Drawing.Size(541, 13)
        Me.txtArtiest.TabIndex = 1
        Me.txtArtiest.TabStop = False
        Me.txtArtiest.Text = " "
        '
        'txtTitel
        '
        Me.txtTitel.BackColor = System.Drawing.SystemColors.Control
        Me.txtTitel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTitel.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitel.Location = New System.Drawing.Point(69, 40)
        Me.txtTitel.Name = "txtTitel"
        Me.txtTitel.ReadOnly = True
        Me.txtTitel.Size = New System.Drawing.Size(541, 13)
        Me.txtTitel.TabIndex = 3
        Me.txtTitel.TabStop = False
        Me.txtTitel.Text = " "
        '
        'Label_Titel
        '
        Me.Label_Titel.AutoSize = True
        Me.Label_Titel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Titel.Location = New System.Drawing.Point(5, 40)
        Me.Label_Titel.Name = "Label_Titel"
        Me.Label_Titel.Size = New System.Drawing.Size(30, 13)
        Me.Label_Titel.TabIndex = 2
        Me.Label_Titel.Text = "Titel:"
        '
        'cmsTrack
        '
        Me.cmsTrack.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTrackEdit, Me.ToolStripSeparator1, Me.tsmiAlbumTracks, Me.tsmiAlbumEdit, Me.ToolStripSeparator2, Me.tsmiArtistEdit, Me.ToolStripSeparator3, Me.tsmiExportTrackData, Me.tsmiExportArtistData, Me.ToolStripSeparator4, Me.tsmiAudioFilePlay, Me.ToolStripSeparator5, Me.tsmiTrackDelete, Me.ToolStripSeparator7, Me.tsmiSelectAll, Me.ToolStripSeparator6, Me.tsmiModifyShownColumns})
        Me.cmsTrack.Name = "ContextMenuStrip1"
        Me.cmsTrack.Size = New System.Drawing.Size(223, 266)
        '
        'tsmiTrackEdit
        '
        Me.tsmiTrackEdit.Image = My.Resources.Resources.track_edit_16
        Me.tsmiTrackEdit.ImageTransparentColor = System.Drawing.SystemColors.ButtonFace
        Me.tsmiTrackEdit.Name = "tsmiTrackEdit"
        Me.tsmiTrackEdit.ShortcutKeyDisplayString = "Ctrl + Enter"
        Me.tsmiTrackEdit.Size = New System.Drawing.Size(222, 22)
        Me.tsmiTrackEdit.Text = "Track bewerken"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(219, 6)
        '
        'tsmiAlbumTracks
        '
        Me.tsmiAlbumTracks.Name = "tsmiAlbumTracks"
        Me.tsmiAlbumTracks.ShortcutKeyDisplayString = ""
        Me.tsmiAlbumTracks.Size = New System.Drawing.Size(222, 22)
        Me.tsmiAlbumTracks.Text = "Album&inhoud"
        '
        'tsmiAlbumEdit
        '
        Me.tsmiAlbumEdit.Image = My.Resources.Resources.album_edit_16
        Me.tsmiAlbumEdit.ImageTransparentColor = System.Drawing.SystemColors.ButtonFace
        Me.tsmiAlbumEdit.Name = "tsmiAlbumEdit"
        Me.tsmiAlbumEdit.Size = New System.Drawing.Size(222, 22)
        Me.tsmiAlbumEdit.Text = "&Album bewerken"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(219, 6)
        '
        'tsmiArtistEdit
        '
        Me.tsmiArtistEdit.Image = My.Resources.Resources.artist_edit
        Me.tsmiArtistEdit.ImageTransparentColor = System.Drawing.SystemColors.ButtonFace
        Me.tsmiArtistEdit.Name = "tsmiArtistEdit"
        Me.tsmiArtistEdit.Size = New System.Drawing.Size(222, 22)
        Me.tsmiArtistEdit.Text = "A&rtiest bewerken"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(219, 6)
        '
        'tsmiExportTrackData
        '
        Me.tsmiExportTrackData.Image = My.Resources.Resources.excel_exports_16
        Me.tsmiExportTrackData.Name = "tsmiExportTrackData"
        Me.tsmiExportTrackData.Size = New System.Drawing.Size(222, 22)
        Me.tsmiExportTrackData.Text = "Trackgegevens exporteren"
        '
        'tsmiExportArtistData
        '
        Me.tsmiExportArtistData.Image = My.Resources.Resources.excel_exports_16
        Me.tsmiExportArtistData.Name = "tsmiExportArtistData"
        Me.tsmiExportArtistData.Size = New System.Drawing.Size(222, 22)
        Me.tsmiExportArtistData.Text = "Artiestgegevens exporteren"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(219, 6)
        '
        'tsmiAudioFilePlay
        '
        Me.tsmiAudioFilePlay.Image = My.Resources.Resources.audiospeler_16
        Me.tsmiAudioFilePlay.Name = "tsmiAudioFilePlay"
        Me.tsmiAudioFilePlay.Size = New System.Drawing.Size(222, 22)
        Me.tsmiAudioFilePlay.Text = "Audiobestand afspelen"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(219, 6)
        '
        'tsmiTrackDelete
        '
        Me.tsmiTrackDelete.Image = My.Resources.Resources.delete_16
        Me.tsmiTrackDelete.Name = "tsmiTrackDelete"
        Me.tsmiTrackDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.tsmiTrackDelete.Size = New System.Drawing.Size(222, 22)
        Me.tsmiTrackDelete.Text = "Track verwijderen"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(219, 6)
        '
        'tsmiSelectAll
        '
        Me.tsmiSelectAll.Name = "tsmiSelectAll"
        Me.tsmiSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.tsmiSelectAll.Size = New System.Drawing.Size(222, 22)
        Me.tsmiSelectAll.Text = "Alles selecteren"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(219, 6)
        '
        'tsmiModifyShownColumns
        '
        Me.tsmiModifyShownColumns.Name = "tsmiModifyShownColumns"
        Me.tsmiModifyShownColumns.Size = New System.Drawing.Size(222, 22)
        Me.tsmiModifyShownColumns.Text = "Weergave aanpassen"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "icnDummy.ico")
        '
        'txtUitvoering
        '
        Me.txtUitvoering.BackColor = System.Drawing.SystemColors.Control
        Me.txtUitvoering.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUitvoering.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtUitvoering.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUitvoering.Location = New System.Drawing.Point(69, 60)
        Me.txtUitvoering.Name = "txtUitvoering"
        Me.txtUitvoering.ReadOnly = True
        Me.txtUitvoering.Size = New System.Drawing.Size(541, 13)
        Me.txtUitvoering.TabIndex = 15
        Me.txtUitvoering.TabStop = False
        Me.txtUitvoering.Text = " "
        '
        'Label_Uitvoering
        '
        Me.Label_Uitvoering.AutoSize = True
        Me.Label_Uitvoering.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Uitvoering.Location = New System.Drawing.Point(5, 60)
        Me.Label_Uitvoering.Name = "Label_Uitvoering"
        Me.Label_Uitvoering.Size = New System.Drawing.Size(58, 13)
        Me.Label_Uitvoering.TabIndex = 14
        Me.Label_Uitvoering.Text = "Uitvoering:"
        '
        'txtComponist
        '
        Me.txtComponist.BackColor = System.Drawing.SystemColors.Control
        Me.txtComponist.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtComponist.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtComponist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComponist.Location = New System.Drawing.Point(69, 80)
        Me.txtComponist.Name = "txtComponist"
        Me.txtComponist.ReadOnly = True
        Me.txtComponist.Size = New System.Drawing.Size(541, 13)
        Me.txtComponist.TabIndex = 17
        Me.txtComponist.TabStop = False
        Me.txtComponist.Text = " "
        '
        'Label_Componist
        '
        Me.Label_Componist.AutoSize = True
        Me.Label_Componist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Componist.Location = New System.Drawing.Point(5, 80)
        Me.Label_Componist.Name = "Label_Componist"
        Me.Label_Componist.Size = New System.Drawing.Size(59, 13)
        Me.Label_Componist.TabIndex = 16
        Me.Label_Componist.Text = "Componist:"
        '
        'txtGenre
        '
        Me.txtGenre.BackColor = System.Drawing.SystemColors.Control
        Me.txtGenre.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGenre.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtGenre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGenre.Location = New System.Drawing.Point(69, 100)
        Me.txtGenre.Name = "txtGenre"
        Me.txtGenre.ReadOnly = True
        Me.txtGenre.Size = New System.Drawing.Size(156, 13)
        Me.txtGenre.TabIndex = 19
        Me.txtGenre.TabStop = False
        Me.txtGenre.Text = " "
        '
        'Label_Genre
        '
        Me.Label_Genre.AutoSize = True
        Me.Label_Genre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Genre.Location = New System.Drawing.Point(5, 100)
        Me.Label_Genre.Name = "Label_Genre"
        Me.Label_Genre.Size = New System.Drawing.Size(39, 13)
        Me.Label_Genre.TabIndex = 18
        Me.Label_Genre.Text = "Genre:"
        '
        'txtTrefwoord
        '
        Me.txtTrefwoord.BackColor = System.Drawing.SystemColors.Control
        Me.txtTrefwoord.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTrefwoord.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtTrefwoord.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTrefwoord.Location = New System.Drawing.Point(69, 140)
        Me.txtTrefwoord.Name = "txtTrefwoord"
        Me.txtTrefwoord.ReadOnly = True
        Me.txtTrefwoord.Size = New System.Drawing.Size(166, 13)
        Me.txtTrefwoord.TabIndex = 21
        Me.txtTrefwoord.TabStop = False
        Me.txtTrefwoord.Text = " "
        '
        'Label_Trefwoord
        '
        Me.Label_Trefwoord.AutoSize = True
        Me.Label_Trefwoord.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Trefwoord.Location = New System.Drawing.Point(5, 140)
        Me.Label_Trefwoord.Name = "Label_Trefwoord"
        Me.Label_Trefwoord.Size = New System.Drawing.Size(58, 13)
        Me.Label_Trefwoord.TabIndex = 20
        Me.Label_Trefwoord.Text = "Trefwoord:"
        '
        'btAllesWissen
        '
        Me.btAllesWissen.Location = New System.Drawing.Point(124, 4)
        Me.btAllesWissen.Name = "btAllesWissen"
        Me.btAllesWissen.Size = New System.Drawing.Size(75, 23)
        Me.btAllesWissen.TabIndex = 4
        Me.btAllesWissen.Text = "Alles wissen"
        Me.ToolTip1.SetToolTip(Me.btAllesWissen, "Maak het formulier schoon")
        Me.btAllesWissen.UseVisualStyleBackColor = True
        '
        'btZoeken
        '
        Me.btZoeken.AccessibleDescription = ""
        Me.btZoeken.Location = New System.Drawing.Point(124, 29)
        Me.btZoeken.Name = "btZoeken"
        Me.btZoeken.Size = New System.Drawing.Size(75, 23)
        Me.btZoeken.TabIndex = 5
        Me.btZoeken.Text = "Zoeken"
        Me.ToolTip1.SetToolTip(Me.btZoeken, "Zoek op basis van opgegeven criteria")
        Me.btZoeken.UseVisualStyleBackColor = True
        '
        'txtKwaliteit
        '
        Me.txtKwaliteit.BackColor = System.Drawing.SystemColors.Control
        Me.txtKwaliteit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtKwaliteit.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtKwaliteit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKwaliteit.Location = New System.Drawing.Point(69, 120)
        Me.txtKwaliteit.Name = "txtKwaliteit"
        Me.txtKwaliteit.ReadOnly = True
        Me.txtKwaliteit.Size = New System.Drawing.Size(201, 13)
        Me.txtKwaliteit.TabIndex = 37
        Me.txtKwaliteit.TabStop = False
        Me.txtKwaliteit.Text = " "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "Kwaliteit:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtTaal)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtDiscOrSide)
        Me.Panel1.Controls.Add(Me.lblDiscOrSide)
        Me.Panel1.Controls.Add(Me.txtTrackNummer)
        Me.Panel1.Controls.Add(Me.chkSingleVersie)
        Me.Panel1.Controls.Add(Me.lblTrackNummer)
        Me.Panel1.Controls.Add(Me.txtJaar)
        Me.Panel1.Controls.Add(Me.lblTrackJaar)
        Me.Panel1.Controls.Add(Me.txtTijd)
        Me.Panel1.Controls.Add(Me.Label_Tijd)
        Me.Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(240, 96)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(225, 66)
        Me.Panel1.TabIndex = 38
        '
        'txtTaal
        '
        Me.txtTaal.BackColor = System.Drawing.SystemColors.Control
        Me.txtTaal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTaal.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtTaal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaal.Location = New System.Drawing.Point(45, 45)
        Me.txtTaal.Name = "txtTaal"
        Me.txtTaal.ReadOnly = True
        Me.txtTaal.Size = New System.Drawing.Size(105, 13)
        Me.txtTaal.TabIndex = 53
        Me.txtTaal.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Taal:"
        '
        'txtDiscOrSide
        '
        Me.txtDiscOrSide.BackColor = System.Drawing.SystemColors.Control
        Me.txtDiscOrSide.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDiscOrSide.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtDiscOrSide.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiscOrSide.Location = New System.Drawing.Point(192, 4)
        Me.txtDiscOrSide.Name = "txtDiscOrSide"
        Me.txtDiscOrSide.ReadOnly = True
        Me.txtDiscOrSide.Size = New System.Drawing.Size(25, 13)
        Me.txtDiscOrSide.TabIndex = 51
        Me.txtDiscOrSide.TabStop = False
        Me.txtDiscOrSide.Text = " "
        '
        'lblDiscOrSide
        '
        Me.lblDiscOrSide.AutoSize = True
        Me.lblDiscOrSide.Location = New System.Drawing.Point(152, 4)
        Me.lblDiscOrSide.Name = "lblDiscOrSide"
        Me.lblDiscOrSide.Size = New System.Drawing.Size(32, 13)
        Me.lblDiscOrSide.TabIndex = 50
        Me.lblDiscOrSide.Text = "Kant:"
        '
        'txtTrackNummer
        '
        Me.txtTrackNummer.BackColor = System.Drawing.SystemColors.Control
        Me.txtTrackNummer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTrackNummer.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtTrackNummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTrackNummer.Location = New System.Drawing.Point(192, 25)
        Me.txtTrackNummer.Name = "txtTrackNummer"
        Me.txtTrackNummer.ReadOnly = True
        Me.txtTrackNummer.Size = New System.Drawing.Size(25, 13)
        Me.txtTrackNummer.TabIndex = 47
        Me.txtTrackNummer.TabStop = False
        '
        'chkSingleVersie
        '
        Me.chkSingleVersie.AutoCheck = False
        Me.chkSingleVersie.AutoSize = True
        Me.chkSingleVersie.Location = New System.Drawing.Point(157, 44)
        Me.chkSingleVersie.Name = "chkSingleVersie"
        Me.chkSingleVersie.Size = New System.Drawing.Size(55, 17)
        Me.chkSingleVersie.TabIndex = 45
        Me.chkSingleVersie.TabStop = False
        Me.chkSingleVersie.Text = "Single"
        Me.chkSingleVersie.UseVisualStyleBackColor = True
        '
        'lblTrackNummer
        '
        Me.lblTrackNummer.AutoSize = True
        Me.lblTrackNummer.Location = New System.Drawing.Point(152, 25)
        Me.lblTrackNummer.Name = "lblTrackNummer"
        Me.lblTrackNummer.Size = New System.Drawing.Size(38, 13)
        Me.lblTrackNummer.TabIndex = 46
        Me.lblTrackNummer.Text = "Track:"
        '
        'txtJaar
        '
        Me.txtJaar.BackColor = System.Drawing.SystemColors.Control
        Me.txtJaar.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtJaar.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtJaar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJaar.Location = New System.Drawing.Point(45, 25)
        Me.txtJaar.Name = "txtJaar"
        Me.txtJaar.ReadOnly = True
        Me.txtJaar.Size = New System.Drawing.Size(40, 13)
        Me.txtJaar.TabIndex = 43
        Me.txtJaar.TabStop = False
        '
        'lblTrackJaar
        '
        Me.lblTrackJaar.AutoSize = True
        Me.lblTrackJaar.Location = New System.Drawing.Point(5, 25)
        Me.lblTrackJaar.Name = "lblTrackJaar"
        Me.lblTrackJaar.Size = New System.Drawing.Size(30, 13)
        Me.lblTrackJaar.TabIndex = 42
        Me.lblTrackJaar.Text = "Jaar:"
        '
        'txtTijd
        '
        Me.txtTijd.BackColor = System.Drawing.SystemColors.Control
        Me.txtTijd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTijd.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtTijd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTijd.Location = New System.Drawing.Point(44, 4)
        Me.txtTijd.Name = "txtTijd"
        Me.txtTijd.ReadOnly = True
        Me.txtTijd.Size = New System.Drawing.Size(62, 13)
        Me.txtTijd.TabIndex = 39
        Me.txtTijd.TabStop = False
        Me.txtTijd.Text = " "
        '
        'Label_Tijd
        '
        Me.Label_Tijd.AutoSize = True
        Me.Label_Tijd.Location = New System.Drawing.Point(4, 4)
        Me.Label_Tijd.Name = "Label_Tijd"
        Me.Label_Tijd.Size = New System.Drawing.Size(27, 13)
        Me.Label_Tijd.TabIndex = 38
        Me.Label_Tijd.Text = "Tijd:"
        '
        'txtMediumNummer
        '
        Me.txtMediumNummer.BackColor = System.Drawing.SystemColors.Control
        Me.txtMediumNummer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMediumNummer.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtMediumNummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMediumNummer.Location = New System.Drawing.Point(220, 25)
        Me.txtMediumNummer.Name = "txtMediumNummer"
        Me.txtMediumNummer.ReadOnly = True
        Me.txtMediumNummer.Size = New System.Drawing.Size(37, 13)
        Me.txtMediumNummer.TabIndex = 41
        Me.txtMediumNummer.TabStop = False
        '
        'Label_Nummer
        '
        Me.Label_Nummer.AutoSize = True
        Me.Label_Nummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Nummer.Location = New System.Drawing.Point(135, 25)
        Me.Label_Nummer.Name = "Label_Nummer"
        Me.Label_Nummer.Size = New System.Drawing.Size(84, 13)
        Me.Label_Nummer.TabIndex = 40
        Me.Label_Nummer.Text = "Mediumnummer:"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtOmni)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.txtArgumentTitel)
        Me.Panel2.Controls.Add(Me.Label_ArgumentTitel)
        Me.Panel2.Controls.Add(Me.txtArgumentArtiest)
        Me.Panel2.Controls.Add(Me.Label_ArgumentArtiest)
        Me.Panel2.Location = New System.Drawing.Point(4, 457)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(404, 48)
        Me.Panel2.TabIndex = 2
        Me.Panel2.TabStop = True
        '
        'txtOmni
        '
        Me.txtOmni.Location = New System.Drawing.Point(308, 25)
        Me.txtOmni.Name = "txtOmni"
        Me.txtOmni.Size = New System.Drawing.Size(43, 20)
        Me.txtOmni.TabIndex = 13
        Me.txtOmni.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(305, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Artiest/Titel:"
        Me.Label4.Visible = False
        '
        'txtArgumentTitel
        '
        Me.txtArgumentTitel.Location = New System.Drawing.Point(64, 25)
        Me.txtArgumentTitel.Name = "txtArgumentTitel"
        Me.txtArgumentTitel.Size = New System.Drawing.Size(235, 20)
        Me.txtArgumentTitel.TabIndex = 2
        '
        'Label_ArgumentTitel
        '
        Me.Label_ArgumentTitel.AutoSize = True
        Me.Label_ArgumentTitel.Location = New System.Drawing.Point(0, 29)
        Me.Label_ArgumentTitel.Name = "Label_ArgumentTitel"
        Me.Label_ArgumentTitel.Size = New System.Drawing.Size(30, 13)
        Me.Label_ArgumentTitel.TabIndex = 11
        Me.Label_ArgumentTitel.Text = "Titel:"
        '
        'txtArgumentArtiest
        '
        Me.txtArgumentArtiest.Location = New System.Drawing.Point(64, 2)
        Me.txtArgumentArtiest.Name = "txtArgumentArtiest"
        Me.txtArgumentArtiest.Size = New System.Drawing.Size(235, 20)
        Me.txtArgumentArtiest.TabIndex = 1
        '
        'Label_ArgumentArtiest
        '
        Me.Label_ArgumentArtiest.AutoSize = True
        Me.Label_ArgumentArtiest.Location = New System.Drawing.Point(0, 6)
        Me.Label_ArgumentArtiest.Name = "Label_ArgumentArtiest"
        Me.Label_ArgumentArtiest.Size = New System.Drawing.Size(39, 13)
        Me.Label_ArgumentArtiest.TabIndex = 10
        Me.Label_ArgumentArtiest.Text = "Artiest:"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btAllesWissen)
        Me.Panel3.Controls.Add(Me.chkExacteWaarden)
        Me.Panel3.Controls.Add(Me.chkBegintMet)
        Me.Panel3.Controls.Add(Me.btZoeken)
        Me.Panel3.Location = New System.Drawing.Point(420, 453)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(200, 64)
        Me.Panel3.TabIndex = 3
        Me.Panel3.TabStop = True
        '
        'chkExacteWaarden
        '
        Me.chkExacteWaarden.AutoSize = True
        Me.chkExacteWaarden.Location = New System.Drawing.Point(4, 32)
        Me.chkExacteWaarden.Name = "chkExacteWaarden"
        Me.chkExacteWaarden.Size = New System.Drawing.Size(103, 17)
        Me.chkExacteWaarden.TabIndex = 2
        Me.chkExacteWaarden.Text = "Exacte waarden"
        Me.chkExacteWaarden.UseVisualStyleBackColor = True
        '
        'chkBegintMet
        '
        Me.chkBegintMet.AutoSize = True
        Me.chkBegintMet.Location = New System.Drawing.Point(4, 7)
        Me.chkBegintMet.Name = "chkBegintMet"
        Me.chkBegintMet.Size = New System.Drawing.Size(76, 17)
        Me.chkBegintMet.TabIndex = 1
        Me.chkBegintMet.Text = "Begint met"
        Me.chkBegintMet.UseVisualStyleBackColor = True
        '
        'ftvZoekResultaat
        '
        Me.ftvZoekResultaat.Colors.Background.EvenRowBackground.Bottom = System.Drawing.Color.White
        Me.ftvZoekResultaat.Colors.Background.EvenRowBackground.Top = System.Drawing.Color.White
        Me.ftvZoekResultaat.Colors.Background.OddRowBackground.Bottom = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.ftvZoekResultaat.Colors.Background.OddRowBackground.Top = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.ftvZoekResultaat.ColumnHeaderHeight = 28
        Me.ftvZoekResultaat.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.ftvZoekResultaat.DataBinding.BoundMode = False
        Me.ftvZoekResultaat.Location = New System.Drawing.Point(5, 265)
        Me.ftvZoekResultaat.Name = "ftvZoekResultaat"
        Me.ftvZoekResultaat.NodeControls.Add(Me.ntxtArtiest)
        Me.ftvZoekResultaat.NodeControls.Add(Me.ntxtTitel)
        Me.ftvZoekResultaat.NodeControls.Add(Me.ntxtUitvoering)
        Me.ftvZoekResultaat.NodeControls.Add(Me.ntxtComponist)
        Me.ftvZoekResultaat.NodeControls.Add(Me.ntxtGenre)
        Me.ftvZoekResultaat.NodeControls.Add(Me.ntxtTrackJaar)
        Me.ftvZoekResultaat.NodeControls.Add(Me.ntxtTaal)
        Me.ftvZoekResultaat.NodeControls.Add(Me.ntxtKwaliteit)
        Me.ftvZoekResultaat.NodeControls.Add(Me.ntxtTijd)
        Me.ftvZoekResultaat.NodeControls.Add(Me.ntxtTrefwoord)
        Me.ftvZoekResultaat.NodeControls.Add(Me.nchk1)
        Me.ftvZoekResultaat.NodeControls.Add(Me.nchk2)
        Me.ftvZoekResultaat.NodeControls.Add(Me.nchk3)
        Me.ftvZoekResultaat.NodeControls.Add(Me.nchk4)
        Me.ftvZoekResultaat.NodeControls.Add(Me.nchk5)
        Me.ftvZoekResultaat.NodeControls.Add(Me.ntxtArtistTitleVersion)
        Me.ftvZoekResultaat.NodeIndent = 8
        Me.ftvZoekResultaat.Options.Appearance.AntiAlias = True
        Me.ftvZoekResultaat.Options.Appearance.HighlightOddEvenRows = True
        Me.ftvZoekResultaat.Options.Appearance.ShowLines = False
        Me.ftvZoekResultaat.Options.Column.ShowContextMenu = False
        Me.ftvZoekResultaat.Options.Selection.HighlightMode = ARMSoft.FlexibleTreeView.eNodeHighlightMode.NoHighlight
        Me.ftvZoekResultaat.Options.Selection.HoverStyle = ARMSoft.FlexibleTreeView.eHoverStyle.None
        Me.ftvZoekResultaat.Options.Selection.SelectionMode = ARMSoft.FlexibleTreeView.eNodeSelectionMode.FullRow
        Me.ftvZoekResultaat.PreferredNodeHeight = 17
        Me.ftvZoekResultaat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ftvZoekResultaat.RootIndent = 4
        Me.ftvZoekResultaat.Size = New System.Drawing.Size(615, 184)
        Me.ftvZoekResultaat.TabIndex = 1
        Me.ftvZoekResultaat.Text = "FlexibleTreeView1"
        '
        'ntxtArtiest
        '
        Me.ntxtArtiest.ColumnId = 0
        Me.ntxtArtiest.DataFieldName = "nArtiest"
        Me.ntxtArtiest.VirtualMode = True
        '
        'ntxtTitel
        '
        Me.ntxtTitel.ColumnId = 1
        Me.ntxtTitel.DataFieldName = "nTitel"
        '
        'ntxtUitvoering
        '
        Me.ntxtUitvoering.ColumnId = 2
        Me.ntxtUitvoering.DataFieldName = "nUitvoering"
        '
        'ntxtComponist
        '
        Me.ntxtComponist.ColumnId = 3
        Me.ntxtComponist.DataFieldName = "nComponist"
        '
        'ntxtGenre
        '
        Me.ntxtGenre.ColumnId = 4
        Me.ntxtGenre.DataFieldName = "nGenre"
        '
        'ntxtTrackJaar
        '
        Me.ntxtTrackJaar.ColumnId = 5
        Me.ntxtTrackJaar.DataFieldName = "nTrackJaar"
        '
        'ntxtTaal
        '
        Me.ntxtTaal.ColumnId = 6
        Me.ntxtTaal.DataFieldName = "nTaal"
        '
        'ntxtKwaliteit
        '
        Me.ntxtKwaliteit.ColumnId = 7
        Me.ntxtKwaliteit.DataFieldName = "nKwaliteit"
        '
        'ntxtTijd
        '
        Me.ntxtTijd.ColumnId = 8
        Me.ntxtTijd.DataFieldName = "nTijd"
        '
        'ntxtTrefwoord
        '
        Me.ntxtTrefwoord.DataFieldName = "nTrefwoord"
        '
        'nchk1
        '
        Me.nchk1.ColumnId = 10
        Me.nchk1.ContentAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.nchk1.DataFieldName = "nCheck1"
        Me.nchk1.Editable = False
        Me.nchk1.IsBoundToCheckState = False
        '
        'nchk2
        '
        Me.nchk2.ColumnId = 11
        Me.nchk2.ContentAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.nchk2.DataFieldName = "nCheck2"
        Me.nchk2.IsBoundToCheckState = False
        '
        'nchk3
        '
        Me.nchk3.ColumnId = 12
        Me.nchk3.ContentAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.nchk3.DataFieldName = "nCheck3"
        Me.nchk3.IsBoundToCheckState = False
        '
        'nchk4
        '
        Me.nchk4.ColumnId = 13
        Me.nchk4.ContentAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.nchk4.DataFieldName = "nCheck4"
        Me.nchk4.IsBoundToCheckState = False
        '
        'nchk5
        '
        Me.nchk5.ColumnId = 14
        Me.nchk5.ContentAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.nchk5.DataFieldName = "nCheck5"
        Me.nchk5.IsBoundToCheckState = False
        '
        'ntxtArtistTitleVersion
        '
        Me.ntxtArtistTitleVersion.DataFieldName = "nArtistTitleVersion"
        '
        'txtAlbumTitel
        '
        Me.txtAlbumTitel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAlbumTitel.BackColor = System.Drawing.SystemColors.Control
        Me.txtAlbumTitel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAlbumTitel.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtAlbumTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlbumTitel.Location = New System.Drawing.Point(65, 40)
        Me.txtAlbumTitel.Name = "txtAlbumTitel"
        Me.txtAlbumTitel.ReadOnly = True
        Me.txtAlbumTitel.Size = New System.Drawing.Size(280, 13)
        Me.txtAlbumTitel.TabIndex = 40
        Me.txtAlbumTitel.TabStop = False
        Me.txtAlbumTitel.Text = " "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 13)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "Titel:"
        '
        'txtAlbumUitvoering
        '
        Me.txtAlbumUitvoering.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAlbumUitvoering.BackColor = System.Drawing.SystemColors.Control
        Me.txtAlbumUitvoering.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAlbumUitvoering.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtAlbumUitvoering.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlbumUitvoering.Location = New System.Drawing.Point(65, 60)
        Me.txtAlbumUitvoering.Name = "txtAlbumUitvoering"
        Me.txtAlbumUitvoering.ReadOnly = True
        Me.txtAlbumUitvoering.Size = New System.Drawing.Size(280, 13)
        Me.txtAlbumUitvoering.TabIndex = 42
        Me.txtAlbumUitvoering.TabStop = False
        Me.txtAlbumUitvoering.Text = " "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "Uitvoering:"
        '
        'txtAlbumLocatie
        '
        Me.txtAlbumLocatie.BackColor = System.Drawing.SystemColors.Control
        Me.txtAlbumLocatie.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAlbumLocatie.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtAlbumLocatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlbumLocatie.Location = New System.Drawing.Point(75, 5)
        Me.txtAlbumLocatie.Name = "txtAlbumLocatie"
        Me.txtAlbumLocatie.ReadOnly = True
        Me.txtAlbumLocatie.Size = New System.Drawing.Size(182, 13)
        Me.txtAlbumLocatie.TabIndex = 44
        Me.txtAlbumLocatie.TabStop = False
        Me.txtAlbumLocatie.Text = " "
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "Locatie:"
        '
        'gbAlbumDetails
        '
        Me.gbAlbumDetails.Controls.Add(Me.Label2)
        Me.gbAlbumDetails.Controls.Add(Me.txtAlbumArtiest)
        Me.gbAlbumDetails.Controls.Add(Me.Panel4)
        Me.gbAlbumDetails.Controls.Add(Me.Label5)
        Me.gbAlbumDetails.Controls.Add(Me.txtAlbumTitel)
        Me.gbAlbumDetails.Controls.Add(Me.Label6)
        Me.gbAlbumDetails.Controls.Add(Me.txtAlbumUitvoering)
        Me.gbAlbumDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbAlbumDetails.Location = New System.Drawing.Point(5, 175)
        Me.gbAlbumDetails.Name = "gbAlbumDetails"
        Me.gbAlbumDetails.Size = New System.Drawing.Size(615, 85)
        Me.gbAlbumDetails.TabIndex = 45
        Me.gbAlbumDetails.TabStop = False
        Me.gbAlbumDetails.Text = "Albumdetails"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Artiest:"
        '
        'txtAlbumArtiest
        '
        Me.txtAlbumArtiest.BackColor = System.Drawing.SystemColors.Control
        Me.txtAlbumArtiest.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAlbumArtiest.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtAlbumArtiest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlbumArtiest.Location = New System.Drawing.Point(65, 20)
        Me.txtAlbumArtiest.Name = "txtAlbumArtiest"
        Me.txtAlbumArtiest.ReadOnly = True
        Me.txtAlbumArtiest.Size = New System.Drawing.Size(535, 13)
        Me.txtAlbumArtiest.TabIndex = 49
        Me.txtAlbumArtiest.TabStop = False
        Me.txtAlbumArtiest.Text = " "
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.Label_Nummer)
        Me.Panel4.Controls.Add(Me.txtMediumtype)
        Me.Panel4.Controls.Add(Me.txtAlbumLocatie)
        Me.Panel4.Controls.Add(Me.txtMediumNummer)
        Me.Panel4.Location = New System.Drawing.Point(350, 35)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(260, 45)
        Me.Panel4.TabIndex = 47
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 13)
        Me.Label8.TabIndex = 45
        Me.Label8.Text = "Mediumtype:"
        '
        'txtMediumtype
        '
        Me.txtMediumtype.BackColor = System.Drawing.SystemColors.Control
        Me.txtMediumtype.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMediumtype.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtMediumtype.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMediumtype.Location = New System.Drawing.Point(75, 25)
        Me.txtMediumtype.Name = "txtMediumtype"
        Me.txtMediumtype.ReadOnly = True
        Me.txtMediumtype.Size = New System.Drawing.Size(55, 13)
        Me.txtMediumtype.TabIndex = 46
        Me.txtMediumtype.TabStop = False
        '
        'gbTrackDetails
        '
        Me.gbTrackDetails.Controls.Add(Me.Label_Artiest)
        Me.gbTrackDetails.Controls.Add(Me.Label_Titel)
        Me.gbTrackDetails.Controls.Add(Me.txtArtiest)
        Me.gbTrackDetails.Controls.Add(Me.txtTitel)
        Me.gbTrackDetails.Controls.Add(Me.Label_Uitvoering)
        Me.gbTrackDetails.Controls.Add(Me.Label_Componist)
        Me.gbTrackDetails.Controls.Add(Me.Panel1)
        Me.gbTrackDetails.Controls.Add(Me.Label_Genre)
        Me.gbTrackDetails.Controls.Add(Me.txtKwaliteit)
        Me.gbTrackDetails.Controls.Add(Me.txtUitvoering)
        Me.gbTrackDetails.Controls.Add(Me.Label3)
        Me.gbTrackDetails.Controls.Add(Me.txtComponist)
        Me.gbTrackDetails.Controls.Add(Me.txtTrefwoord)
        Me.gbTrackDetails.Controls.Add(Me.Label_Trefwoord)
        Me.gbTrackDetails.Controls.Add(Me.txtGenre)
        Me.gbTrackDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbTrackDetails.Location = New System.Drawing.Point(5, 5)
        Me.gbTrackDetails.Name = "gbTrackDetails"
        Me.gbTrackDetails.Size = New System.Drawing.Size(615, 165)
        Me.gbTrackDetails.TabIndex = 46
        Me.gbTrackDetails.TabStop = False
        Me.gbTrackDetails.Text = "Trackdetails"
        '
        'Frm_101
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(627, 526)
        Me.Controls.Add(Me.gbTrackDetails)
        Me.Controls.Add(Me.gbAlbumDetails)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.ftvZoekResultaat)
        Me.Controls.Add(Me.Panel2)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(643, 565)
        Me.Name = "Frm_101"
        Me.ShowInTaskbar = False
        Me.Text = "Zoeken: track"
        Me.cmsTrack.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.gbAlbumDetails.ResumeLayout(False)
        Me.gbAlbumDetails.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.gbTrackDetails.ResumeLayout(False)
        Me.gbTrackDetails.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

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

    Friend WithEvents Label_Artiest As System.Windows.Forms.Label
    Friend WithEvents Label_Titel As System.Windows.Forms.Label
    Friend WithEvents cmsTrack As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiTrackEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAlbumTracks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiArtistEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiExportTrackData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExportArtistData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAudioFilePlay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiTrackDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiModifyShownColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label_Uitvoering As System.Windows.Forms.Label
    Friend WithEvents Label_Componist As System.Windows.Forms.Label
    Friend WithEvents Label_Genre As System.Windows.Forms.Label
    Friend WithEvents Label_Trefwoord As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btAllesWissen As System.Windows.Forms.Button
    Friend WithEvents btZoeken As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDiscOrSide As System.Windows.Forms.Label
    Friend WithEvents lblTrackNummer As System.Windows.Forms.Label
    Friend WithEvents lblTrackJaar As System.Windows.Forms.Label
    Friend WithEvents Label_Tijd As System.Windows.Forms.Label
    Friend WithEvents txtMediumNummer As System.Windows.Forms.TextBox
    Friend WithEvents Label_Nummer As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtOmni As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtArgumentTitel As System.Windows.Forms.TextBox
    Friend WithEvents Label_ArgumentTitel As System.Windows.Forms.Label
    Friend WithEvents txtArgumentArtiest As System.Windows.Forms.TextBox
    Friend WithEvents Label_ArgumentArtiest As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents chkExacteWaarden As System.Windows.Forms.CheckBox
    Friend WithEvents chkBegintMet As System.Windows.Forms.CheckBox
    Friend WithEvents ntxtArtiest As ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox
    Friend WithEvents ntxtTitel As ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox
    Friend WithEvents ntxtUitvoering As ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox
    Friend WithEvents ntxtComponist As ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox
    Friend WithEvents ntxtGenre As ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox
    Friend WithEvents ntxtTrackJaar As ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox
    Friend WithEvents ntxtTaal As ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox
    Friend WithEvents ntxtKwaliteit As ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox
    Friend WithEvents ntxtTijd As ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox
    Friend WithEvents ntxtTrefwoord As ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox
    Friend WithEvents nchk1 As ARMSoft.FlexibleTreeView.NodeControls.NodeCheckBox
    Friend WithEvents nchk2 As ARMSoft.FlexibleTreeView.NodeControls.NodeCheckBox
    Friend WithEvents nchk3 As ARMSoft.FlexibleTreeView.NodeControls.NodeCheckBox
    Friend WithEvents nchk4 As ARMSoft.FlexibleTreeView.NodeControls.NodeCheckBox
    Friend WithEvents nchk5 As ARMSoft.FlexibleTreeView.NodeControls.NodeCheckBox
    Friend WithEvents ntxtArtistTitleVersion As ARMSoft.FlexibleTreeView.NodeControls.NodeTextBox
    Friend WithEvents txtAlbumTitel As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAlbumUitvoering As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAlbumLocatie As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents gbAlbumDetails As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAlbumArtiest As System.Windows.Forms.TextBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMediumtype As System.Windows.Forms.TextBox
    Friend WithEvents gbTrackDetails As System.Windows.Forms.GroupBox

End Class
