<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_352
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
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnPorteren = New System.Windows.Forms.Button()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblUitleg
        '
        Me.lblUitleg.Location = New System.Drawing.Point(12, 8)
        Me.lblUitleg.Size = New System.Drawing.Size(380, 45)
        Me.lblUitleg.Text = "De geopende Access database wordt gekopieerd naar een nieuwe MySQL database."
        Me.lblUitleg.Name = "lblUitleg"
        '
        'lblHost
        '
        Me.lblHost.Location = New System.Drawing.Point(12, 61)
        Me.lblHost.AutoSize = True
        Me.lblHost.Text = "Server:"
        Me.lblHost.Name = "lblHost"
        '
        'txtHost
        '
        Me.txtHost.Location = New System.Drawing.Point(100, 58)
        Me.txtHost.Size = New System.Drawing.Size(180, 20)
        Me.txtHost.Name = "txtHost"
        '
        'lblPoort
        '
        Me.lblPoort.Location = New System.Drawing.Point(290, 61)
        Me.lblPoort.AutoSize = True
        Me.lblPoort.Text = "Poort:"
        Me.lblPoort.Name = "lblPoort"
        '
        'txtPoort
        '
        Me.txtPoort.Location = New System.Drawing.Point(332, 58)
        Me.txtPoort.Size = New System.Drawing.Size(60, 20)
        Me.txtPoort.Text = "3306"
        Me.txtPoort.Name = "txtPoort"
        '
        'lblGebruiker
        '
        Me.lblGebruiker.Location = New System.Drawing.Point(12, 87)
        Me.lblGebruiker.AutoSize = True
        Me.lblGebruiker.Text = "Beheerder:"
        Me.lblGebruiker.Name = "lblGebruiker"
        '
        'txtGebruiker
        '
        Me.txtGebruiker.Location = New System.Drawing.Point(100, 84)
        Me.txtGebruiker.Size = New System.Drawing.Size(292, 20)
        Me.txtGebruiker.Name = "txtGebruiker"
        '
        'lblWachtwoord
        '
        Me.lblWachtwoord.Location = New System.Drawing.Point(12, 113)
        Me.lblWachtwoord.AutoSize = True
        Me.lblWachtwoord.Text = "Wachtwoord:"
        Me.lblWachtwoord.Name = "lblWachtwoord"
        '
        'txtWachtwoord
        '
        Me.txtWachtwoord.Location = New System.Drawing.Point(100, 110)
        Me.txtWachtwoord.Size = New System.Drawing.Size(292, 20)
        Me.txtWachtwoord.UseSystemPasswordChar = True
        Me.txtWachtwoord.Name = "txtWachtwoord"
        '
        'lblDatabase
        '
        Me.lblDatabase.Location = New System.Drawing.Point(12, 139)
        Me.lblDatabase.AutoSize = True
        Me.lblDatabase.Text = "Database:"
        Me.lblDatabase.Name = "lblDatabase"
        '
        'txtDatabase
        '
        Me.txtDatabase.Location = New System.Drawing.Point(100, 136)
        Me.txtDatabase.Size = New System.Drawing.Size(292, 20)
        Me.txtDatabase.Name = "txtDatabase"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 168)
        Me.ProgressBar1.Size = New System.Drawing.Size(212, 23)
        Me.ProgressBar1.Visible = False
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'btnPorteren
        '
        Me.btnPorteren.Location = New System.Drawing.Point(236, 168)
        Me.btnPorteren.Size = New System.Drawing.Size(75, 23)
        Me.btnPorteren.Text = "Porteren"
        Me.btnPorteren.UseVisualStyleBackColor = True
        Me.btnPorteren.Name = "btnPorteren"
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Location = New System.Drawing.Point(317, 168)
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.Text = "Annuleren"
        Me.btnAnnuleren.UseVisualStyleBackColor = True
        Me.btnAnnuleren.Name = "btnAnnuleren"
        '
        'Frm_352
        '
        Me.AcceptButton = Me.btnPorteren
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(402, 198)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.btnPorteren)
        Me.Controls.Add(Me.ProgressBar1)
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
        Me.Controls.Add(Me.lblUitleg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "Frm_352"
        Me.Text = "Database porteren naar MySQL"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblUitleg As System.Windows.Forms.Label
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
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnPorteren As System.Windows.Forms.Button
    Friend WithEvents btnAnnuleren As System.Windows.Forms.Button
End Class
