<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_104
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
        Me.lblAlbumDetails = New System.Windows.Forms.Label()
        Me.lblAlbum = New System.Windows.Forms.Label()
        Me.lstvTracks = New System.Windows.Forms.ListView()
        Me.cmsTrack = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiTrackInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiArtiestInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAlbumInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiKolommen = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        Me.cmsTrack.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblAlbumDetails)
        Me.Panel1.Controls.Add(Me.lblAlbum)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(584, 48)
        Me.Panel1.TabIndex = 0
        '
        'lblAlbumDetails
        '
        Me.lblAlbumDetails.AutoSize = True
        Me.lblAlbumDetails.Location = New System.Drawing.Point(8, 27)
        Me.lblAlbumDetails.Name = "lblAlbumDetails"
        Me.lblAlbumDetails.Size = New System.Drawing.Size(0, 13)
        Me.lblAlbumDetails.TabIndex = 1
        '
        'lblAlbum
        '
        Me.lblAlbum.AutoSize = True
        Me.lblAlbum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlbum.Location = New System.Drawing.Point(8, 7)
        Me.lblAlbum.Name = "lblAlbum"
        Me.lblAlbum.Size = New System.Drawing.Size(0, 16)
        Me.lblAlbum.TabIndex = 0
        '
        'lstvTracks
        '
        Me.lstvTracks.ContextMenuStrip = Me.cmsTrack
        Me.lstvTracks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstvTracks.FullRowSelect = True
        Me.lstvTracks.HideSelection = False
        Me.lstvTracks.Location = New System.Drawing.Point(0, 48)
        Me.lstvTracks.MultiSelect = False
        Me.lstvTracks.Name = "lstvTracks"
        Me.lstvTracks.Size = New System.Drawing.Size(584, 363)
        Me.lstvTracks.TabIndex = 1
        Me.lstvTracks.UseCompatibleStateImageBehavior = False
        Me.lstvTracks.View = System.Windows.Forms.View.Details
        '
        'cmsTrack
        '
        Me.cmsTrack.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTrackInfo, Me.tsmiArtiestInfo, Me.ToolStripSeparator1, Me.tsmiAlbumInfo, Me.ToolStripSeparator2, Me.tsmiKolommen})
        Me.cmsTrack.Name = "cmsTrack"
        Me.cmsTrack.Size = New System.Drawing.Size(160, 104)
        '
        'tsmiTrackInfo
        '
        Me.tsmiTrackInfo.Image = My.Resources.Resources.track_edit_16
        Me.tsmiTrackInfo.Name = "tsmiTrackInfo"
        Me.tsmiTrackInfo.Size = New System.Drawing.Size(159, 22)
        Me.tsmiTrackInfo.Text = "&Trackinfo"
        '
        'tsmiArtiestInfo
        '
        Me.tsmiArtiestInfo.Image = My.Resources.Resources.artist_edit
        Me.tsmiArtiestInfo.Name = "tsmiArtiestInfo"
        Me.tsmiArtiestInfo.Size = New System.Drawing.Size(159, 22)
        Me.tsmiArtiestInfo.Text = "A&rtiestinfo"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(156, 6)
        '
        'tsmiAlbumInfo
        '
        Me.tsmiAlbumInfo.Image = My.Resources.Resources.album_edit_16
        Me.tsmiAlbumInfo.Name = "tsmiAlbumInfo"
        Me.tsmiAlbumInfo.Size = New System.Drawing.Size(159, 22)
        Me.tsmiAlbumInfo.Text = "Album&info"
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
        'Frm_104
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 411)
        Me.Controls.Add(Me.lstvTracks)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(400, 250)
        Me.Name = "Frm_104"
        Me.Text = "Albuminhoud"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.cmsTrack.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblAlbumDetails As System.Windows.Forms.Label
    Friend WithEvents lblAlbum As System.Windows.Forms.Label
    Friend WithEvents lstvTracks As System.Windows.Forms.ListView
    Friend WithEvents cmsTrack As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiTrackInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiArtiestInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAlbumInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiKolommen As System.Windows.Forms.ToolStripMenuItem
End Class
