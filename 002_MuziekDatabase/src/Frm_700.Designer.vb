<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_700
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
        Me.lstvMediumtypes = New System.Windows.Forms.ListView()
        Me.colNaam = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colSoort = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAantal = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colGebruik = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblNaam = New System.Windows.Forms.Label()
        Me.txtNaam = New System.Windows.Forms.TextBox()
        Me.lblSoort = New System.Windows.Forms.Label()
        Me.cbSoort = New System.Windows.Forms.ComboBox()
        Me.lblAantal = New System.Windows.Forms.Label()
        Me.nudAantal = New System.Windows.Forms.NumericUpDown()
        Me.lblMelding = New System.Windows.Forms.Label()
        Me.btnToevoegen = New System.Windows.Forms.Button()
        Me.btnWijzigen = New System.Windows.Forms.Button()
        Me.btnVerwijderen = New System.Windows.Forms.Button()
        Me.btnSluiten = New System.Windows.Forms.Button()
        CType(Me.nudAantal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstvMediumtypes
        '
        Me.lstvMediumtypes.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colNaam, Me.colSoort, Me.colAantal, Me.colGebruik})
        Me.lstvMediumtypes.FullRowSelect = True
        Me.lstvMediumtypes.GridLines = True
        Me.lstvMediumtypes.HideSelection = False
        Me.lstvMediumtypes.Location = New System.Drawing.Point(12, 12)
        Me.lstvMediumtypes.MultiSelect = False
        Me.lstvMediumtypes.Name = "lstvMediumtypes"
        Me.lstvMediumtypes.Size = New System.Drawing.Size(420, 220)
        Me.lstvMediumtypes.TabIndex = 0
        Me.lstvMediumtypes.UseCompatibleStateImageBehavior = False
        Me.lstvMediumtypes.View = System.Windows.Forms.View.Details
        '
        'colNaam
        '
        Me.colNaam.Text = "Naam"
        Me.colNaam.Width = 130
        '
        'colSoort
        '
        Me.colSoort.Text = "Soort"
        Me.colSoort.Width = 80
        '
        'colAantal
        '
        Me.colAantal.Text = "Discs/kanten"
        Me.colAantal.Width = 80
        '
        'colGebruik
        '
        Me.colGebruik.Text = "Albums"
        Me.colGebruik.Width = 60
        '
        'lblNaam
        '
        Me.lblNaam.Location = New System.Drawing.Point(12, 243)
        Me.lblNaam.Name = "lblNaam"
        Me.lblNaam.Size = New System.Drawing.Size(90, 16)
        Me.lblNaam.TabIndex = 1
        Me.lblNaam.Text = "Naam"
        '
        'txtNaam
        '
        Me.txtNaam.Location = New System.Drawing.Point(108, 240)
        Me.txtNaam.MaxLength = 15
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Size = New System.Drawing.Size(150, 20)
        Me.txtNaam.TabIndex = 2
        '
        'lblSoort
        '
        Me.lblSoort.Location = New System.Drawing.Point(12, 269)
        Me.lblSoort.Name = "lblSoort"
        Me.lblSoort.Size = New System.Drawing.Size(90, 16)
        Me.lblSoort.TabIndex = 3
        Me.lblSoort.Text = "Soort"
        '
        'cbSoort
        '
        Me.cbSoort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSoort.FormattingEnabled = True
        Me.cbSoort.Items.AddRange(New Object() {"Analoog", "Digitaal"})
        Me.cbSoort.Location = New System.Drawing.Point(108, 266)
        Me.cbSoort.Name = "cbSoort"
        Me.cbSoort.Size = New System.Drawing.Size(150, 21)
        Me.cbSoort.TabIndex = 4
        '
        'lblAantal
        '
        Me.lblAantal.Location = New System.Drawing.Point(12, 296)
        Me.lblAantal.Name = "lblAantal"
        Me.lblAantal.Size = New System.Drawing.Size(90, 16)
        Me.lblAantal.TabIndex = 5
        Me.lblAantal.Text = "Discs/kanten"
        '
        'nudAantal
        '
        Me.nudAantal.Location = New System.Drawing.Point(108, 293)
        Me.nudAantal.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudAantal.Name = "nudAantal"
        Me.nudAantal.Size = New System.Drawing.Size(60, 20)
        Me.nudAantal.TabIndex = 6
        '
        'lblMelding
        '
        Me.lblMelding.ForeColor = System.Drawing.Color.Firebrick
        Me.lblMelding.Location = New System.Drawing.Point(12, 322)
        Me.lblMelding.Name = "lblMelding"
        Me.lblMelding.Size = New System.Drawing.Size(420, 16)
        Me.lblMelding.TabIndex = 7
        '
        'btnToevoegen
        '
        Me.btnToevoegen.Location = New System.Drawing.Point(114, 344)
        Me.btnToevoegen.Name = "btnToevoegen"
        Me.btnToevoegen.Size = New System.Drawing.Size(75, 23)
        Me.btnToevoegen.TabIndex = 8
        Me.btnToevoegen.Text = "Toevoegen"
        Me.btnToevoegen.UseVisualStyleBackColor = True
        '
        'btnWijzigen
        '
        Me.btnWijzigen.Location = New System.Drawing.Point(195, 344)
        Me.btnWijzigen.Name = "btnWijzigen"
        Me.btnWijzigen.Size = New System.Drawing.Size(75, 23)
        Me.btnWijzigen.TabIndex = 9
        Me.btnWijzigen.Text = "Wijzigen"
        Me.btnWijzigen.UseVisualStyleBackColor = True
        '
        'btnVerwijderen
        '
        Me.btnVerwijderen.Location = New System.Drawing.Point(276, 344)
        Me.btnVerwijderen.Name = "btnVerwijderen"
        Me.btnVerwijderen.Size = New System.Drawing.Size(75, 23)
        Me.btnVerwijderen.TabIndex = 10
        Me.btnVerwijderen.Text = "Verwijderen"
        Me.btnVerwijderen.UseVisualStyleBackColor = True
        '
        'btnSluiten
        '
        Me.btnSluiten.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSluiten.Location = New System.Drawing.Point(357, 344)
        Me.btnSluiten.Name = "btnSluiten"
        Me.btnSluiten.Size = New System.Drawing.Size(75, 23)
        Me.btnSluiten.TabIndex = 11
        Me.btnSluiten.Text = "Sluiten"
        Me.btnSluiten.UseVisualStyleBackColor = True
        '
        'Frm_700
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnSluiten
        Me.ClientSize = New System.Drawing.Size(444, 377)
        Me.Controls.Add(Me.btnSluiten)
        Me.Controls.Add(Me.btnVerwijderen)
        Me.Controls.Add(Me.btnWijzigen)
        Me.Controls.Add(Me.btnToevoegen)
        Me.Controls.Add(Me.lblMelding)
        Me.Controls.Add(Me.nudAantal)
        Me.Controls.Add(Me.lblAantal)
        Me.Controls.Add(Me.cbSoort)
        Me.Controls.Add(Me.lblSoort)
        Me.Controls.Add(Me.txtNaam)
        Me.Controls.Add(Me.lblNaam)
        Me.Controls.Add(Me.lstvMediumtypes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_700"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mediumtypes"
        CType(Me.nudAantal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstvMediumtypes As System.Windows.Forms.ListView
    Friend WithEvents colNaam As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSoort As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAantal As System.Windows.Forms.ColumnHeader
    Friend WithEvents colGebruik As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblNaam As System.Windows.Forms.Label
    Friend WithEvents txtNaam As System.Windows.Forms.TextBox
    Friend WithEvents lblSoort As System.Windows.Forms.Label
    Friend WithEvents cbSoort As System.Windows.Forms.ComboBox
    Friend WithEvents lblAantal As System.Windows.Forms.Label
    Friend WithEvents nudAantal As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMelding As System.Windows.Forms.Label
    Friend WithEvents btnToevoegen As System.Windows.Forms.Button
    Friend WithEvents btnWijzigen As System.Windows.Forms.Button
    Friend WithEvents btnVerwijderen As System.Windows.Forms.Button
    Friend WithEvents btnSluiten As System.Windows.Forms.Button
End Class
