<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_996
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
        Me.lstBerichten = New System.Windows.Forms.ListBox()
        Me.txtBericht = New System.Windows.Forms.TextBox()
        Me.btnSluiten = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstBerichten
        '
        Me.lstBerichten.FormattingEnabled = True
        Me.lstBerichten.Location = New System.Drawing.Point(12, 12)
        Me.lstBerichten.Size = New System.Drawing.Size(180, 303)
        Me.lstBerichten.IntegralHeight = False
        Me.lstBerichten.Name = "lstBerichten"
        '
        'txtBericht
        '
        Me.txtBericht.Location = New System.Drawing.Point(200, 12)
        Me.txtBericht.Multiline = True
        Me.txtBericht.ReadOnly = True
        Me.txtBericht.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBericht.Size = New System.Drawing.Size(348, 303)
        Me.txtBericht.Name = "txtBericht"
        '
        'btnSluiten
        '
        Me.btnSluiten.Location = New System.Drawing.Point(473, 325)
        Me.btnSluiten.Size = New System.Drawing.Size(75, 23)
        Me.btnSluiten.Text = "Sluiten"
        Me.btnSluiten.UseVisualStyleBackColor = True
        Me.btnSluiten.Name = "btnSluiten"
        '
        'Frm_996
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnSluiten
        Me.ClientSize = New System.Drawing.Size(560, 360)
        Me.Controls.Add(Me.btnSluiten)
        Me.Controls.Add(Me.txtBericht)
        Me.Controls.Add(Me.lstBerichten)
        Me.Name = "Frm_996"
        Me.Text = "Nieuws"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lstBerichten As System.Windows.Forms.ListBox
    Friend WithEvents txtBericht As System.Windows.Forms.TextBox
    Friend WithEvents btnSluiten As System.Windows.Forms.Button
End Class
