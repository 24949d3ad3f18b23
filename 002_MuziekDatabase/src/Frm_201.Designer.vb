<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_201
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
        Me.lblLabel = New System.Windows.Forms.Label()
        Me.txtLabel = New System.Windows.Forms.TextBox()
        Me.lblOprichter = New System.Windows.Forms.Label()
        Me.txtOprichter = New System.Windows.Forms.TextBox()
        Me.lblJaarStart = New System.Windows.Forms.Label()
        Me.txtJaarStart = New System.Windows.Forms.TextBox()
        Me.lblJaarEinde = New System.Windows.Forms.Label()
        Me.txtJaarEinde = New System.Windows.Forms.TextBox()
        Me.lblLand = New System.Windows.Forms.Label()
        Me.cbLand = New System.Windows.Forms.ComboBox()
        Me.lblPlaats = New System.Windows.Forms.Label()
        Me.cbPlaats = New System.Windows.Forms.ComboBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.rtxtInfo = New System.Windows.Forms.RichTextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblLabel
        '
        Me.lblLabel.AutoSize = True
        Me.lblLabel.Location = New System.Drawing.Point(12, 15)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.Size = New System.Drawing.Size(36, 13)
        Me.lblLabel.TabIndex = 0
        Me.lblLabel.Text = "Label:"
        '
        'txtLabel
        '
        Me.txtLabel.Location = New System.Drawing.Point(100, 12)
        Me.txtLabel.MaxLength = 100
        Me.txtLabel.Name = "txtLabel"
        Me.txtLabel.Size = New System.Drawing.Size(300, 20)
        Me.txtLabel.TabIndex = 1
        '
        'lblOprichter
        '
        Me.lblOprichter.AutoSize = True
        Me.lblOprichter.Location = New System.Drawing.Point(12, 41)
        Me.lblOprichter.Name = "lblOprichter"
        Me.lblOprichter.Size = New System.Drawing.Size(53, 13)
        Me.lblOprichter.TabIndex = 2
        Me.lblOprichter.Text = "Oprichter:"
        '
        'txtOprichter
        '
        Me.txtOprichter.Location = New System.Drawing.Point(100, 38)
        Me.txtOprichter.MaxLength = 100
        Me.txtOprichter.Name = "txtOprichter"
        Me.txtOprichter.Size = New System.Drawing.Size(300, 20)
        Me.txtOprichter.TabIndex = 3
        '
        'lblJaarStart
        '
        Me.lblJaarStart.AutoSize = True
        Me.lblJaarStart.Location = New System.Drawing.Point(12, 67)
        Me.lblJaarStart.Name = "lblJaarStart"
        Me.lblJaarStart.Size = New System.Drawing.Size(68, 13)
        Me.lblJaarStart.TabIndex = 4
        Me.lblJaarStart.Text = "Opgericht in:"
        '
        'txtJaarStart
        '
        Me.txtJaarStart.Location = New System.Drawing.Point(100, 64)
        Me.txtJaarStart.MaxLength = 4
        Me.txtJaarStart.Name = "txtJaarStart"
        Me.txtJaarStart.Size = New System.Drawing.Size(50, 20)
        Me.txtJaarStart.TabIndex = 5
        '
        'lblJaarEinde
        '
        Me.lblJaarEinde.AutoSize = True
        Me.lblJaarEinde.Location = New System.Drawing.Point(200, 67)
        Me.lblJaarEinde.Name = "lblJaarEinde"
        Me.lblJaarEinde.Size = New System.Drawing.Size(74, 13)
        Me.lblJaarEinde.TabIndex = 6
        Me.lblJaarEinde.Text = "Opgeheven in:"
        '
        'txtJaarEinde
        '
        Me.txtJaarEinde.Location = New System.Drawing.Point(290, 64)
        Me.txtJaarEinde.MaxLength = 4
        Me.txtJaarEinde.Name = "txtJaarEinde"
        Me.txtJaarEinde.Size = New System.Drawing.Size(50, 20)
        Me.txtJaarEinde.TabIndex = 7
        '
        'lblLand
        '
        Me.lblLand.AutoSize = True
        Me.lblLand.Location = New System.Drawing.Point(12, 94)
        Me.lblLand.Name = "lblLand"
        Me.lblLand.Size = New System.Drawing.Size(34, 13)
        Me.lblLand.TabIndex = 8
        Me.lblLand.Text = "Land:"
        '
        'cbLand
        '
        Me.cbLand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLand.FormattingEnabled = True
        Me.cbLand.Location = New System.Drawing.Point(100, 90)
        Me.cbLand.Name = "cbLand"
        Me.cbLand.Size = New System.Drawing.Size(300, 21)
        Me.cbLand.TabIndex = 9
        '
        'lblPlaats
        '
        Me.lblPlaats.AutoSize = True
        Me.lblPlaats.Location = New System.Drawing.Point(12, 121)
        Me.lblPlaats.Name = "lblPlaats"
        Me.lblPlaats.Size = New System.Drawing.Size(39, 13)
        Me.lblPlaats.TabIndex = 10
        Me.lblPlaats.Text = "Plaats:"
        '
        'cbPlaats
        '
        Me.cbPlaats.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPlaats.FormattingEnabled = True
        Me.cbPlaats.Location = New System.Drawing.Point(100, 117)
        Me.cbPlaats.Name = "cbPlaats"
        Me.cbPlaats.Size = New System.Drawing.Size(300, 21)
        Me.cbPlaats.TabIndex = 11
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(12, 147)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(28, 13)
        Me.lblInfo.TabIndex = 12
        Me.lblInfo.Text = "Info:"
        '
        'rtxtInfo
        '
        Me.rtxtInfo.Location = New System.Drawing.Point(100, 144)
        Me.rtxtInfo.Name = "rtxtInfo"
        Me.rtxtInfo.Size = New System.Drawing.Size(300, 120)
        Me.rtxtInfo.TabIndex = 13
        Me.rtxtInfo.Text = ""
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(244, 276)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 14
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Location = New System.Drawing.Point(325, 276)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 15
        Me.btnAnnuleren.Text = "Annuleren"
        Me.btnAnnuleren.UseVisualStyleBackColor = True
        '
        'Frm_201
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(414, 311)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.rtxtInfo)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.cbPlaats)
        Me.Controls.Add(Me.lblPlaats)
        Me.Controls.Add(Me.cbLand)
        Me.Controls.Add(Me.lblLand)
        Me.Controls.Add(Me.txtJaarEinde)
        Me.Controls.Add(Me.lblJaarEinde)
        Me.Controls.Add(Me.txtJaarStart)
        Me.Controls.Add(Me.lblJaarStart)
        Me.Controls.Add(Me.txtOprichter)
        Me.Controls.Add(Me.lblOprichter)
        Me.Controls.Add(Me.txtLabel)
        Me.Controls.Add(Me.lblLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Frm_201"
        Me.Text = "Label"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLabel As System.Windows.Forms.Label
    Friend WithEvents txtLabel As System.Windows.Forms.TextBox
    Friend WithEvents lblOprichter As System.Windows.Forms.Label
    Friend WithEvents txtOprichter As System.Windows.Forms.TextBox
    Friend WithEvents lblJaarStart As System.Windows.Forms.Label
    Friend WithEvents txtJaarStart As System.Windows.Forms.TextBox
    Friend WithEvents lblJaarEinde As System.Windows.Forms.Label
    Friend WithEvents txtJaarEinde As System.Windows.Forms.TextBox
    Friend WithEvents lblLand As System.Windows.Forms.Label
    Friend WithEvents cbLand As System.Windows.Forms.ComboBox
    Friend WithEvents lblPlaats As System.Windows.Forms.Label
    Friend WithEvents cbPlaats As System.Windows.Forms.ComboBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents rtxtInfo As System.Windows.Forms.RichTextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAnnuleren As System.Windows.Forms.Button
End Class
