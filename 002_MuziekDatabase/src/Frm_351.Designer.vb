Partial Class Frm_351
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_351))
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"T101", "25-04-2017 15:31:42", "25-04-2017 16:31:42"}, -1, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgCurrentDatabase = New System.Windows.Forms.TabPage()
        Me.pnlGeneral1 = New System.Windows.Forms.Panel()
        Me.lblLdatabaseType = New System.Windows.Forms.Label()
        Me.lblNaam = New System.Windows.Forms.Label()
        Me.lblDatabaseNaam = New System.Windows.Forms.Label()
        Me.lblDatabaseType = New System.Windows.Forms.Label()
        Me.pnlGeneral2 = New System.Windows.Forms.Panel()
        Me.lblVersie = New System.Windows.Forms.Label()
        Me.lblGrootte = New System.Windows.Forms.Label()
        Me.lblDatabaseSize = New System.Windows.Forms.Label()
        Me.lblDatababaseVersion = New System.Windows.Forms.Label()
        Me.pbAccess = New System.Windows.Forms.PictureBox()
        Me.llUploadenDatabase = New System.Windows.Forms.LinkLabel()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.pnlMySQL = New System.Windows.Forms.Panel()
        Me.lblHost = New System.Windows.Forms.Label()
        Me.lblGebruiker = New System.Windows.Forms.Label()
        Me.lblDatabaseMySQLHost = New System.Windows.Forms.Label()
        Me.lblDatabaseMySQLUser = New System.Windows.Forms.Label()
        Me.pnlAccess = New System.Windows.Forms.Panel()
        Me.lblLocatie = New System.Windows.Forms.Label()
        Me.lblDatabaseAccessLocation = New System.Windows.Forms.Label()
        Me.pbMySQL = New System.Windows.Forms.PictureBox()
        Me.tpgMyHostedDatabases = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnHostedDatabaseDrop = New System.Windows.Forms.Button()
        Me.lstvHostedDatabases = New System.Windows.Forms.ListView()
        Me.clmName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmDateCreated = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmDateLastUsed = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tpgMDBCreateBackUp = New System.Windows.Forms.TabPage()
        Me.gbBackUpLocation = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnDefaultBackUpLocation = New System.Windows.Forms.Button()
        Me.btnMakenLocatie = New System.Windows.Forms.Button()
        Me.lblBackupLocatie = New System.Windows.Forms.Label()
        Me.gbBackUpRestore = New System.Windows.Forms.GroupBox()
        Me.lstvBackups = New System.Windows.Forms.ListView()
        Me.clmDatabaseType = New System.Windows.Forms.ColumnHeader()
        Me.clmFileName = New System.Windows.Forms.ColumnHeader()
        Me.clmFileDate = New System.Windows.Forms.ColumnHeader()
        Me.clmFileSize = New System.Windows.Forms.ColumnHeader()
        Me.gbBackUpCreate = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnBackupMaken = New System.Windows.Forms.Button()
        Me.lblDatumLaatsteBackup = New System.Windows.Forms.Label()
        Me.btnBackUpAccessRestoreBackup = New System.Windows.Forms.Button()
        Me.btnBackUpAccessDeleteBackup = New System.Windows.Forms.Button()
        Me.tpgDatabaseStatistics = New System.Windows.Forms.TabPage()
        Me.btnPrintPreview = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnVernieuwDatabaseStatistieken = New System.Windows.Forms.Button()
        Me.lstvStatistieken = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tpgMaintenance = New System.Windows.Forms.TabPage()
        Me.pbShop = New System.Windows.Forms.PictureBox()
        Me.lblShop = New System.Windows.Forms.Label()
        Me.chkDeleteUnusedAttributesShop = New System.Windows.Forms.CheckBox()
        Me.pbVersion = New System.Windows.Forms.PictureBox()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.chkDeleteUnusedAttributesVersion = New System.Windows.Forms.CheckBox()
        Me.pbFilm = New System.Windows.Forms.PictureBox()
        Me.lblFilm = New System.Windows.Forms.Label()
        Me.chkDeleteUnusedAttributesFilm = New System.Windows.Forms.CheckBox()
        Me.pbPublisher = New System.Windows.Forms.PictureBox()
        Me.lblPublisher = New System.Windows.Forms.Label()
        Me.chkDeleteUnusedAttributesPublisher = New System.Windows.Forms.CheckBox()
        Me.pbLanguage = New System.Windows.Forms.PictureBox()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.chkDeleteUnusedAttributesLanguage = New System.Windows.Forms.CheckBox()
        Me.pbQuality = New System.Windows.Forms.PictureBox()
        Me.lblQuality = New System.Windows.Forms.Label()
        Me.chkDeleteUnusedAttributesQuality = New System.Windows.Forms.CheckBox()
        Me.pbGenre = New System.Windows.Forms.PictureBox()
        Me.lblGenre = New System.Windows.Forms.Label()
        Me.chkDeleteUnusedAttributesGenre = New System.Windows.Forms.CheckBox()
        Me.btnCheckUnusedAttributes = New System.Windows.Forms.Button()
        Me.pbCity = New System.Windows.Forms.PictureBox()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.chkDeleteUnusedAttributesCity = New System.Windows.Forms.CheckBox()
        Me.chkDeleteUnusedAttributesAll = New System.Windows.Forms.CheckBox()
        Me.pbCountry = New System.Windows.Forms.PictureBox()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.chkDeleteUnusedAttributesCountry = New System.Windows.Forms.CheckBox()
        Me.pbComposer = New System.Windows.Forms.PictureBox()
        Me.lblComposer = New System.Windows.Forms.Label()
        Me.pbTitle = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.chkDeleteUnusedAttributesComposer = New System.Windows.Forms.CheckBox()
        Me.chkDeleteUnusedAttributesTitle = New System.Windows.Forms.CheckBox()
        Me.btnDeleteUnusedAttributes = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tpgSQL = New System.Windows.Forms.TabPage()
        Me.btnExecuteSQL = New System.Windows.Forms.Button()
        Me.txtSQL = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TerugzettenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerwijderenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AndereLocatieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.tpgCurrentDatabase.SuspendLayout()
        Me.pnlGeneral1.SuspendLayout()
        Me.pnlGeneral2.SuspendLayout()
        CType(Me.pbAccess, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMySQL.SuspendLayout()
        Me.pnlAccess.SuspendLayout()
        CType(Me.pbMySQL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgMyHostedDatabases.SuspendLayout()
        Me.tpgMDBCreateBackUp.SuspendLayout()
        Me.gbBackUpLocation.SuspendLayout()
        Me.gbBackUpRestore.SuspendLayout()
        Me.gbBackUpCreate.SuspendLayout()
        Me.tpgDatabaseStatistics.SuspendLayout()
        Me.tpgMaintenance.SuspendLayout()
        CType(Me.pbShop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbFilm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPublisher, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbQuality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbGenre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCountry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbComposer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgSQL.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgCurrentDatabase)
        Me.TabControl1.Controls.Add(Me.tpgMyHostedDatabases)
        Me.TabControl1.Controls.Add(Me.tpgMDBCreateBackUp)
        Me.TabControl1.Controls.Add(Me.tpgDatabaseStatistics)
        Me.TabControl1.Controls.Add(Me.tpgMaintenance)
        Me.TabControl1.Controls.Add(Me.tpgSQL)
        Me.TabControl1.Location = New System.Drawing.Point(13, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(583, 344)
        Me.TabControl1.TabIndex = 0
        '
        'tpgCurrentDatabase
        '
        Me.tpgCurrentDatabase.Controls.Add(Me.pnlGeneral1)
        Me.tpgCurrentDatabase.Controls.Add(Me.pnlGeneral2)
        Me.tpgCurrentDatabase.Controls.Add(Me.pbAccess)
        Me.tpgCurrentDatabase.Controls.Add(Me.llUploadenDatabase)
        Me.tpgCurrentDatabase.Controls.Add(Me.lblInfo)
        Me.tpgCurrentDatabase.Controls.Add(Me.pnlMySQL)
        Me.tpgCurrentDatabase.Controls.Add(Me.pnlAccess)
        Me.tpgCurrentDatabase.Controls.Add(Me.pbMySQL)
        Me.tpgCurrentDatabase.Location = New System.Drawing.Point(4, 22)
        Me.tpgCurrentDatabase.Name = "tpgCurrentDatabase"
        Me.tpgCurrentDatabase.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgCurrentDatabase.Size = New System.Drawing.Size(575, 318)
        Me.tpgCurrentDatabase.TabIndex = 0
        Me.tpgCurrentDatabase.Text = "Database"
        Me.tpgCurrentDatabase.UseVisualStyleBackColor = True
        '
        'pnlGeneral1
        '
        Me.pnlGeneral1.Controls.Add(Me.lblLdatabaseType)
        Me.pnlGeneral1.Controls.Add(Me.lblNaam)
        Me.pnlGeneral1.Controls.Add(Me.lblDatabaseNaam)
        Me.pnlGeneral1.Controls.Add(Me.lblDatabaseType)
        Me.pnlGeneral1.Location = New System.Drawing.Point(0, 15)
        Me.pnlGeneral1.Name = "pnlGeneral1"
        Me.pnlGeneral1.Size = New System.Drawing.Size(345, 35)
        Me.pnlGeneral1.TabIndex = 30
        '
        'lblLdatabaseType
        '
        Me.lblLdatabaseType.AutoSize = True
        Me.lblLdatabaseType.Location = New System.Drawing.Point(5, 0)
        Me.lblLdatabaseType.Name = "lblLdatabaseType"
        Me.lblLdatabaseType.Size = New System.Drawing.Size(34, 13)
        Me.lblLdatabaseType.TabIndex = 21
        Me.lblLdatabaseType.Text = "Type:"
        '
        'lblNaam
        '
        Me.lblNaam.AutoSize = True
        Me.lblNaam.Location = New System.Drawing.Point(5, 20)
        Me.lblNaam.Name = "lblNaam"
        Me.lblNaam.Size = New System.Drawing.Size(38, 13)
        Me.lblNaam.TabIndex = 0
        Me.lblNaam.Text = "Naam:"
        '
        'lblDatabaseNaam
        '
        Me.lblDatabaseNaam.AutoSize = True
        Me.lblDatabaseNaam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseNaam.Location = New System.Drawing.Point(95, 20)
        Me.lblDatabaseNaam.Name = "lblDatabaseNaam"
        Me.lblDatabaseNaam.Size = New System.Drawing.Size(45, 13)
        Me.lblDatabaseNaam.TabIndex = 14
        Me.lblDatabaseNaam.Text = "Label1"
        '
        'lblDatabaseType
        '
        Me.lblDatabaseType.AutoSize = True
        Me.lblDatabaseType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseType.Location = New System.Drawing.Point(95, 0)
        Me.lblDatabaseType.Name = "lblDatabaseType"
        Me.lblDatabaseType.Size = New System.Drawing.Size(45, 13)
        Me.lblDatabaseType.TabIndex = 22
        Me.lblDatabaseType.Text = "Label1"
        '
        'pnlGeneral2
        '
        Me.pnlGeneral2.Controls.Add(Me.lblVersie)
        Me.pnlGeneral2.Controls.Add(Me.lblGrootte)
        Me.pnlGeneral2.Controls.Add(Me.lblDatabaseSize)
        Me.pnlGeneral2.Controls.Add(Me.lblDatababaseVersion)
        Me.pnlGeneral2.Location = New System.Drawing.Point(0, 155)
        Me.pnlGeneral2.Name = "pnlGeneral2"
        Me.pnlGeneral2.Size = New System.Drawing.Size(575, 35)
        Me.pnlGeneral2.TabIndex = 24
        '
        'lblVersie
        '
        Me.lblVersie.AutoSize = True
        Me.lblVersie.Location = New System.Drawing.Point(5, 0)
        Me.lblVersie.Name = "lblVersie"
        Me.lblVersie.Size = New System.Drawing.Size(87, 13)
        Me.lblVersie.TabIndex = 4
        Me.lblVersie.Text = "Database-versie:"
        '
        'lblGrootte
        '
        Me.lblGrootte.AutoSize = True
        Me.lblGrootte.Location = New System.Drawing.Point(5, 20)
        Me.lblGrootte.Name = "lblGrootte"
        Me.lblGrootte.Size = New System.Drawing.Size(45, 13)
        Me.lblGrootte.TabIndex = 10
        Me.lblGrootte.Text = "Grootte:"
        '
        'lblDatabaseSize
        '
        Me.lblDatabaseSize.AutoSize = True
        Me.lblDatabaseSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseSize.Location = New System.Drawing.Point(95, 20)
        Me.lblDatabaseSize.Name = "lblDatabaseSize"
        Me.lblDatabaseSize.Size = New System.Drawing.Size(45, 13)
        Me.lblDatabaseSize.TabIndex = 19
        Me.lblDatabaseSize.Text = "Label1"
        '
        'lblDatababaseVersion
        '
        Me.lblDatababaseVersion.AutoSize = True
        Me.lblDatababaseVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatababaseVersion.Location = New System.Drawing.Point(95, 0)
        Me.lblDatababaseVersion.Name = "lblDatababaseVersion"
        Me.lblDatababaseVersion.Size = New System.Drawing.Size(45, 13)
        Me.lblDatababaseVersion.TabIndex = 16
        Me.lblDatababaseVersion.Text = "Label1"
        '
        'pbAccess
        '
        Me.pbAccess.Image = My.Resources.Resources.access
        Me.pbAccess.Location = New System.Drawing.Point(510, 0)
        Me.pbAccess.Name = "pbAccess"
        Me.pbAccess.Size = New System.Drawing.Size(65, 65)
        Me.pbAccess.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbAccess.TabIndex = 27
        Me.pbAccess.TabStop = False
        '
        'llUploadenDatabase
        '
        Me.llUploadenDatabase.AutoSize = True
        Me.llUploadenDatabase.Location = New System.Drawing.Point(155, 295)
        Me.llUploadenDatabase.Name = "llUploadenDatabase"
        Me.llUploadenDatabase.Size = New System.Drawing.Size(268, 13)
        Me.llUploadenDatabase.TabIndex = 26
        Me.llUploadenDatabase.TabStop = True
        Me.llUploadenDatabase.Text = "https://www.musicapp.example/help/Uploadendatabase.html"
        '
        'lblInfo
        '
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(5, 210)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(565, 80)
        Me.lblInfo.TabIndex = 25
        Me.lblInfo.Text = resources.GetString("lblInfo.Text")
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlMySQL
        '
        Me.pnlMySQL.Controls.Add(Me.lblHost)
        Me.pnlMySQL.Controls.Add(Me.lblGebruiker)
        Me.pnlMySQL.Controls.Add(Me.lblDatabaseMySQLHost)
        Me.pnlMySQL.Controls.Add(Me.lblDatabaseMySQLUser)
        Me.pnlMySQL.Location = New System.Drawing.Point(0, 105)
        Me.pnlMySQL.Name = "pnlMySQL"
        Me.pnlMySQL.Size = New System.Drawing.Size(475, 40)
        Me.pnlMySQL.TabIndex = 23
        '
        'lblHost
        '
        Me.lblHost.AutoSize = True
        Me.lblHost.Location = New System.Drawing.Point(5, 0)
        Me.lblHost.Name = "lblHost"
        Me.lblHost.Size = New System.Drawing.Size(32, 13)
        Me.lblHost.TabIndex = 6
        Me.lblHost.Text = "Host:"
        '
        'lblGebruiker
        '
        Me.lblGebruiker.AutoSize = True
        Me.lblGebruiker.Location = New System.Drawing.Point(5, 23)
        Me.lblGebruiker.Name = "lblGebruiker"
        Me.lblGebruiker.Size = New System.Drawing.Size(56, 13)
        Me.lblGebruiker.TabIndex = 8
        Me.lblGebruiker.Text = "Gebruiker:"
        '
        'lblDatabaseMySQLHost
        '
        Me.lblDatabaseMySQLHost.AutoSize = True
        Me.lblDatabaseMySQLHost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseMySQLHost.Location = New System.Drawing.Point(95, 0)
        Me.lblDatabaseMySQLHost.Name = "lblDatabaseMySQLHost"
        Me.lblDatabaseMySQLHost.Size = New System.Drawing.Size(45, 13)
        Me.lblDatabaseMySQLHost.TabIndex = 17
        Me.lblDatabaseMySQLHost.Text = "Label1"
        '
        'lblDatabaseMySQLUser
        '
        Me.lblDatabaseMySQLUser.AutoSize = True
        Me.lblDatabaseMySQLUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseMySQLUser.Location = New System.Drawing.Point(95, 23)
        Me.lblDatabaseMySQLUser.Name = "lblDatabaseMySQLUser"
        Me.lblDatabaseMySQLUser.Size = New System.Drawing.Size(45, 13)
        Me.lblDatabaseMySQLUser.TabIndex = 18
        Me.lblDatabaseMySQLUser.Text = "Label1"
        '
        'pnlAccess
        '
        Me.pnlAccess.Controls.Add(Me.lblLocatie)
        Me.pnlAccess.Controls.Add(Me.lblDatabaseAccessLocation)
        Me.pnlAccess.Location = New System.Drawing.Point(0, 70)
        Me.pnlAccess.Name = "pnlAccess"
        Me.pnlAccess.Size = New System.Drawing.Size(575, 15)
        Me.pnlAccess.TabIndex = 29
        '
        'lblLocatie
        '
        Me.lblLocatie.AutoSize = True
        Me.lblLocatie.Location = New System.Drawing.Point(5, 0)
        Me.lblLocatie.Name = "lblLocatie"
        Me.lblLocatie.Size = New System.Drawing.Size(45, 13)
        Me.lblLocatie.TabIndex = 1
        Me.lblLocatie.Text = "Locatie:"
        '
        'lblDatabaseAccessLocation
        '
        Me.lblDatabaseAccessLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseAccessLocation.Location = New System.Drawing.Point(95, 0)
        Me.lblDatabaseAccessLocation.Name = "lblDatabaseAccessLocation"
        Me.lblDatabaseAccessLocation.Size = New System.Drawing.Size(415, 15)
        Me.lblDatabaseAccessLocation.TabIndex = 15
        Me.lblDatabaseAccessLocation.Text = "Label1"
        '
        'pbMySQL
        '
        Me.pbMySQL.Image = My.Resources.Resources.mysql
        Me.pbMySQL.Location = New System.Drawing.Point(510, 0)
        Me.pbMySQL.Name = "pbMySQL"
        Me.pbMySQL.Size = New System.Drawing.Size(65, 65)
        Me.pbMySQL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbMySQL.TabIndex = 28
        Me.pbMySQL.TabStop = False
        '
        'tpgMyHostedDatabases
        '
        Me.tpgMyHostedDatabases.Controls.Add(Me.Label6)
        Me.tpgMyHostedDatabases.Controls.Add(Me.Label1)
        Me.tpgMyHostedDatabases.Controls.Add(Me.btnHostedDatabaseDrop)
        Me.tpgMyHostedDatabases.Controls.Add(Me.lstvHostedDatabases)
        Me.tpgMyHostedDatabases.Location = New System.Drawing.Point(4, 22)
        Me.tpgMyHostedDatabases.Name = "tpgMyHostedDatabases"
        Me.tpgMyHostedDatabases.Size = New System.Drawing.Size(575, 318)
        Me.tpgMyHostedDatabases.TabIndex = 4
        Me.tpgMyHostedDatabases.Text = "Cloud-databases"
        Me.tpgMyHostedDatabases.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(15, 265)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(550, 50)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = resources.GetString("Label6.Text")
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(270, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Hieronder vind je een overzicht van je cloud-databases:"
        '
        'btnHostedDatabaseDrop
        '
        Me.btnHostedDatabaseDrop.Location = New System.Drawing.Point(495, 170)
        Me.btnHostedDatabaseDrop.Name = "btnHostedDatabaseDrop"
        Me.btnHostedDatabaseDrop.Size = New System.Drawing.Size(75, 23)
        Me.btnHostedDatabaseDrop.TabIndex = 1
        Me.btnHostedDatabaseDrop.Text = "Verwijder"
        Me.btnHostedDatabaseDrop.UseVisualStyleBackColor = True
        '
        'lstvHostedDatabases
        '
        Me.lstvHostedDatabases.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmName, Me.clmDateCreated, Me.clmDateLastUsed})
        Me.lstvHostedDatabases.FullRowSelect = True
        Me.lstvHostedDatabases.HideSelection = False
        Me.lstvHostedDatabases.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem3})
        Me.lstvHostedDatabases.Location = New System.Drawing.Point(5, 35)
        Me.lstvHostedDatabases.MultiSelect = False
        Me.lstvHostedDatabases.Name = "lstvHostedDatabases"
        Me.lstvHostedDatabases.Size = New System.Drawing.Size(565, 128)
        Me.lstvHostedDatabases.TabIndex = 0
        Me.lstvHostedDatabases.UseCompatibleStateImageBehavior = False
        Me.lstvHostedDatabases.View = System.Windows.Forms.View.Details
        '
        'clmName
        '
        Me.clmName.Text = "Naam"
        Me.clmName.Width = 47
        '
        'clmDateCreated
        '
        Me.clmDateCreated.Text = "Aanmaakdatum"
        Me.clmDateCreated.Width = 130
        '
        'clmDateLastUsed
        '
        Me.clmDateLastUsed.Text = "Laatst geopend"
        Me.clmDateLastUsed.Width = 130
        '
        'tpgMDBCreateBackUp
        '
        Me.tpgMDBCreateBackUp.Controls.Add(Me.gbBackUpLocation)
        Me.tpgMDBCreateBackUp.Controls.Add(Me.gbBackUpRestore)
        Me.tpgMDBCreateBackUp.Controls.Add(Me.gbBackUpCreate)
        Me.tpgMDBCreateBackUp.Controls.Add(Me.btnBackUpAccessRestoreBackup)
        Me.tpgMDBCreateBackUp.Controls.Add(Me.btnBackUpAccessDeleteBackup)
        Me.tpgMDBCreateBackUp.Location = New System.Drawing.Point(4, 22)
        Me.tpgMDBCreateBackUp.Name = "tpgMDBCreateBackUp"
        Me.tpgMDBCreateBackUp.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgMDBCreateBackUp.Size = New System.Drawing.Size(575, 318)
        Me.tpgMDBCreateBackUp.TabIndex = 1
        Me.tpgMDBCreateBackUp.Text = "Back-ups"
        Me.tpgMDBCreateBackUp.UseVisualStyleBackColor = True
        '
        'gbBackUpLocation
        '
        Me.gbBackUpLocation.Controls.Add(Me.Label3)
        Me.gbBackUpLocation.Controls.Add(Me.btnDefaultBackUpLocation)
        Me.gbBackUpLocation.Controls.Add(Me.btnMakenLocatie)
        Me.gbBackUpLocation.Controls.Add(Me.lblBackupLocatie)
        Me.gbBackUpLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbBackUpLocation.Location = New System.Drawing.Point(5, 10)
        Me.gbBackUpLocation.Name = "gbBackUpLocation"
        Me.gbBackUpLocation.Size = New System.Drawing.Size(565, 75)
        Me.gbBackUpLocation.TabIndex = 19
        Me.gbBackUpLocation.TabStop = False
        Me.gbBackUpLocation.Text = "Huidige back-up lokatie"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Back-up lokatie:"
        '
        'btnDefaultBackUpLocation
        '
        Me.btnDefaultBackUpLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDefaultBackUpLocation.Location = New System.Drawing.Point(480, 40)
        Me.btnDefaultBackUpLocation.Name = "btnDefaultBackUpLocation"
        Me.btnDefaultBackUpLocation.Size = New System.Drawing.Size(80, 20)
        Me.btnDefaultBackUpLocation.TabIndex = 0
        Me.btnDefaultBackUpLocation.Text = "Standaard"
        Me.ToolTip1.SetToolTip(Me.btnDefaultBackUpLocation, "Wijzig de back-uplocatie naar de standaard locatie.")
        Me.btnDefaultBackUpLocation.UseVisualStyleBackColor = True
        '
        'btnMakenLocatie
        '
        Me.btnMakenLocatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMakenLocatie.Location = New System.Drawing.Point(395, 40)
        Me.btnMakenLocatie.Name = "btnMakenLocatie"
        Me.btnMakenLocatie.Size = New System.Drawing.Size(80, 20)
        Me.btnMakenLocatie.TabIndex = 1
        Me.btnMakenLocatie.Text = "Lokatie"
        Me.ToolTip1.SetToolTip(Me.btnMakenLocatie, "Kies eenmalig een andere locatie voor de back-up.")
        Me.btnMakenLocatie.UseVisualStyleBackColor = True
        '
        'lblBackupLocatie
        '
        Me.lblBackupLocatie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackupLocatie.Location = New System.Drawing.Point(90, 20)
        Me.lblBackupLocatie.Name = "lblBackupLocatie"
        Me.lblBackupLocatie.Size = New System.Drawing.Size(470, 15)
        Me.lblBackupLocatie.TabIndex = 18
        Me.lblBackupLocatie.Text = "Label1"
        '
        'gbBackUpRestore
        '
        Me.gbBackUpRestore.Controls.Add(Me.lstvBackups)
        Me.gbBackUpRestore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbBackUpRestore.Location = New System.Drawing.Point(5, 140)
        Me.gbBackUpRestore.Name = "gbBackUpRestore"
        Me.gbBackUpRestore.Size = New System.Drawing.Size(565, 145)
        Me.gbBackUpRestore.TabIndex = 3
        Me.gbBackUpRestore.TabStop = False
        Me.gbBackUpRestore.Text = "Back-up-terugzetten"
        '
        'lstvBackups
        '
        Me.lstvBackups.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmDatabaseType, Me.clmFileName, Me.clmFileDate, Me.clmFileSize})
        Me.lstvBackups.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lstvBackups.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstvBackups.FullRowSelect = True
        Me.lstvBackups.HideSelection = False
        Me.lstvBackups.Location = New System.Drawing.Point(10, 20)
        Me.lstvBackups.Name = "lstvBackups"
        Me.lstvBackups.Size = New System.Drawing.Size(555, 120)
        Me.lstvBackups.TabIndex = 27
        Me.lstvBackups.UseCompatibleStateImageBehavior = False
        Me.lstvBackups.View = System.Windows.Forms.View.Details
        '
        'clmDatabaseType
        '
        Me.clmDatabaseType.Text = "Type database"
        '
        'clmFileName
        '
        Me.clmFileName.Text = "Naam"
        '
        'clmFileDate
        '
        Me.clmFileDate.Text = "Datum"
        '
        'clmFileSize
        '
        Me.clmFileSize.Text = "Grootte"
        '
        'gbBackUpCreate
        '
        Me.gbBackUpCreate.Controls.Add(Me.Label2)
        Me.gbBackUpCreate.Controls.Add(Me.btnBackupMaken)
        Me.gbBackUpCreate.Controls.Add(Me.lblDatumLaatsteBackup)
        Me.gbBackUpCreate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbBackUpCreate.Location = New System.Drawing.Point(5, 90)
        Me.gbBackUpCreate.Name = "gbBackUpCreate"
        Me.gbBackUpCreate.Size = New System.Drawing.Size(565, 45)
        Me.gbBackUpCreate.TabIndex = 2
        Me.gbBackUpCreate.TabStop = False
        Me.gbBackUpCreate.Text = "Back-up maken"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Laatste back-up:"
        '
        'btnBackupMaken
        '
        Me.btnBackupMaken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackupMaken.Location = New System.Drawing.Point(480, 15)
        Me.btnBackupMaken.Name = "btnBackupMaken"
        Me.btnBackupMaken.Size = New System.Drawing.Size(80, 22)
        Me.btnBackupMaken.TabIndex = 0
        Me.btnBackupMaken.Text = "Back-up"
        Me.ToolTip1.SetToolTip(Me.btnBackupMaken, "Maak nu een back-up.")
        Me.btnBackupMaken.UseVisualStyleBackColor = True
        '
        'lblDatumLaatsteBackup
        '
        Me.lblDatumLaatsteBackup.AutoSize = True
        Me.lblDatumLaatsteBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatumLaatsteBackup.Location = New System.Drawing.Point(99, 20)
        Me.lblDatumLaatsteBackup.Name = "lblDatumLaatsteBackup"
        Me.lblDatumLaatsteBackup.Size = New System.Drawing.Size(45, 13)
        Me.lblDatumLaatsteBackup.TabIndex = 16
        Me.lblDatumLaatsteBackup.Text = "Label1"
        '
        'btnBackUpAccessRestoreBackup
        '
        Me.btnBackUpAccessRestoreBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackUpAccessRestoreBackup.Location = New System.Drawing.Point(490, 290)
        Me.btnBackUpAccessRestoreBackup.Name = "btnBackUpAccessRestoreBackup"
        Me.btnBackUpAccessRestoreBackup.Size = New System.Drawing.Size(80, 22)
        Me.btnBackUpAccessRestoreBackup.TabIndex = 5
        Me.btnBackUpAccessRestoreBackup.Text = "Terugzetten"
        Me.ToolTip1.SetToolTip(Me.btnBackUpAccessRestoreBackup, "Zet de geselecteerde back-up terug.")
        Me.btnBackUpAccessRestoreBackup.UseVisualStyleBackColor = True
        '
        'btnBackUpAccessDeleteBackup
        '
        Me.btnBackUpAccessDeleteBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackUpAccessDeleteBackup.Location = New System.Drawing.Point(405, 290)
        Me.btnBackUpAccessDeleteBackup.Name = "btnBackUpAccessDeleteBackup"
        Me.btnBackUpAccessDeleteBackup.Size = New System.Drawing.Size(80, 22)
        Me.btnBackUpAccessDeleteBackup.TabIndex = 4
        Me.btnBackUpAccessDeleteBackup.Text = "Verwijderen"
        Me.ToolTip1.SetToolTip(Me.btnBackUpAccessDeleteBackup, "Verwijder de geselecteerde back-up(s).")
        Me.btnBackUpAccessDeleteBackup.UseVisualStyleBackColor = True
        '
        'tpgDatabaseStatistics
        '
        Me.tpgDatabaseStatistics.Controls.Add(Me.btnPrintPreview)
        Me.tpgDatabaseStatistics.Controls.Add(Me.btnPrint)
        Me.tpgDatabaseStatistics.Controls.Add(Me.btnVernieuwDatabaseStatistieken)
        Me.tpgDatabaseStatistics.Controls.Add(Me.lstvStatistieken)
        Me.tpgDatabaseStatistics.Location = New System.Drawing.Point(4, 22)
        Me.tpgDatabaseStatistics.Name = "tpgDatabaseStatistics"
        Me.tpgDatabaseStatistics.Padding = New System.Windows.Forms.Padding(5)
        Me.tpgDatabaseStatistics.Size = New System.Drawing.Size(575, 318)
        Me.tpgDatabaseStatistics.TabIndex = 3
        Me.tpgDatabaseStatistics.Text = "Database statistieken"
        Me.tpgDatabaseStatistics.UseVisualStyleBackColor = True
        '
        'btnPrintPreview
        '
        Me.btnPrintPreview.Location = New System.Drawing.Point(390, 292)
        Me.btnPrintPreview.Name = "btnPrintPreview"
        Me.btnPrintPreview.Size = New System.Drawing.Size(100, 23)
        Me.btnPrintPreview.TabIndex = 3
        Me.btnPrintPreview.Text = "Afdrukvoorbeeld"
        Me.btnPrintPreview.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(494, 292)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "Afdrukken"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnVernieuwDatabaseStatistieken
        '
        Me.btnVernieuwDatabaseStatistieken.Location = New System.Drawing.Point(304, 292)
        Me.btnVernieuwDatabaseStatistieken.Name = "btnVernieuwDatabaseStatistieken"
        Me.btnVernieuwDatabaseStatistieken.Size = New System.Drawing.Size(80, 22)
        Me.btnVernieuwDatabaseStatistieken.TabIndex = 0
        Me.btnVernieuwDatabaseStatistieken.Text = "Vernieuw"
        Me.btnVernieuwDatabaseStatistieken.UseVisualStyleBackColor = True
        Me.btnVernieuwDatabaseStatistieken.Visible = False
        '
        'lstvStatistieken
        '
        Me.lstvStatistieken.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lstvStatistieken.FullRowSelect = True
        Me.lstvStatistieken.GridLines = True
        Me.lstvStatistieken.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstvStatistieken.HideSelection = False
        Me.lstvStatistieken.Location = New System.Drawing.Point(4, 4)
        Me.lstvStatistieken.Name = "lstvStatistieken"
        Me.lstvStatistieken.Size = New System.Drawing.Size(568, 284)
        Me.lstvStatistieken.TabIndex = 1
        Me.lstvStatistieken.UseCompatibleStateImageBehavior = False
        Me.lstvStatistieken.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Item"
        Me.ColumnHeader3.Width = 130
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Aantal"
        Me.ColumnHeader4.Width = 233
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "%"
        Me.ColumnHeader5.Width = 107
        '
        'tpgMaintenance
        '
        Me.tpgMaintenance.Controls.Add(Me.pbShop)
        Me.tpgMaintenance.Controls.Add(Me.lblShop)
        Me.tpgMaintenance.Controls.Add(Me.chkDeleteUnusedAttributesShop)
        Me.tpgMaintenance.Controls.Add(Me.pbVersion)
        Me.tpgMaintenance.Controls.Add(Me.lblVersion)
        Me.tpgMaintenance.Controls.Add(Me.chkDeleteUnusedAttributesVersion)
        Me.tpgMaintenance.Controls.Add(Me.pbFilm)
        Me.tpgMaintenance.Controls.Add(Me.lblFilm)
        Me.tpgMaintenance.Controls.Add(Me.chkDeleteUnusedAttributesFilm)
        Me.tpgMaintenance.Controls.Add(Me.pbPublisher)
        Me.tpgMaintenance.Controls.Add(Me.lblPublisher)
        Me.tpgMaintenance.Controls.Add(Me.chkDeleteUnusedAttributesPublisher)
        Me.tpgMaintenance.Controls.Add(Me.pbLanguage)
        Me.tpgMaintenance.Controls.Add(Me.lblLanguage)
        Me.tpgMaintenance.Controls.Add(Me.chkDeleteUnusedAttributesLanguage)
        Me.tpgMaintenance.Controls.Add(Me.pbQuality)
        Me.tpgMaintenance.Controls.Add(Me.lblQuality)
        Me.tpgMaintenance.Controls.Add(Me.chkDeleteUnusedAttributesQuality)
        Me.tpgMaintenance.Controls.Add(Me.pbGenre)
        Me.tpgMaintenance.Controls.Add(Me.lblGenre)
        Me.tpgMaintenance.Controls.Add(Me.chkDeleteUnusedAttributesGenre)
        Me.tpgMaintenance.Controls.Add(Me.btnCheckUnusedAttributes)
        Me.tpgMaintenance.Controls.Add(Me.pbCity)
        Me.tpgMaintenance.Controls.Add(Me.lblCity)
        Me.tpgMaintenance.Controls.Add(Me.chkDeleteUnusedAttributesCity)
        Me.tpgMaintenance.Controls.Add(Me.chkDeleteUnusedAttributesAll)
        Me.tpgMaintenance.Controls.Add(Me.pbCountry)
        Me.tpgMaintenance.Controls.Add(Me.lblCountry)
        Me.tpgMaintenance.Controls.Add(Me.chkDeleteUnusedAttributesCountry)
        Me.tpgMaintenance.Controls.Add(Me.pbComposer)
        Me.tpgMaintenance.Controls.Add(Me.lblComposer)
        Me.tpgMaintenance.Controls.Add(Me.pbTitle)
        Me.tpgMaintenance.Controls.Add(Me.lblTitle)
        Me.tpgMaintenance.Controls.Add(Me.chkDeleteUnusedAttributesComposer)
        Me.tpgMaintenance.Controls.Add(Me.chkDeleteUnusedAttributesTitle)
        Me.tpgMaintenance.Controls.Add(Me.btnDeleteUnusedAttributes)
        Me.tpgMaintenance.Controls.Add(Me.Label4)
        Me.tpgMaintenance.Location = New System.Drawing.Point(4, 22)
        Me.tpgMaintenance.Name = "tpgMaintenance"
        Me.tpgMaintenance.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgMaintenance.Size = New System.Drawing.Size(575, 318)
        Me.tpgMaintenance.TabIndex = 6
        Me.tpgMaintenance.Text = "Onderhoud"
        Me.tpgMaintenance.UseVisualStyleBackColor = True
        '
        'pbShop
        '
        Me.pbShop.Image = My.Resources.Resources.check_mark_green
        Me.pbShop.Location = New System.Drawing.Point(110, 260)
        Me.pbShop.Name = "pbShop"
        Me.pbShop.Size = New System.Drawing.Size(20, 20)
        Me.pbShop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbShop.TabIndex = 40
        Me.pbShop.TabStop = False
        '
        'lblShop
        '
        Me.lblShop.AutoSize = True
        Me.lblShop.Location = New System.Drawing.Point(135, 264)
        Me.lblShop.Name = "lblShop"
        Me.lblShop.Size = New System.Drawing.Size(39, 13)
        Me.lblShop.TabIndex = 39
        Me.lblShop.Text = "Label7"
        '
        'chkDeleteUnusedAttributesShop
        '
        Me.chkDeleteUnusedAttributesShop.AutoSize = True
        Me.chkDeleteUnusedAttributesShop.Location = New System.Drawing.Point(10, 262)
        Me.chkDeleteUnusedAttributesShop.Name = "chkDeleteUnusedAttributesShop"
        Me.chkDeleteUnusedAttributesShop.Size = New System.Drawing.Size(59, 17)
        Me.chkDeleteUnusedAttributesShop.TabIndex = 38
        Me.chkDeleteUnusedAttributesShop.Text = "Winkel"
        Me.chkDeleteUnusedAttributesShop.UseVisualStyleBackColor = True
        '
        'pbVersion
        '
        Me.pbVersion.Image = My.Resources.Resources.check_mark_green
        Me.pbVersion.Location = New System.Drawing.Point(110, 80)
        Me.pbVersion.Name = "pbVersion"
        Me.pbVersion.Size = New System.Drawing.Size(20, 20)
        Me.pbVersion.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbVersion.TabIndex = 37
        Me.pbVersion.TabStop = False
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(135, 84)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(39, 13)
        Me.lblVersion.TabIndex = 36
        Me.lblVersion.Text = "Label7"
        '
        'chkDeleteUnusedAttributesVersion
        '
        Me.chkDeleteUnusedAttributesVersion.AutoSize = True
        Me.chkDeleteUnusedAttributesVersion.Location = New System.Drawing.Point(10, 82)
        Me.chkDeleteUnusedAttributesVersion.Name = "chkDeleteUnusedAttributesVersion"
        Me.chkDeleteUnusedAttributesVersion.Size = New System.Drawing.Size(74, 17)
        Me.chkDeleteUnusedAttributesVersion.TabIndex = 35
        Me.chkDeleteUnusedAttributesVersion.Text = "Uitvoering"
        Me.chkDeleteUnusedAttributesVersion.UseVisualStyleBackColor = True
        '
        'pbFilm
        '
        Me.pbFilm.Image = My.Resources.Resources.check_mark_green
        Me.pbFilm.Location = New System.Drawing.Point(110, 240)
        Me.pbFilm.Name = "pbFilm"
        Me.pbFilm.Size = New System.Drawing.Size(20, 20)
        Me.pbFilm.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbFilm.TabIndex = 34
        Me.pbFilm.TabStop = False
        '
        'lblFilm
        '
        Me.lblFilm.AutoSize = True
        Me.lblFilm.Location = New System.Drawing.Point(135, 244)
        Me.lblFilm.Name = "lblFilm"
        Me.lblFilm.Size = New System.Drawing.Size(39, 13)
        Me.lblFilm.TabIndex = 33
        Me.lblFilm.Text = "Label7"
        '
        'chkDeleteUnusedAttributesFilm
        '
        Me.chkDeleteUnusedAttributesFilm.AutoSize = True
        Me.chkDeleteUnusedAttributesFilm.Location = New System.Drawing.Point(10, 242)
        Me.chkDeleteUnusedAttributesFilm.Name = "chkDeleteUnusedAttributesFilm"
        Me.chkDeleteUnusedAttributesFilm.Size = New System.Drawing.Size(44, 17)
        Me.chkDeleteUnusedAttributesFilm.TabIndex = 32
        Me.chkDeleteUnusedAttributesFilm.Text = "Film"
        Me.chkDeleteUnusedAttributesFilm.UseVisualStyleBackColor = True
        '
        'pbPublisher
        '
        Me.pbPublisher.Image = My.Resources.Resources.check_mark_green
        Me.pbPublisher.Location = New System.Drawing.Point(110, 220)
        Me.pbPublisher.Name = "pbPublisher"
        Me.pbPublisher.Size = New System.Drawing.Size(20, 20)
        Me.pbPublisher.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbPublisher.TabIndex = 31
        Me.pbPublisher.TabStop = False
        '
        'lblPublisher
        '
        Me.lblPublisher.AutoSize = True
        Me.lblPublisher.Location = New System.Drawing.Point(135, 224)
        Me.lblPublisher.Name = "lblPublisher"
        Me.lblPublisher.Size = New System.Drawing.Size(208, 13)
        Me.lblPublisher.TabIndex = 30
        Me.lblPublisher.Text = "8  ongebruikte muziekuitgevers verwijderd."
        '
        'chkDeleteUnusedAttributesPublisher
        '
        Me.chkDeleteUnusedAttributesPublisher.AutoSize = True
        Me.chkDeleteUnusedAttributesPublisher.Location = New System.Drawing.Point(10, 222)
        Me.chkDeleteUnusedAttributesPublisher.Name = "chkDeleteUnusedAttributesPublisher"
        Me.chkDeleteUnusedAttributesPublisher.Size = New System.Drawing.Size(98, 17)
        Me.chkDeleteUnusedAttributesPublisher.TabIndex = 29
        Me.chkDeleteUnusedAttributesPublisher.Text = "Muziekuitgever"
        Me.chkDeleteUnusedAttributesPublisher.UseVisualStyleBackColor = True
        '
        'pbLanguage
        '
        Me.pbLanguage.Image = My.Resources.Resources.check_mark_green
        Me.pbLanguage.Location = New System.Drawing.Point(110, 160)
        Me.pbLanguage.Name = "pbLanguage"
        Me.pbLanguage.Size = New System.Drawing.Size(20, 20)
        Me.pbLanguage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbLanguage.TabIndex = 28
        Me.pbLanguage.TabStop = False
        '
        'lblLanguage
        '
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Location = New System.Drawing.Point(135, 164)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(39, 13)
        Me.lblLanguage.TabIndex = 27
        Me.lblLanguage.Text = "Label7"
        '
        'chkDeleteUnusedAttributesLanguage
        '
        Me.chkDeleteUnusedAttributesLanguage.AutoSize = True
        Me.chkDeleteUnusedAttributesLanguage.Location = New System.Drawing.Point(10, 162)
        Me.chkDeleteUnusedAttributesLanguage.Name = "chkDeleteUnusedAttributesLanguage"
        Me.chkDeleteUnusedAttributesLanguage.Size = New System.Drawing.Size(47, 17)
        Me.chkDeleteUnusedAttributesLanguage.TabIndex = 26
        Me.chkDeleteUnusedAttributesLanguage.Text = "Taal"
        Me.chkDeleteUnusedAttributesLanguage.UseVisualStyleBackColor = True
        '
        'pbQuality
        '
        Me.pbQuality.Image = My.Resources.Resources.check_mark_green
        Me.pbQuality.Location = New System.Drawing.Point(110, 140)
        Me.pbQuality.Name = "pbQuality"
        Me.pbQuality.Size = New System.Drawing.Size(20, 20)
        Me.pbQuality.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbQuality.TabIndex = 25
        Me.pbQuality.TabStop = False
        '
        'lblQuality
        '
        Me.lblQuality.AutoSize = True
        Me.lblQuality.Location = New System.Drawing.Point(135, 144)
        Me.lblQuality.Name = "lblQuality"
        Me.lblQuality.Size = New System.Drawing.Size(39, 13)
        Me.lblQuality.TabIndex = 24
        Me.lblQuality.Text = "Label7"
        '
        'chkDeleteUnusedAttributesQuality
        '
        Me.chkDeleteUnusedAttributesQuality.AutoSize = True
        Me.chkDeleteUnusedAttributesQuality.Location = New System.Drawing.Point(10, 142)
        Me.chkDeleteUnusedAttributesQuality.Name = "chkDeleteUnusedAttributesQuality"
        Me.chkDeleteUnusedAttributesQuality.Size = New System.Drawing.Size(65, 17)
        Me.chkDeleteUnusedAttributesQuality.TabIndex = 23
        Me.chkDeleteUnusedAttributesQuality.Text = "Kwaliteit"
        Me.chkDeleteUnusedAttributesQuality.UseVisualStyleBackColor = True
        '
        'pbGenre
        '
        Me.pbGenre.Image = My.Resources.Resources.check_mark_green
        Me.pbGenre.Location = New System.Drawing.Point(110, 120)
        Me.pbGenre.Name = "pbGenre"
        Me.pbGenre.Size = New System.Drawing.Size(20, 20)
        Me.pbGenre.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbGenre.TabIndex = 22
        Me.pbGenre.TabStop = False
        '
        'lblGenre
        '
        Me.lblGenre.AutoSize = True
        Me.lblGenre.Location = New System.Drawing.Point(135, 124)
        Me.lblGenre.Name = "lblGenre"
        Me.lblGenre.Size = New System.Drawing.Size(39, 13)
        Me.lblGenre.TabIndex = 21
        Me.lblGenre.Text = "Label7"
        '
        'chkDeleteUnusedAttributesGenre
        '
        Me.chkDeleteUnusedAttributesGenre.AutoSize = True
        Me.chkDeleteUnusedAttributesGenre.Location = New System.Drawing.Point(10, 122)
        Me.chkDeleteUnusedAttributesGenre.Name = "chkDeleteUnusedAttributesGenre"
        Me.chkDeleteUnusedAttributesGenre.Size = New System.Drawing.Size(55, 17)
        Me.chkDeleteUnusedAttributesGenre.TabIndex = 20
        Me.chkDeleteUnusedAttributesGenre.Text = "Genre"
        Me.chkDeleteUnusedAttributesGenre.UseVisualStyleBackColor = True
        '
        'btnCheckUnusedAttributes
        '
        Me.btnCheckUnusedAttributes.Location = New System.Drawing.Point(415, 290)
        Me.btnCheckUnusedAttributes.Name = "btnCheckUnusedAttributes"
        Me.btnCheckUnusedAttributes.Size = New System.Drawing.Size(75, 23)
        Me.btnCheckUnusedAttributes.TabIndex = 19
        Me.btnCheckUnusedAttributes.Text = "Controleren"
        Me.btnCheckUnusedAttributes.UseVisualStyleBackColor = True
        '
        'pbCity
        '
        Me.pbCity.Image = My.Resources.Resources.check_mark_green
        Me.pbCity.Location = New System.Drawing.Point(110, 200)
        Me.pbCity.Name = "pbCity"
        Me.pbCity.Size = New System.Drawing.Size(20, 20)
        Me.pbCity.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbCity.TabIndex = 18
        Me.pbCity.TabStop = False
        '
        'lblCity
        '
        Me.lblCity.AutoSize = True
        Me.lblCity.Location = New System.Drawing.Point(135, 204)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(39, 13)
        Me.lblCity.TabIndex = 17
        Me.lblCity.Text = "Label7"
        '
        'chkDeleteUnusedAttributesCity
        '
        Me.chkDeleteUnusedAttributesCity.AutoSize = True
        Me.chkDeleteUnusedAttributesCity.Location = New System.Drawing.Point(10, 202)
        Me.chkDeleteUnusedAttributesCity.Name = "chkDeleteUnusedAttributesCity"
        Me.chkDeleteUnusedAttributesCity.Size = New System.Drawing.Size(55, 17)
        Me.chkDeleteUnusedAttributesCity.TabIndex = 4
        Me.chkDeleteUnusedAttributesCity.Text = "Plaats"
        Me.chkDeleteUnusedAttributesCity.UseVisualStyleBackColor = True
        '
        'chkDeleteUnusedAttributesAll
        '
        Me.chkDeleteUnusedAttributesAll.AutoSize = True
        Me.chkDeleteUnusedAttributesAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDeleteUnusedAttributesAll.Location = New System.Drawing.Point(10, 42)
        Me.chkDeleteUnusedAttributesAll.Name = "chkDeleteUnusedAttributesAll"
        Me.chkDeleteUnusedAttributesAll.Size = New System.Drawing.Size(105, 17)
        Me.chkDeleteUnusedAttributesAll.TabIndex = 0
        Me.chkDeleteUnusedAttributesAll.Text = "Alle attributen"
        Me.chkDeleteUnusedAttributesAll.UseVisualStyleBackColor = True
        '
        'pbCountry
        '
        Me.pbCountry.Image = My.Resources.Resources.check_mark_green
        Me.pbCountry.Location = New System.Drawing.Point(110, 180)
        Me.pbCountry.Name = "pbCountry"
        Me.pbCountry.Size = New System.Drawing.Size(20, 20)
        Me.pbCountry.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbCountry.TabIndex = 14
        Me.pbCountry.TabStop = False
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Location = New System.Drawing.Point(135, 184)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(39, 13)
        Me.lblCountry.TabIndex = 13
        Me.lblCountry.Text = "Label7"
        '
        'chkDeleteUnusedAttributesCountry
        '
        Me.chkDeleteUnusedAttributesCountry.AutoSize = True
        Me.chkDeleteUnusedAttributesCountry.Location = New System.Drawing.Point(10, 182)
        Me.chkDeleteUnusedAttributesCountry.Name = "chkDeleteUnusedAttributesCountry"
        Me.chkDeleteUnusedAttributesCountry.Size = New System.Drawing.Size(50, 17)
        Me.chkDeleteUnusedAttributesCountry.TabIndex = 3
        Me.chkDeleteUnusedAttributesCountry.Text = "Land"
        Me.chkDeleteUnusedAttributesCountry.UseVisualStyleBackColor = True
        '
        'pbComposer
        '
        Me.pbComposer.Image = My.Resources.Resources.check_mark_green
        Me.pbComposer.Location = New System.Drawing.Point(110, 100)
        Me.pbComposer.Name = "pbComposer"
        Me.pbComposer.Size = New System.Drawing.Size(20, 20)
        Me.pbComposer.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbComposer.TabIndex = 11
        Me.pbComposer.TabStop = False
        '
        'lblComposer
        '
        Me.lblComposer.AutoSize = True
        Me.lblComposer.Location = New System.Drawing.Point(135, 104)
        Me.lblComposer.Name = "lblComposer"
        Me.lblComposer.Size = New System.Drawing.Size(39, 13)
        Me.lblComposer.TabIndex = 10
        Me.lblComposer.Text = "Label7"
        '
        'pbTitle
        '
        Me.pbTitle.Image = My.Resources.Resources.check_mark_green
        Me.pbTitle.Location = New System.Drawing.Point(110, 60)
        Me.pbTitle.Name = "pbTitle"
        Me.pbTitle.Size = New System.Drawing.Size(20, 20)
        Me.pbTitle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbTitle.TabIndex = 9
        Me.pbTitle.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(135, 64)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(39, 13)
        Me.lblTitle.TabIndex = 8
        Me.lblTitle.Text = "Label7"
        '
        'chkDeleteUnusedAttributesComposer
        '
        Me.chkDeleteUnusedAttributesComposer.AutoSize = True
        Me.chkDeleteUnusedAttributesComposer.Location = New System.Drawing.Point(10, 102)
        Me.chkDeleteUnusedAttributesComposer.Name = "chkDeleteUnusedAttributesComposer"
        Me.chkDeleteUnusedAttributesComposer.Size = New System.Drawing.Size(75, 17)
        Me.chkDeleteUnusedAttributesComposer.TabIndex = 2
        Me.chkDeleteUnusedAttributesComposer.Text = "Componist"
        Me.chkDeleteUnusedAttributesComposer.UseVisualStyleBackColor = True
        '
        'chkDeleteUnusedAttributesTitle
        '
        Me.chkDeleteUnusedAttributesTitle.AutoSize = True
        Me.chkDeleteUnusedAttributesTitle.Location = New System.Drawing.Point(10, 62)
        Me.chkDeleteUnusedAttributesTitle.Name = "chkDeleteUnusedAttributesTitle"
        Me.chkDeleteUnusedAttributesTitle.Size = New System.Drawing.Size(46, 17)
        Me.chkDeleteUnusedAttributesTitle.TabIndex = 1
        Me.chkDeleteUnusedAttributesTitle.Text = "Titel"
        Me.chkDeleteUnusedAttributesTitle.UseVisualStyleBackColor = True
        '
        'btnDeleteUnusedAttributes
        '
        Me.btnDeleteUnusedAttributes.Location = New System.Drawing.Point(495, 290)
        Me.btnDeleteUnusedAttributes.Name = "btnDeleteUnusedAttributes"
        Me.btnDeleteUnusedAttributes.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteUnusedAttributes.TabIndex = 2
        Me.btnDeleteUnusedAttributes.Text = "Opschonen"
        Me.btnDeleteUnusedAttributes.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(5, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(565, 30)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'tpgSQL
        '
        Me.tpgSQL.Controls.Add(Me.btnExecuteSQL)
        Me.tpgSQL.Controls.Add(Me.txtSQL)
        Me.tpgSQL.Controls.Add(Me.Label5)
        Me.tpgSQL.Location = New System.Drawing.Point(4, 22)
        Me.tpgSQL.Name = "tpgSQL"
        Me.tpgSQL.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSQL.Size = New System.Drawing.Size(575, 318)
        Me.tpgSQL.TabIndex = 5
        Me.tpgSQL.Text = "SQL"
        Me.tpgSQL.UseVisualStyleBackColor = True
        '
        'btnExecuteSQL
        '
        Me.btnExecuteSQL.Location = New System.Drawing.Point(495, 290)
        Me.btnExecuteSQL.Name = "btnExecuteSQL"
        Me.btnExecuteSQL.Size = New System.Drawing.Size(75, 23)
        Me.btnExecuteSQL.TabIndex = 2
        Me.btnExecuteSQL.Text = "Uitvoeren"
        Me.btnExecuteSQL.UseVisualStyleBackColor = True
        '
        'txtSQL
        '
        Me.txtSQL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSQL.Font = New System.Drawing.Font("Consolas", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSQL.Location = New System.Drawing.Point(5, 55)
        Me.txtSQL.Multiline = True
        Me.txtSQL.Name = "txtSQL"
        Me.txtSQL.Size = New System.Drawing.Size(565, 230)
        Me.txtSQL.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Maroon
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(5, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(565, 45)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = resources.GetString("Label5.Text")
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(516, 356)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 22)
        Me.btnOK.TabIndex = 99
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TerugzettenToolStripMenuItem, Me.VerwijderenToolStripMenuItem, Me.AndereLocatieToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(163, 70)
        '
        'TerugzettenToolStripMenuItem
        '
        Me.TerugzettenToolStripMenuItem.Name = "TerugzettenToolStripMenuItem"
        Me.TerugzettenToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.TerugzettenToolStripMenuItem.Text = "Terugzetten"
        '
        'VerwijderenToolStripMenuItem
        '
        Me.VerwijderenToolStripMenuItem.Name = "VerwijderenToolStripMenuItem"
        Me.VerwijderenToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.VerwijderenToolStripMenuItem.Text = "Verwijderen"
        '
        'AndereLocatieToolStripMenuItem
        '
        Me.AndereLocatieToolStripMenuItem.Name = "AndereLocatieToolStripMenuItem"
        Me.AndereLocatieToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.AndereLocatieToolStripMenuItem.Text = "Andere locatie ..."
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'Frm_351
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(603, 384)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(619, 423)
        Me.Name = "Frm_351"
        Me.ShowInTaskbar = False
        Me.Text = "Database overzicht"
        Me.TabControl1.ResumeLayout(False)
        Me.tpgCurrentDatabase.ResumeLayout(False)
        Me.tpgCurrentDatabase.PerformLayout()
        Me.pnlGeneral1.ResumeLayout(False)
        Me.pnlGeneral1.PerformLayout()
        Me.pnlGeneral2.ResumeLayout(False)
        Me.pnlGeneral2.PerformLayout()
        CType(Me.pbAccess, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMySQL.ResumeLayout(False)
        Me.pnlMySQL.PerformLayout()
        Me.pnlAccess.ResumeLayout(False)
        Me.pnlAccess.PerformLayout()
        CType(Me.pbMySQL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgMyHostedDatabases.ResumeLayout(False)
        Me.tpgMyHostedDatabases.PerformLayout()
        Me.tpgMDBCreateBackUp.ResumeLayout(False)
        Me.gbBackUpLocation.ResumeLayout(False)
        Me.gbBackUpLocation.PerformLayout()
        Me.gbBackUpRestore.ResumeLayout(False)
        Me.gbBackUpCreate.ResumeLayout(False)
        Me.gbBackUpCreate.PerformLayout()
        Me.tpgDatabaseStatistics.ResumeLayout(False)
        Me.tpgMaintenance.ResumeLayout(False)
        Me.tpgMaintenance.PerformLayout()
        CType(Me.pbShop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbFilm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPublisher, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLanguage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbQuality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbGenre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCountry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbComposer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgSQL.ResumeLayout(False)
        Me.tpgSQL.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
