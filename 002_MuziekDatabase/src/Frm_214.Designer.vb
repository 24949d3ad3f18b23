<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_214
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
        Me.lblVraag = New System.Windows.Forms.Label()
        Me.lstvTracks = New System.Windows.Forms.ListView()
        Me.clmDiscOrSide = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmTracknummer = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmArtiest = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmTitel = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmHuidig = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnAllesSelecteren = New System.Windows.Forms.Button()
        Me.btnNietsSelecteren = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblVraag
        '
        Me.lblVraag.Location = New System.Drawing.Point(12, 9)
        Me.lblVraag.Name = "lblVraag"
        Me.lblVraag.Size = New System.Drawing.Size(500, 18)
        Me.lblVraag.TabIndex = 0
        Me.lblVraag.Text = "Aan te passen tracks:"
        '
        'lstvTracks
        '
        Me.lstvTracks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvTracks.CheckBoxes = True
        Me.lstvTracks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmDiscOrSide, Me.clmTracknummer, Me.clmArtiest, Me.clmTitel, Me.clmHuidig})
        Me.lstvTracks.FullRowSelect = True
        Me.lstvTracks.HideSelection = False
        Me.lstvTracks.Location = New System.Drawing.Point(12, 30)
        Me.lstvTracks.Name = "lstvTracks"
        Me.lstvTracks.Size = New System.Drawing.Size(500, 260)
        Me.lstvTracks.TabIndex = 1
        Me.lstvTracks.UseCompatibleStateImageBehavior = False
        Me.lstvTracks.View = System.Windows.Forms.View.Details
        '
        'clmDiscOrSide
        '
        Me.clmDiscOrSide.Text = "Disc / kant"
        Me.clmDiscOrSide.Width = 80
        '
        'clmTracknummer
        '
        Me.clmTracknummer.Text = "Nr"
        Me.clmTracknummer.Width = 40
        '
        'clmArtiest
        '
        Me.clmArtiest.Text = "Artiest"
        Me.clmArtiest.Width = 140
        '
        'clmTitel
        '
        Me.clmTitel.Text = "Titel"
        Me.clmTitel.Width = 160
        '
        'clmHuidig
        '
        Me.clmHuidig.Text = "Nu"
        Me.clmHuidig.Width = 50
        '
        'btnAllesSelecteren
        '
        Me.btnAllesSelecteren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAllesSelecteren.Location = New System.Drawing.Point(12, 298)
        Me.btnAllesSelecteren.Name = "btnAllesSelecteren"
        Me.btnAllesSelecteren.Size = New System.Drawing.Size(90, 23)
        Me.btnAllesSelecteren.TabIndex = 2
        Me.btnAllesSelecteren.Text = "Alles"
        Me.btnAllesSelecteren.UseVisualStyleBackColor = True
        '
        'btnNietsSelecteren
        '
        Me.btnNietsSelecteren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNietsSelecteren.Location = New System.Drawing.Point(108, 298)
        Me.btnNietsSelecteren.Name = "btnNietsSelecteren"
        Me.btnNietsSelecteren.Size = New System.Drawing.Size(90, 23)
        Me.btnNietsSelecteren.TabIndex = 3
        Me.btnNietsSelecteren.Text = "Niets"
        Me.btnNietsSelecteren.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(356, 298)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuleren.Location = New System.Drawing.Point(437, 298)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 5
        Me.btnAnnuleren.Text = "Annuleren"
        Me.btnAnnuleren.UseVisualStyleBackColor = True
        '
        'Frm_214
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(524, 331)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnNietsSelecteren)
        Me.Controls.Add(Me.btnAllesSelecteren)
        Me.Controls.Add(Me.lstvTracks)
        Me.Controls.Add(Me.lblVraag)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_214"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Albumaanpassing doorvoeren"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblVraag As System.Windows.Forms.Label
    Friend WithEvents lstvTracks As System.Windows.Forms.ListView
    Friend WithEvents clmDiscOrSide As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmTracknummer As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmArtiest As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmTitel As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmHuidig As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnAllesSelecteren As System.Windows.Forms.Button
    Friend WithEvents btnNietsSelecteren As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAnnuleren As System.Windows.Forms.Button
End Class
