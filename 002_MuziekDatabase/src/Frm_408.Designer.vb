<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_408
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
        Me.lblAlbum = New System.Windows.Forms.Label()
        Me.cbAlbum = New System.Windows.Forms.ComboBox()
        Me.lblMelding = New System.Windows.Forms.Label()
        Me.btnDupliceren = New System.Windows.Forms.Button()
        Me.btnSluiten = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblUitleg
        '
        Me.lblUitleg.Location = New System.Drawing.Point(12, 9)
        Me.lblUitleg.Name = "lblUitleg"
        Me.lblUitleg.Size = New System.Drawing.Size(460, 30)
        Me.lblUitleg.TabIndex = 0
        Me.lblUitleg.Text = "Maakt een kopie van het gekozen album met al zijn tracks. De kopie krijgt een eigen album-ID en eigen track-ID's."
        '
        'lblAlbum
        '
        Me.lblAlbum.Location = New System.Drawing.Point(12, 48)
        Me.lblAlbum.Name = "lblAlbum"
        Me.lblAlbum.Size = New System.Drawing.Size(60, 16)
        Me.lblAlbum.TabIndex = 1
        Me.lblAlbum.Text = "Album"
        '
        'cbAlbum
        '
        Me.cbAlbum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAlbum.FormattingEnabled = True
        Me.cbAlbum.Location = New System.Drawing.Point(78, 45)
        Me.cbAlbum.Name = "cbAlbum"
        Me.cbAlbum.Size = New System.Drawing.Size(394, 21)
        Me.cbAlbum.TabIndex = 2
        '
        'lblMelding
        '
        Me.lblMelding.Location = New System.Drawing.Point(12, 77)
        Me.lblMelding.Name = "lblMelding"
        Me.lblMelding.Size = New System.Drawing.Size(460, 16)
        Me.lblMelding.TabIndex = 3
        '
        'btnDupliceren
        '
        Me.btnDupliceren.Location = New System.Drawing.Point(316, 99)
        Me.btnDupliceren.Name = "btnDupliceren"
        Me.btnDupliceren.Size = New System.Drawing.Size(75, 23)
        Me.btnDupliceren.TabIndex = 4
        Me.btnDupliceren.Text = "Dupliceren"
        Me.btnDupliceren.UseVisualStyleBackColor = True
        '
        'btnSluiten
        '
        Me.btnSluiten.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSluiten.Location = New System.Drawing.Point(397, 99)
        Me.btnSluiten.Name = "btnSluiten"
        Me.btnSluiten.Size = New System.Drawing.Size(75, 23)
        Me.btnSluiten.TabIndex = 5
        Me.btnSluiten.Text = "Sluiten"
        Me.btnSluiten.UseVisualStyleBackColor = True
        '
        'Frm_408
        '
        Me.AcceptButton = Me.btnDupliceren
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnSluiten
        Me.ClientSize = New System.Drawing.Size(484, 132)
        Me.Controls.Add(Me.btnSluiten)
        Me.Controls.Add(Me.btnDupliceren)
        Me.Controls.Add(Me.lblMelding)
        Me.Controls.Add(Me.cbAlbum)
        Me.Controls.Add(Me.lblAlbum)
        Me.Controls.Add(Me.lblUitleg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_408"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Album dupliceren"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblUitleg As System.Windows.Forms.Label
    Friend WithEvents lblAlbum As System.Windows.Forms.Label
    Friend WithEvents cbAlbum As System.Windows.Forms.ComboBox
    Friend WithEvents lblMelding As System.Windows.Forms.Label
    Friend WithEvents btnDupliceren As System.Windows.Forms.Button
    Friend WithEvents btnSluiten As System.Windows.Forms.Button
End Class
