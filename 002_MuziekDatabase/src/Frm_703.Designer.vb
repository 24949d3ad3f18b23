<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_703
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
        Me.rbWijzigOveral = New System.Windows.Forms.RadioButton()
        Me.lblGebruik = New System.Windows.Forms.Label()
        Me.rbNieuweWaarde = New System.Windows.Forms.RadioButton()
        Me.lblMelding = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblVraag
        '
        Me.lblVraag.Location = New System.Drawing.Point(12, 9)
        Me.lblVraag.Name = "lblVraag"
        Me.lblVraag.Size = New System.Drawing.Size(420, 32)
        Me.lblVraag.TabIndex = 0
        Me.lblVraag.Text = "Wat wil je doen?"
        '
        'rbWijzigOveral
        '
        Me.rbWijzigOveral.Location = New System.Drawing.Point(15, 48)
        Me.rbWijzigOveral.Name = "rbWijzigOveral"
        Me.rbWijzigOveral.Size = New System.Drawing.Size(417, 32)
        Me.rbWijzigOveral.TabIndex = 1
        Me.rbWijzigOveral.Text = "Overal wijzigen"
        Me.rbWijzigOveral.UseVisualStyleBackColor = True
        '
        'lblGebruik
        '
        Me.lblGebruik.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblGebruik.Location = New System.Drawing.Point(32, 80)
        Me.lblGebruik.Name = "lblGebruik"
        Me.lblGebruik.Size = New System.Drawing.Size(400, 16)
        Me.lblGebruik.TabIndex = 2
        '
        'rbNieuweWaarde
        '
        Me.rbNieuweWaarde.Checked = True
        Me.rbNieuweWaarde.Location = New System.Drawing.Point(15, 102)
        Me.rbNieuweWaarde.Name = "rbNieuweWaarde"
        Me.rbNieuweWaarde.Size = New System.Drawing.Size(417, 32)
        Me.rbNieuweWaarde.TabIndex = 3
        Me.rbNieuweWaarde.TabStop = True
        Me.rbNieuweWaarde.Text = "Toevoegen"
        Me.rbNieuweWaarde.UseVisualStyleBackColor = True
        '
        'lblMelding
        '
        Me.lblMelding.ForeColor = System.Drawing.Color.Firebrick
        Me.lblMelding.Location = New System.Drawing.Point(12, 140)
        Me.lblMelding.Name = "lblMelding"
        Me.lblMelding.Size = New System.Drawing.Size(420, 16)
        Me.lblMelding.TabIndex = 4
        Me.lblMelding.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(276, 162)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuleren.Location = New System.Drawing.Point(357, 162)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 6
        Me.btnAnnuleren.Text = "Annuleren"
        Me.btnAnnuleren.UseVisualStyleBackColor = True
        '
        'Frm_703
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(444, 195)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblMelding)
        Me.Controls.Add(Me.rbNieuweWaarde)
        Me.Controls.Add(Me.lblGebruik)
        Me.Controls.Add(Me.rbWijzigOveral)
        Me.Controls.Add(Me.lblVraag)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_703"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Wijzigen"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblVraag As System.Windows.Forms.Label
    Friend WithEvents rbWijzigOveral As System.Windows.Forms.RadioButton
    Friend WithEvents lblGebruik As System.Windows.Forms.Label
    Friend WithEvents rbNieuweWaarde As System.Windows.Forms.RadioButton
    Friend WithEvents lblMelding As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAnnuleren As System.Windows.Forms.Button
End Class
