<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_401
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
        Me.lblAlbum = New System.Windows.Forms.Label()
        Me.cbAlbum = New System.Windows.Forms.ComboBox()
        Me.lstvTracks = New System.Windows.Forms.ListView()
        Me.colDisc = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colNummer = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colNieuwNummer = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colTitel = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblMelding = New System.Windows.Forms.Label()
        Me.btnHernummeren = New System.Windows.Forms.Button()
        Me.btnSluiten = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblAlbum
        '
        Me.lblAlbum.Location = New System.Drawing.Point(12, 15)
        Me.lblAlbum.Name = "lblAlbum"
        Me.lblAlbum.Size = New System.Drawing.Size(60, 16)
        Me.lblAlbum.TabIndex = 0
        Me.lblAlbum.Text = "Album"
        '
        'cbAlbum
        '
        Me.cbAlbum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAlbum.FormattingEnabled = True
        Me.cbAlbum.Location = New System.Drawing.Point(78, 12)
        Me.cbAlbum.Name = "cbAlbum"
        Me.cbAlbum.Size = New System.Drawing.Size(394, 21)
        Me.cbAlbum.TabIndex = 1
        '
        'lstvTracks
        '
        Me.lstvTracks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colDisc, Me.colNummer, Me.colNieuwNummer, Me.colTitel})
        Me.lstvTracks.FullRowSelect = True
        Me.lstvTracks.GridLines = True
        Me.lstvTracks.Location = New System.Drawing.Point(12, 42)
        Me.lstvTracks.Name = "lstvTracks"
        Me.lstvTracks.Size = New System.Drawing.Size(460, 280)
        Me.lstvTracks.TabIndex = 2
        Me.lstvTracks.UseCompatibleStateImageBehavior = False
        Me.lstvTracks.View = System.Windows.Forms.View.Details
        '
        'colDisc
        '
        Me.colDisc.Text = "Disc/kant"
        Me.colDisc.Width = 65
        '
        'colNummer
        '
        Me.colNummer.Text = "Nummer"
        Me.colNummer.Width = 60
        '
        'colNieuwNummer
        '
        Me.colNieuwNummer.Text = "Wordt"
        Me.colNieuwNummer.Width = 50
        '
        'colTitel
        '
        Me.colTitel.Text = "Titel"
        Me.colTitel.Width = 260
        '
        'lblMelding
        '
        Me.lblMelding.Location = New System.Drawing.Point(12, 331)
        Me.lblMelding.Name = "lblMelding"
        Me.lblMelding.Size = New System.Drawing.Size(292, 16)
        Me.lblMelding.TabIndex = 3
        '
        'btnHernummeren
        '
        Me.btnHernummeren.Location = New System.Drawing.Point(310, 328)
        Me.btnHernummeren.Name = "btnHernummeren"
        Me.btnHernummeren.Size = New System.Drawing.Size(81, 23)
        Me.btnHernummeren.TabIndex = 4
        Me.btnHernummeren.Text = "Hernummeren"
        Me.btnHernummeren.UseVisualStyleBackColor = True
        '
        'btnSluiten
        '
        Me.btnSluiten.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSluiten.Location = New System.Drawing.Point(397, 328)
        Me.btnSluiten.Name = "btnSluiten"
        Me.btnSluiten.Size = New System.Drawing.Size(75, 23)
        Me.btnSluiten.TabIndex = 5
        Me.btnSluiten.Text = "Sluiten"
        Me.btnSluiten.UseVisualStyleBackColor = True
        '
        'Frm_401
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnSluiten
        Me.ClientSize = New System.Drawing.Size(484, 361)
        Me.Controls.Add(Me.btnSluiten)
        Me.Controls.Add(Me.btnHernummeren)
        Me.Controls.Add(Me.lblMelding)
        Me.Controls.Add(Me.lstvTracks)
        Me.Controls.Add(Me.cbAlbum)
        Me.Controls.Add(Me.lblAlbum)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_401"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Tracks hernummeren"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblAlbum As System.Windows.Forms.Label
    Friend WithEvents cbAlbum As System.Windows.Forms.ComboBox
    Friend WithEvents lstvTracks As System.Windows.Forms.ListView
    Friend WithEvents colDisc As System.Windows.Forms.ColumnHeader
    Friend WithEvents colNummer As System.Windows.Forms.ColumnHeader
    Friend WithEvents colNieuwNummer As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTitel As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblMelding As System.Windows.Forms.Label
    Friend WithEvents btnHernummeren As System.Windows.Forms.Button
    Friend WithEvents btnSluiten As System.Windows.Forms.Button
End Class
