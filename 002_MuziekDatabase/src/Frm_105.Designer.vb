<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_105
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblAantal = New System.Windows.Forms.Label()
        Me.btAllesWissen = New System.Windows.Forms.Button()
        Me.btZoeken = New System.Windows.Forms.Button()
        Me.chkExacteWaarden = New System.Windows.Forms.CheckBox()
        Me.chkBegintMet = New System.Windows.Forms.CheckBox()
        Me.txtZoeken = New System.Windows.Forms.TextBox()
        Me.Label_Zoeken = New System.Windows.Forms.Label()
        Me.lstvAlbums = New System.Windows.Forms.ListView()
        Me.cmsAlbum = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAlbumInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumInhoud = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiArtiestInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiKolommen = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        Me.cmsAlbum.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblAantal)
        Me.Panel1.Controls.Add(Me.btAllesWissen)
        Me.Panel1.Controls.Add(Me.btZoeken)
        Me.Panel1.Controls.Add(Me.chkExacteWaarden)
        Me.Panel1.Controls.Add(Me.chkBegintMet)
        Me.Panel1.Controls.Add(Me.txtZoeken)
        Me.Panel1.Controls.Add(Me.Label_Zoeken)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(634, 62)
        Me.Panel1.TabIndex = 0
        '
        'lblAantal
        '
        Me.lblAantal.AutoSize = True
        Me.lblAantal.Location = New System.Drawing.Point(460, 39)
        Me.lblAantal.Name = "lblAantal"
        Me.lblAantal.Size = New System.Drawing.Size(0, 13)
        Me.lblAantal.TabIndex = 6
        '
        'btAllesWissen
        '
        Me.btAllesWissen.Location = New System.Drawing.Point(541, 8)
        Me.btAllesWissen.Name = "btAllesWissen"
        Me.btAllesWissen.Size = New System.Drawing.Size(75, 23)
        Me.btAllesWissen.TabIndex = 3
        Me.btAllesWissen.Text = "Wissen"
        Me.btAllesWissen.UseVisualStyleBackColor = True
        '
        'btZoeken
        '
        Me.btZoeken.Location = New System.Drawing.Point(460, 8)
        Me.btZoeken.Name = "btZoeken"
        Me.btZoeken.Size = New System.Drawing.Size(75, 23)
        Me.btZoeken.TabIndex = 2
        Me.btZoeken.Text = "Zoeken"
        Me.btZoeken.UseVisualStyleBackColor = True
        '
        'chkExacteWaarden
        '
        Me.chkExacteWaarden.AutoSize = True
        Me.chkExacteWaarden.Location = New System.Drawing.Point(180, 38)
        Me.chkExacteWaarden.Name = "chkExacteWaarden"
        Me.chkExacteWaarden.Size = New System.Drawing.Size(102, 17)
        Me.chkExacteWaarden.TabIndex = 5
        Me.chkExacteWaarden.Text = "Exacte waarden"
        Me.chkExacteWaarden.UseVisualStyleBackColor = True
        '
        'chkBegintMet
        '
        Me.chkBegintMet.AutoSize = True
        Me.chkBegintMet.Location = New System.Drawing.Point(70, 38)
        Me.chkBegintMet.Name = "chkBegintMet"
        Me.chkBegintMet.Size = New System.Drawing.Size(76, 17)
        Me.chkBegintMet.TabIndex = 4
        Me.chkBegintMet.Text = "Begint met"
        Me.chkBegintMet.UseVisualStyleBackColor = True
        '
        'txtZoeken
        '
        Me.txtZoeken.Location = New System.Drawing.Point(70, 10)
        Me.txtZoeken.MaxLength = 100
        Me.txtZoeken.Name = "txtZoeken"
        Me.txtZoeken.Size = New System.Drawing.Size(380, 20)
        Me.txtZoeken.TabIndex = 1
        '
        'Label_Zoeken
        '
        Me.Label_Zoeken.AutoSize = True
        Me.Label_Zoeken.Location = New System.Drawing.Point(8, 13)
        Me.Label_Zoeken.Name = "Label_Zoeken"
        Me.Label_Zoeken.Size = New System.Drawing.Size(46, 13)
        Me.Label_Zoeken.TabIndex = 0
        Me.Label_Zoeken.Text = "Zoeken:"
        '
        'lstvAlbums
        '
        Me.lstvAlbums.ContextMenuStrip = Me.cmsAlbum
        Me.lstvAlbums.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstvAlbums.FullRowSelect = True
        Me.lstvAlbums.HideSelection = False
        Me.lstvAlbums.Location = New System.Drawing.Point(0, 62)
        Me.lstvAlbums.MultiSelect = False
        Me.lstvAlbums.Name = "lstvAlbums"
        Me.lstvAlbums.Size = New System.Drawing.Size(634, 369)
        Me.lstvAlbums.TabIndex = 1
        Me.lstvAlbums.UseCompatibleStateImageBehavior = False
        Me.lstvAlbums.View = System.Windows.Forms.View.Details
        '
        'cmsAlbum
        '
        Me.cmsAlbum.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAlbumInfo, Me.tsmiAlbumInhoud, Me.ToolStripSeparator1, Me.tsmiArtiestInfo, Me.ToolStripSeparator2, Me.tsmiKolommen})
        Me.cmsAlbum.Name = "cmsAlbum"
        Me.cmsAlbum.Size = New System.Drawing.Size(160, 104)
        '
        'tsmiAlbumInfo
        '
        Me.tsmiAlbumInfo.Image = My.Resources.Resources.album_edit_16
        Me.tsmiAlbumInfo.Name = "tsmiAlbumInfo"
        Me.tsmiAlbumInfo.Size = New System.Drawing.Size(159, 22)
        Me.tsmiAlbumInfo.Text = "Album&info"
        '
        'tsmiAlbumInhoud
        '
        Me.tsmiAlbumInhoud.Name = "tsmiAlbumInhoud"
        Me.tsmiAlbumInhoud.Size = New System.Drawing.Size(159, 22)
        Me.tsmiAlbumInhoud.Text = "Album&inhoud"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(156, 6)
        '
        'tsmiArtiestInfo
        '
        Me.tsmiArtiestInfo.Image = My.Resources.Resources.artist_edit
        Me.tsmiArtiestInfo.Name = "tsmiArtiestInfo"
        Me.tsmiArtiestInfo.Size = New System.Drawing.Size(159, 22)
        Me.tsmiArtiestInfo.Text = "A&rtiestinfo"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(156, 6)
        '
        'tsmiKolommen
        '
        Me.tsmiKolommen.Name = "tsmiKolommen"
        Me.tsmiKolommen.Size = New System.Drawing.Size(159, 22)
        Me.tsmiKolommen.Text = "&Kolommen"
        '
        'Frm_105
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 431)
        Me.Controls.Add(Me.lstvAlbums)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(450, 250)
        Me.Name = "Frm_105"
        Me.Text = "Zoeken: albums"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.cmsAlbum.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblAantal As System.Windows.Forms.Label
    Friend WithEvents btAllesWissen As System.Windows.Forms.Button
    Friend WithEvents btZoeken As System.Windows.Forms.Button
    Friend WithEvents chkExacteWaarden As System.Windows.Forms.CheckBox
    Friend WithEvents chkBegintMet As System.Windows.Forms.CheckBox
    Friend WithEvents txtZoeken As System.Windows.Forms.TextBox
    Friend WithEvents Label_Zoeken As System.Windows.Forms.Label
    Friend WithEvents lstvAlbums As System.Windows.Forms.ListView
    Friend WithEvents cmsAlbum As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiAlbumInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumInhoud As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiArtiestInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiKolommen As System.Windows.Forms.ToolStripMenuItem
End Class
