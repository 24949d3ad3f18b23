<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_998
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
        Me.lblDagen = New System.Windows.Forms.Label()
        Me.grpAanvragen = New System.Windows.Forms.GroupBox()
        Me.lblGebruikersnaam = New System.Windows.Forms.Label()
        Me.txtGebruikersnaam = New System.Windows.Forms.TextBox()
        Me.lblWachtwoord = New System.Windows.Forms.Label()
        Me.txtWachtwoord = New System.Windows.Forms.TextBox()
        Me.btnAanvragen = New System.Windows.Forms.Button()
        Me.grpActiveren = New System.Windows.Forms.GroupBox()
        Me.lblVerificatieSleutel = New System.Windows.Forms.Label()
        Me.txtVerificatieSleutel = New System.Windows.Forms.TextBox()
        Me.btnActiveren = New System.Windows.Forms.Button()
        Me.btnLater = New System.Windows.Forms.Button()
        Me.grpAanvragen.SuspendLayout()
        Me.grpActiveren.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblUitleg
        '
        Me.lblUitleg.Location = New System.Drawing.Point(12, 9)
        Me.lblUitleg.Size = New System.Drawing.Size(416, 45)
        Me.lblUitleg.Text = ""
        Me.lblUitleg.Name = "lblUitleg"
        '
        'lblDagen
        '
        Me.lblDagen.Location = New System.Drawing.Point(12, 56)
        Me.lblDagen.Size = New System.Drawing.Size(416, 20)
        Me.lblDagen.Text = ""
        Me.lblDagen.Name = "lblDagen"
        '
        'grpAanvragen
        '
        Me.grpAanvragen.Controls.Add(Me.lblGebruikersnaam)
        Me.grpAanvragen.Controls.Add(Me.txtGebruikersnaam)
        Me.grpAanvragen.Controls.Add(Me.lblWachtwoord)
        Me.grpAanvragen.Controls.Add(Me.txtWachtwoord)
        Me.grpAanvragen.Controls.Add(Me.btnAanvragen)
        Me.grpAanvragen.Location = New System.Drawing.Point(12, 80)
        Me.grpAanvragen.Size = New System.Drawing.Size(416, 105)
        Me.grpAanvragen.Text = "Account aanvragen"
        Me.grpAanvragen.Name = "grpAanvragen"
        '
        'lblGebruikersnaam
        '
        Me.lblGebruikersnaam.Location = New System.Drawing.Point(10, 24)
        Me.lblGebruikersnaam.AutoSize = True
        Me.lblGebruikersnaam.Text = "E-mailadres:"
        Me.lblGebruikersnaam.Name = "lblGebruikersnaam"
        '
        'txtGebruikersnaam
        '
        Me.txtGebruikersnaam.Location = New System.Drawing.Point(110, 21)
        Me.txtGebruikersnaam.Size = New System.Drawing.Size(296, 20)
        Me.txtGebruikersnaam.Name = "txtGebruikersnaam"
        '
        'lblWachtwoord
        '
        Me.lblWachtwoord.Location = New System.Drawing.Point(10, 50)
        Me.lblWachtwoord.AutoSize = True
        Me.lblWachtwoord.Text = "Wachtwoord:"
        Me.lblWachtwoord.Name = "lblWachtwoord"
        '
        'txtWachtwoord
        '
        Me.txtWachtwoord.Location = New System.Drawing.Point(110, 47)
        Me.txtWachtwoord.Size = New System.Drawing.Size(296, 20)
        Me.txtWachtwoord.UseSystemPasswordChar = True
        Me.txtWachtwoord.Name = "txtWachtwoord"
        '
        'btnAanvragen
        '
        Me.btnAanvragen.Location = New System.Drawing.Point(331, 73)
        Me.btnAanvragen.Size = New System.Drawing.Size(75, 23)
        Me.btnAanvragen.Text = "Aanvragen"
        Me.btnAanvragen.UseVisualStyleBackColor = True
        Me.btnAanvragen.Name = "btnAanvragen"
        '
        'grpActiveren
        '
        Me.grpActiveren.Controls.Add(Me.lblVerificatieSleutel)
        Me.grpActiveren.Controls.Add(Me.txtVerificatieSleutel)
        Me.grpActiveren.Controls.Add(Me.btnActiveren)
        Me.grpActiveren.Location = New System.Drawing.Point(12, 191)
        Me.grpActiveren.Size = New System.Drawing.Size(416, 80)
        Me.grpActiveren.Text = "Account activeren"
        Me.grpActiveren.Name = "grpActiveren"
        '
        'lblVerificatieSleutel
        '
        Me.lblVerificatieSleutel.Location = New System.Drawing.Point(10, 24)
        Me.lblVerificatieSleutel.AutoSize = True
        Me.lblVerificatieSleutel.Text = "Verificatie-sleutel:"
        Me.lblVerificatieSleutel.Name = "lblVerificatieSleutel"
        '
        'txtVerificatieSleutel
        '
        Me.txtVerificatieSleutel.Location = New System.Drawing.Point(110, 21)
        Me.txtVerificatieSleutel.Size = New System.Drawing.Size(296, 20)
        Me.txtVerificatieSleutel.Name = "txtVerificatieSleutel"
        '
        'btnActiveren
        '
        Me.btnActiveren.Location = New System.Drawing.Point(331, 47)
        Me.btnActiveren.Size = New System.Drawing.Size(75, 23)
        Me.btnActiveren.Text = "Activeren"
        Me.btnActiveren.UseVisualStyleBackColor = True
        Me.btnActiveren.Name = "btnActiveren"
        '
        'btnLater
        '
        Me.btnLater.Location = New System.Drawing.Point(353, 280)
        Me.btnLater.Size = New System.Drawing.Size(75, 23)
        Me.btnLater.Text = "Later"
        Me.btnLater.UseVisualStyleBackColor = True
        Me.btnLater.Name = "btnLater"
        '
        'Frm_998
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnLater
        Me.ClientSize = New System.Drawing.Size(440, 315)
        Me.Controls.Add(Me.btnLater)
        Me.Controls.Add(Me.grpActiveren)
        Me.Controls.Add(Me.grpAanvragen)
        Me.Controls.Add(Me.lblDagen)
        Me.Controls.Add(Me.lblUitleg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "Frm_998"
        Me.Text = "MuziekDatabase-account"
        Me.grpAanvragen.ResumeLayout(False)
        Me.grpAanvragen.PerformLayout()
        Me.grpActiveren.ResumeLayout(False)
        Me.grpActiveren.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblUitleg As System.Windows.Forms.Label
    Friend WithEvents lblDagen As System.Windows.Forms.Label
    Friend WithEvents grpAanvragen As System.Windows.Forms.GroupBox
    Friend WithEvents lblGebruikersnaam As System.Windows.Forms.Label
    Friend WithEvents txtGebruikersnaam As System.Windows.Forms.TextBox
    Friend WithEvents lblWachtwoord As System.Windows.Forms.Label
    Friend WithEvents txtWachtwoord As System.Windows.Forms.TextBox
    Friend WithEvents btnAanvragen As System.Windows.Forms.Button
    Friend WithEvents grpActiveren As System.Windows.Forms.GroupBox
    Friend WithEvents lblVerificatieSleutel As System.Windows.Forms.Label
    Friend WithEvents txtVerificatieSleutel As System.Windows.Forms.TextBox
    Friend WithEvents btnActiveren As System.Windows.Forms.Button
    Friend WithEvents btnLater As System.Windows.Forms.Button
End Class
