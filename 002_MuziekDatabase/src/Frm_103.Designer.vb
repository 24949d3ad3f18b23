<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_103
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lstvLabels = New System.Windows.Forms.ListView()
        Me.cmsLabel = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiLabelWijzigen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLabelToevoegen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiLabelVerwijderen = New System.Windows.Forms.ToolStripMenuItem()
        Me.lstvTracks = New System.Windows.Forms.ListView()
        Me.cmsTrack = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiTrackInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumInhoud = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiKolommen = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.cmsLabel.SuspendLayout()
        Me.cmsTrack.SuspendLayout()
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
        Me.Label_Zoeken.Text = "Label:"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 62)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstvLabels)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstvTracks)
        Me.SplitContainer1.Size = New System.Drawing.Size(634, 369)
        Me.SplitContainer1.SplitterDistance = 150
        Me.SplitContainer1.TabIndex = 1
        '
        'lstvLabels
        '
        Me.lstvLabels.ContextMenuStrip = Me.cmsLabel
        Me.lstvLabels.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstvLabels.FullRowSelect = True
        Me.lstvLabels.HideSelection = False
        Me.lstvLabels.Location = New System.Drawing.Point(0, 0)
        Me.lstvLabels.MultiSelect = False
        Me.lstvLabels.Name = "lstvLabels"
        Me.lstvLabels.Size = New System.Drawing.Size(634, 150)
        Me.lstvLabels.TabIndex = 0
        Me.lstvLabels.UseCompatibleStateImageBehavior = False
        Me.lstvLabels.View = System.Windows.Forms.View.Details
        '
        'cmsLabel
        '
        Me.cmsLabel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiLabelWijzigen, Me.tsmiLabelToevoegen, Me.ToolStripSeparator1, Me.tsmiLabelVerwijderen})
        Me.cmsLabel.Name = "cmsLabel"
        Me.cmsLabel.Size = New System.Drawing.Size(180, 76)
        '
        'tsmiLabelWijzigen
        '
        Me.tsmiLabelWijzigen.Image = My.Resources.Resources.pencil
        Me.tsmiLabelWijzigen.Name = "tsmiLabelWijzigen"
        Me.tsmiLabelWijzigen.Size = New System.Drawing.Size(179, 22)
        Me.tsmiLabelWijzigen.Text = "Label &wijzigen"
        '
        'tsmiLabelToevoegen
        '
        Me.tsmiLabelToevoegen.Image = My.Resources.Resources.icnAddItem
        Me.tsmiLabelToevoegen.Name = "tsmiLabelToevoegen"
        Me.tsmiLabelToevoegen.Size = New System.Drawing.Size(179, 22)
        Me.tsmiLabelToevoegen.Text = "Label &toevoegen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(176, 6)
        '
        'tsmiLabelVerwijderen
        '
        Me.tsmiLabelVerwijderen.Image = My.Resources.Resources.delete_16
        Me.tsmiLabelVerwijderen.Name = "tsmiLabelVerwijderen"
        Me.tsmiLabelVerwijderen.Size = New System.Drawing.Size(179, 22)
        Me.tsmiLabelVerwijderen.Text = "Label &verwijderen"
        '
        'lstvTracks
        '
        Me.lstvTracks.ContextMenuStrip = Me.cmsTrack
        Me.lstvTracks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstvTracks.FullRowSelect = True
        Me.lstvTracks.HideSelection = False
        Me.lstvTracks.Location = New System.Drawing.Point(0, 0)
        Me.lstvTracks.MultiSelect = False
        Me.lstvTracks.Name = "lstvTracks"
        Me.lstvTracks.Size = New System.Drawing.Size(634, 150)
        Me.lstvTracks.TabIndex = 0
        Me.lstvTracks.UseCompatibleStateImageBehavior = False
        Me.lstvTracks.View = System.Windows.Forms.View.Details
        '
        'cmsTrack
        '
        Me.cmsTrack.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTrackInfo, Me.tsmiAlbumInfo, Me.tsmiAlbumInhoud, Me.ToolStripSeparator2, Me.tsmiKolommen})
        Me.cmsTrack.Name = "cmsTrack"
        Me.cmsTrack.Size = New System.Drawing.Size(180, 98)
        '
        'tsmiTrackInfo
        '
        Me.tsmiTrackInfo.Image = My.Resources.Resources.track_edit_16
        Me.tsmiTrackInfo.Name = "tsmiTrackInfo"
        Me.tsmiTrackInfo.Size = New System.Drawing.Size(179, 22)
        Me.tsmiTrackInfo.Text = "&Trackinfo"
        '
        'tsmiAlbumInfo
        '
        Me.tsmiAlbumInfo.Image = My.Resources.Resources.album_edit_16
        Me.tsmiAlbumInfo.Name = "tsmiAlbumInfo"
        Me.tsmiAlbumInfo.Size = New System.Drawing.Size(179, 22)
        Me.tsmiAlbumInfo.Text = "Album&info"
        '
        'tsmiAlbumInhoud
        '
        Me.tsmiAlbumInhoud.Name = "tsmiAlbumInhoud"
        Me.tsmiAlbumInhoud.Size = New System.Drawing.Size(179, 22)
        Me.tsmiAlbumInhoud.Text = "Album&inhoud"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(176, 6)
        '
        'tsmiKolommen
        '
        Me.tsmiKolommen.Name = "tsmiKolommen"
        Me.tsmiKolommen.Size = New System.Drawing.Size(179, 22)
        Me.tsmiKolommen.Text = "&Kolommen"
        '
        'Frm_103
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 431)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(450, 250)
        Me.Name = "Frm_103"
        Me.Text = "Zoeken: label"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.cmsLabel.ResumeLayout(False)
        Me.cmsTrack.ResumeLayout(False)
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
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lstvLabels As System.Windows.Forms.ListView
    Friend WithEvents cmsLabel As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiLabelWijzigen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiLabelToevoegen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiLabelVerwijderen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lstvTracks As System.Windows.Forms.ListView
    Friend WithEvents cmsTrack As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiTrackInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumInhoud As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiKolommen As System.Windows.Forms.ToolStripMenuItem
End Class
