<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_808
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
        Me.gbBureaublad = New System.Windows.Forms.GroupBox()
        Me.chkGalerijArtiest = New System.Windows.Forms.CheckBox()
        Me.chkGalerijAlbum = New System.Windows.Forms.CheckBox()
        Me.chkVerjaardagen = New System.Windows.Forms.CheckBox()
        Me.chkOverleden = New System.Windows.Forms.CheckBox()
        Me.chkSnelZoeken = New System.Windows.Forms.CheckBox()
        Me.lblFotoArtiest = New System.Windows.Forms.Label()
        Me.cbFotoArtiest = New System.Windows.Forms.ComboBox()
        Me.lblFotoAlbum = New System.Windows.Forms.Label()
        Me.cbFotoAlbum = New System.Windows.Forms.ComboBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        Me.gbBureaublad.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbBureaublad
        '
        Me.gbBureaublad.Controls.Add(Me.chkGalerijArtiest)
        Me.gbBureaublad.Controls.Add(Me.chkGalerijAlbum)
        Me.gbBureaublad.Controls.Add(Me.chkVerjaardagen)
        Me.gbBureaublad.Controls.Add(Me.chkOverleden)
        Me.gbBureaublad.Controls.Add(Me.chkSnelZoeken)
        Me.gbBureaublad.Controls.Add(Me.lblFotoArtiest)
        Me.gbBureaublad.Controls.Add(Me.cbFotoArtiest)
        Me.gbBureaublad.Controls.Add(Me.lblFotoAlbum)
        Me.gbBureaublad.Controls.Add(Me.cbFotoAlbum)
        Me.gbBureaublad.Location = New System.Drawing.Point(12, 12)
        Me.gbBureaublad.Name = "gbBureaublad"
        Me.gbBureaublad.Size = New System.Drawing.Size(320, 200)
        Me.gbBureaublad.TabIndex = 0
        Me.gbBureaublad.TabStop = False
        Me.gbBureaublad.Text = "Bureaublad tonen"
        '
        'chkGalerijArtiest
        '
        Me.chkGalerijArtiest.Location = New System.Drawing.Point(12, 20)
        Me.chkGalerijArtiest.Name = "chkGalerijArtiest"
        Me.chkGalerijArtiest.Size = New System.Drawing.Size(290, 20)
        Me.chkGalerijArtiest.TabIndex = 0
        Me.chkGalerijArtiest.Text = "Galerij artiesten"
        Me.chkGalerijArtiest.UseVisualStyleBackColor = True
        '
        'chkGalerijAlbum
        '
        Me.chkGalerijAlbum.Location = New System.Drawing.Point(12, 43)
        Me.chkGalerijAlbum.Name = "chkGalerijAlbum"
        Me.chkGalerijAlbum.Size = New System.Drawing.Size(290, 20)
        Me.chkGalerijAlbum.TabIndex = 1
        Me.chkGalerijAlbum.Text = "Galerij albums"
        Me.chkGalerijAlbum.UseVisualStyleBackColor = True
        '
        'chkVerjaardagen
        '
        Me.chkVerjaardagen.Location = New System.Drawing.Point(12, 66)
        Me.chkVerjaardagen.Name = "chkVerjaardagen"
        Me.chkVerjaardagen.Size = New System.Drawing.Size(290, 20)
        Me.chkVerjaardagen.TabIndex = 2
        Me.chkVerjaardagen.Text = "Verjaardagen"
        Me.chkVerjaardagen.UseVisualStyleBackColor = True
        '
        'chkOverleden
        '
        Me.chkOverleden.Location = New System.Drawing.Point(12, 89)
        Me.chkOverleden.Name = "chkOverleden"
        Me.chkOverleden.Size = New System.Drawing.Size(290, 20)
        Me.chkOverleden.TabIndex = 3
        Me.chkOverleden.Text = "Overleden"
        Me.chkOverleden.UseVisualStyleBackColor = True
        '
        'chkSnelZoeken
        '
        Me.chkSnelZoeken.Location = New System.Drawing.Point(12, 112)
        Me.chkSnelZoeken.Name = "chkSnelZoeken"
        Me.chkSnelZoeken.Size = New System.Drawing.Size(290, 20)
        Me.chkSnelZoeken.TabIndex = 4
        Me.chkSnelZoeken.Text = "Snel zoeken"
        Me.chkSnelZoeken.UseVisualStyleBackColor = True
        '
        'lblFotoArtiest
        '
        Me.lblFotoArtiest.Location = New System.Drawing.Point(9, 143)
        Me.lblFotoArtiest.Name = "lblFotoArtiest"
        Me.lblFotoArtiest.Size = New System.Drawing.Size(150, 16)
        Me.lblFotoArtiest.TabIndex = 5
        Me.lblFotoArtiest.Text = "Grootte foto's artiesten"
        '
        'cbFotoArtiest
        '
        Me.cbFotoArtiest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFotoArtiest.FormattingEnabled = True
        Me.cbFotoArtiest.Items.AddRange(New Object() {"Klein", "Middel", "Groot"})
        Me.cbFotoArtiest.Location = New System.Drawing.Point(165, 140)
        Me.cbFotoArtiest.Name = "cbFotoArtiest"
        Me.cbFotoArtiest.Size = New System.Drawing.Size(100, 21)
        Me.cbFotoArtiest.TabIndex = 6
        '
        'lblFotoAlbum
        '
        Me.lblFotoAlbum.Location = New System.Drawing.Point(9, 170)
        Me.lblFotoAlbum.Name = "lblFotoAlbum"
        Me.lblFotoAlbum.Size = New System.Drawing.Size(150, 16)
        Me.lblFotoAlbum.TabIndex = 7
        Me.lblFotoAlbum.Text = "Grootte hoezen albums"
        '
        'cbFotoAlbum
        '
        Me.cbFotoAlbum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFotoAlbum.FormattingEnabled = True
        Me.cbFotoAlbum.Items.AddRange(New Object() {"Klein", "Middel", "Groot"})
        Me.cbFotoAlbum.Location = New System.Drawing.Point(165, 167)
        Me.cbFotoAlbum.Name = "cbFotoAlbum"
        Me.cbFotoAlbum.Size = New System.Drawing.Size(100, 21)
        Me.cbFotoAlbum.TabIndex = 8
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(176, 222)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuleren.Location = New System.Drawing.Point(257, 222)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 2
        Me.btnAnnuleren.Text = "Annuleren"
        Me.btnAnnuleren.UseVisualStyleBackColor = True
        '
        'Frm_808
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(344, 255)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gbBureaublad)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_808"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Weergave aanpassen"
        Me.gbBureaublad.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbBureaublad As System.Windows.Forms.GroupBox
    Friend WithEvents chkGalerijArtiest As System.Windows.Forms.CheckBox
    Friend WithEvents chkGalerijAlbum As System.Windows.Forms.CheckBox
    Friend WithEvents chkVerjaardagen As System.Windows.Forms.CheckBox
    Friend WithEvents chkOverleden As System.Windows.Forms.CheckBox
    Friend WithEvents chkSnelZoeken As System.Windows.Forms.CheckBox
    Friend WithEvents lblFotoArtiest As System.Windows.Forms.Label
    Friend WithEvents cbFotoArtiest As System.Windows.Forms.ComboBox
    Friend WithEvents lblFotoAlbum As System.Windows.Forms.Label
    Friend WithEvents cbFotoAlbum As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAnnuleren As System.Windows.Forms.Button
End Class
