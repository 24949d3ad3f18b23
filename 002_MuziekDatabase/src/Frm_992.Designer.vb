<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_992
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
        Me.lblGebruikersnaam = New System.Windows.Forms.Label()
        Me.lblGebruikersnaamWaarde = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblStatusWaarde = New System.Windows.Forms.Label()
        Me.lblHuidigWachtwoord = New System.Windows.Forms.Label()
        Me.txtHuidigWachtwoord = New System.Windows.Forms.TextBox()
        Me.lblNieuwWachtwoord = New System.Windows.Forms.Label()
        Me.txtNieuwWachtwoord = New System.Windows.Forms.TextBox()
        Me.lblHerhaalWachtwoord = New System.Windows.Forms.Label()
        Me.txtHerhaalWachtwoord = New System.Windows.Forms.TextBox()
        Me.lblMelding = New System.Windows.Forms.Label()
        Me.btnOpslaan = New System.Windows.Forms.Button()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblGebruikersnaam
        '
        Me.lblGebruikersnaam.Location = New System.Drawing.Point(12, 12)
        Me.lblGebruikersnaam.AutoSize = True
        Me.lblGebruikersnaam.Text = "E-mailadres:"
        Me.lblGebruikersnaam.Name = "lblGebruikersnaam"
        '
        'lblGebruikersnaamWaarde
        '
        Me.lblGebruikersnaamWaarde.Location = New System.Drawing.Point(130, 12)
        Me.lblGebruikersnaamWaarde.AutoSize = True
        Me.lblGebruikersnaamWaarde.Text = ""
        Me.lblGebruikersnaamWaarde.Name = "lblGebruikersnaamWaarde"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(12, 34)
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Text = "Status:"
        Me.lblStatus.Name = "lblStatus"
        '
        'lblStatusWaarde
        '
        Me.lblStatusWaarde.Location = New System.Drawing.Point(130, 34)
        Me.lblStatusWaarde.AutoSize = True
        Me.lblStatusWaarde.Text = ""
        Me.lblStatusWaarde.Name = "lblStatusWaarde"
        '
        'lblHuidigWachtwoord
        '
        Me.lblHuidigWachtwoord.Location = New System.Drawing.Point(12, 70)
        Me.lblHuidigWachtwoord.AutoSize = True
        Me.lblHuidigWachtwoord.Text = "Huidig wachtwoord:"
        Me.lblHuidigWachtwoord.Name = "lblHuidigWachtwoord"
        '
        'txtHuidigWachtwoord
        '
        Me.txtHuidigWachtwoord.Location = New System.Drawing.Point(130, 67)
        Me.txtHuidigWachtwoord.Size = New System.Drawing.Size(238, 20)
        Me.txtHuidigWachtwoord.UseSystemPasswordChar = True
        Me.txtHuidigWachtwoord.Name = "txtHuidigWachtwoord"
        '
        'lblNieuwWachtwoord
        '
        Me.lblNieuwWachtwoord.Location = New System.Drawing.Point(12, 96)
        Me.lblNieuwWachtwoord.AutoSize = True
        Me.lblNieuwWachtwoord.Text = "Nieuw wachtwoord:"
        Me.lblNieuwWachtwoord.Name = "lblNieuwWachtwoord"
        '
        'txtNieuwWachtwoord
        '
        Me.txtNieuwWachtwoord.Location = New System.Drawing.Point(130, 93)
        Me.txtNieuwWachtwoord.Size = New System.Drawing.Size(238, 20)
        Me.txtNieuwWachtwoord.UseSystemPasswordChar = True
        Me.txtNieuwWachtwoord.Name = "txtNieuwWachtwoord"
        '
        'lblHerhaalWachtwoord
        '
        Me.lblHerhaalWachtwoord.Location = New System.Drawing.Point(12, 122)
        Me.lblHerhaalWachtwoord.AutoSize = True
        Me.lblHerhaalWachtwoord.Text = "Herhaal wachtwoord:"
        Me.lblHerhaalWachtwoord.Name = "lblHerhaalWachtwoord"
        '
        'txtHerhaalWachtwoord
        '
        Me.txtHerhaalWachtwoord.Location = New System.Drawing.Point(130, 119)
        Me.txtHerhaalWachtwoord.Size = New System.Drawing.Size(238, 20)
        Me.txtHerhaalWachtwoord.UseSystemPasswordChar = True
        Me.txtHerhaalWachtwoord.Name = "txtHerhaalWachtwoord"
        '
        'lblMelding
        '
        Me.lblMelding.Location = New System.Drawing.Point(12, 150)
        Me.lblMelding.Size = New System.Drawing.Size(356, 30)
        Me.lblMelding.Text = ""
        Me.lblMelding.Name = "lblMelding"
        '
        'btnOpslaan
        '
        Me.btnOpslaan.Location = New System.Drawing.Point(212, 195)
        Me.btnOpslaan.Size = New System.Drawing.Size(75, 23)
        Me.btnOpslaan.Text = "Opslaan"
        Me.btnOpslaan.UseVisualStyleBackColor = True
        Me.btnOpslaan.Name = "btnOpslaan"
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Location = New System.Drawing.Point(293, 195)
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.Text = "Sluiten"
        Me.btnAnnuleren.UseVisualStyleBackColor = True
        Me.btnAnnuleren.Name = "btnAnnuleren"
        '
        'Frm_992
        '
        Me.AcceptButton = Me.btnOpslaan
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(380, 230)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.btnOpslaan)
        Me.Controls.Add(Me.lblMelding)
        Me.Controls.Add(Me.txtHerhaalWachtwoord)
        Me.Controls.Add(Me.lblHerhaalWachtwoord)
        Me.Controls.Add(Me.txtNieuwWachtwoord)
        Me.Controls.Add(Me.lblNieuwWachtwoord)
        Me.Controls.Add(Me.txtHuidigWachtwoord)
        Me.Controls.Add(Me.lblHuidigWachtwoord)
        Me.Controls.Add(Me.lblStatusWaarde)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblGebruikersnaamWaarde)
        Me.Controls.Add(Me.lblGebruikersnaam)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "Frm_992"
        Me.Text = "MuziekDatabase-account bewerken"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblGebruikersnaam As System.Windows.Forms.Label
    Friend WithEvents lblGebruikersnaamWaarde As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblStatusWaarde As System.Windows.Forms.Label
    Friend WithEvents lblHuidigWachtwoord As System.Windows.Forms.Label
    Friend WithEvents txtHuidigWachtwoord As System.Windows.Forms.TextBox
    Friend WithEvents lblNieuwWachtwoord As System.Windows.Forms.Label
    Friend WithEvents txtNieuwWachtwoord As System.Windows.Forms.TextBox
    Friend WithEvents lblHerhaalWachtwoord As System.Windows.Forms.Label
    Friend WithEvents txtHerhaalWachtwoord As System.Windows.Forms.TextBox
    Friend WithEvents lblMelding As System.Windows.Forms.Label
    Friend WithEvents btnOpslaan As System.Windows.Forms.Button
    Friend WithEvents btnAnnuleren As System.Windows.Forms.Button
End Class
