<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_806
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblStoredSearches = New System.Windows.Forms.Label()
        Me.lstvStoredSearches = New System.Windows.Forms.ListView()
        Me.clmName = New System.Windows.Forms.ColumnHeader()
        Me.clmDescription = New System.Windows.Forms.ColumnHeader()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblStoredSearches
        '
        Me.lblStoredSearches.AutoSize = True
        Me.lblStoredSearches.Location = New System.Drawing.Point(10, 10)
        Me.lblStoredSearches.Size = New System.Drawing.Size(300, 13)
        Me.lblStoredSearches.Name = "lblStoredSearches"
        Me.lblStoredSearches.Text = "Opgeslagen zoekopdrachten"
        '
        'lstvStoredSearches
        '
        Me.lstvStoredSearches.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmName, Me.clmDescription})
        Me.lstvStoredSearches.Location = New System.Drawing.Point(10, 28)
        Me.lstvStoredSearches.Size = New System.Drawing.Size(480, 200)
        Me.lstvStoredSearches.Name = "lstvStoredSearches"
        Me.lstvStoredSearches.FullRowSelect = True
        Me.lstvStoredSearches.HideSelection = False
        Me.lstvStoredSearches.MultiSelect = False
        Me.lstvStoredSearches.View = System.Windows.Forms.View.Details
        '
        'clmName
        '
        Me.clmName.Width = 180
        Me.clmName.Text = "Naam"
        '
        'clmDescription
        '
        Me.clmDescription.Width = 280
        Me.clmDescription.Text = "Omschrijving"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(10, 240)
        Me.lblName.Size = New System.Drawing.Size(90, 13)
        Me.lblName.Name = "lblName"
        Me.lblName.Text = "Naam"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(105, 237)
        Me.txtName.Size = New System.Drawing.Size(385, 20)
        Me.txtName.Name = "txtName"
        Me.txtName.MaxLength = 100
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(10, 266)
        Me.lblDescription.Size = New System.Drawing.Size(90, 13)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Text = "Omschrijving"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(105, 263)
        Me.txtDescription.Size = New System.Drawing.Size(385, 20)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.MaxLength = 255
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(10, 300)
        Me.btnDelete.Size = New System.Drawing.Size(90, 23)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Text = "Verwijderen"
        Me.btnDelete.Enabled = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(320, 300)
        Me.btnOK.Size = New System.Drawing.Size(80, 23)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(410, 300)
        Me.btnCancel.Size = New System.Drawing.Size(80, 23)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = "Annuleren"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'Frm_806
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(500, 335)
        Me.Controls.Add(Me.lblStoredSearches)
        Me.Controls.Add(Me.lstvStoredSearches)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "Frm_806"
        Me.Text = "Zoekopdracht"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblStoredSearches As System.Windows.Forms.Label
    Friend WithEvents lstvStoredSearches As System.Windows.Forms.ListView
    Friend WithEvents clmName As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

End Class
