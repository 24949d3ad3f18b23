<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_108
    Inherits System.Windows.Forms.Form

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
        Me.tbcMain = New System.Windows.Forms.TabControl()
        Me.tbpArtiest = New System.Windows.Forms.TabPage()
        Me.cbOperatorArtiest = New System.Windows.Forms.ComboBox()
        Me.cbFieldArtiest = New System.Windows.Forms.ComboBox()
        Me.cbConditionArtiest = New System.Windows.Forms.ComboBox()
        Me.txtValueArtiest = New System.Windows.Forms.TextBox()
        Me.cbValueArtiest = New System.Windows.Forms.ComboBox()
        Me.chkArtiest = New System.Windows.Forms.CheckBox()
        Me.dtpArtiest = New System.Windows.Forms.DateTimePicker()
        Me.btnRulesArtiestAdd = New System.Windows.Forms.Button()
        Me.lstvRulesArtiest = New System.Windows.Forms.ListView()
        Me.clmRulesArtiestOperator = New System.Windows.Forms.ColumnHeader()
        Me.clmRulesArtiestRule = New System.Windows.Forms.ColumnHeader()
        Me.btnRulesDeleteArtiest = New System.Windows.Forms.Button()
        Me.btnRulesDeleteAllArtiest = New System.Windows.Forms.Button()
        Me.btnRulesOpenArtist = New System.Windows.Forms.Button()
        Me.btnRulesSaveArtist = New System.Windows.Forms.Button()
        Me.btnSearchArtist = New System.Windows.Forms.Button()
        Me.lstvSearchResultsArtiest = New System.Windows.Forms.ListView()
        Me.clmResultsArtiestArtiest = New System.Windows.Forms.ColumnHeader()
        Me.clmResultsArtiestStatus = New System.Windows.Forms.ColumnHeader()
        Me.tbpAlbum = New System.Windows.Forms.TabPage()
        Me.cbOperatorAlbum = New System.Windows.Forms.ComboBox()
        Me.cbFieldAlbum = New System.Windows.Forms.ComboBox()
        Me.cbConditionAlbum = New System.Windows.Forms.ComboBox()
        Me.txtValueAlbum = New System.Windows.Forms.TextBox()
        Me.chkAlbum = New System.Windows.Forms.CheckBox()
        Me.dtpAlbum = New System.Windows.Forms.DateTimePicker()
        Me.btnRulesAlbumAdd = New System.Windows.Forms.Button()
        Me.lstvRulesAlbum = New System.Windows.Forms.ListView()
        Me.clmRulesAlbumOperator = New System.Windows.Forms.ColumnHeader()
        Me.clmRulesAlbumRule = New System.Windows.Forms.ColumnHeader()
        Me.btnRulesDeleteAlbum = New System.Windows.Forms.Button()
        Me.btnRulesDeleteAllAlbum = New System.Windows.Forms.Button()
        Me.btnRulesOpenAlbum = New System.Windows.Forms.Button()
        Me.btnRulesSaveAlbum = New System.Windows.Forms.Button()
        Me.btnSearchAlbum = New System.Windows.Forms.Button()
        Me.lstvSearchResultsAlbum = New System.Windows.Forms.ListView()
        Me.clmResultsAlbumArtiest = New System.Windows.Forms.ColumnHeader()
        Me.clmResultsAlbumTitel = New System.Windows.Forms.ColumnHeader()
        Me.clmResultsAlbumJaar = New System.Windows.Forms.ColumnHeader()
        Me.clmResultsAlbumMediumtype = New System.Windows.Forms.ColumnHeader()
        Me.tbpTrack = New System.Windows.Forms.TabPage()
        Me.cbOperatorTrack = New System.Windows.Forms.ComboBox()
        Me.cbFieldTrack = New System.Windows.Forms.ComboBox()
        Me.cbConditionTrack = New System.Windows.Forms.ComboBox()
        Me.txtValueTrack = New System.Windows.Forms.TextBox()
        Me.cbValueTrack = New System.Windows.Forms.ComboBox()
        Me.chkTrack = New System.Windows.Forms.CheckBox()
        Me.dtpTrack = New System.Windows.Forms.DateTimePicker()
        Me.btnRulesTrackAdd = New System.Windows.Forms.Button()
        Me.lstvRulesTrack = New System.Windows.Forms.ListView()
        Me.clmRulesTrackOperator = New System.Windows.Forms.ColumnHeader()
        Me.clmRulesTrackRule = New System.Windows.Forms.ColumnHeader()
        Me.btnRulesDeleteTrack = New System.Windows.Forms.Button()
        Me.btnRulesDeleteAllTrack = New System.Windows.Forms.Button()
        Me.btnRulesOpenTrack = New System.Windows.Forms.Button()
        Me.btnRulesSaveTrack = New System.Windows.Forms.Button()
        Me.btnSearchTrack = New System.Windows.Forms.Button()
        Me.lstvSearchResultsTrack = New System.Windows.Forms.ListView()
        Me.clmResultsTrackArtiest = New System.Windows.Forms.ColumnHeader()
        Me.clmResultsTrackTitel = New System.Windows.Forms.ColumnHeader()
        Me.clmResultsTrackUitvoering = New System.Windows.Forms.ColumnHeader()
        Me.clmResultsTrackGenre = New System.Windows.Forms.ColumnHeader()
        Me.clmResultsTrackJaar = New System.Windows.Forms.ColumnHeader()
        Me.cmsArtiest = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiArtiestArtiestInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiArtiestArtiestVerifieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiArtiestArtiestVervangen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiArtiestAlbumsVanGeselecteerdeArtiest = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiArtiestTracksVanGeselecteerdeArtiest = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiArtiestExporteerArtiestinfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiArtiestAllesSelecteren = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiArtiestDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsAlbum = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAlbumAlbuminhoud = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumAlbumInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumArtiestInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumCompleteerAlbum = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumExporteerAlbumInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumExporteerArtiestInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumHernummeren = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumWijzigMediumtype = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumAlbumDupliceren = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumAllesSelecteren = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsTrack = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiTrackTrackInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrackAlbumInhoud = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrackAlbumInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrackArtiestInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrackExporteerTrackInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrackExporteerArtiestInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrackSpeelAudiobestand = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrackAllesSelecteren = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrackDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbcMain.SuspendLayout()
        Me.tbpArtiest.SuspendLayout()
        Me.tbpAlbum.SuspendLayout()
        Me.tbpTrack.SuspendLayout()
        Me.cmsArtiest.SuspendLayout()
        Me.cmsAlbum.SuspendLayout()
        Me.cmsTrack.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbcMain
        '
        Me.tbcMain.Controls.Add(Me.tbpArtiest)
        Me.tbcMain.Controls.Add(Me.tbpAlbum)
        Me.tbcMain.Controls.Add(Me.tbpTrack)
        Me.tbcMain.Location = New System.Drawing.Point(5, 5)
        Me.tbcMain.Size = New System.Drawing.Size(890, 640)
        Me.tbcMain.Name = "tbcMain"
        Me.tbcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'tbpArtiest
        '
        Me.tbpArtiest.Controls.Add(Me.cbOperatorArtiest)
        Me.tbpArtiest.Controls.Add(Me.cbFieldArtiest)
        Me.tbpArtiest.Controls.Add(Me.cbConditionArtiest)
        Me.tbpArtiest.Controls.Add(Me.txtValueArtiest)
        Me.tbpArtiest.Controls.Add(Me.cbValueArtiest)
        Me.tbpArtiest.Controls.Add(Me.chkArtiest)
        Me.tbpArtiest.Controls.Add(Me.dtpArtiest)
        Me.tbpArtiest.Controls.Add(Me.btnRulesArtiestAdd)
        Me.tbpArtiest.Controls.Add(Me.lstvRulesArtiest)
        Me.tbpArtiest.Controls.Add(Me.btnRulesDeleteArtiest)
        Me.tbpArtiest.Controls.Add(Me.btnRulesDeleteAllArtiest)
        Me.tbpArtiest.Controls.Add(Me.btnRulesOpenArtist)
        Me.tbpArtiest.Controls.Add(Me.btnRulesSaveArtist)
        Me.tbpArtiest.Controls.Add(Me.btnSearchArtist)
        Me.tbpArtiest.Controls.Add(Me.lstvSearchResultsArtiest)
        Me.tbpArtiest.Location = New System.Drawing.Point(4, 22)
        Me.tbpArtiest.Size = New System.Drawing.Size(882, 614)
        Me.tbpArtiest.Name = "tbpArtiest"
        Me.tbpArtiest.Text = "Artiest"
        Me.tbpArtiest.UseVisualStyleBackColor = True
        '
        'cbOperatorArtiest
        '
        Me.cbOperatorArtiest.Location = New System.Drawing.Point(5, 8)
        Me.cbOperatorArtiest.Size = New System.Drawing.Size(50, 21)
        Me.cbOperatorArtiest.Name = "cbOperatorArtiest"
        Me.cbOperatorArtiest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOperatorArtiest.Visible = False
        '
        'cbFieldArtiest
        '
        Me.cbFieldArtiest.Location = New System.Drawing.Point(60, 8)
        Me.cbFieldArtiest.Size = New System.Drawing.Size(200, 21)
        Me.cbFieldArtiest.Name = "cbFieldArtiest"
        Me.cbFieldArtiest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cbConditionArtiest
        '
        Me.cbConditionArtiest.Location = New System.Drawing.Point(265, 8)
        Me.cbConditionArtiest.Size = New System.Drawing.Size(140, 21)
        Me.cbConditionArtiest.Name = "cbConditionArtiest"
        Me.cbConditionArtiest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'txtValueArtiest
        '
        Me.txtValueArtiest.Location = New System.Drawing.Point(410, 8)
        Me.txtValueArtiest.Size = New System.Drawing.Size(300, 20)
        Me.txtValueArtiest.Name = "txtValueArtiest"
        '
        'cbValueArtiest
        '
        Me.cbValueArtiest.Location = New System.Drawing.Point(410, 8)
        Me.cbValueArtiest.Size = New System.Drawing.Size(300, 21)
        Me.cbValueArtiest.Name = "cbValueArtiest"
        Me.cbValueArtiest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbValueArtiest.Visible = False
        '
        'chkArtiest
        '
        Me.chkArtiest.Location = New System.Drawing.Point(410, 10)
        Me.chkArtiest.Size = New System.Drawing.Size(300, 17)
        Me.chkArtiest.Name = "chkArtiest"
        Me.chkArtiest.Visible = False
        '
        'dtpArtiest
        '
        Me.dtpArtiest.Location = New System.Drawing.Point(410, 8)
        Me.dtpArtiest.Size = New System.Drawing.Size(150, 20)
        Me.dtpArtiest.Name = "dtpArtiest"
        Me.dtpArtiest.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpArtiest.Visible = False
        '
        'btnRulesArtiestAdd
        '
        Me.btnRulesArtiestAdd.Location = New System.Drawing.Point(715, 7)
        Me.btnRulesArtiestAdd.Size = New System.Drawing.Size(80, 23)
        Me.btnRulesArtiestAdd.Name = "btnRulesArtiestAdd"
        Me.btnRulesArtiestAdd.Text = "Toevoegen"
        '
        'lstvRulesArtiest
        '
        Me.lstvRulesArtiest.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmRulesArtiestOperator, Me.clmRulesArtiestRule})
        Me.lstvRulesArtiest.Location = New System.Drawing.Point(5, 35)
        Me.lstvRulesArtiest.Size = New System.Drawing.Size(790, 150)
        Me.lstvRulesArtiest.Name = "lstvRulesArtiest"
        Me.lstvRulesArtiest.FullRowSelect = True
        Me.lstvRulesArtiest.HideSelection = False
        Me.lstvRulesArtiest.MultiSelect = False
        Me.lstvRulesArtiest.View = System.Windows.Forms.View.Details
        '
        'clmRulesArtiestOperator
        '
        Me.clmRulesArtiestOperator.Width = 60
        '
        'clmRulesArtiestRule
        '
        Me.clmRulesArtiestRule.Width = 700
        Me.clmRulesArtiestRule.Text = "Regel"
        '
        'btnRulesDeleteArtiest
        '
        Me.btnRulesDeleteArtiest.Location = New System.Drawing.Point(800, 35)
        Me.btnRulesDeleteArtiest.Size = New System.Drawing.Size(75, 23)
        Me.btnRulesDeleteArtiest.Name = "btnRulesDeleteArtiest"
        Me.btnRulesDeleteArtiest.Text = "Verwijderen"
        '
        'btnRulesDeleteAllArtiest
        '
        Me.btnRulesDeleteAllArtiest.Location = New System.Drawing.Point(800, 62)
        Me.btnRulesDeleteAllArtiest.Size = New System.Drawing.Size(75, 23)
        Me.btnRulesDeleteAllArtiest.Name = "btnRulesDeleteAllArtiest"
        Me.btnRulesDeleteAllArtiest.Text = "Alles wissen"
        '
        'btnRulesOpenArtist
        '
        Me.btnRulesOpenArtist.Location = New System.Drawing.Point(800, 100)
        Me.btnRulesOpenArtist.Size = New System.Drawing.Size(75, 23)
        Me.btnRulesOpenArtist.Name = "btnRulesOpenArtist"
        Me.btnRulesOpenArtist.Text = "Openen"
        '
        'btnRulesSaveArtist
        '
        Me.btnRulesSaveArtist.Location = New System.Drawing.Point(800, 127)
        Me.btnRulesSaveArtist.Size = New System.Drawing.Size(75, 23)
        Me.btnRulesSaveArtist.Name = "btnRulesSaveArtist"
        Me.btnRulesSaveArtist.Text = "Opslaan"
        '
        'btnSearchArtist
        '
        Me.btnSearchArtist.Location = New System.Drawing.Point(800, 162)
        Me.btnSearchArtist.Size = New System.Drawing.Size(75, 23)
        Me.btnSearchArtist.Name = "btnSearchArtist"
        Me.btnSearchArtist.Text = "Zoeken"
        '
        'lstvSearchResultsArtiest
        '
        Me.lstvSearchResultsArtiest.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmResultsArtiestArtiest, Me.clmResultsArtiestStatus})
        Me.lstvSearchResultsArtiest.Location = New System.Drawing.Point(5, 195)
        Me.lstvSearchResultsArtiest.Size = New System.Drawing.Size(870, 410)
        Me.lstvSearchResultsArtiest.Name = "lstvSearchResultsArtiest"
        Me.lstvSearchResultsArtiest.FullRowSelect = True
        Me.lstvSearchResultsArtiest.HideSelection = False
        Me.lstvSearchResultsArtiest.View = System.Windows.Forms.View.Details
        Me.lstvSearchResultsArtiest.ContextMenuStrip = Me.cmsArtiest
        Me.lstvSearchResultsArtiest.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'clmResultsArtiestArtiest
        '
        Me.clmResultsArtiestArtiest.Width = 300
        Me.clmResultsArtiestArtiest.Text = "Artiest"
        '
        'clmResultsArtiestStatus
        '
        Me.clmResultsArtiestStatus.Width = 150
        Me.clmResultsArtiestStatus.Text = "Status"
        '
        'tbpAlbum
        '
        Me.tbpAlbum.Controls.Add(Me.cbOperatorAlbum)
        Me.tbpAlbum.Controls.Add(Me.cbFieldAlbum)
        Me.tbpAlbum.Controls.Add(Me.cbConditionAlbum)
        Me.tbpAlbum.Controls.Add(Me.txtValueAlbum)
        Me.tbpAlbum.Controls.Add(Me.chkAlbum)
        Me.tbpAlbum.Controls.Add(Me.dtpAlbum)
        Me.tbpAlbum.Controls.Add(Me.btnRulesAlbumAdd)
        Me.tbpAlbum.Controls.Add(Me.lstvRulesAlbum)
        Me.tbpAlbum.Controls.Add(Me.btnRulesDeleteAlbum)
        Me.tbpAlbum.Controls.Add(Me.btnRulesDeleteAllAlbum)
        Me.tbpAlbum.Controls.Add(Me.btnRulesOpenAlbum)
        Me.tbpAlbum.Controls.Add(Me.btnRulesSaveAlbum)
        Me.tbpAlbum.Controls.Add(Me.btnSearchAlbum)
        Me.tbpAlbum.Controls.Add(Me.lstvSearchResultsAlbum)
        Me.tbpAlbum.Location = New System.Drawing.Point(4, 22)
        Me.tbpAlbum.Size = New System.Drawing.Size(882, 614)
        Me.tbpAlbum.Name = "tbpAlbum"
        Me.tbpAlbum.Text = "Album"
        Me.tbpAlbum.UseVisualStyleBackColor = True
        '
        'cbOperatorAlbum
        '
        Me.cbOperatorAlbum.Location = New System.Drawing.Point(5, 8)
        Me.cbOperatorAlbum.Size = New System.Drawing.Size(50, 21)
        Me.cbOperatorAlbum.Name = "cbOperatorAlbum"
        Me.cbOperatorAlbum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOperatorAlbum.Visible = False
        '
        'cbFieldAlbum
        '
        Me.cbFieldAlbum.Location = New System.Drawing.Point(60, 8)
        Me.cbFieldAlbum.Size = New System.Drawing.Size(200, 21)
        Me.cbFieldAlbum.Name = "cbFieldAlbum"
        Me.cbFieldAlbum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cbConditionAlbum
        '
        Me.cbConditionAlbum.Location = New System.Drawing.Point(265, 8)
        Me.cbConditionAlbum.Size = New System.Drawing.Size(140, 21)
        Me.cbConditionAlbum.Name = "cbConditionAlbum"
        Me.cbConditionAlbum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'txtValueAlbum
        '
        Me.txtValueAlbum.Location = New System.Drawing.Point(410, 8)
        Me.txtValueAlbum.Size = New System.Drawing.Size(300, 20)
        Me.txtValueAlbum.Name = "txtValueAlbum"
        '
        'chkAlbum
        '
        Me.chkAlbum.Location = New System.Drawing.Point(410, 10)
        Me.chkAlbum.Size = New System.Drawing.Size(300, 17)
        Me.chkAlbum.Name = "chkAlbum"
        Me.chkAlbum.Visible = False
        '
        'dtpAlbum
        '
        Me.dtpAlbum.Location = New System.Drawing.Point(410, 8)
        Me.dtpAlbum.Size = New System.Drawing.Size(150, 20)
        Me.dtpAlbum.Name = "dtpAlbum"
        Me.dtpAlbum.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpAlbum.Visible = False
        '
        'btnRulesAlbumAdd
        '
        Me.btnRulesAlbumAdd.Location = New System.Drawing.Point(715, 7)
        Me.btnRulesAlbumAdd.Size = New System.Drawing.Size(80, 23)
        Me.btnRulesAlbumAdd.Name = "btnRulesAlbumAdd"
        Me.btnRulesAlbumAdd.Text = "Toevoegen"
        '
        'lstvRulesAlbum
        '
        Me.lstvRulesAlbum.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmRulesAlbumOperator, Me.clmRulesAlbumRule})
        Me.lstvRulesAlbum.Location = New System.Drawing.Point(5, 35)
        Me.lstvRulesAlbum.Size = New System.Drawing.Size(790, 150)
        Me.lstvRulesAlbum.Name = "lstvRulesAlbum"
        Me.lstvRulesAlbum.FullRowSelect = True
        Me.lstvRulesAlbum.HideSelection = False
        Me.lstvRulesAlbum.MultiSelect = False
        Me.lstvRulesAlbum.View = System.Windows.Forms.View.Details
        '
        'clmRulesAlbumOperator
        '
        Me.clmRulesAlbumOperator.Width = 60
        '
        'clmRulesAlbumRule
        '
        Me.clmRulesAlbumRule.Width = 700
        Me.clmRulesAlbumRule.Text = "Regel"
        '
        'btnRulesDeleteAlbum
        '
        Me.btnRulesDeleteAlbum.Location = New System.Drawing.Point(800, 35)
        Me.btnRulesDeleteAlbum.Size = New System.Drawing.Size(75, 23)
        Me.btnRulesDeleteAlbum.Name = "btnRulesDeleteAlbum"
        Me.btnRulesDeleteAlbum.Text = "Verwijderen"
        '
        'btnRulesDeleteAllAlbum
        '
        Me.btnRulesDeleteAllAlbum.Location = New System.Drawing.Point(800, 62)
        Me.btnRulesDeleteAllAlbum.Size = New System.Drawing.Size(75, 23)
        Me.btnRulesDeleteAllAlbum.Name = "btnRulesDeleteAllAlbum"
        Me.btnRulesDeleteAllAlbum.Text = "Alles wissen"
        '
        'btnRulesOpenAlbum
        '
        Me.btnRulesOpenAlbum.Location = New System.Drawing.Point(800, 100)
        Me.btnRulesOpenAlbum.Size = New System.Drawing.Size(75, 23)
        Me.btnRulesOpenAlbum.Name = "btnRulesOpenAlbum"
        Me.btnRulesOpenAlbum.Text = "Openen"
        '
        'btnRulesSaveAlbum
        '
        Me.btnRulesSaveAlbum.Location = New System.Drawing.Point(800, 127)
        Me.btnRulesSaveAlbum.Size = New System.Drawing.Size(75, 23)
        Me.btnRulesSaveAlbum.Name = "btnRulesSaveAlbum"
        Me.btnRulesSaveAlbum.Text = "Opslaan"
        '
        'btnSearchAlbum
        '
        Me.btnSearchAlbum.Location = New System.Drawing.Point(800, 162)
        Me.btnSearchAlbum.Size = New System.Drawing.Size(75, 23)
        Me.btnSearchAlbum.Name = "btnSearchAlbum"
        Me.btnSearchAlbum.Text = "Zoeken"
        '
        'lstvSearchResultsAlbum
        '
        Me.lstvSearchResultsAlbum.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmResultsAlbumArtiest, Me.clmResultsAlbumTitel, Me.clmResultsAlbumJaar, Me.clmResultsAlbumMediumtype})
        Me.lstvSearchResultsAlbum.Location = New System.Drawing.Point(5, 195)
        Me.lstvSearchResultsAlbum.Size = New System.Drawing.Size(870, 410)
        Me.lstvSearchResultsAlbum.Name = "lstvSearchResultsAlbum"
        Me.lstvSearchResultsAlbum.FullRowSelect = True
        Me.lstvSearchResultsAlbum.HideSelection = False
        Me.lstvSearchResultsAlbum.View = System.Windows.Forms.View.Details
        Me.lstvSearchResultsAlbum.ContextMenuStrip = Me.cmsAlbum
        Me.lstvSearchResultsAlbum.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'clmResultsAlbumArtiest
        '
        Me.clmResultsAlbumArtiest.Width = 250
        Me.clmResultsAlbumArtiest.Text = "Artiest"
        '
        'clmResultsAlbumTitel
        '
        Me.clmResultsAlbumTitel.Width = 300
        Me.clmResultsAlbumTitel.Text = "Titel"
        '
        'clmResultsAlbumJaar
        '
        Me.clmResultsAlbumJaar.Width = 60
        Me.clmResultsAlbumJaar.Text = "Jaar"
        '
        'clmResultsAlbumMediumtype
        '
        Me.clmResultsAlbumMediumtype.Width = 150
        Me.clmResultsAlbumMediumtype.Text = "Mediumtype"
        '
        'tbpTrack
        '
        Me.tbpTrack.Controls.Add(Me.cbOperatorTrack)
        Me.tbpTrack.Controls.Add(Me.cbFieldTrack)
        Me.tbpTrack.Controls.Add(Me.cbConditionTrack)
        Me.tbpTrack.Controls.Add(Me.txtValueTrack)
        Me.tbpTrack.Controls.Add(Me.cbValueTrack)
        Me.tbpTrack.Controls.Add(Me.chkTrack)
        Me.tbpTrack.Controls.Add(Me.dtpTrack)
        Me.tbpTrack.Controls.Add(Me.btnRulesTrackAdd)
        Me.tbpTrack.Controls.Add(Me.lstvRulesTrack)
        Me.tbpTrack.Controls.Add(Me.btnRulesDeleteTrack)
        Me.tbpTrack.Controls.Add(Me.btnRulesDeleteAllTrack)
        Me.tbpTrack.Controls.Add(Me.btnRulesOpenTrack)
        Me.tbpTrack.Controls.Add(Me.btnRulesSaveTrack)
        Me.tbpTrack.Controls.Add(Me.btnSearchTrack)
        Me.tbpTrack.Controls.Add(Me.lstvSearchResultsTrack)
        Me.tbpTrack.Location = New System.Drawing.Point(4, 22)
        Me.tbpTrack.Size = New System.Drawing.Size(882, 614)
        Me.tbpTrack.Name = "tbpTrack"
        Me.tbpTrack.Text = "Track"
        Me.tbpTrack.UseVisualStyleBackColor = True
        '
        'cbOperatorTrack
        '
        Me.cbOperatorTrack.Location = New System.Drawing.Point(5, 8)
        Me.cbOperatorTrack.Size = New System.Drawing.Size(50, 21)
        Me.cbOperatorTrack.Name = "cbOperatorTrack"
        Me.cbOperatorTrack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOperatorTrack.Visible = False
        '
        'cbFieldTrack
        '
        Me.cbFieldTrack.Location = New System.Drawing.Point(60, 8)
        Me.cbFieldTrack.Size = New System.Drawing.Size(200, 21)
        Me.cbFieldTrack.Name = "cbFieldTrack"
        Me.cbFieldTrack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cbConditionTrack
        '
        Me.cbConditionTrack.Location = New System.Drawing.Point(265, 8)
        Me.cbConditionTrack.Size = New System.Drawing.Size(140, 21)
        Me.cbConditionTrack.Name = "cbConditionTrack"
        Me.cbConditionTrack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'txtValueTrack
        '
        Me.txtValueTrack.Location = New System.Drawing.Point(410, 8)
        Me.txtValueTrack.Size = New System.Drawing.Size(300, 20)
        Me.txtValueTrack.Name = "txtValueTrack"
        '
        'cbValueTrack
        '
        Me.cbValueTrack.Location = New System.Drawing.Point(410, 8)
        Me.cbValueTrack.Size = New System.Drawing.Size(300, 21)
        Me.cbValueTrack.Name = "cbValueTrack"
        Me.cbValueTrack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbValueTrack.Visible = False
        '
        'chkTrack
        '
        Me.chkTrack.Location = New System.Drawing.Point(410, 10)
        Me.chkTrack.Size = New System.Drawing.Size(300, 17)
        Me.chkTrack.Name = "chkTrack"
        Me.chkTrack.Visible = False
        '
        'dtpTrack
        '
        Me.dtpTrack.Location = New System.Drawing.Point(410, 8)
        Me.dtpTrack.Size = New System.Drawing.Size(150, 20)
        Me.dtpTrack.Name = "dtpTrack"
        Me.dtpTrack.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpTrack.Visible = False
        '
        'btnRulesTrackAdd
        '
        Me.btnRulesTrackAdd.Location = New System.Drawing.Point(715, 7)
        Me.btnRulesTrackAdd.Size = New System.Drawing.Size(80, 23)
        Me.btnRulesTrackAdd.Name = "btnRulesTrackAdd"
        Me.btnRulesTrackAdd.Text = "Toevoegen"
        '
        'lstvRulesTrack
        '
        Me.lstvRulesTrack.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmRulesTrackOperator, Me.clmRulesTrackRule})
        Me.lstvRulesTrack.Location = New System.Drawing.Point(5, 35)
        Me.lstvRulesTrack.Size = New System.Drawing.Size(790, 150)
        Me.lstvRulesTrack.Name = "lstvRulesTrack"
        Me.lstvRulesTrack.FullRowSelect = True
        Me.lstvRulesTrack.HideSelection = False
        Me.lstvRulesTrack.MultiSelect = False
        Me.lstvRulesTrack.View = System.Windows.Forms.View.Details
        '
        'clmRulesTrackOperator
        '
        Me.clmRulesTrackOperator.Width = 60
        '
        'clmRulesTrackRule
        '
        Me.clmRulesTrackRule.Width = 700
        Me.clmRulesTrackRule.Text = "Regel"
        '
        'btnRulesDeleteTrack
        '
        Me.btnRulesDeleteTrack.Location = New System.Drawing.Point(800, 35)
        Me.btnRulesDeleteTrack.Size = New System.Drawing.Size(75, 23)
        Me.btnRulesDeleteTrack.Name = "btnRulesDeleteTrack"
        Me.btnRulesDeleteTrack.Text = "Verwijderen"
        '
        'btnRulesDeleteAllTrack
        '
        Me.btnRulesDeleteAllTrack.Location = New System.Drawing.Point(800, 62)
        Me.btnRulesDeleteAllTrack.Size = New System.Drawing.Size(75, 23)
        Me.btnRulesDeleteAllTrack.Name = "btnRulesDeleteAllTrack"
        Me.btnRulesDeleteAllTrack.Text = "Alles wissen"
        '
        'btnRulesOpenTrack
        '
        Me.btnRulesOpenTrack.Location = New System.Drawing.Point(800, 100)
        Me.btnRulesOpenTrack.Size = New System.Drawing.Size(75, 23)
        Me.btnRulesOpenTrack.Name = "btnRulesOpenTrack"
        Me.btnRulesOpenTrack.Text = "Openen"
        '
        'btnRulesSaveTrack
        '
        Me.btnRulesSaveTrack.Location = New System.Drawing.Point(800, 127)
        Me.btnRulesSaveTrack.Size = New System.Drawing.Size(75, 23)
        Me.btnRulesSaveTrack.Name = "btnRulesSaveTrack"
        Me.btnRulesSaveTrack.Text = "Opslaan"
        '
        'btnSearchTrack
        '
        Me.btnSearchTrack.Location = New System.Drawing.Point(800, 162)
        Me.btnSearchTrack.Size = New System.Drawing.Size(75, 23)
        Me.btnSearchTrack.Name = "btnSearchTrack"
        Me.btnSearchTrack.Text = "Zoeken"
        '
        'lstvSearchResultsTrack
        '
        Me.lstvSearchResultsTrack.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmResultsTrackArtiest, Me.clmResultsTrackTitel, Me.clmResultsTrackUitvoering, Me.clmResultsTrackGenre, Me.clmResultsTrackJaar})
        Me.lstvSearchResultsTrack.Location = New System.Drawing.Point(5, 195)
        Me.lstvSearchResultsTrack.Size = New System.Drawing.Size(870, 410)
        Me.lstvSearchResultsTrack.Name = "lstvSearchResultsTrack"
        Me.lstvSearchResultsTrack.FullRowSelect = True
        Me.lstvSearchResultsTrack.HideSelection = False
        Me.lstvSearchResultsTrack.View = System.Windows.Forms.View.Details
        Me.lstvSearchResultsTrack.ContextMenuStrip = Me.cmsTrack
        Me.lstvSearchResultsTrack.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'clmResultsTrackArtiest
        '
        Me.clmResultsTrackArtiest.Width = 250
        Me.clmResultsTrackArtiest.Text = "Artiest"
        '
        'clmResultsTrackTitel
        '
        Me.clmResultsTrackTitel.Width = 300
        Me.clmResultsTrackTitel.Text = "Titel"
        '
        'clmResultsTrackUitvoering
        '
        Me.clmResultsTrackUitvoering.Width = 150
        Me.clmResultsTrackUitvoering.Text = "Uitvoering"
        '
        'clmResultsTrackGenre
        '
        Me.clmResultsTrackGenre.Width = 120
        Me.clmResultsTrackGenre.Text = "Genre"
        '
        'clmResultsTrackJaar
        '
        Me.clmResultsTrackJaar.Width = 60
        Me.clmResultsTrackJaar.Text = "Jaar"
        '
        'cmsArtiest
        '
        Me.cmsArtiest.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiArtiestArtiestInfo, Me.tsmiArtiestArtiestVerifieren, Me.tsmiArtiestArtiestVervangen, Me.tsmiArtiestAlbumsVanGeselecteerdeArtiest, Me.tsmiArtiestTracksVanGeselecteerdeArtiest, Me.tsmiArtiestExporteerArtiestinfo, Me.tsmiArtiestAllesSelecteren, Me.tsmiArtiestDelete})
        Me.cmsArtiest.Size = New System.Drawing.Size(260, 180)
        Me.cmsArtiest.Name = "cmsArtiest"
        '
        'tsmiArtiestArtiestInfo
        '
        Me.tsmiArtiestArtiestInfo.Size = New System.Drawing.Size(259, 22)
        Me.tsmiArtiestArtiestInfo.Name = "tsmiArtiestArtiestInfo"
        Me.tsmiArtiestArtiestInfo.Text = "Artiestinfo"
        '
        'tsmiArtiestArtiestVerifieren
        '
        Me.tsmiArtiestArtiestVerifieren.Size = New System.Drawing.Size(259, 22)
        Me.tsmiArtiestArtiestVerifieren.Name = "tsmiArtiestArtiestVerifieren"
        Me.tsmiArtiestArtiestVerifieren.Text = "Artiest accorderen"
        '
        'tsmiArtiestArtiestVervangen
        '
        Me.tsmiArtiestArtiestVervangen.Size = New System.Drawing.Size(259, 22)
        Me.tsmiArtiestArtiestVervangen.Name = "tsmiArtiestArtiestVervangen"
        Me.tsmiArtiestArtiestVervangen.Text = "Artiest vervangen"
        '
        'tsmiArtiestAlbumsVanGeselecteerdeArtiest
        '
        Me.tsmiArtiestAlbumsVanGeselecteerdeArtiest.Size = New System.Drawing.Size(259, 22)
        Me.tsmiArtiestAlbumsVanGeselecteerdeArtiest.Name = "tsmiArtiestAlbumsVanGeselecteerdeArtiest"
        Me.tsmiArtiestAlbumsVanGeselecteerdeArtiest.Text = "Albums van geselecteerde artiest"
        '
        'tsmiArtiestTracksVanGeselecteerdeArtiest
        '
        Me.tsmiArtiestTracksVanGeselecteerdeArtiest.Size = New System.Drawing.Size(259, 22)
        Me.tsmiArtiestTracksVanGeselecteerdeArtiest.Name = "tsmiArtiestTracksVanGeselecteerdeArtiest"
        Me.tsmiArtiestTracksVanGeselecteerdeArtiest.Text = "Tracks van geselecteerde artiest"
        '
        'tsmiArtiestExporteerArtiestinfo
        '
        Me.tsmiArtiestExporteerArtiestinfo.Size = New System.Drawing.Size(259, 22)
        Me.tsmiArtiestExporteerArtiestinfo.Name = "tsmiArtiestExporteerArtiestinfo"
        Me.tsmiArtiestExporteerArtiestinfo.Text = "Exporteer artiestinfo"
        '
        'tsmiArtiestAllesSelecteren
        '
        Me.tsmiArtiestAllesSelecteren.Size = New System.Drawing.Size(259, 22)
        Me.tsmiArtiestAllesSelecteren.Name = "tsmiArtiestAllesSelecteren"
        Me.tsmiArtiestAllesSelecteren.Text = "Alles selecteren"
        '
        'tsmiArtiestDelete
        '
        Me.tsmiArtiestDelete.Size = New System.Drawing.Size(259, 22)
        Me.tsmiArtiestDelete.Name = "tsmiArtiestDelete"
        Me.tsmiArtiestDelete.Text = "Verwijderen"
        '
        'cmsAlbum
        '
        Me.cmsAlbum.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAlbumAlbuminhoud, Me.tsmiAlbumAlbumInfo, Me.tsmiAlbumArtiestInfo, Me.tsmiAlbumCompleteerAlbum, Me.tsmiAlbumExporteerAlbumInfo, Me.tsmiAlbumExporteerArtiestInfo, Me.tsmiAlbumHernummeren, Me.tsmiAlbumWijzigMediumtype, Me.tsmiAlbumAlbumDupliceren, Me.tsmiAlbumAllesSelecteren, Me.tsmiAlbumDelete})
        Me.cmsAlbum.Size = New System.Drawing.Size(230, 224)
        Me.cmsAlbum.Name = "cmsAlbum"
        '
        'tsmiAlbumAlbuminhoud
        '
        Me.tsmiAlbumAlbuminhoud.Size = New System.Drawing.Size(229, 22)
        Me.tsmiAlbumAlbuminhoud.Name = "tsmiAlbumAlbuminhoud"
        Me.tsmiAlbumAlbuminhoud.Text = "Albuminhoud"
        '
        'tsmiAlbumAlbumInfo
        '
        Me.tsmiAlbumAlbumInfo.Size = New System.Drawing.Size(229, 22)
        Me.tsmiAlbumAlbumInfo.Name = "tsmiAlbumAlbumInfo"
        Me.tsmiAlbumAlbumInfo.Text = "Albuminfo"
        '
        'tsmiAlbumArtiestInfo
        '
        Me.tsmiAlbumArtiestInfo.Size = New System.Drawing.Size(229, 22)
        Me.tsmiAlbumArtiestInfo.Name = "tsmiAlbumArtiestInfo"
        Me.tsmiAlbumArtiestInfo.Text = "Artiestinfo"
        '
        'tsmiAlbumCompleteerAlbum
        '
        Me.tsmiAlbumCompleteerAlbum.Size = New System.Drawing.Size(229, 22)
        Me.tsmiAlbumCompleteerAlbum.Name = "tsmiAlbumCompleteerAlbum"
        Me.tsmiAlbumCompleteerAlbum.Text = "Album aanvullen"
        '
        'tsmiAlbumExporteerAlbumInfo
        '
        Me.tsmiAlbumExporteerAlbumInfo.Size = New System.Drawing.Size(229, 22)
        Me.tsmiAlbumExporteerAlbumInfo.Name = "tsmiAlbumExporteerAlbumInfo"
        Me.tsmiAlbumExporteerAlbumInfo.Text = "Exporteer albuminfo"
        '
        'tsmiAlbumExporteerArtiestInfo
        '
        Me.tsmiAlbumExporteerArtiestInfo.Size = New System.Drawing.Size(229, 22)
        Me.tsmiAlbumExporteerArtiestInfo.Name = "tsmiAlbumExporteerArtiestInfo"
        Me.tsmiAlbumExporteerArtiestInfo.Text = "Exporteer artiestinfo"
        '
        'tsmiAlbumHernummeren
        '
        Me.tsmiAlbumHernummeren.Size = New System.Drawing.Size(229, 22)
        Me.tsmiAlbumHernummeren.Name = "tsmiAlbumHernummeren"
        Me.tsmiAlbumHernummeren.Text = "Hernummeren"
        '
        'tsmiAlbumWijzigMediumtype
        '
        Me.tsmiAlbumWijzigMediumtype.Size = New System.Drawing.Size(229, 22)
        Me.tsmiAlbumWijzigMediumtype.Name = "tsmiAlbumWijzigMediumtype"
        Me.tsmiAlbumWijzigMediumtype.Text = "Mediumtype wijzigen"
        '
        'tsmiAlbumAlbumDupliceren
        '
        Me.tsmiAlbumAlbumDupliceren.Size = New System.Drawing.Size(229, 22)
        Me.tsmiAlbumAlbumDupliceren.Name = "tsmiAlbumAlbumDupliceren"
        Me.tsmiAlbumAlbumDupliceren.Text = "Album dupliceren"
        '
        'tsmiAlbumAllesSelecteren
        '
        Me.tsmiAlbumAllesSelecteren.Size = New System.Drawing.Size(229, 22)
        Me.tsmiAlbumAllesSelecteren.Name = "tsmiAlbumAllesSelecteren"
        Me.tsmiAlbumAllesSelecteren.Text = "Alles selecteren"
        '
        'tsmiAlbumDelete
        '
        Me.tsmiAlbumDelete.Size = New System.Drawing.Size(229, 22)
        Me.tsmiAlbumDelete.Name = "tsmiAlbumDelete"
        Me.tsmiAlbumDelete.Text = "Verwijderen"
        '
        'cmsTrack
        '
        Me.cmsTrack.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTrackTrackInfo, Me.tsmiTrackAlbumInhoud, Me.tsmiTrackAlbumInfo, Me.tsmiTrackArtiestInfo, Me.tsmiTrackExporteerTrackInfo, Me.tsmiTrackExporteerArtiestInfo, Me.tsmiTrackSpeelAudiobestand, Me.tsmiTrackAllesSelecteren, Me.tsmiTrackDelete})
        Me.cmsTrack.Size = New System.Drawing.Size(230, 202)
        Me.cmsTrack.Name = "cmsTrack"
        '
        'tsmiTrackTrackInfo
        '
        Me.tsmiTrackTrackInfo.Size = New System.Drawing.Size(229, 22)
        Me.tsmiTrackTrackInfo.Name = "tsmiTrackTrackInfo"
        Me.tsmiTrackTrackInfo.Text = "Trackinfo"
        '
        'tsmiTrackAlbumInhoud
        '
        Me.tsmiTrackAlbumInhoud.Size = New System.Drawing.Size(229, 22)
        Me.tsmiTrackAlbumInhoud.Name = "tsmiTrackAlbumInhoud"
        Me.tsmiTrackAlbumInhoud.Text = "Albuminhoud"
        '
        'tsmiTrackAlbumInfo
        '
        Me.tsmiTrackAlbumInfo.Size = New System.Drawing.Size(229, 22)
        Me.tsmiTrackAlbumInfo.Name = "tsmiTrackAlbumInfo"
        Me.tsmiTrackAlbumInfo.Text = "Albuminfo"
        '
        'tsmiTrackArtiestInfo
        '
        Me.tsmiTrackArtiestInfo.Size = New System.Drawing.Size(229, 22)
        Me.tsmiTrackArtiestInfo.Name = "tsmiTrackArtiestInfo"
        Me.tsmiTrackArtiestInfo.Text = "Artiestinfo"
        '
        'tsmiTrackExporteerTrackInfo
        '
        Me.tsmiTrackExporteerTrackInfo.Size = New System.Drawing.Size(229, 22)
        Me.tsmiTrackExporteerTrackInfo.Name = "tsmiTrackExporteerTrackInfo"
        Me.tsmiTrackExporteerTrackInfo.Text = "Exporteer trackinfo"
        '
        'tsmiTrackExporteerArtiestInfo
        '
        Me.tsmiTrackExporteerArtiestInfo.Size = New System.Drawing.Size(229, 22)
        Me.tsmiTrackExporteerArtiestInfo.Name = "tsmiTrackExporteerArtiestInfo"
        Me.tsmiTrackExporteerArtiestInfo.Text = "Exporteer artiestinfo"
        '
        'tsmiTrackSpeelAudiobestand
        '
        Me.tsmiTrackSpeelAudiobestand.Size = New System.Drawing.Size(229, 22)
        Me.tsmiTrackSpeelAudiobestand.Name = "tsmiTrackSpeelAudiobestand"
        Me.tsmiTrackSpeelAudiobestand.Text = "Audiobestand afspelen"
        '
        'tsmiTrackAllesSelecteren
        '
        Me.tsmiTrackAllesSelecteren.Size = New System.Drawing.Size(229, 22)
        Me.tsmiTrackAllesSelecteren.Name = "tsmiTrackAllesSelecteren"
        Me.tsmiTrackAllesSelecteren.Text = "Alles selecteren"
        '
        'tsmiTrackDelete
        '
        Me.tsmiTrackDelete.Size = New System.Drawing.Size(229, 22)
        Me.tsmiTrackDelete.Name = "tsmiTrackDelete"
        Me.tsmiTrackDelete.Text = "Verwijderen"
        '
        'Frm_108
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(900, 650)
        Me.Controls.Add(Me.tbcMain)
        Me.MinimumSize = New System.Drawing.Size(916, 689)
        Me.Name = "Frm_108"
        Me.Text = "Geavanceerd zoeken"
        Me.cmsTrack.ResumeLayout(False)
        Me.cmsAlbum.ResumeLayout(False)
        Me.cmsArtiest.ResumeLayout(False)
        Me.tbpTrack.ResumeLayout(False)
        Me.tbpTrack.PerformLayout()
        Me.tbpAlbum.ResumeLayout(False)
        Me.tbpAlbum.PerformLayout()
        Me.tbpArtiest.ResumeLayout(False)
        Me.tbpArtiest.PerformLayout()
        Me.tbcMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tbcMain As System.Windows.Forms.TabControl
    Friend WithEvents tbpArtiest As System.Windows.Forms.TabPage
    Friend WithEvents cbOperatorArtiest As System.Windows.Forms.ComboBox
    Friend WithEvents cbFieldArtiest As System.Windows.Forms.ComboBox
    Friend WithEvents btnRulesArtiestAdd As System.Windows.Forms.Button
    Friend WithEvents lstvRulesArtiest As System.Windows.Forms.ListView
    Friend WithEvents clmRulesArtiestOperator As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmRulesArtiestRule As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnRulesDeleteArtiest As System.Windows.Forms.Button
    Friend WithEvents btnRulesDeleteAllArtiest As System.Windows.Forms.Button
    Friend WithEvents btnRulesOpenArtist As System.Windows.Forms.Button
    Friend WithEvents btnRulesSaveArtist As System.Windows.Forms.Button
    Friend WithEvents btnSearchArtist As System.Windows.Forms.Button
    Friend WithEvents lstvSearchResultsArtiest As System.Windows.Forms.ListView
    Friend WithEvents clmResultsArtiestArtiest As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmResultsArtiestStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbpAlbum As System.Windows.Forms.TabPage
    Friend WithEvents cbOperatorAlbum As System.Windows.Forms.ComboBox
    Friend WithEvents cbFieldAlbum As System.Windows.Forms.ComboBox
    Friend WithEvents cbConditionAlbum As System.Windows.Forms.ComboBox
    Friend WithEvents txtValueAlbum As System.Windows.Forms.TextBox
    Friend WithEvents btnRulesAlbumAdd As System.Windows.Forms.Button
    Friend WithEvents lstvRulesAlbum As System.Windows.Forms.ListView
    Friend WithEvents clmRulesAlbumOperator As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmRulesAlbumRule As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnRulesDeleteAlbum As System.Windows.Forms.Button
    Friend WithEvents btnRulesDeleteAllAlbum As System.Windows.Forms.Button
    Friend WithEvents btnRulesOpenAlbum As System.Windows.Forms.Button
    Friend WithEvents btnRulesSaveAlbum As System.Windows.Forms.Button
    Friend WithEvents btnSearchAlbum As System.Windows.Forms.Button
    Friend WithEvents lstvSearchResultsAlbum As System.Windows.Forms.ListView
    Friend WithEvents clmResultsAlbumArtiest As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmResultsAlbumTitel As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmResultsAlbumJaar As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmResultsAlbumMediumtype As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbpTrack As System.Windows.Forms.TabPage
    Friend WithEvents cbOperatorTrack As System.Windows.Forms.ComboBox
    Friend WithEvents btnRulesTrackAdd As System.Windows.Forms.Button
    Friend WithEvents clmRulesTrackOperator As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmRulesTrackRule As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnRulesDeleteTrack As System.Windows.Forms.Button
    Friend WithEvents btnRulesDeleteAllTrack As System.Windows.Forms.Button
    Friend WithEvents btnRulesOpenTrack As System.Windows.Forms.Button
    Friend WithEvents btnRulesSaveTrack As System.Windows.Forms.Button
    Friend WithEvents btnSearchTrack As System.Windows.Forms.Button
    Friend WithEvents lstvSearchResultsTrack As System.Windows.Forms.ListView
    Friend WithEvents clmResultsTrackArtiest As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmResultsTrackTitel As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmResultsTrackUitvoering As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmResultsTrackGenre As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmResultsTrackJaar As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmsArtiest As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiArtiestArtiestInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiArtiestArtiestVerifieren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiArtiestArtiestVervangen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiArtiestAlbumsVanGeselecteerdeArtiest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiArtiestTracksVanGeselecteerdeArtiest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiArtiestExporteerArtiestinfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiArtiestAllesSelecteren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiArtiestDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsAlbum As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiAlbumAlbuminhoud As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumAlbumInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumArtiestInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumCompleteerAlbum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumExporteerAlbumInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumExporteerArtiestInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumHernummeren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumWijzigMediumtype As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumAlbumDupliceren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumAllesSelecteren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsTrack As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiTrackTrackInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrackAlbumInhoud As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrackAlbumInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrackArtiestInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrackExporteerTrackInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrackExporteerArtiestInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrackSpeelAudiobestand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrackAllesSelecteren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrackDelete As System.Windows.Forms.ToolStripMenuItem

End Class
