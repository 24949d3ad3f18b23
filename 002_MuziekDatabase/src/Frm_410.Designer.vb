<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_410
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
        Me.gbGegevens = New System.Windows.Forms.GroupBox()
        Me.rbTracks = New System.Windows.Forms.RadioButton()
        Me.rbAlbums = New System.Windows.Forms.RadioButton()
        Me.rbArtiesten = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtBestand = New System.Windows.Forms.TextBox()
        Me.btnBladeren = New System.Windows.Forms.Button()
        Me.pgbVoortgang = New System.Windows.Forms.ProgressBar()
        Me.lblResultaat = New System.Windows.Forms.Label()
        Me.btnExporteren = New System.Windows.Forms.Button()
        Me.btnSluiten = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.gbGegevens.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbGegevens
        '
        Me.gbGegevens.Controls.Add(Me.rbTracks)
        Me.gbGegevens.Controls.Add(Me.rbAlbums)
        Me.gbGegevens.Controls.Add(Me.rbArtiesten)
        Me.gbGegevens.Location = New System.Drawing.Point(8, 8)
        Me.gbGegevens.Name = "gbGegevens"
        Me.gbGegevens.Size = New System.Drawing.Size(424, 92)
        Me.gbGegevens.TabIndex = 0
        Me.gbGegevens.TabStop = False
        Me.gbGegevens.Text = "Te exporteren gegevens"
        '
        'rbArtiesten
        '
        Me.rbArtiesten.AutoSize = True
        Me.rbArtiesten.Checked = True
        Me.rbArtiesten.Location = New System.Drawing.Point(12, 20)
        Me.rbArtiesten.Name = "rbArtiesten"
        Me.rbArtiesten.Size = New System.Drawing.Size(68, 17)
        Me.rbArtiesten.TabIndex = 0
        Me.rbArtiesten.TabStop = True
        Me.rbArtiesten.Text = "Artiesten"
        Me.rbArtiesten.UseVisualStyleBackColor = True
        '
        'rbAlbums
        '
        Me.rbAlbums.AutoSize = True
        Me.rbAlbums.Location = New System.Drawing.Point(12, 44)
        Me.rbAlbums.Name = "rbAlbums"
        Me.rbAlbums.Size = New System.Drawing.Size(59, 17)
        Me.rbAlbums.TabIndex = 1
        Me.rbAlbums.Text = "Albums"
        Me.rbAlbums.UseVisualStyleBackColor = True
        '
        'rbTracks
        '
        Me.rbTracks.AutoSize = True
        Me.rbTracks.Location = New System.Drawing.Point(12, 68)
        Me.rbTracks.Name = "rbTracks"
        Me.rbTracks.Size = New System.Drawing.Size(58, 17)
        Me.rbTracks.TabIndex = 2
        Me.rbTracks.Text = "Tracks"
        Me.rbTracks.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "CSV-bestand:"
        '
        'txtBestand
        '
        Me.txtBestand.Location = New System.Drawing.Point(8, 128)
        Me.txtBestand.Name = "txtBestand"
        Me.txtBestand.Size = New System.Drawing.Size(336, 20)
        Me.txtBestand.TabIndex = 2
        '
        'btnBladeren
        '
        Me.btnBladeren.Location = New System.Drawing.Point(352, 127)
        Me.btnBladeren.Name = "btnBladeren"
        Me.btnBladeren.Size = New System.Drawing.Size(80, 22)
        Me.btnBladeren.TabIndex = 3
        Me.btnBladeren.Text = "Bladeren ..."
        Me.btnBladeren.UseVisualStyleBackColor = True
        '
        'pgbVoortgang
        '
        Me.pgbVoortgang.Location = New System.Drawing.Point(8, 160)
        Me.pgbVoortgang.Name = "pgbVoortgang"
        Me.pgbVoortgang.Size = New System.Drawing.Size(424, 18)
        Me.pgbVoortgang.TabIndex = 4
        Me.pgbVoortgang.Visible = False
        '
        'lblResultaat
        '
        Me.lblResultaat.Location = New System.Drawing.Point(8, 184)
        Me.lblResultaat.Name = "lblResultaat"
        Me.lblResultaat.Size = New System.Drawing.Size(424, 28)
        Me.lblResultaat.TabIndex = 5
        '
        'btnExporteren
        '
        Me.btnExporteren.Enabled = False
        Me.btnExporteren.Location = New System.Drawing.Point(266, 220)
        Me.btnExporteren.Name = "btnExporteren"
        Me.btnExporteren.Size = New System.Drawing.Size(80, 22)
        Me.btnExporteren.TabIndex = 6
        Me.btnExporteren.Text = "Exporteren"
        Me.btnExporteren.UseVisualStyleBackColor = True
        '
        'btnSluiten
        '
        Me.btnSluiten.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSluiten.Location = New System.Drawing.Point(352, 220)
        Me.btnSluiten.Name = "btnSluiten"
        Me.btnSluiten.Size = New System.Drawing.Size(80, 22)
        Me.btnSluiten.TabIndex = 7
        Me.btnSluiten.Text = "Sluiten"
        Me.btnSluiten.UseVisualStyleBackColor = True
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "csv"
        Me.SaveFileDialog1.Filter = "CSV-bestand (*.csv)|*.csv"
        Me.SaveFileDialog1.Title = "Exporteren naar CSV-bestand"
        '
        'Frm_410
        '
        Me.AcceptButton = Me.btnExporteren
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnSluiten
        Me.ClientSize = New System.Drawing.Size(440, 250)
        Me.Controls.Add(Me.gbGegevens)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtBestand)
        Me.Controls.Add(Me.btnBladeren)
        Me.Controls.Add(Me.pgbVoortgang)
        Me.Controls.Add(Me.lblResultaat)
        Me.Controls.Add(Me.btnExporteren)
        Me.Controls.Add(Me.btnSluiten)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_410"
        Me.ShowInTaskbar = False
        Me.Text = "Database exporteren"
        Me.gbGegevens.ResumeLayout(False)
        Me.gbGegevens.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbGegevens As System.Windows.Forms.GroupBox
    Friend WithEvents rbArtiesten As System.Windows.Forms.RadioButton
    Friend WithEvents rbAlbums As System.Windows.Forms.RadioButton
    Friend WithEvents rbTracks As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBestand As System.Windows.Forms.TextBox
    Friend WithEvents btnBladeren As System.Windows.Forms.Button
    Friend WithEvents pgbVoortgang As System.Windows.Forms.ProgressBar
    Friend WithEvents lblResultaat As System.Windows.Forms.Label
    Friend WithEvents btnExporteren As System.Windows.Forms.Button
    Friend WithEvents btnSluiten As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
