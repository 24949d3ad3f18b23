<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_006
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
        Me.lblMelding = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnOpnieuwVerbinden = New System.Windows.Forms.Button()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblMelding
        '
        Me.lblMelding.Location = New System.Drawing.Point(12, 12)
        Me.lblMelding.Size = New System.Drawing.Size(376, 60)
        Me.lblMelding.Text = "De verbinding met de database is verbroken. Controleer de verbinding (netwerk, databaseserver) en klik op 'Opnieuw verbinden'."
        Me.lblMelding.Name = "lblMelding"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(12, 75)
        Me.lblStatus.Size = New System.Drawing.Size(376, 20)
        Me.lblStatus.Text = ""
        Me.lblStatus.Name = "lblStatus"
        '
        'btnOpnieuwVerbinden
        '
        Me.btnOpnieuwVerbinden.Location = New System.Drawing.Point(182, 98)
        Me.btnOpnieuwVerbinden.Size = New System.Drawing.Size(125, 23)
        Me.btnOpnieuwVerbinden.Text = "Opnieuw verbinden"
        Me.btnOpnieuwVerbinden.UseVisualStyleBackColor = True
        Me.btnOpnieuwVerbinden.Name = "btnOpnieuwVerbinden"
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Location = New System.Drawing.Point(313, 98)
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.Text = "Annuleren"
        Me.btnAnnuleren.UseVisualStyleBackColor = True
        Me.btnAnnuleren.Name = "btnAnnuleren"
        '
        'Frm_006
        '
        Me.AcceptButton = Me.btnOpnieuwVerbinden
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(400, 130)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.btnOpnieuwVerbinden)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblMelding)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "Frm_006"
        Me.Text = "Verbinding met de database verbroken"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblMelding As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnOpnieuwVerbinden As System.Windows.Forms.Button
    Friend WithEvents btnAnnuleren As System.Windows.Forms.Button
End Class
