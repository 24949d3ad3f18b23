<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_993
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
        Me.lblGebruikersnaam = New System.Windows.Forms.Label()
        Me.txtGebruikersnaam = New System.Windows.Forms.TextBox()
        Me.lblWachtwoord = New System.Windows.Forms.Label()
        Me.txtWachtwoord = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnAanmelden = New System.Windows.Forms.Button()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblUitleg
        '
        Me.lblUitleg.Location = New System.Drawing.Point(12, 9)
        Me.lblUitleg.Size = New System.Drawing.Size(356, 30)
        Me.lblUitleg.Text = "Meld je aan met het e-mailadres en het wachtwoord van je MuziekDatabase-account."
        Me.lblUitleg.Name = "lblUitleg"
        '
        'lblGebruikersnaam
        '
        Me.lblGebruikersnaam.Location = New System.Drawing.Point(12, 47)
        Me.lblGebruikersnaam.AutoSize = True
        Me.lblGebruikersnaam.Text = "E-mailadres:"
        Me.lblGebruikersnaam.Name = "lblGebruikersnaam"
        '
        'txtGebruikersnaam
        '
        Me.txtGebruikersnaam.Location = New System.Drawing.Point(110, 44)
        Me.txtGebruikersnaam.Size = New System.Drawing.Size(258, 20)
        Me.txtGebruikersnaam.Name = "txtGebruikersnaam"
        '
        'lblWachtwoord
        '
        Me.lblWachtwoord.Location = New System.Drawing.Point(12, 73)
        Me.lblWachtwoord.AutoSize = True
        Me.lblWachtwoord.Text = "Wachtwoord:"
        Me.lblWachtwoord.Name = "lblWachtwoord"
        '
        'txtWachtwoord
        '
        Me.txtWachtwoord.Location = New System.Drawing.Point(110, 70)
        Me.txtWachtwoord.Size = New System.Drawing.Size(258, 20)
        Me.txtWachtwoord.UseSystemPasswordChar = True
        Me.txtWachtwoord.Name = "txtWachtwoord"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(12, 100)
        Me.lblStatus.Size = New System.Drawing.Size(356, 20)
        Me.lblStatus.Text = ""
        Me.lblStatus.Name = "lblStatus"
        '
        'btnAanmelden
        '
        Me.btnAanmelden.Location = New System.Drawing.Point(212, 135)
        Me.btnAanmelden.Size = New System.Drawing.Size(75, 23)
        Me.btnAanmelden.Text = "Aanmelden"
        Me.btnAanmelden.UseVisualStyleBackColor = True
        Me.btnAanmelden.Name = "btnAanmelden"
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Location = New System.Drawing.Point(293, 135)
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.Text = "Annuleren"
        Me.btnAnnuleren.UseVisualStyleBackColor = True
        Me.btnAnnuleren.Name = "btnAnnuleren"
        '
        'Frm_993
        '
        Me.AcceptButton = Me.btnAanmelden
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(380, 170)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.btnAanmelden)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtWachtwoord)
        Me.Controls.Add(Me.lblWachtwoord)
        Me.Controls.Add(Me.txtGebruikersnaam)
        Me.Controls.Add(Me.lblGebruikersnaam)
        Me.Controls.Add(Me.lblUitleg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "Frm_993"
        Me.Text = "Aanmelden MuziekDatabase-account"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblUitleg As System.Windows.Forms.Label
    Friend WithEvents lblGebruikersnaam As System.Windows.Forms.Label
    Friend WithEvents txtGebruikersnaam As System.Windows.Forms.TextBox
    Friend WithEvents lblWachtwoord As System.Windows.Forms.Label
    Friend WithEvents txtWachtwoord As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnAanmelden As System.Windows.Forms.Button
    Friend WithEvents btnAnnuleren As System.Windows.Forms.Button
End Class
