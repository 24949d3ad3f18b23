<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_801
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
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.lblVersie = New System.Windows.Forms.Label()
        Me.lblReleaseDatum = New System.Windows.Forms.Label()
        Me.lblDatabaseVersie = New System.Windows.Forms.Label()
        Me.lblDatabase = New System.Windows.Forms.Label()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTitel
        '
        Me.lblTitel.Location = New System.Drawing.Point(12, 12)
        Me.lblTitel.AutoSize = True
        Me.lblTitel.Text = "MuziekDatabase"
        Me.lblTitel.Name = "lblTitel"
        '
        'lblVersie
        '
        Me.lblVersie.Location = New System.Drawing.Point(12, 40)
        Me.lblVersie.AutoSize = True
        Me.lblVersie.Text = "Versie:"
        Me.lblVersie.Name = "lblVersie"
        '
        'lblReleaseDatum
        '
        Me.lblReleaseDatum.Location = New System.Drawing.Point(12, 62)
        Me.lblReleaseDatum.AutoSize = True
        Me.lblReleaseDatum.Text = "Releasedatum:"
        Me.lblReleaseDatum.Name = "lblReleaseDatum"
        '
        'lblDatabaseVersie
        '
        Me.lblDatabaseVersie.Location = New System.Drawing.Point(12, 84)
        Me.lblDatabaseVersie.AutoSize = True
        Me.lblDatabaseVersie.Text = "Databaseversie:"
        Me.lblDatabaseVersie.Name = "lblDatabaseVersie"
        '
        'lblDatabase
        '
        Me.lblDatabase.Location = New System.Drawing.Point(12, 106)
        Me.lblDatabase.AutoSize = True
        Me.lblDatabase.Text = "Database:"
        Me.lblDatabase.Name = "lblDatabase"
        '
        'lblAccount
        '
        Me.lblAccount.Location = New System.Drawing.Point(12, 128)
        Me.lblAccount.AutoSize = True
        Me.lblAccount.Text = "Account:"
        Me.lblAccount.Name = "lblAccount"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(273, 165)
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        '
        'Frm_801
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(360, 200)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.lblDatabase)
        Me.Controls.Add(Me.lblDatabaseVersie)
        Me.Controls.Add(Me.lblReleaseDatum)
        Me.Controls.Add(Me.lblVersie)
        Me.Controls.Add(Me.lblTitel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "Frm_801"
        Me.Text = "Info MuziekDatabase"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblTitel As System.Windows.Forms.Label
    Friend WithEvents lblVersie As System.Windows.Forms.Label
    Friend WithEvents lblReleaseDatum As System.Windows.Forms.Label
    Friend WithEvents lblDatabaseVersie As System.Windows.Forms.Label
    Friend WithEvents lblDatabase As System.Windows.Forms.Label
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
