<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_809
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
        Me.lblSoort = New System.Windows.Forms.Label()
        Me.cbSoort = New System.Windows.Forms.ComboBox()
        Me.lblMap = New System.Windows.Forms.Label()
        Me.chkAlleenOngebruikt = New System.Windows.Forms.CheckBox()
        Me.lstvBestanden = New System.Windows.Forms.ListView()
        Me.colBestand = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colGrootte = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colGebruik = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblMelding = New System.Windows.Forms.Label()
        Me.btnVerwijderen = New System.Windows.Forms.Button()
        Me.btnSluiten = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblSoort
        '
        Me.lblSoort.Location = New System.Drawing.Point(12, 15)
        Me.lblSoort.Name = "lblSoort"
        Me.lblSoort.Size = New System.Drawing.Size(70, 16)
        Me.lblSoort.TabIndex = 0
        Me.lblSoort.Text = "Bestanden"
        '
        'cbSoort
        '
        Me.cbSoort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSoort.FormattingEnabled = True
        Me.cbSoort.Items.AddRange(New Object() {"Albumhoezen", "Artiestfoto's", "Labellogo's", "Audiofragmenten"})
        Me.cbSoort.Location = New System.Drawing.Point(88, 12)
        Me.cbSoort.Name = "cbSoort"
        Me.cbSoort.Size = New System.Drawing.Size(160, 21)
        Me.cbSoort.TabIndex = 1
        '
        'lblMap
        '
        Me.lblMap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMap.AutoEllipsis = True
        Me.lblMap.Location = New System.Drawing.Point(12, 40)
        Me.lblMap.Name = "lblMap"
        Me.lblMap.Size = New System.Drawing.Size(560, 16)
        Me.lblMap.TabIndex = 2
        '
        'chkAlleenOngebruikt
        '
        Me.chkAlleenOngebruikt.Location = New System.Drawing.Point(264, 13)
        Me.chkAlleenOngebruikt.Name = "chkAlleenOngebruikt"
        Me.chkAlleenOngebruikt.Size = New System.Drawing.Size(220, 20)
        Me.chkAlleenOngebruikt.TabIndex = 3
        Me.chkAlleenOngebruikt.Text = "Alleen ongebruikte bestanden tonen"
        Me.chkAlleenOngebruikt.UseVisualStyleBackColor = True
        '
        'lstvBestanden
        '
        Me.lstvBestanden.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvBestanden.CheckBoxes = True
        Me.lstvBestanden.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colBestand, Me.colGrootte, Me.colGebruik})
        Me.lstvBestanden.FullRowSelect = True
        Me.lstvBestanden.GridLines = True
        Me.lstvBestanden.Location = New System.Drawing.Point(12, 60)
        Me.lstvBestanden.Name = "lstvBestanden"
        Me.lstvBestanden.Size = New System.Drawing.Size(560, 300)
        Me.lstvBestanden.TabIndex = 4
        Me.lstvBestanden.UseCompatibleStateImageBehavior = False
        Me.lstvBestanden.View = System.Windows.Forms.View.Details
        '
        'colBestand
        '
        Me.colBestand.Text = "Bestand"
        Me.colBestand.Width = 360
        '
        'colGrootte
        '
        Me.colGrootte.Text = "Grootte (kB)"
        Me.colGrootte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colGrootte.Width = 80
        '
        'colGebruik
        '
        Me.colGebruik.Text = "In gebruik"
        Me.colGebruik.Width = 90
        '
        'lblMelding
        '
        Me.lblMelding.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMelding.Location = New System.Drawing.Point(12, 371)
        Me.lblMelding.Name = "lblMelding"
        Me.lblMelding.Size = New System.Drawing.Size(372, 16)
        Me.lblMelding.TabIndex = 5
        '
        'btnVerwijderen
        '
        Me.btnVerwijderen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVerwijderen.Location = New System.Drawing.Point(390, 366)
        Me.btnVerwijderen.Name = "btnVerwijderen"
        Me.btnVerwijderen.Size = New System.Drawing.Size(101, 23)
        Me.btnVerwijderen.TabIndex = 6
        Me.btnVerwijderen.Text = "Verwijderen"
        Me.btnVerwijderen.UseVisualStyleBackColor = True
        '
        'btnSluiten
        '
        Me.btnSluiten.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSluiten.Location = New System.Drawing.Point(497, 366)
        Me.btnSluiten.Name = "btnSluiten"
        Me.btnSluiten.Size = New System.Drawing.Size(75, 23)
        Me.btnSluiten.TabIndex = 7
        Me.btnSluiten.Text = "Sluiten"
        Me.btnSluiten.UseVisualStyleBackColor = True
        '
        'Frm_809
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 399)
        Me.Controls.Add(Me.btnSluiten)
        Me.Controls.Add(Me.btnVerwijderen)
        Me.Controls.Add(Me.lblMelding)
        Me.Controls.Add(Me.lstvBestanden)
        Me.Controls.Add(Me.chkAlleenOngebruikt)
        Me.Controls.Add(Me.lblMap)
        Me.Controls.Add(Me.cbSoort)
        Me.Controls.Add(Me.lblSoort)
        Me.MinimumSize = New System.Drawing.Size(500, 250)
        Me.Name = "Frm_809"
        Me.ShowIcon = False
        Me.Text = "Bestanden beheren"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblSoort As System.Windows.Forms.Label
    Friend WithEvents cbSoort As System.Windows.Forms.ComboBox
    Friend WithEvents lblMap As System.Windows.Forms.Label
    Friend WithEvents chkAlleenOngebruikt As System.Windows.Forms.CheckBox
    Friend WithEvents lstvBestanden As System.Windows.Forms.ListView
    Friend WithEvents colBestand As System.Windows.Forms.ColumnHeader
    Friend WithEvents colGrootte As System.Windows.Forms.ColumnHeader
    Friend WithEvents colGebruik As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblMelding As System.Windows.Forms.Label
    Friend WithEvents btnVerwijderen As System.Windows.Forms.Button
    Friend WithEvents btnSluiten As System.Windows.Forms.Button
End Class
