<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_502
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

    Friend WithEvents lstvFolders As System.Windows.Forms.ListView
    Friend WithEvents clmFolderName As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmFolderCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnFolderAdd As System.Windows.Forms.Button
    Friend WithEvents btnFolderRename As System.Windows.Forms.Button
    Friend WithEvents btnFolderDelete As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstvFolders = New System.Windows.Forms.ListView()
        Me.clmFolderName = New System.Windows.Forms.ColumnHeader()
        Me.clmFolderCount = New System.Windows.Forms.ColumnHeader()
        Me.btnFolderAdd = New System.Windows.Forms.Button()
        Me.btnFolderRename = New System.Windows.Forms.Button()
        Me.btnFolderDelete = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstvFolders
        '
        Me.lstvFolders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvFolders.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmFolderName, Me.clmFolderCount})
        Me.lstvFolders.FullRowSelect = True
        Me.lstvFolders.HideSelection = False
        Me.lstvFolders.Location = New System.Drawing.Point(12, 12)
        Me.lstvFolders.MultiSelect = False
        Me.lstvFolders.Name = "lstvFolders"
        Me.lstvFolders.Size = New System.Drawing.Size(330, 300)
        Me.lstvFolders.TabIndex = 0
        Me.lstvFolders.UseCompatibleStateImageBehavior = False
        Me.lstvFolders.View = System.Windows.Forms.View.Details
        '
        'clmFolderName
        '
        Me.clmFolderName.Text = "Map"
        Me.clmFolderName.Width = 230
        '
        'clmFolderCount
        '
        Me.clmFolderCount.Text = "Aantal"
        Me.clmFolderCount.Width = 70
        '
        'btnFolderAdd
        '
        Me.btnFolderAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFolderAdd.Location = New System.Drawing.Point(352, 12)
        Me.btnFolderAdd.Name = "btnFolderAdd"
        Me.btnFolderAdd.Size = New System.Drawing.Size(100, 28)
        Me.btnFolderAdd.TabIndex = 1
        Me.btnFolderAdd.Text = "Toevoegen"
        Me.btnFolderAdd.UseVisualStyleBackColor = True
        '
        'btnFolderRename
        '
        Me.btnFolderRename.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFolderRename.Location = New System.Drawing.Point(352, 46)
        Me.btnFolderRename.Name = "btnFolderRename"
        Me.btnFolderRename.Size = New System.Drawing.Size(100, 28)
        Me.btnFolderRename.TabIndex = 2
        Me.btnFolderRename.Text = "Hernoemen"
        Me.btnFolderRename.UseVisualStyleBackColor = True
        '
        'btnFolderDelete
        '
        Me.btnFolderDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFolderDelete.Location = New System.Drawing.Point(352, 80)
        Me.btnFolderDelete.Name = "btnFolderDelete"
        Me.btnFolderDelete.Size = New System.Drawing.Size(100, 28)
        Me.btnFolderDelete.TabIndex = 3
        Me.btnFolderDelete.Text = "Verwijderen"
        Me.btnFolderDelete.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(352, 284)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 28)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Sluiten"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Frm_502
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 324)
        Me.Controls.Add(Me.lstvFolders)
        Me.Controls.Add(Me.btnFolderAdd)
        Me.Controls.Add(Me.btnFolderRename)
        Me.Controls.Add(Me.btnFolderDelete)
        Me.Controls.Add(Me.btnClose)
        Me.Name = "Frm_502"
        Me.Text = "Discogs: mappen van de collectie"
        Me.ResumeLayout(False)

    End Sub

End Class
