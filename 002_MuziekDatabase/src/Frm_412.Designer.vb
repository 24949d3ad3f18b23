<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_412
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
        Me.lblHuidig = New System.Windows.Forms.Label()
        Me.txtHuidigMediumtype = New System.Windows.Forms.TextBox()
        Me.lblNieuw = New System.Windows.Forms.Label()
        Me.cbMediumtype = New System.Windows.Forms.ComboBox()
        Me.lblMelding = New System.Windows.Forms.Label()
        Me.btnWijzigen = New System.Windows.Forms.Button()
        Me.btnSluiten = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblAlbum
        '
        Me.lblAlbum.Location = New System.Drawing.Point(12, 15)
        Me.lblAlbum.Name = "lblAlbum"
        Me.lblAlbum.Size = New System.Drawing.Size(100, 16)
        Me.lblAlbum.TabIndex = 0
        Me.lblAlbum.Text = "Album"
        '
        'cbAlbum
        '
        Me.cbAlbum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAlbum.FormattingEnabled = True
        Me.cbAlbum.Location = New System.Drawing.Point(118, 12)
        Me.cbAlbum.Name = "cbAlbum"
        Me.cbAlbum.Size = New System.Drawing.Size(354, 21)
        Me.cbAlbum.TabIndex = 1
        '
        'lblHuidig
        '
        Me.lblHuidig.Location = New System.Drawing.Point(12, 42)
        Me.lblHuidig.Name = "lblHuidig"
        Me.lblHuidig.Size = New System.Drawing.Size(100, 16)
        Me.lblHuidig.TabIndex = 2
        Me.lblHuidig.Text = "Huidig mediumtype"
        '
        'txtHuidigMediumtype
        '
        Me.txtHuidigMediumtype.Location = New System.Drawing.Point(118, 39)
        Me.txtHuidigMediumtype.Name = "txtHuidigMediumtype"
        Me.txtHuidigMediumtype.ReadOnly = True
        Me.txtHuidigMediumtype.Size = New System.Drawing.Size(160, 20)
        Me.txtHuidigMediumtype.TabIndex = 3
        Me.txtHuidigMediumtype.TabStop = False
        '
        'lblNieuw
        '
        Me.lblNieuw.Location = New System.Drawing.Point(12, 68)
        Me.lblNieuw.Name = "lblNieuw"
        Me.lblNieuw.Size = New System.Drawing.Size(100, 16)
        Me.lblNieuw.TabIndex = 4
        Me.lblNieuw.Text = "Nieuw mediumtype"
        '
        'cbMediumtype
        '
        Me.cbMediumtype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMediumtype.FormattingEnabled = True
        Me.cbMediumtype.Location = New System.Drawing.Point(118, 65)
        Me.cbMediumtype.Name = "cbMediumtype"
        Me.cbMediumtype.Size = New System.Drawing.Size(160, 21)
        Me.cbMediumtype.TabIndex = 5
        '
        'lblMelding
        '
        Me.lblMelding.Location = New System.Drawing.Point(12, 95)
        Me.lblMelding.Name = "lblMelding"
        Me.lblMelding.Size = New System.Drawing.Size(460, 16)
        Me.lblMelding.TabIndex = 6
        '
        'btnWijzigen
        '
        Me.btnWijzigen.Location = New System.Drawing.Point(316, 117)
        Me.btnWijzigen.Name = "btnWijzigen"
        Me.btnWijzigen.Size = New System.Drawing.Size(75, 23)
        Me.btnWijzigen.TabIndex = 7
        Me.btnWijzigen.Text = "Wijzigen"
        Me.btnWijzigen.UseVisualStyleBackColor = True
        '
        'btnSluiten
        '
        Me.btnSluiten.Location = New System.Drawing.Point(397, 117)
        Me.btnSluiten.Name = "btnSluiten"
        Me.btnSluiten.Size = New System.Drawing.Size(75, 23)
        Me.btnSluiten.TabIndex = 8
        Me.btnSluiten.Text = "Sluiten"
        Me.btnSluiten.UseVisualStyleBackColor = True
        '
        'Frm_412
        '
        Me.AcceptButton = Me.btnWijzigen
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 150)
        Me.Controls.Add(Me.btnSluiten)
        Me.Controls.Add(Me.btnWijzigen)
        Me.Controls.Add(Me.lblMelding)
        Me.Controls.Add(Me.cbMediumtype)
        Me.Controls.Add(Me.lblNieuw)
        Me.Controls.Add(Me.txtHuidigMediumtype)
        Me.Controls.Add(Me.lblHuidig)
        Me.Controls.Add(Me.cbAlbum)
        Me.Controls.Add(Me.lblAlbum)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Frm_412"
        Me.ShowIcon = False
        Me.Text = "Wijzigen mediumtype"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAlbum As System.Windows.Forms.Label
    Friend WithEvents cbAlbum As System.Windows.Forms.ComboBox
    Friend WithEvents lblHuidig As System.Windows.Forms.Label
    Friend WithEvents txtHuidigMediumtype As System.Windows.Forms.TextBox
    Friend WithEvents lblNieuw As System.Windows.Forms.Label
    Friend WithEvents cbMediumtype As System.Windows.Forms.ComboBox
    Friend WithEvents lblMelding As System.Windows.Forms.Label
    Friend WithEvents btnWijzigen As System.Windows.Forms.Button
    Friend WithEvents btnSluiten As System.Windows.Forms.Button
End Class
