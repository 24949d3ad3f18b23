<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_225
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
        Me.lblArtiest = New System.Windows.Forms.Label()
        Me.txtArtiest = New System.Windows.Forms.TextBox()
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.txtTitel = New System.Windows.Forms.TextBox()
        Me.lblUitvoering = New System.Windows.Forms.Label()
        Me.txtUitvoering = New System.Windows.Forms.TextBox()
        Me.lblJaar = New System.Windows.Forms.Label()
        Me.txtJaar = New System.Windows.Forms.TextBox()
        Me.lblTijd = New System.Windows.Forms.Label()
        Me.txtTijd = New System.Windows.Forms.TextBox()
        Me.lblPrioriteit = New System.Windows.Forms.Label()
        Me.cbPrioriteit = New System.Windows.Forms.ComboBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.txtInfo = New System.Windows.Forms.TextBox()
        Me.chkVerkregen = New System.Windows.Forms.CheckBox()
        Me.lblMelding = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblArtiest
        '
        Me.lblArtiest.Location = New System.Drawing.Point(12, 15)
        Me.lblArtiest.Name = "lblArtiest"
        Me.lblArtiest.Size = New System.Drawing.Size(80, 16)
        Me.lblArtiest.TabIndex = 0
        Me.lblArtiest.Text = "Artiest"
        '
        'txtArtiest
        '
        Me.txtArtiest.Location = New System.Drawing.Point(98, 12)
        Me.txtArtiest.MaxLength = 50
        Me.txtArtiest.Name = "txtArtiest"
        Me.txtArtiest.Size = New System.Drawing.Size(334, 20)
        Me.txtArtiest.TabIndex = 1
        '
        'lblTitel
        '
        Me.lblTitel.Location = New System.Drawing.Point(12, 41)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(80, 16)
        Me.lblTitel.TabIndex = 2
        Me.lblTitel.Text = "Titel"
        '
        'txtTitel
        '
        Me.txtTitel.Location = New System.Drawing.Point(98, 38)
        Me.txtTitel.MaxLength = 50
        Me.txtTitel.Name = "txtTitel"
        Me.txtTitel.Size = New System.Drawing.Size(334, 20)
        Me.txtTitel.TabIndex = 3
        '
        'lblUitvoering
        '
        Me.lblUitvoering.Location = New System.Drawing.Point(12, 67)
        Me.lblUitvoering.Name = "lblUitvoering"
        Me.lblUitvoering.Size = New System.Drawing.Size(80, 16)
        Me.lblUitvoering.TabIndex = 4
        Me.lblUitvoering.Text = "Uitvoering"
        '
        'txtUitvoering
        '
        Me.txtUitvoering.Location = New System.Drawing.Point(98, 64)
        Me.txtUitvoering.MaxLength = 50
        Me.txtUitvoering.Name = "txtUitvoering"
        Me.txtUitvoering.Size = New System.Drawing.Size(334, 20)
        Me.txtUitvoering.TabIndex = 5
        '
        'lblJaar
        '
        Me.lblJaar.Location = New System.Drawing.Point(12, 93)
        Me.lblJaar.Name = "lblJaar"
        Me.lblJaar.Size = New System.Drawing.Size(80, 16)
        Me.lblJaar.TabIndex = 6
        Me.lblJaar.Text = "Jaar"
        '
        'txtJaar
        '
        Me.txtJaar.Location = New System.Drawing.Point(98, 90)
        Me.txtJaar.MaxLength = 4
        Me.txtJaar.Name = "txtJaar"
        Me.txtJaar.Size = New System.Drawing.Size(60, 20)
        Me.txtJaar.TabIndex = 7
        '
        'lblTijd
        '
        Me.lblTijd.Location = New System.Drawing.Point(180, 93)
        Me.lblTijd.Name = "lblTijd"
        Me.lblTijd.Size = New System.Drawing.Size(40, 16)
        Me.lblTijd.TabIndex = 8
        Me.lblTijd.Text = "Tijd"
        '
        'txtTijd
        '
        Me.txtTijd.Location = New System.Drawing.Point(226, 90)
        Me.txtTijd.MaxLength = 5
        Me.txtTijd.Name = "txtTijd"
        Me.txtTijd.Size = New System.Drawing.Size(60, 20)
        Me.txtTijd.TabIndex = 9
        '
        'lblPrioriteit
        '
        Me.lblPrioriteit.Location = New System.Drawing.Point(12, 119)
        Me.lblPrioriteit.Name = "lblPrioriteit"
        Me.lblPrioriteit.Size = New System.Drawing.Size(80, 16)
        Me.lblPrioriteit.TabIndex = 10
        Me.lblPrioriteit.Text = "Prioriteit"
        '
        'cbPrioriteit
        '
        Me.cbPrioriteit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPrioriteit.FormattingEnabled = True
        Me.cbPrioriteit.Items.AddRange(New Object() {"Hoog", "Normaal", "Laag"})
        Me.cbPrioriteit.Location = New System.Drawing.Point(98, 116)
        Me.cbPrioriteit.Name = "cbPrioriteit"
        Me.cbPrioriteit.Size = New System.Drawing.Size(120, 21)
        Me.cbPrioriteit.TabIndex = 11
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(12, 146)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(80, 16)
        Me.lblInfo.TabIndex = 12
        Me.lblInfo.Text = "Info"
        '
        'txtInfo
        '
        Me.txtInfo.Location = New System.Drawing.Point(98, 143)
        Me.txtInfo.Multiline = True
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInfo.Size = New System.Drawing.Size(334, 80)
        Me.txtInfo.TabIndex = 13
        '
        'chkVerkregen
        '
        Me.chkVerkregen.Location = New System.Drawing.Point(98, 229)
        Me.chkVerkregen.Name = "chkVerkregen"
        Me.chkVerkregen.Size = New System.Drawing.Size(334, 20)
        Me.chkVerkregen.TabIndex = 14
        Me.chkVerkregen.Text = "Verkregen (niet meer op de verlanglijst)"
        Me.chkVerkregen.UseVisualStyleBackColor = True
        '
        'lblMelding
        '
        Me.lblMelding.ForeColor = System.Drawing.Color.Firebrick
        Me.lblMelding.Location = New System.Drawing.Point(12, 255)
        Me.lblMelding.Name = "lblMelding"
        Me.lblMelding.Size = New System.Drawing.Size(420, 16)
        Me.lblMelding.TabIndex = 15
        Me.lblMelding.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(276, 277)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 16
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuleren.Location = New System.Drawing.Point(357, 277)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 17
        Me.btnAnnuleren.Text = "Annuleren"
        Me.btnAnnuleren.UseVisualStyleBackColor = True
        '
        'Frm_225
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(444, 310)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblMelding)
        Me.Controls.Add(Me.chkVerkregen)
        Me.Controls.Add(Me.txtInfo)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.cbPrioriteit)
        Me.Controls.Add(Me.lblPrioriteit)
        Me.Controls.Add(Me.txtTijd)
        Me.Controls.Add(Me.lblTijd)
        Me.Controls.Add(Me.txtJaar)
        Me.Controls.Add(Me.lblJaar)
        Me.Controls.Add(Me.txtUitvoering)
        Me.Controls.Add(Me.lblUitvoering)
        Me.Controls.Add(Me.txtTitel)
        Me.Controls.Add(Me.lblTitel)
        Me.Controls.Add(Me.txtArtiest)
        Me.Controls.Add(Me.lblArtiest)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_225"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Verlanglijst item toevoegen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblArtiest As System.Windows.Forms.Label
    Friend WithEvents txtArtiest As System.Windows.Forms.TextBox
    Friend WithEvents lblTitel As System.Windows.Forms.Label
    Friend WithEvents txtTitel As System.Windows.Forms.TextBox
    Friend WithEvents lblUitvoering As System.Windows.Forms.Label
    Friend WithEvents txtUitvoering As System.Windows.Forms.TextBox
    Friend WithEvents lblJaar As System.Windows.Forms.Label
    Friend WithEvents txtJaar As System.Windows.Forms.TextBox
    Friend WithEvents lblTijd As System.Windows.Forms.Label
    Friend WithEvents txtTijd As System.Windows.Forms.TextBox
    Friend WithEvents lblPrioriteit As System.Windows.Forms.Label
    Friend WithEvents cbPrioriteit As System.Windows.Forms.ComboBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents txtInfo As System.Windows.Forms.TextBox
    Friend WithEvents chkVerkregen As System.Windows.Forms.CheckBox
    Friend WithEvents lblMelding As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAnnuleren As System.Windows.Forms.Button
End Class
