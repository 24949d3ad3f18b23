<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_604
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
        Me.lblFilmType = New System.Windows.Forms.Label()
        Me.cbFilmType = New System.Windows.Forms.ComboBox()
        Me.lblFilmNaam = New System.Windows.Forms.Label()
        Me.txtFilmNaam = New System.Windows.Forms.TextBox()
        Me.lblFilmJaar = New System.Windows.Forms.Label()
        Me.txtFilmJaar = New System.Windows.Forms.TextBox()
        Me.lblMelding = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFilmType
        '
        Me.lblFilmType.AutoSize = True
        Me.lblFilmType.Location = New System.Drawing.Point(12, 15)
        Me.lblFilmType.Name = "lblFilmType"
        Me.lblFilmType.Size = New System.Drawing.Size(34, 13)
        Me.lblFilmType.TabIndex = 0
        Me.lblFilmType.Text = "Type:"
        '
        'cbFilmType
        '
        Me.cbFilmType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFilmType.FormattingEnabled = True
        Me.cbFilmType.Items.AddRange(New Object() {"Film", "TV-serie", "Musical", "(Rock)opera"})
        Me.cbFilmType.Location = New System.Drawing.Point(72, 12)
        Me.cbFilmType.Name = "cbFilmType"
        Me.cbFilmType.Size = New System.Drawing.Size(150, 21)
        Me.cbFilmType.TabIndex = 1
        '
        'lblFilmNaam
        '
        Me.lblFilmNaam.AutoSize = True
        Me.lblFilmNaam.Location = New System.Drawing.Point(12, 42)
        Me.lblFilmNaam.Name = "lblFilmNaam"
        Me.lblFilmNaam.Size = New System.Drawing.Size(38, 13)
        Me.lblFilmNaam.TabIndex = 2
        Me.lblFilmNaam.Text = "Naam:"
        '
        'txtFilmNaam
        '
        Me.txtFilmNaam.Location = New System.Drawing.Point(72, 39)
        Me.txtFilmNaam.MaxLength = 50
        Me.txtFilmNaam.Name = "txtFilmNaam"
        Me.txtFilmNaam.Size = New System.Drawing.Size(300, 20)
        Me.txtFilmNaam.TabIndex = 3
        '
        'lblFilmJaar
        '
        Me.lblFilmJaar.AutoSize = True
        Me.lblFilmJaar.Location = New System.Drawing.Point(12, 68)
        Me.lblFilmJaar.Name = "lblFilmJaar"
        Me.lblFilmJaar.Size = New System.Drawing.Size(30, 13)
        Me.lblFilmJaar.TabIndex = 4
        Me.lblFilmJaar.Text = "Jaar:"
        '
        'txtFilmJaar
        '
        Me.txtFilmJaar.Location = New System.Drawing.Point(72, 65)
        Me.txtFilmJaar.MaxLength = 4
        Me.txtFilmJaar.Name = "txtFilmJaar"
        Me.txtFilmJaar.Size = New System.Drawing.Size(50, 20)
        Me.txtFilmJaar.TabIndex = 5
        '
        'lblMelding
        '
        Me.lblMelding.ForeColor = System.Drawing.Color.Firebrick
        Me.lblMelding.Location = New System.Drawing.Point(12, 92)
        Me.lblMelding.Name = "lblMelding"
        Me.lblMelding.Size = New System.Drawing.Size(360, 28)
        Me.lblMelding.TabIndex = 6
        Me.lblMelding.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(216, 124)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuleren.Location = New System.Drawing.Point(297, 124)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 8
        Me.btnAnnuleren.Text = "Annuleren"
        Me.btnAnnuleren.UseVisualStyleBackColor = True
        '
        'Frm_604
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(384, 157)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblMelding)
        Me.Controls.Add(Me.txtFilmJaar)
        Me.Controls.Add(Me.lblFilmJaar)
        Me.Controls.Add(Me.txtFilmNaam)
        Me.Controls.Add(Me.lblFilmNaam)
        Me.Controls.Add(Me.cbFilmType)
        Me.Controls.Add(Me.lblFilmType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_604"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Film"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFilmType As System.Windows.Forms.Label
    Friend WithEvents cbFilmType As System.Windows.Forms.ComboBox
    Friend WithEvents lblFilmNaam As System.Windows.Forms.Label
    Friend WithEvents txtFilmNaam As System.Windows.Forms.TextBox
    Friend WithEvents lblFilmJaar As System.Windows.Forms.Label
    Friend WithEvents txtFilmJaar As System.Windows.Forms.TextBox
    Friend WithEvents lblMelding As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAnnuleren As System.Windows.Forms.Button
End Class
