<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_402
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_402))
        Me.pnlTrackStep1 = New System.Windows.Forms.Panel()
        Me.gbDataRetrievalTracks = New System.Windows.Forms.GroupBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.rbHDATrackTags = New System.Windows.Forms.RadioButton()
        Me.rbHDATrackBNI = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gbSelectionMethodTracks = New System.Windows.Forms.GroupBox()
        Me.rbHDATracksSelectFolder = New System.Windows.Forms.RadioButton()
        Me.rbHDATracksSelectFiles = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiTrackRaadplegenWijzigen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiArtiestInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiArtiestVerifiëren = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDezeArtiestVerifieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDezeArtiestVervangen = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.pnlSummaryTracks = New System.Windows.Forms.Panel()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.lstvwResults = New System.Windows.Forms.ListView()
        Me.clmnFileName = New System.Windows.Forms.ColumnHeader()
        Me.clmnStatus = New System.Windows.Forms.ColumnHeader()
        Me.pnlProgress = New System.Windows.Forms.Panel()
        Me.pgbTotal = New System.Windows.Forms.ProgressBar()
        Me.lblVoortgang = New System.Windows.Forms.Label()
        Me.pgbr1 = New System.Windows.Forms.ProgressBar()
        Me.btnCancelOrNext = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.pnlScanAudiofiles = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cbSourceFolder = New System.Windows.Forms.ComboBox()
        Me.trvwFolders = New System.Windows.Forms.TreeView()
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlFileNameImportSummary = New System.Windows.Forms.Panel()
        Me.pgb2 = New System.Windows.Forms.ProgressBar()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblFileNameImportHint = New System.Windows.Forms.Label()
        Me.lstvSelectedFiles = New System.Windows.Forms.ListView()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.pnlTrackStep1.SuspendLayout()
        Me.gbDataRetrievalTracks.SuspendLayout()
        Me.gbSelectionMethodTracks.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.pnlSummaryTracks.SuspendLayout()
        Me.pnlProgress.SuspendLayout()
        Me.pnlScanAudiofiles.SuspendLayout()
        Me.pnlFileNameImportSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTrackStep1
        '
        Me.pnlTrackStep1.Controls.Add(Me.gbDataRetrievalTracks)
        Me.pnlTrackStep1.Controls.Add(Me.gbSelectionMethodTracks)
        Me.pnlTrackStep1.Location = New System.Drawing.Point(568, 352)
        Me.pnlTrackStep1.Name = "pnlTrackStep1"
        Me.pnlTrackStep1.Size = New System.Drawing.Size(560, 340)
        Me.pnlTrackStep1.TabIndex = 0
        '
        'gbDataRetrievalTracks
        '
        Me.gbDataRetrievalTracks.Controls.Add(Me.LinkLabel1)
        Me.gbDataRetrievalTracks.Controls.Add(Me.rbHDATrackTags)
        Me.gbDataRetrievalTracks.Controls.Add(Me.rbHDATrackBNI)
        Me.gbDataRetrievalTracks.Controls.Add(Me.Label2)
        Me.gbDataRetrievalTracks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDataRetrievalTracks.Location = New System.Drawing.Point(4, 160)
        Me.gbDataRetrievalTracks.Name = "gbDataRetrievalTracks"
        Me.gbDataRetrievalTracks.Size = New System.Drawing.Size(544, 100)
        Me.gbDataRetrievalTracks.TabIndex = 11
        Me.gbDataRetrievalTracks.TabStop = False
        Me.gbDataRetrievalTracks.Text = "Trackinformatie"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(65, 78)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(104, 13)
        Me.LinkLabel1.TabIndex = 8
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "bestandsnaamimport"
        '
        'rbHDATrackTags
        '
        Me.rbHDATrackTags.AutoSize = True
        Me.rbHDATrackTags.Checked = True
        Me.rbHDATrackTags.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbHDATrackTags.Location = New System.Drawing.Point(8, 52)
        Me.rbHDATrackTags.Name = "rbHDATrackTags"
        Me.rbHDATrackTags.Size = New System.Drawing.Size(287, 17)
        Me.rbHDATrackTags.TabIndex = 5
        Me.rbHDATrackTags.TabStop = True
        Me.rbHDATrackTags.Text = "Gebruik tags (MP3, FLAC, OGG, M4A, etc., excl. wave)"
        Me.rbHDATrackTags.UseVisualStyleBackColor = True
        '
        'rbHDATrackBNI
        '
        Me.rbHDATrackBNI.AutoSize = True
        Me.rbHDATrackBNI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbHDATrackBNI.Location = New System.Drawing.Point(8, 76)
        Me.rbHDATrackBNI.Name = "rbHDATrackBNI"
        Me.rbHDATrackBNI.Size = New System.Drawing.Size(62, 17)
        Me.rbHDATrackBNI.TabIndex = 6
        Me.rbHDATrackBNI.Text = "Gebruik"
        Me.rbHDATrackBNI.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(505, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Je kunt op twee manieren informatie uit de audiobestanden halen. Selecteer hieron" & _
    "der de gewenste wijze."
        '
        'gbSelectionMethodTracks
        '
        Me.gbSelectionMethodTracks.Controls.Add(Me.rbHDATracksSelectFolder)
        Me.gbSelectionMethodTracks.Controls.Add(Me.rbHDATracksSelectFiles)
        Me.gbSelectionMethodTracks.Controls.Add(Me.Label1)
        Me.gbSelectionMethodTracks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSelectionMethodTracks.Location = New System.Drawing.Point(4, 56)
        Me.gbSelectionMethodTracks.Name = "gbSelectionMethodTracks"
        Me.gbSelectionMethodTracks.Size = New System.Drawing.Size(544, 100)
        Me.gbSelectionMethodTracks.TabIndex = 10
        Me.gbSelectionMethodTracks.TabStop = False
        Me.gbSelectionMethodTracks.Text = "Selectiemethode"
        '
        'rbHDATracksSelectFolder
        '
        Me.rbHDATracksSelectFolder.AutoSize = True
        Me.rbHDATracksSelectFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbHDATracksSelectFolder.Location = New System.Drawing.Point(8, 75)
        Me.rbHDATracksSelectFolder.Name = "rbHDATracksSelectFolder"
        Me.rbHDATracksSelectFolder.Size = New System.Drawing.Size(259, 17)
        Me.rbHDATracksSelectFolder.TabIndex = 3
        Me.rbHDATracksSelectFolder.Text = "Selecteer de bronmap en de te scannen mappen."
        Me.rbHDATracksSelectFolder.UseVisualStyleBackColor = True
        '
        'rbHDATracksSelectFiles
        '
        Me.rbHDATracksSelectFiles.AutoSize = True
        Me.rbHDATracksSelectFiles.Checked = True
        Me.rbHDATracksSelectFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbHDATracksSelectFiles.Location = New System.Drawing.Point(8, 52)
        Me.rbHDATracksSelectFiles.Name = "rbHDATracksSelectFiles"
        Me.rbHDATracksSelectFiles.Size = New System.Drawing.Size(219, 17)
        Me.rbHDATracksSelectFiles.TabIndex = 2
        Me.rbHDATracksSelectFiles.TabStop = True
        Me.rbHDATracksSelectFiles.Text = "Selecteer handmatig de audiobestanden."
        Me.rbHDATracksSelectFiles.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(475, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Je kunt op twee manieren harddiskaudio-tracks toevoegen. Selecteer hieronder de g" & _
    "ewenste wijze."
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTrackRaadplegenWijzigen, Me.ToolStripSeparator1, Me.tsmiArtiestInfo, Me.tsmiArtiestVerifiëren})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(171, 76)
        '
        'tsmiTrackRaadplegenWijzigen
        '
        Me.tsmiTrackRaadplegenWijzigen.Image = My.Resources.Resources.track_edit_16
        Me.tsmiTrackRaadplegenWijzigen.Name = "tsmiTrackRaadplegenWijzigen"
        Me.tsmiTrackRaadplegenWijzigen.Size = New System.Drawing.Size(170, 22)
        Me.tsmiTrackRaadplegenWijzigen.Text = "Track bewerken"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(167, 6)
        '
        'tsmiArtiestInfo
        '
        Me.tsmiArtiestInfo.Image = My.Resources.Resources.artist_edit
        Me.tsmiArtiestInfo.Name = "tsmiArtiestInfo"
        Me.tsmiArtiestInfo.Size = New System.Drawing.Size(170, 22)
        Me.tsmiArtiestInfo.Text = "Artiest bewerken"
        '
        'tsmiArtiestVerifiëren
        '
        Me.tsmiArtiestVerifiëren.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDezeArtiestVerifieren, Me.tsmiDezeArtiestVervangen})
        Me.tsmiArtiestVerifiëren.Name = "tsmiArtiestVerifiëren"
        Me.tsmiArtiestVerifiëren.Size = New System.Drawing.Size(170, 22)
        Me.tsmiArtiestVerifiëren.Text = "Artiest accorderen"
        '
        'tsmiDezeArtiestVerifieren
        '
        Me.tsmiDezeArtiestVerifieren.Image = My.Resources.Resources.artist_verify_16
        Me.tsmiDezeArtiestVerifieren.Name = "tsmiDezeArtiestVerifieren"
        Me.tsmiDezeArtiestVerifieren.Size = New System.Drawing.Size(163, 22)
        Me.tsmiDezeArtiestVerifieren.Text = "Accordeer artiest"
        '
        'tsmiDezeArtiestVervangen
        '
        Me.tsmiDezeArtiestVervangen.Name = "tsmiDezeArtiestVervangen"
        Me.tsmiDezeArtiestVervangen.Size = New System.Drawing.Size(163, 22)
        Me.tsmiDezeArtiestVervangen.Text = "Vervang artiest"
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Location = New System.Drawing.Point(656, 1020)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(80, 22)
        Me.btnAnnuleren.TabIndex = 3
        Me.btnAnnuleren.Text = "Annuleren"
        Me.btnAnnuleren.UseVisualStyleBackColor = True
        Me.btnAnnuleren.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ArtiestGecontroleerd")
        Me.ImageList1.Images.SetKeyName(1, "ArtiestNietGecontroleerd")
        Me.ImageList1.Images.SetKeyName(2, "BulletRed")
        Me.ImageList1.Images.SetKeyName(3, "BulletGreen")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "*.*"
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.Title = "Selecteer audiobestanden"
        '
        'pnlSummaryTracks
        '
        Me.pnlSummaryTracks.Controls.Add(Me.lblResult)
        Me.pnlSummaryTracks.Controls.Add(Me.lstvwResults)
        Me.pnlSummaryTracks.Location = New System.Drawing.Point(0, 0)
        Me.pnlSummaryTracks.Name = "pnlSummaryTracks"
        Me.pnlSummaryTracks.Size = New System.Drawing.Size(560, 340)
        Me.pnlSummaryTracks.TabIndex = 4
        '
        'lblResult
        '
        Me.lblResult.Location = New System.Drawing.Point(5, 5)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(550, 25)
        Me.lblResult.TabIndex = 1
        Me.lblResult.Text = "Label4"
        '
        'lstvwResults
        '
        Me.lstvwResults.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmnFileName, Me.clmnStatus})
        Me.lstvwResults.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lstvwResults.FullRowSelect = True
        Me.lstvwResults.HideSelection = False
        Me.lstvwResults.Location = New System.Drawing.Point(5, 30)
        Me.lstvwResults.MultiSelect = False
        Me.lstvwResults.Name = "lstvwResults"
        Me.lstvwResults.Size = New System.Drawing.Size(550, 305)
        Me.lstvwResults.SmallImageList = Me.ImageList1
        Me.lstvwResults.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lstvwResults.TabIndex = 0
        Me.lstvwResults.UseCompatibleStateImageBehavior = False
        Me.lstvwResults.View = System.Windows.Forms.View.Details
        '
        'clmnFileName
        '
        Me.clmnFileName.Text = "Bestand"
        '
        'clmnStatus
        '
        Me.clmnStatus.Text = "Resultaat"
        '
        'pnlProgress
        '
        Me.pnlProgress.Controls.Add(Me.pgbTotal)
        Me.pnlProgress.Controls.Add(Me.lblVoortgang)
        Me.pnlProgress.Controls.Add(Me.pgbr1)
        Me.pnlProgress.Location = New System.Drawing.Point(4, 696)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(560, 340)
        Me.pnlProgress.TabIndex = 7
        '
        'pgbTotal
        '
        Me.pgbTotal.Location = New System.Drawing.Point(32, 180)
        Me.pgbTotal.Name = "pgbTotal"
        Me.pgbTotal.Size = New System.Drawing.Size(480, 22)
        Me.pgbTotal.TabIndex = 7
        '
        'lblVoortgang
        '
        Me.lblVoortgang.Location = New System.Drawing.Point(32, 132)
        Me.lblVoortgang.Name = "lblVoortgang"
        Me.lblVoortgang.Size = New System.Drawing.Size(480, 13)
        Me.lblVoortgang.TabIndex = 6
        Me.lblVoortgang.Text = "lblVoortgang"
        Me.lblVoortgang.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pgbr1
        '
        Me.pgbr1.Location = New System.Drawing.Point(32, 148)
        Me.pgbr1.Name = "pgbr1"
        Me.pgbr1.Size = New System.Drawing.Size(480, 22)
        Me.pgbr1.TabIndex = 5
        '
        'btnCancelOrNext
        '
        Me.btnCancelOrNext.Location = New System.Drawing.Point(1052, 1016)
        Me.btnCancelOrNext.Name = "btnCancelOrNext"
        Me.btnCancelOrNext.Size = New System.Drawing.Size(80, 22)
        Me.btnCancelOrNext.TabIndex = 9
        Me.btnCancelOrNext.Text = "Volgende"
        Me.btnCancelOrNext.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(966, 1016)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(80, 22)
        Me.btnBack.TabIndex = 8
        Me.btnBack.Text = "Vorige"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'pnlScanAudiofiles
        '
        Me.pnlScanAudiofiles.Controls.Add(Me.Label10)
        Me.pnlScanAudiofiles.Controls.Add(Me.cbSourceFolder)
        Me.pnlScanAudiofiles.Controls.Add(Me.trvwFolders)
        Me.pnlScanAudiofiles.Location = New System.Drawing.Point(1132, 4)
        Me.pnlScanAudiofiles.Name = "pnlScanAudiofiles"
        Me.pnlScanAudiofiles.Size = New System.Drawing.Size(560, 340)
        Me.pnlScanAudiofiles.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(4, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(99, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Selecteer bronmap:"
        '
        'cbSourceFolder
        '
        Me.cbSourceFolder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSourceFolder.FormattingEnabled = True
        Me.cbSourceFolder.Location = New System.Drawing.Point(104, 4)
        Me.cbSourceFolder.Name = "cbSourceFolder"
        Me.cbSourceFolder.Size = New System.Drawing.Size(252, 21)
        Me.cbSourceFolder.TabIndex = 5
        '
        'trvwFolders
        '
        Me.trvwFolders.CheckBoxes = True
        Me.trvwFolders.ImageIndex = 0
        Me.trvwFolders.ImageList = Me.ImageList3
        Me.trvwFolders.Indent = 20
        Me.trvwFolders.ItemHeight = 20
        Me.trvwFolders.Location = New System.Drawing.Point(4, 32)
        Me.trvwFolders.Name = "trvwFolders"
        Me.trvwFolders.SelectedImageIndex = 0
        Me.trvwFolders.Size = New System.Drawing.Size(552, 304)
        Me.trvwFolders.TabIndex = 7
        '
        'ImageList3
        '
        Me.ImageList3.ImageStream = CType(resources.GetObject("ImageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList3.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList3.Images.SetKeyName(0, "Folder")
        Me.ImageList3.Images.SetKeyName(1, "icnFolderWindowsExplorer_16")
        '
        'pnlFileNameImportSummary
        '
        Me.pnlFileNameImportSummary.Controls.Add(Me.pgb2)
        Me.pnlFileNameImportSummary.Controls.Add(Me.Label3)
        Me.pnlFileNameImportSummary.Controls.Add(Me.lblFileNameImportHint)
        Me.pnlFileNameImportSummary.Controls.Add(Me.lstvSelectedFiles)
        Me.pnlFileNameImportSummary.Location = New System.Drawing.Point(1135, 695)
        Me.pnlFileNameImportSummary.Name = "pnlFileNameImportSummary"
        Me.pnlFileNameImportSummary.Size = New System.Drawing.Size(560, 340)
        Me.pnlFileNameImportSummary.TabIndex = 12
        '
        'pgb2
        '
        Me.pgb2.Location = New System.Drawing.Point(235, 5)
        Me.pgb2.Name = "pgb2"
        Me.pgb2.Size = New System.Drawing.Size(290, 18)
        Me.pgb2.TabIndex = 22
        Me.pgb2.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Location = New System.Drawing.Point(5, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(219, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "De geselecteerde folders worden gescand ..."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFileNameImportHint
        '
        Me.lblFileNameImportHint.AllowDrop = True
        Me.lblFileNameImportHint.BackColor = System.Drawing.SystemColors.Control
        Me.lblFileNameImportHint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFileNameImportHint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileNameImportHint.Location = New System.Drawing.Point(0, 170)
        Me.lblFileNameImportHint.Name = "lblFileNameImportHint"
        Me.lblFileNameImportHint.Size = New System.Drawing.Size(560, 70)
        Me.lblFileNameImportHint.TabIndex = 19
        Me.lblFileNameImportHint.Text = "Dubbelklik om audiobestanden toe te voegen of sleep de audiobestanden vanuit Ver" & _
    "kenner naar dit kader."
        Me.lblFileNameImportHint.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstvSelectedFiles
        '
        Me.lstvSelectedFiles.AllowDrop = True
        Me.lstvSelectedFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader1})
        Me.lstvSelectedFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstvSelectedFiles.FullRowSelect = True
        Me.lstvSelectedFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstvSelectedFiles.HideSelection = False
        Me.lstvSelectedFiles.Location = New System.Drawing.Point(25, 50)
        Me.lstvSelectedFiles.Name = "lstvSelectedFiles"
        Me.lstvSelectedFiles.Size = New System.Drawing.Size(525, 260)
        Me.lstvSelectedFiles.SmallImageList = Me.ImageList1
        Me.lstvSelectedFiles.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lstvSelectedFiles.TabIndex = 20
        Me.lstvSelectedFiles.UseCompatibleStateImageBehavior = False
        Me.lstvSelectedFiles.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Bestand"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Resultaat"
        '
        'Frm_402
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1924, 1044)
        Me.Controls.Add(Me.pnlFileNameImportSummary)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.btnCancelOrNext)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.pnlTrackStep1)
        Me.Controls.Add(Me.pnlProgress)
        Me.Controls.Add(Me.pnlSummaryTracks)
        Me.Controls.Add(Me.pnlScanAudiofiles)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(586, 410)
        Me.Name = "Frm_402"
        Me.ShowInTaskbar = False
        Me.Text = "Harddiskaudio-track toevoegen"
        Me.pnlTrackStep1.ResumeLayout(False)
        Me.gbDataRetrievalTracks.ResumeLayout(False)
        Me.gbDataRetrievalTracks.PerformLayout()
        Me.gbSelectionMethodTracks.ResumeLayout(False)
        Me.gbSelectionMethodTracks.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.pnlSummaryTracks.ResumeLayout(False)
        Me.pnlProgress.ResumeLayout(False)
        Me.pnlScanAudiofiles.ResumeLayout(False)
        Me.pnlScanAudiofiles.PerformLayout()
        Me.pnlFileNameImportSummary.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTrackStep1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnAnnuleren As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pnlSummaryTracks As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiTrackRaadplegenWijzigen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiArtiestVerifiëren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbDataRetrievalTracks As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents rbHDATrackTags As System.Windows.Forms.RadioButton
    Friend WithEvents rbHDATrackBNI As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gbSelectionMethodTracks As System.Windows.Forms.GroupBox
    Friend WithEvents rbHDATracksSelectFolder As System.Windows.Forms.RadioButton
    Friend WithEvents rbHDATracksSelectFiles As System.Windows.Forms.RadioButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiArtiestInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDezeArtiestVerifieren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDezeArtiestVervangen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents lstvwResults As System.Windows.Forms.ListView
    Friend WithEvents clmnFileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmnStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlProgress As System.Windows.Forms.Panel
    Friend WithEvents pgbTotal As System.Windows.Forms.ProgressBar
    Friend WithEvents pgbr1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnCancelOrNext As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents pnlScanAudiofiles As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cbSourceFolder As System.Windows.Forms.ComboBox
    Friend WithEvents trvwFolders As System.Windows.Forms.TreeView
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents pnlFileNameImportSummary As System.Windows.Forms.Panel
    Friend WithEvents pgb2 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblFileNameImportHint As System.Windows.Forms.Label
    Friend WithEvents lstvSelectedFiles As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader

End Class
