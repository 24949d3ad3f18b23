<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_803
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
        Me.lblAttribuut = New System.Windows.Forms.Label()
        Me.cbAttribuut = New System.Windows.Forms.ComboBox()
        Me.lblConversie = New System.Windows.Forms.Label()
        Me.cbConversie = New System.Windows.Forms.ComboBox()
        Me.lstvWaarden = New System.Windows.Forms.ListView()
        Me.colHuidig = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colNieuw = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblMelding = New System.Windows.Forms.Label()
        Me.btnUitvoeren = New System.Windows.Forms.Button()
        Me.btnSluiten = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblAttribuut
        '
        Me.lblAttribuut.Location = New System.Drawing.Point(12, 15)
        Me.lblAttribuut.Name = "lblAttribuut"
        Me.lblAttribuut.Size = New System.Drawing.Size(80, 16)
        Me.lblAttribuut.TabIndex = 0
        Me.lblAttribuut.Text = "Gegeven"
        '
        'cbAttribuut
        '
        Me.cbAttribuut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAttribuut.FormattingEnabled = True
        Me.cbAttribuut.Items.AddRange(New Object() {"Artiest", "Titel", "Componist", "Genre", "Label", "Kwaliteit", "Land", "Taal", "Winkel", "Plaats", "Film", "Muziekuitgever", "Uitvoering"})
        Me.cbAttribuut.Location = New System.Drawing.Point(98, 12)
        Me.cbAttribuut.MaxDropDownItems = 13
        Me.cbAttribuut.Name = "cbAttribuut"
        Me.cbAttribuut.Size = New System.Drawing.Size(180, 21)
        Me.cbAttribuut.TabIndex = 1
        '
        'lblConversie
        '
        Me.lblConversie.Location = New System.Drawing.Point(12, 42)
        Me.lblConversie.Name = "lblConversie"
        Me.lblConversie.Size = New System.Drawing.Size(80, 16)
        Me.lblConversie.TabIndex = 2
        Me.lblConversie.Text = "Conversie"
        '
        'cbConversie
        '
        Me.cbConversie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbConversie.FormattingEnabled = True
        Me.cbConversie.Items.AddRange(New Object() {"HOOFDLETTERS", "kleine letters", "Elk Woord Met Een Hoofdletter", "Eerste letter een hoofdletter"})
        Me.cbConversie.Location = New System.Drawing.Point(98, 39)
        Me.cbConversie.Name = "cbConversie"
        Me.cbConversie.Size = New System.Drawing.Size(180, 21)
        Me.cbConversie.TabIndex = 3
        '
        'lstvWaarden
        '
        Me.lstvWaarden.CheckBoxes = True
        Me.lstvWaarden.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colHuidig, Me.colNieuw})
        Me.lstvWaarden.FullRowSelect = True
        Me.lstvWaarden.GridLines = True
        Me.lstvWaarden.Location = New System.Drawing.Point(12, 68)
        Me.lstvWaarden.Name = "lstvWaarden"
        Me.lstvWaarden.Size = New System.Drawing.Size(460, 260)
        Me.lstvWaarden.TabIndex = 4
        Me.lstvWaarden.UseCompatibleStateImageBehavior = False
        Me.lstvWaarden.View = System.Windows.Forms.View.Details
        '
        'colHuidig
        '
        Me.colHuidig.Text = "Huidige waarde"
        Me.colHuidig.Width = 215
        '
        'colNieuw
        '
        Me.colNieuw.Text = "Wordt"
        Me.colNieuw.Width = 215
        '
        'lblMelding
        '
        Me.lblMelding.Location = New System.Drawing.Point(12, 337)
        Me.lblMelding.Name = "lblMelding"
        Me.lblMelding.Size = New System.Drawing.Size(292, 16)
        Me.lblMelding.TabIndex = 5
        '
        'btnUitvoeren
        '
        Me.btnUitvoeren.Location = New System.Drawing.Point(316, 334)
        Me.btnUitvoeren.Name = "btnUitvoeren"
        Me.btnUitvoeren.Size = New System.Drawing.Size(75, 23)
        Me.btnUitvoeren.TabIndex = 6
        Me.btnUitvoeren.Text = "Uitvoeren"
        Me.btnUitvoeren.UseVisualStyleBackColor = True
        '
        'btnSluiten
        '
        Me.btnSluiten.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSluiten.Location = New System.Drawing.Point(397, 334)
        Me.btnSluiten.Name = "btnSluiten"
        Me.btnSluiten.Size = New System.Drawing.Size(75, 23)
        Me.btnSluiten.TabIndex = 7
        Me.btnSluiten.Text = "Sluiten"
        Me.btnSluiten.UseVisualStyleBackColor = True
        '
        'Frm_803
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnSluiten
        Me.ClientSize = New System.Drawing.Size(484, 367)
        Me.Controls.Add(Me.btnSluiten)
        Me.Controls.Add(Me.btnUitvoeren)
        Me.Controls.Add(Me.lblMelding)
        Me.Controls.Add(Me.lstvWaarden)
        Me.Controls.Add(Me.cbConversie)
        Me.Controls.Add(Me.lblConversie)
        Me.Controls.Add(Me.cbAttribuut)
        Me.Controls.Add(Me.lblAttribuut)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_803"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tekstconversie"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblAttribuut As System.Windows.Forms.Label
    Friend WithEvents cbAttribuut As System.Windows.Forms.ComboBox
    Friend WithEvents lblConversie As System.Windows.Forms.Label
    Friend WithEvents cbConversie As System.Windows.Forms.ComboBox
    Friend WithEvents lstvWaarden As System.Windows.Forms.ListView
    Friend WithEvents colHuidig As System.Windows.Forms.ColumnHeader
    Friend WithEvents colNieuw As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblMelding As System.Windows.Forms.Label
    Friend WithEvents btnUitvoeren As System.Windows.Forms.Button
    Friend WithEvents btnSluiten As System.Windows.Forms.Button
End Class
