<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_210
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
        Me.lblUitleg = New System.Windows.Forms.Label()
        Me.lstvTracks = New System.Windows.Forms.ListView()
        Me.clmArtiest = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmTitel = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmUitvoering = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmAlbum = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmGenre = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmComponist = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnTrackDetails = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblUitleg
        '
        Me.lblUitleg.Location = New System.Drawing.Point(12, 9)
        Me.lblUitleg.Name = "lblUitleg"
        Me.lblUitleg.Size = New System.Drawing.Size(660, 18)
        Me.lblUitleg.TabIndex = 0
        Me.lblUitleg.Text = "Deze track bestaat al. Kies de track waarvan de gegevens overgenomen worden:"
        '
        'lstvTracks
        '
        Me.lstvTracks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvTracks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmArtiest, Me.clmTitel, Me.clmUitvoering, Me.clmGenre, Me.clmComponist, Me.clmAlbum})
        Me.lstvTracks.FullRowSelect = True
        Me.lstvTracks.HideSelection = False
        Me.lstvTracks.Location = New System.Drawing.Point(12, 30)
        Me.lstvTracks.MultiSelect = False
        Me.lstvTracks.Name = "lstvTracks"
        Me.lstvTracks.Size = New System.Drawing.Size(660, 280)
        Me.lstvTracks.TabIndex = 1
        Me.lstvTracks.UseCompatibleStateImageBehavior = False
        Me.lstvTracks.View = System.Windows.Forms.View.Details
        '
        'clmArtiest
        '
        Me.clmArtiest.Text = "Artiest"
        Me.clmArtiest.Width = 120
        '
        'clmTitel
        '
        Me.clmTitel.Text = "Titel"
        Me.clmTitel.Width = 120
        '
        'clmUitvoering
        '
        Me.clmUitvoering.Text = "Uitvoering"
        Me.clmUitvoering.Width = 80
        '
        'clmAlbum
        '
        Me.clmAlbum.Text = "Album"
        Me.clmAlbum.Width = 120
        '
        'clmGenre
        '
        Me.clmGenre.Text = "Genre"
        Me.clmGenre.Width = 70
        '
        'clmComponist
        '
        Me.clmComponist.Text = "Componist"
        Me.clmComponist.Width = 90
        '
        'btnTrackDetails
        '
        Me.btnTrackDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTrackDetails.Enabled = False
        Me.btnTrackDetails.Location = New System.Drawing.Point(12, 318)
        Me.btnTrackDetails.Name = "btnTrackDetails"
        Me.btnTrackDetails.Size = New System.Drawing.Size(100, 23)
        Me.btnTrackDetails.TabIndex = 2
        Me.btnTrackDetails.Text = "Trackdetails..."
        Me.btnTrackDetails.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Enabled = False
        Me.btnOK.Location = New System.Drawing.Point(516, 318)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "Overnemen"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuleren.Location = New System.Drawing.Point(597, 318)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 4
        Me.btnAnnuleren.Text = "Annuleren"
        Me.btnAnnuleren.UseVisualStyleBackColor = True
        '
        'Frm_210
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(684, 351)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnTrackDetails)
        Me.Controls.Add(Me.lstvTracks)
        Me.Controls.Add(Me.lblUitleg)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_210"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Trackgegevens overnemen"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblUitleg As System.Windows.Forms.Label
    Friend WithEvents lstvTracks As System.Windows.Forms.ListView
    Friend WithEvents clmArtiest As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmTitel As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmUitvoering As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmAlbum As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmGenre As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmComponist As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnTrackDetails As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAnnuleren As System.Windows.Forms.Button
End Class
