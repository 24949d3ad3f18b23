<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_005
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
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrRefreshGallery = New System.Windows.Forms.Timer(Me.components)
        Me.bgwRefreshGallery = New System.ComponentModel.BackgroundWorker()
        Me.llReference = New System.Windows.Forms.LinkLabel()
        Me.llRef2 = New System.Windows.Forms.LinkLabel()
        Me.txtQuickSearch = New System.Windows.Forms.TextBox()
        Me.pnlBirthday = New System.Windows.Forms.Panel()
        Me.pnlBirthdayHeader = New System.Windows.Forms.Panel()
        Me.lblBirthdayHeader = New System.Windows.Forms.Label()
        Me.btnRefreshBirthday = New System.Windows.Forms.Button()
        Me.pnlBirthdayContent = New System.Windows.Forms.Panel()
        Me.pnlDeceased = New System.Windows.Forms.Panel()
        Me.pnlDeceasedHeader = New System.Windows.Forms.Panel()
        Me.lblDeceasedHeader = New System.Windows.Forms.Label()
        Me.btnRefreshDeceased = New System.Windows.Forms.Button()
        Me.pnlDeceasedContent = New System.Windows.Forms.Panel()
        Me.pnlQuickSearch = New System.Windows.Forms.Panel()
        Me.pnlQuickSearchHeader = New System.Windows.Forms.Panel()
        Me.lblQuickSearchHeader = New System.Windows.Forms.Label()
        Me.btnClearQuickSearch = New System.Windows.Forms.Button()
        Me.pnlQuickSearchContent = New System.Windows.Forms.Panel()
        Me.pnlArtistGallery = New System.Windows.Forms.Panel()
        Me.pnlArtistGalleryHeader = New System.Windows.Forms.Panel()
        Me.lblArtistGalleryHeader = New System.Windows.Forms.Label()
        Me.btnRefreshArtistGallery = New System.Windows.Forms.Button()
        Me.pnlArtistGalleryContent = New System.Windows.Forms.Panel()
        Me.pnlAlbumGallery = New System.Windows.Forms.Panel()
        Me.pnlAlbumGalleryHeader = New System.Windows.Forms.Panel()
        Me.lblAlbumGalleryHeader = New System.Windows.Forms.Label()
        Me.btnRefreshAlbumGallery = New System.Windows.Forms.Button()
        Me.pnlAlbumGalleryContent = New System.Windows.Forms.Panel()
        Me.cmsArtiest = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiArtiestInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAlbumsVanDezeArtiest = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTracksVanDezeArtiest = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiBekijkArtiestFoto = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsAlbum = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAlbumInhoud = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiArtiestInfo1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiBekijkAlbumFoto = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlBirthday.SuspendLayout()
        Me.pnlDeceased.SuspendLayout()
        Me.pnlQuickSearch.SuspendLayout()
        Me.pnlArtistGallery.SuspendLayout()
        Me.pnlAlbumGallery.SuspendLayout()
        Me.pnlBirthdayHeader.SuspendLayout()
        Me.pnlDeceasedHeader.SuspendLayout()
        Me.pnlQuickSearchHeader.SuspendLayout()
        Me.pnlArtistGalleryHeader.SuspendLayout()
        Me.pnlAlbumGalleryHeader.SuspendLayout()
        Me.cmsArtiest.SuspendLayout()
        Me.cmsAlbum.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.Images.Add("album", New System.Drawing.Bitmap(16, 16))
        Me.ImageList1.Images.Add("track", New System.Drawing.Bitmap(16, 16))
        Me.ImageList1.Images.Add("artist", New System.Drawing.Bitmap(16, 16))
        '
        'tmrRefreshGallery
        '
        Me.tmrRefreshGallery.Interval = 300000
        '
        'bgwRefreshGallery
        '
        Me.bgwRefreshGallery.WorkerSupportsCancellation = True
        '
        'llReference
        '
        Me.llReference.AutoSize = True
        Me.llReference.Location = New System.Drawing.Point(0, 0)
        Me.llReference.Name = "llReference"
        Me.llReference.Size = New System.Drawing.Size(60, 13)
        Me.llReference.TabIndex = 20
        Me.llReference.TabStop = True
        Me.llReference.Text = "Referentie"
        Me.llReference.Visible = False
        '
        'llRef2
        '
        Me.llRef2.AutoSize = True
        Me.llRef2.Location = New System.Drawing.Point(0, 0)
        Me.llRef2.Name = "llRef2"
        Me.llRef2.Size = New System.Drawing.Size(60, 13)
        Me.llRef2.TabIndex = 21
        Me.llRef2.TabStop = True
        Me.llRef2.Text = "Referentie"
        Me.llRef2.Visible = False
        '
        'pnlBirthday
        '
        Me.pnlBirthday.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBirthday.Controls.Add(Me.pnlBirthdayHeader)
        Me.pnlBirthday.Controls.Add(Me.pnlBirthdayContent)
        Me.pnlBirthday.Location = New System.Drawing.Point(10, 10)
        Me.pnlBirthday.Name = "pnlBirthday"
        Me.pnlBirthday.Size = New System.Drawing.Size(300, 300)
        Me.pnlBirthday.TabIndex = 0
        Me.pnlBirthday.Visible = False
        '
        'pnlBirthdayHeader
        '
        Me.pnlBirthdayHeader.Controls.Add(Me.lblBirthdayHeader)
        Me.pnlBirthdayHeader.Controls.Add(Me.btnRefreshBirthday)
        Me.pnlBirthdayHeader.Location = New System.Drawing.Point(5, 5)
        Me.pnlBirthdayHeader.Name = "pnlBirthdayHeader"
        Me.pnlBirthdayHeader.Size = New System.Drawing.Size(288, 25)
        Me.pnlBirthdayHeader.TabIndex = 0
        '
        'lblBirthdayHeader
        '
        Me.lblBirthdayHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBirthdayHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblBirthdayHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblBirthdayHeader.Name = "lblBirthdayHeader"
        Me.lblBirthdayHeader.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.lblBirthdayHeader.Size = New System.Drawing.Size(263, 25)
        Me.lblBirthdayHeader.TabIndex = 0
        Me.lblBirthdayHeader.Text = "Jarig op"
        Me.lblBirthdayHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRefreshBirthday
        '
        Me.btnRefreshBirthday.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnRefreshBirthday.Location = New System.Drawing.Point(263, 0)
        Me.btnRefreshBirthday.Name = "btnRefreshBirthday"
        Me.btnRefreshBirthday.Size = New System.Drawing.Size(25, 25)
        Me.btnRefreshBirthday.TabIndex = 1
        Me.btnRefreshBirthday.Text = "R"
        Me.ToolTip1.SetToolTip(Me.btnRefreshBirthday, "Ververs")
        Me.btnRefreshBirthday.UseVisualStyleBackColor = False
        '
        'pnlBirthdayContent
        '
        Me.pnlBirthdayContent.Location = New System.Drawing.Point(5, 35)
        Me.pnlBirthdayContent.Name = "pnlBirthdayContent"
        Me.pnlBirthdayContent.Size = New System.Drawing.Size(288, 260)
        Me.pnlBirthdayContent.TabIndex = 2
        '
        'pnlDeceased
        '
        Me.pnlDeceased.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDeceased.Controls.Add(Me.pnlDeceasedHeader)
        Me.pnlDeceased.Controls.Add(Me.pnlDeceasedContent)
        Me.pnlDeceased.Location = New System.Drawing.Point(10, 10)
        Me.pnlDeceased.Name = "pnlDeceased"
        Me.pnlDeceased.Size = New System.Drawing.Size(300, 300)
        Me.pnlDeceased.TabIndex = 1
        Me.pnlDeceased.Visible = False
        '
        'pnlDeceasedHeader
        '
        Me.pnlDeceasedHeader.Controls.Add(Me.lblDeceasedHeader)
        Me.pnlDeceasedHeader.Controls.Add(Me.btnRefreshDeceased)
        Me.pnlDeceasedHeader.Location = New System.Drawing.Point(5, 5)
        Me.pnlDeceasedHeader.Name = "pnlDeceasedHeader"
        Me.pnlDeceasedHeader.Size = New System.Drawing.Size(288, 25)
        Me.pnlDeceasedHeader.TabIndex = 0
        '
        'lblDeceasedHeader
        '
        Me.lblDeceasedHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDeceasedHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblDeceasedHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblDeceasedHeader.Name = "lblDeceasedHeader"
        Me.lblDeceasedHeader.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.lblDeceasedHeader.Size = New System.Drawing.Size(263, 25)
        Me.lblDeceasedHeader.TabIndex = 0
        Me.lblDeceasedHeader.Text = "Overleden op"
        Me.lblDeceasedHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRefreshDeceased
        '
        Me.btnRefreshDeceased.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnRefreshDeceased.Location = New System.Drawing.Point(263, 0)
        Me.btnRefreshDeceased.Name = "btnRefreshDeceased"
        Me.btnRefreshDeceased.Size = New System.Drawing.Size(25, 25)
        Me.btnRefreshDeceased.TabIndex = 1
        Me.btnRefreshDeceased.Text = "R"
        Me.ToolTip1.SetToolTip(Me.btnRefreshDeceased, "Ververs")
        Me.btnRefreshDeceased.UseVisualStyleBackColor = False
        '
        'pnlDeceasedContent
        '
        Me.pnlDeceasedContent.Location = New System.Drawing.Point(5, 35)
        Me.pnlDeceasedContent.Name = "pnlDeceasedContent"
        Me.pnlDeceasedContent.Size = New System.Drawing.Size(288, 260)
        Me.pnlDeceasedContent.TabIndex = 2
        '
        'pnlQuickSearch
        '
        Me.pnlQuickSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlQuickSearch.Controls.Add(Me.pnlQuickSearchHeader)
        Me.pnlQuickSearch.Controls.Add(Me.pnlQuickSearchContent)
        Me.pnlQuickSearch.Controls.Add(Me.txtQuickSearch)
        Me.pnlQuickSearch.Location = New System.Drawing.Point(10, 10)
        Me.pnlQuickSearch.Name = "pnlQuickSearch"
        Me.pnlQuickSearch.Size = New System.Drawing.Size(300, 300)
        Me.pnlQuickSearch.TabIndex = 2
        Me.pnlQuickSearch.Visible = False
        '
        'pnlQuickSearchHeader
        '
        Me.pnlQuickSearchHeader.Controls.Add(Me.lblQuickSearchHeader)
        Me.pnlQuickSearchHeader.Controls.Add(Me.btnClearQuickSearch)
        Me.pnlQuickSearchHeader.Location = New System.Drawing.Point(5, 5)
        Me.pnlQuickSearchHeader.Name = "pnlQuickSearchHeader"
        Me.pnlQuickSearchHeader.Size = New System.Drawing.Size(288, 25)
        Me.pnlQuickSearchHeader.TabIndex = 0
        '
        'lblQuickSearchHeader
        '
        Me.lblQuickSearchHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblQuickSearchHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblQuickSearchHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblQuickSearchHeader.Name = "lblQuickSearchHeader"
        Me.lblQuickSearchHeader.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.lblQuickSearchHeader.Size = New System.Drawing.Size(263, 25)
        Me.lblQuickSearchHeader.TabIndex = 0
        Me.lblQuickSearchHeader.Text = "Snel zoeken"
        Me.lblQuickSearchHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClearQuickSearch
        '
        Me.btnClearQuickSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClearQuickSearch.Location = New System.Drawing.Point(263, 0)
        Me.btnClearQuickSearch.Name = "btnClearQuickSearch"
        Me.btnClearQuickSearch.Size = New System.Drawing.Size(25, 25)
        Me.btnClearQuickSearch.TabIndex = 1
        Me.btnClearQuickSearch.Text = "X"
        Me.ToolTip1.SetToolTip(Me.btnClearQuickSearch, "Wis")
        Me.btnClearQuickSearch.UseVisualStyleBackColor = False
        '
        'txtQuickSearch
        '
        Me.txtQuickSearch.Location = New System.Drawing.Point(5, 36)
        Me.txtQuickSearch.Name = "txtQuickSearch"
        Me.txtQuickSearch.Size = New System.Drawing.Size(288, 20)
        Me.txtQuickSearch.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtQuickSearch, "Typ een zoekterm en druk op Enter")
        '
        'pnlQuickSearchContent
        '
        Me.pnlQuickSearchContent.Location = New System.Drawing.Point(5, 65)
        Me.pnlQuickSearchContent.Name = "pnlQuickSearchContent"
        Me.pnlQuickSearchContent.Size = New System.Drawing.Size(288, 230)
        Me.pnlQuickSearchContent.TabIndex = 2
        '
        'pnlArtistGallery
        '
        Me.pnlArtistGallery.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlArtistGallery.Controls.Add(Me.pnlArtistGalleryHeader)
        Me.pnlArtistGallery.Controls.Add(Me.pnlArtistGalleryContent)
        Me.pnlArtistGallery.Location = New System.Drawing.Point(10, 10)
        Me.pnlArtistGallery.Name = "pnlArtistGallery"
        Me.pnlArtistGallery.Size = New System.Drawing.Size(300, 300)
        Me.pnlArtistGallery.TabIndex = 3
        Me.pnlArtistGallery.Visible = False
        '
        'pnlArtistGalleryHeader
        '
        Me.pnlArtistGalleryHeader.Controls.Add(Me.lblArtistGalleryHeader)
        Me.pnlArtistGalleryHeader.Controls.Add(Me.btnRefreshArtistGallery)
        Me.pnlArtistGalleryHeader.Location = New System.Drawing.Point(5, 5)
        Me.pnlArtistGalleryHeader.Name = "pnlArtistGalleryHeader"
        Me.pnlArtistGalleryHeader.Size = New System.Drawing.Size(288, 25)
        Me.pnlArtistGalleryHeader.TabIndex = 0
        '
        'lblArtistGalleryHeader
        '
        Me.lblArtistGalleryHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblArtistGalleryHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblArtistGalleryHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblArtistGalleryHeader.Name = "lblArtistGalleryHeader"
        Me.lblArtistGalleryHeader.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.lblArtistGalleryHeader.Size = New System.Drawing.Size(263, 25)
        Me.lblArtistGalleryHeader.TabIndex = 0
        Me.lblArtistGalleryHeader.Text = "Artiesten"
        Me.lblArtistGalleryHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRefreshArtistGallery
        '
        Me.btnRefreshArtistGallery.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnRefreshArtistGallery.Location = New System.Drawing.Point(263, 0)
        Me.btnRefreshArtistGallery.Name = "btnRefreshArtistGallery"
        Me.btnRefreshArtistGallery.Size = New System.Drawing.Size(25, 25)
        Me.btnRefreshArtistGallery.TabIndex = 1
        Me.btnRefreshArtistGallery.Text = "R"
        Me.ToolTip1.SetToolTip(Me.btnRefreshArtistGallery, "Ververs")
        Me.btnRefreshArtistGallery.UseVisualStyleBackColor = False
        '
        'pnlArtistGalleryContent
        '
        Me.pnlArtistGalleryContent.Location = New System.Drawing.Point(5, 35)
        Me.pnlArtistGalleryContent.Name = "pnlArtistGalleryContent"
        Me.pnlArtistGalleryContent.Size = New System.Drawing.Size(288, 260)
        Me.pnlArtistGalleryContent.TabIndex = 2
        '
        'pnlAlbumGallery
        '
        Me.pnlAlbumGallery.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAlbumGallery.Controls.Add(Me.pnlAlbumGalleryHeader)
        Me.pnlAlbumGallery.Controls.Add(Me.pnlAlbumGalleryContent)
        Me.pnlAlbumGallery.Location = New System.Drawing.Point(10, 10)
        Me.pnlAlbumGallery.Name = "pnlAlbumGallery"
        Me.pnlAlbumGallery.Size = New System.Drawing.Size(300, 300)
        Me.pnlAlbumGallery.TabIndex = 4
        Me.pnlAlbumGallery.Visible = False
        '
        'pnlAlbumGalleryHeader
        '
        Me.pnlAlbumGalleryHeader.Controls.Add(Me.lblAlbumGalleryHeader)
        Me.pnlAlbumGalleryHeader.Controls.Add(Me.btnRefreshAlbumGallery)
        Me.pnlAlbumGalleryHeader.Location = New System.Drawing.Point(5, 5)
        Me.pnlAlbumGalleryHeader.Name = "pnlAlbumGalleryHeader"
        Me.pnlAlbumGalleryHeader.Size = New System.Drawing.Size(288, 25)
        Me.pnlAlbumGalleryHeader.TabIndex = 0
        '
        'lblAlbumGalleryHeader
        '
        Me.lblAlbumGalleryHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAlbumGalleryHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblAlbumGalleryHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblAlbumGalleryHeader.Name = "lblAlbumGalleryHeader"
        Me.lblAlbumGalleryHeader.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.lblAlbumGalleryHeader.Size = New System.Drawing.Size(263, 25)
        Me.lblAlbumGalleryHeader.TabIndex = 0
        Me.lblAlbumGalleryHeader.Text = "Albums"
        Me.lblAlbumGalleryHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRefreshAlbumGallery
        '
        Me.btnRefreshAlbumGallery.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnRefreshAlbumGallery.Location = New System.Drawing.Point(263, 0)
        Me.btnRefreshAlbumGallery.Name = "btnRefreshAlbumGallery"
        Me.btnRefreshAlbumGallery.Size = New System.Drawing.Size(25, 25)
        Me.btnRefreshAlbumGallery.TabIndex = 1
        Me.btnRefreshAlbumGallery.Text = "R"
        Me.ToolTip1.SetToolTip(Me.btnRefreshAlbumGallery, "Ververs")
        Me.btnRefreshAlbumGallery.UseVisualStyleBackColor = False
        '
        'pnlAlbumGalleryContent
        '
        Me.pnlAlbumGalleryContent.Location = New System.Drawing.Point(5, 35)
        Me.pnlAlbumGalleryContent.Name = "pnlAlbumGalleryContent"
        Me.pnlAlbumGalleryContent.Size = New System.Drawing.Size(288, 260)
        Me.pnlAlbumGalleryContent.TabIndex = 2
        '
        'cmsArtiest
        '
        Me.cmsArtiest.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiArtiestInfo, Me.ToolStripSeparator7, Me.tsmiAlbumsVanDezeArtiest, Me.tsmiTracksVanDezeArtiest, Me.ToolStripSeparator4, Me.tsmiBekijkArtiestFoto})
        Me.cmsArtiest.Name = "cmsArtiest"
        Me.cmsArtiest.Size = New System.Drawing.Size(200, 120)
        '
        'tsmiArtiestInfo
        '
        Me.tsmiArtiestInfo.Name = "tsmiArtiestInfo"
        Me.tsmiArtiestInfo.Size = New System.Drawing.Size(199, 22)
        Me.tsmiArtiestInfo.Text = "Artiestinfo"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(196, 6)
        '
        'tsmiAlbumsVanDezeArtiest
        '
        Me.tsmiAlbumsVanDezeArtiest.Name = "tsmiAlbumsVanDezeArtiest"
        Me.tsmiAlbumsVanDezeArtiest.Size = New System.Drawing.Size(199, 22)
        Me.tsmiAlbumsVanDezeArtiest.Text = "Albums van deze artiest"
        '
        'tsmiTracksVanDezeArtiest
        '
        Me.tsmiTracksVanDezeArtiest.Name = "tsmiTracksVanDezeArtiest"
        Me.tsmiTracksVanDezeArtiest.Size = New System.Drawing.Size(199, 22)
        Me.tsmiTracksVanDezeArtiest.Text = "Tracks van deze artiest"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(196, 6)
        '
        'tsmiBekijkArtiestFoto
        '
        Me.tsmiBekijkArtiestFoto.Name = "tsmiBekijkArtiestFoto"
        Me.tsmiBekijkArtiestFoto.Size = New System.Drawing.Size(199, 22)
        Me.tsmiBekijkArtiestFoto.Text = "Bekijk foto"
        '
        'cmsAlbum
        '
        Me.cmsAlbum.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAlbumInhoud, Me.tsmiAlbumInfo, Me.ToolStripSeparator2, Me.tsmiArtiestInfo1, Me.ToolStripSeparator1, Me.tsmiBekijkAlbumFoto})
        Me.cmsAlbum.Name = "cmsAlbum"
        Me.cmsAlbum.Size = New System.Drawing.Size(200, 120)
        '
        'tsmiAlbumInhoud
        '
        Me.tsmiAlbumInhoud.Name = "tsmiAlbumInhoud"
        Me.tsmiAlbumInhoud.Size = New System.Drawing.Size(199, 22)
        Me.tsmiAlbumInhoud.Text = "Albuminhoud"
        '
        'tsmiAlbumInfo
        '
        Me.tsmiAlbumInfo.Name = "tsmiAlbumInfo"
        Me.tsmiAlbumInfo.Size = New System.Drawing.Size(199, 22)
        Me.tsmiAlbumInfo.Text = "Albuminfo"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(196, 6)
        '
        'tsmiArtiestInfo1
        '
        Me.tsmiArtiestInfo1.Name = "tsmiArtiestInfo1"
        Me.tsmiArtiestInfo1.Size = New System.Drawing.Size(199, 22)
        Me.tsmiArtiestInfo1.Text = "Artiestinfo"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(196, 6)
        '
        'tsmiBekijkAlbumFoto
        '
        Me.tsmiBekijkAlbumFoto.Name = "tsmiBekijkAlbumFoto"
        Me.tsmiBekijkAlbumFoto.Size = New System.Drawing.Size(199, 22)
        Me.tsmiBekijkAlbumFoto.Text = "Bekijk albumhoes"
        '
        'Frm_005
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(1200, 800)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlBirthday)
        Me.Controls.Add(Me.pnlDeceased)
        Me.Controls.Add(Me.pnlQuickSearch)
        Me.Controls.Add(Me.pnlArtistGallery)
        Me.Controls.Add(Me.pnlAlbumGallery)
        Me.Controls.Add(Me.llReference)
        Me.Controls.Add(Me.llRef2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Frm_005"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Bureaublad"
        Me.pnlBirthdayHeader.ResumeLayout(False)
        Me.pnlDeceasedHeader.ResumeLayout(False)
        Me.pnlQuickSearchHeader.ResumeLayout(False)
        Me.pnlArtistGalleryHeader.ResumeLayout(False)
        Me.pnlAlbumGalleryHeader.ResumeLayout(False)
        Me.pnlBirthday.ResumeLayout(False)
        Me.pnlDeceased.ResumeLayout(False)
        Me.pnlQuickSearch.ResumeLayout(False)
        Me.pnlArtistGallery.ResumeLayout(False)
        Me.pnlAlbumGallery.ResumeLayout(False)
        Me.cmsArtiest.ResumeLayout(False)
        Me.cmsAlbum.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
