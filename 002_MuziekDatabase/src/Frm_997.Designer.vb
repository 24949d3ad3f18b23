<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_997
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
        Me.rbAccess = New System.Windows.Forms.RadioButton()
        Me.rbMySQL = New System.Windows.Forms.RadioButton()
        Me.lblLocatie = New System.Windows.Forms.Label()
        Me.txtLocatie = New System.Windows.Forms.TextBox()
        Me.btnBladeren = New System.Windows.Forms.Button()
        Me.lblHost = New System.Windows.Forms.Label()
        Me.txtHost = New System.Windows.Forms.TextBox()
        Me.lblPoort = New System.Windows.Forms.Label()
        Me.txtPoort = New System.Windows.Forms.TextBox()
        Me.lblGebruiker = New System.Windows.Forms.Label()
        Me.txtGebruiker = New System.Windows.Forms.TextBox()
        Me.lblWachtwoord = New System.Windows.Forms.Label()
        Me.txtWachtwoord = New System.Windows.Forms.TextBox()
        Me.lblDatabase = New System.Windows.Forms.Label()
        Me.txtDatabase = New System.Windows.Forms.TextBox()
        Me.btnOpenen = New System.Windows.Forms.Button()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'rbAccess
        '
        Me.rbAccess.AutoSize = True
        Me.rbAccess.Location = New System.Drawing.Point(12, 12)
        Me.rbAccess.Text = "Microsoft Access database"
        Me.rbAccess.Checked = True
        Me.rbAccess.Name = "rbAccess"
        '
        'rbMySQL
        '
        Me.rbMySQL.AutoSize = True
        Me.rbMySQL.Location = New System.Drawing.Point(200, 12)
        Me.rbMySQL.Text = "MySQL database"
        Me.rbMySQL.Name = "rbMySQL"
        '
        'lblLocatie
        '
        Me.lblLocatie.Location = New System.Drawing.Point(12, 43)
        Me.lblLocatie.AutoSize = True
        Me.lblLocatie.Text = "Bestand:"
        Me.lblLocatie.Name = "lblLocatie"
        '
        'txtLocatie
        '
        Me.txtLocatie.Location = New System.Drawing.Point(110, 40)
        Me.txtLocatie.Size = New System.Drawing.Size(262, 20)
        Me.txtLocatie.Name = "txtLocatie"
        '
        'btnBladeren
        '
        Me.btnBladeren.Location = New System.Drawing.Point(378, 39)
        Me.btnBladeren.Size = New System.Drawing.Size(28, 23)
        Me.btnBladeren.Text = "..."
        Me.btnBladeren.UseVisualStyleBackColor = True
        Me.btnBladeren.Name = "btnBladeren"
        '
        'lblHost
        '
        Me.lblHost.Location = New System.Drawing.Point(12, 73)
        Me.lblHost.AutoSize = True
        Me.lblHost.Text = "Server:"
        Me.lblHost.Name = "lblHost"
        '
        'txtHost
        '
        Me.txtHost.Location = New System.Drawing.Point(110, 70)
        Me.txtHost.Size = New System.Drawing.Size(180, 20)
        Me.txtHost.Name = "txtHost"
        '
        'lblPoort
        '
        Me.lblPoort.Location = New System.Drawing.Point(300, 73)
        Me.lblPoort.AutoSize = True
        Me.lblPoort.Text = "Poort:"
        Me.lblPoort.Name = "lblPoort"
        '
        'txtPoort
        '
        Me.txtPoort.Location = New System.Drawing.Point(346, 70)
        Me.txtPoort.Size = New System.Drawing.Size(60, 20)
        Me.txtPoort.Text = "3306"
        Me.txtPoort.Name = "txtPoort"
        '
        'lblGebruiker
        '
        Me.lblGebruiker.Location = New System.Drawing.Point(12, 99)
        Me.lblGebruiker.AutoSize = True
        Me.lblGebruiker.Text = "Gebruiker:"
        Me.lblGebruiker.Name = "lblGebruiker"
        '
        'txtGebruiker
        '
        Me.txtGebruiker.Location = New System.Drawing.Point(110, 96)
        Me.txtGebruiker.Size = New System.Drawing.Size(296, 20)
        Me.txtGebruiker.Name = "txtGebruiker"
        '
        'lblWachtwoord
        '
        Me.lblWachtwoord.Location = New System.Drawing.Point(12, 125)
        Me.lblWachtwoord.AutoSize = True
        Me.lblWachtwoord.Text = "Wachtwoord:"
        Me.lblWachtwoord.Name = "lblWachtwoord"
        '
        'txtWachtwoord
        '
        Me.txtWachtwoord.Location = New System.Drawing.Point(110, 122)
        Me.txtWachtwoord.Size = New System.Drawing.Size(296, 20)
        Me.txtWachtwoord.UseSystemPasswordChar = True
        Me.txtWachtwoord.Name = "txtWachtwoord"
        '
        'lblDatabase
        '
        Me.lblDatabase.Location = New System.Drawing.Point(12, 151)
        Me.lblDatabase.AutoSize = True
        Me.lblDatabase.Text = "Database:"
        Me.lblDatabase.Name = "lblDatabase"
        '
        'txtDatabase
        '
        Me.txtDatabase.Location = New System.Drawing.Point(110, 148)
        Me.txtDatabase.Size = New System.Drawing.Size(296, 20)
        Me.txtDatabase.Name = "txtDatabase"
        '
        'btnOpenen
        '
        Me.btnOpenen.Location = New System.Drawing.Point(250, 182)
        Me.btnOpenen.Size = New System.Drawing.Size(75, 23)
        Me.btnOpenen.Text = "Openen"
        Me.btnOpenen.UseVisualStyleBackColor = True
        Me.btnOpenen.Name = "btnOpenen"
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Location = New System.Drawing.Point(331, 182)
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.Text = "Annuleren"
        Me.btnAnnuleren.UseVisualStyleBackColor = True
        Me.btnAnnuleren.Name = "btnAnnuleren"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Access database (*.accdb;*.mdb)|*.accdb;*.mdb"
        '
        'Frm_997
        '
        Me.AcceptButton = Me.btnOpenen
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(420, 215)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.btnOpenen)
        Me.Controls.Add(Me.txtDatabase)
        Me.Controls.Add(Me.lblDatabase)
        Me.Controls.Add(Me.txtWachtwoord)
        Me.Controls.Add(Me.lblWachtwoord)
        Me.Controls.Add(Me.txtGebruiker)
        Me.Controls.Add(Me.lblGebruiker)
        Me.Controls.Add(Me.txtPoort)
        Me.Controls.Add(Me.lblPoort)
        Me.Controls.Add(Me.txtHost)
        Me.Controls.Add(Me.lblHost)
        Me.Controls.Add(Me.btnBladeren)
        Me.Controls.Add(Me.txtLocatie)
        Me.Controls.Add(Me.lblLocatie)
        Me.Controls.Add(Me.rbMySQL)
        Me.Controls.Add(Me.rbAccess)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "Frm_997"
        Me.Text = "Database openen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents rbAccess As System.Windows.Forms.RadioButton
    Friend WithEvents rbMySQL As System.Windows.Forms.RadioButton
    Friend WithEvents lblLocatie As System.Windows.Forms.Label
    Friend WithEvents txtLocatie As System.Windows.Forms.TextBox
    Friend WithEvents btnBladeren As System.Windows.Forms.Button
    Friend WithEvents lblHost As System.Windows.Forms.Label
    Friend WithEvents txtHost As System.Windows.Forms.TextBox
    Friend WithEvents lblPoort As System.Windows.Forms.Label
    Friend WithEvents txtPoort As System.Windows.Forms.TextBox
    Friend WithEvents lblGebruiker As System.Windows.Forms.Label
    Friend WithEvents txtGebruiker As System.Windows.Forms.TextBox
    Friend WithEvents lblWachtwoord As System.Windows.Forms.Label
    Friend WithEvents txtWachtwoord As System.Windows.Forms.TextBox
    Friend WithEvents lblDatabase As System.Windows.Forms.Label
    Friend WithEvents txtDatabase As System.Windows.Forms.TextBox
    Friend WithEvents btnOpenen As System.Windows.Forms.Button
    Friend WithEvents btnAnnuleren As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
