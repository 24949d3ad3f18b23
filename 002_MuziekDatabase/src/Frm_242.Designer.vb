<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_242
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
        Me.lblAantal = New System.Windows.Forms.Label()
        Me.nudAantal = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        CType(Me.nudAantal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAantal
        '
        Me.lblAantal.AutoSize = True
        Me.lblAantal.Location = New System.Drawing.Point(12, 16)
        Me.lblAantal.Name = "lblAantal"
        Me.lblAantal.Size = New System.Drawing.Size(148, 13)
        Me.lblAantal.TabIndex = 0
        Me.lblAantal.Text = "Aantal toe te voegen tracks:"
        '
        'nudAantal
        '
        Me.nudAantal.Location = New System.Drawing.Point(172, 14)
        Me.nudAantal.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudAantal.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudAantal.Name = "nudAantal"
        Me.nudAantal.Size = New System.Drawing.Size(50, 20)
        Me.nudAantal.TabIndex = 1
        Me.nudAantal.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(66, 48)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuleren.Location = New System.Drawing.Point(147, 48)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 3
        Me.btnAnnuleren.Text = "Annuleren"
        Me.btnAnnuleren.UseVisualStyleBackColor = True
        '
        'Frm_242
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(234, 81)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.nudAantal)
        Me.Controls.Add(Me.lblAantal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_242"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Tracks toevoegen"
        CType(Me.nudAantal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAantal As System.Windows.Forms.Label
    Friend WithEvents nudAantal As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAnnuleren As System.Windows.Forms.Button
End Class
