<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_501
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

    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents tcDiscogs As System.Windows.Forms.TabControl
    Friend WithEvents tpgCollection As System.Windows.Forms.TabPage
    Friend WithEvents tpgWantlist As System.Windows.Forms.TabPage
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents cbFolder As System.Windows.Forms.ComboBox
    Friend WithEvents lstvCollection As System.Windows.Forms.ListView
    Friend WithEvents lstvWantlist As System.Windows.Forms.ListView
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnAddToMuziekDatabase As System.Windows.Forms.Button
    Friend WithEvents btnRemoveFromDiscogs As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.tcDiscogs = New System.Windows.Forms.TabControl()
        Me.tpgCollection = New System.Windows.Forms.TabPage()
        Me.tpgWantlist = New System.Windows.Forms.TabPage()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.cbFolder = New System.Windows.Forms.ComboBox()
        Me.lstvCollection = New System.Windows.Forms.ListView()
        Me.lstvWantlist = New System.Windows.Forms.ListView()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnAddToMuziekDatabase = New System.Windows.Forms.Button()
        Me.btnRemoveFromDiscogs = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.tcDiscogs.SuspendLayout()
        Me.tpgCollection.SuspendLayout()
        Me.tpgWantlist.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAccount
        '
        Me.lblAccount.AutoSize = True
        Me.lblAccount.Location = New System.Drawing.Point(12, 12)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.TabIndex = 0
        '
        'tcDiscogs
        '
        Me.tcDiscogs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcDiscogs.Controls.Add(Me.tpgCollection)
        Me.tcDiscogs.Controls.Add(Me.tpgWantlist)
        Me.tcDiscogs.Location = New System.Drawing.Point(12, 36)
        Me.tcDiscogs.Name = "tcDiscogs"
        Me.tcDiscogs.SelectedIndex = 0
        Me.tcDiscogs.Size = New System.Drawing.Size(760, 470)
        Me.tcDiscogs.TabIndex = 1
        '
        'tpgCollection
        '
        Me.tpgCollection.Controls.Add(Me.lblFolder)
        Me.tpgCollection.Controls.Add(Me.cbFolder)
        Me.tpgCollection.Controls.Add(Me.lstvCollection)
        Me.tpgCollection.Location = New System.Drawing.Point(4, 22)
        Me.tpgCollection.Name = "tpgCollection"
        Me.tpgCollection.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgCollection.Size = New System.Drawing.Size(752, 444)
        Me.tpgCollection.TabIndex = 0
        Me.tpgCollection.Text = "Collectie"
        Me.tpgCollection.UseVisualStyleBackColor = True
        '
        'lblFolder
        '
        Me.lblFolder.AutoSize = True
        Me.lblFolder.Location = New System.Drawing.Point(6, 11)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.TabIndex = 0
        Me.lblFolder.Text = "Map:"
        '
        'cbFolder
        '
        Me.cbFolder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFolder.FormattingEnabled = True
        Me.cbFolder.Location = New System.Drawing.Point(50, 8)
        Me.cbFolder.Name = "cbFolder"
        Me.cbFolder.Size = New System.Drawing.Size(250, 21)
        Me.cbFolder.TabIndex = 1
        '
        'lstvCollection
        '
        Me.lstvCollection.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvCollection.FullRowSelect = True
        Me.lstvCollection.HideSelection = False
        Me.lstvCollection.Location = New System.Drawing.Point(6, 36)
        Me.lstvCollection.MultiSelect = False
        Me.lstvCollection.Name = "lstvCollection"
        Me.lstvCollection.Size = New System.Drawing.Size(740, 402)
        Me.lstvCollection.TabIndex = 2
        Me.lstvCollection.UseCompatibleStateImageBehavior = False
        Me.lstvCollection.View = System.Windows.Forms.View.Details
        '
        'tpgWantlist
        '
        Me.tpgWantlist.Controls.Add(Me.lstvWantlist)
        Me.tpgWantlist.Location = New System.Drawing.Point(4, 22)
        Me.tpgWantlist.Name = "tpgWantlist"
        Me.tpgWantlist.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgWantlist.Size = New System.Drawing.Size(752, 444)
        Me.tpgWantlist.TabIndex = 1
        Me.tpgWantlist.Text = "Verlanglijst"
        Me.tpgWantlist.UseVisualStyleBackColor = True
        '
        'lstvWantlist
        '
        Me.lstvWantlist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstvWantlist.FullRowSelect = True
        Me.lstvWantlist.HideSelection = False
        Me.lstvWantlist.MultiSelect = False
        Me.lstvWantlist.Name = "lstvWantlist"
        Me.lstvWantlist.TabIndex = 0
        Me.lstvWantlist.UseCompatibleStateImageBehavior = False
        Me.lstvWantlist.View = System.Windows.Forms.View.Details
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Location = New System.Drawing.Point(12, 516)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(100, 28)
        Me.btnRefresh.TabIndex = 2
        Me.btnRefresh.Text = "Vernieuwen"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnAddToMuziekDatabase
        '
        Me.btnAddToMuziekDatabase.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddToMuziekDatabase.Location = New System.Drawing.Point(120, 516)
        Me.btnAddToMuziekDatabase.Name = "btnAddToMuziekDatabase"
        Me.btnAddToMuziekDatabase.Size = New System.Drawing.Size(200, 28)
        Me.btnAddToMuziekDatabase.TabIndex = 3
        Me.btnAddToMuziekDatabase.Text = "Toevoegen aan MuziekDatabase"
        Me.btnAddToMuziekDatabase.UseVisualStyleBackColor = True
        '
        'btnRemoveFromDiscogs
        '
        Me.btnRemoveFromDiscogs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveFromDiscogs.Location = New System.Drawing.Point(328, 516)
        Me.btnRemoveFromDiscogs.Name = "btnRemoveFromDiscogs"
        Me.btnRemoveFromDiscogs.Size = New System.Drawing.Size(170, 28)
        Me.btnRemoveFromDiscogs.TabIndex = 4
        Me.btnRemoveFromDiscogs.Text = "Verwijderen van Discogs"
        Me.btnRemoveFromDiscogs.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(672, 516)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 28)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Sluiten"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Frm_501
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 556)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.tcDiscogs)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnAddToMuziekDatabase)
        Me.Controls.Add(Me.btnRemoveFromDiscogs)
        Me.Controls.Add(Me.btnClose)
        Me.Name = "Frm_501"
        Me.Text = "Discogs: collectie en verlanglijst"
        Me.tpgWantlist.ResumeLayout(False)
        Me.tpgCollection.ResumeLayout(False)
        Me.tpgCollection.PerformLayout()
        Me.tcDiscogs.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
