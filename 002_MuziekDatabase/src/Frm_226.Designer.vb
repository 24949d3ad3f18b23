<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_226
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
        Me.lstvVerlanglijst = New System.Windows.Forms.ListView()
        Me.colArtiest = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colTitel = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colUitvoering = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colJaar = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colPrioriteit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colDatumIn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colDatumUit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chkToonVerkregen = New System.Windows.Forms.CheckBox()
        Me.lblAantal = New System.Windows.Forms.Label()
        Me.btnToevoegen = New System.Windows.Forms.Button()
        Me.btnWijzigen = New System.Windows.Forms.Button()
        Me.btnVerwijderen = New System.Windows.Forms.Button()
        Me.btnSluiten = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstvVerlanglijst
        '
        Me.lstvVerlanglijst.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvVerlanglijst.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colArtiest, Me.colTitel, Me.colUitvoering, Me.colJaar, Me.colPrioriteit, Me.colDatumIn, Me.colDatumUit})
        Me.lstvVerlanglijst.FullRowSelect = True
        Me.lstvVerlanglijst.GridLines = True
        Me.lstvVerlanglijst.HideSelection = False
        Me.lstvVerlanglijst.Location = New System.Drawing.Point(12, 12)
        Me.lstvVerlanglijst.MultiSelect = False
        Me.lstvVerlanglijst.Name = "lstvVerlanglijst"
        Me.lstvVerlanglijst.Size = New System.Drawing.Size(660, 330)
        Me.lstvVerlanglijst.TabIndex = 0
        Me.lstvVerlanglijst.UseCompatibleStateImageBehavior = False
        Me.lstvVerlanglijst.View = System.Windows.Forms.View.Details
        '
        'colArtiest
        '
        Me.colArtiest.Text = "Artiest"
        Me.colArtiest.Width = 140
        '
        'colTitel
        '
        Me.colTitel.Text = "Titel"
        Me.colTitel.Width = 160
        '
        'colUitvoering
        '
        Me.colUitvoering.Text = "Uitvoering"
        Me.colUitvoering.Width = 90
        '
        'colJaar
        '
        Me.colJaar.Text = "Jaar"
        Me.colJaar.Width = 45
        '
        'colPrioriteit
        '
        Me.colPrioriteit.Text = "Prioriteit"
        Me.colPrioriteit.Width = 65
        '
        'colDatumIn
        '
        Me.colDatumIn.Text = "Op de lijst sinds"
        Me.colDatumIn.Width = 75
        '
        'colDatumUit
        '
        Me.colDatumUit.Text = "Verkregen op"
        Me.colDatumUit.Width = 75
        '
        'chkToonVerkregen
        '
        Me.chkToonVerkregen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkToonVerkregen.Location = New System.Drawing.Point(12, 350)
        Me.chkToonVerkregen.Name = "chkToonVerkregen"
        Me.chkToonVerkregen.Size = New System.Drawing.Size(180, 20)
        Me.chkToonVerkregen.TabIndex = 1
        Me.chkToonVerkregen.Text = "Ook verkregen items tonen"
        Me.chkToonVerkregen.UseVisualStyleBackColor = True
        '
        'lblAantal
        '
        Me.lblAantal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblAantal.Location = New System.Drawing.Point(198, 353)
        Me.lblAantal.Name = "lblAantal"
        Me.lblAantal.Size = New System.Drawing.Size(150, 16)
        Me.lblAantal.TabIndex = 2
        '
        'btnToevoegen
        '
        Me.btnToevoegen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnToevoegen.Location = New System.Drawing.Point(354, 348)
        Me.btnToevoegen.Name = "btnToevoegen"
        Me.btnToevoegen.Size = New System.Drawing.Size(75, 23)
        Me.btnToevoegen.TabIndex = 3
        Me.btnToevoegen.Text = "Toevoegen"
        Me.btnToevoegen.UseVisualStyleBackColor = True
        '
        'btnWijzigen
        '
        Me.btnWijzigen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnWijzigen.Location = New System.Drawing.Point(435, 348)
        Me.btnWijzigen.Name = "btnWijzigen"
        Me.btnWijzigen.Size = New System.Drawing.Size(75, 23)
        Me.btnWijzigen.TabIndex = 4
        Me.btnWijzigen.Text = "Wijzigen"
        Me.btnWijzigen.UseVisualStyleBackColor = True
        '
        'btnVerwijderen
        '
        Me.btnVerwijderen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVerwijderen.Location = New System.Drawing.Point(516, 348)
        Me.btnVerwijderen.Name = "btnVerwijderen"
        Me.btnVerwijderen.Size = New System.Drawing.Size(75, 23)
        Me.btnVerwijderen.TabIndex = 5
        Me.btnVerwijderen.Text = "Verwijderen"
        Me.btnVerwijderen.UseVisualStyleBackColor = True
        '
        'btnSluiten
        '
        Me.btnSluiten.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSluiten.Location = New System.Drawing.Point(597, 348)
        Me.btnSluiten.Name = "btnSluiten"
        Me.btnSluiten.Size = New System.Drawing.Size(75, 23)
        Me.btnSluiten.TabIndex = 6
        Me.btnSluiten.Text = "Sluiten"
        Me.btnSluiten.UseVisualStyleBackColor = True
        '
        'Frm_226
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 381)
        Me.Controls.Add(Me.btnSluiten)
        Me.Controls.Add(Me.btnVerwijderen)
        Me.Controls.Add(Me.btnWijzigen)
        Me.Controls.Add(Me.btnToevoegen)
        Me.Controls.Add(Me.lblAantal)
        Me.Controls.Add(Me.chkToonVerkregen)
        Me.Controls.Add(Me.lstvVerlanglijst)
        Me.MinimumSize = New System.Drawing.Size(500, 250)
        Me.Name = "Frm_226"
        Me.ShowIcon = False
        Me.Text = "Verlanglijst"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstvVerlanglijst As System.Windows.Forms.ListView
    Friend WithEvents colArtiest As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTitel As System.Windows.Forms.ColumnHeader
    Friend WithEvents colUitvoering As System.Windows.Forms.ColumnHeader
    Friend WithEvents colJaar As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPrioriteit As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDatumIn As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDatumUit As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkToonVerkregen As System.Windows.Forms.CheckBox
    Friend WithEvents lblAantal As System.Windows.Forms.Label
    Friend WithEvents btnToevoegen As System.Windows.Forms.Button
    Friend WithEvents btnWijzigen As System.Windows.Forms.Button
    Friend WithEvents btnVerwijderen As System.Windows.Forms.Button
    Friend WithEvents btnSluiten As System.Windows.Forms.Button
End Class
