Partial Class Frm_411
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As Panel
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents trvwFolders As TreeView
    Friend WithEvents lstvwFolderContents As ListView
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents clmName As ColumnHeader
    Friend WithEvents clmModified As ColumnHeader
    Friend WithEvents clmSize As ColumnHeader
    Friend WithEvents ImageList2 As ImageList
    Friend WithEvents cmsListviewItem As ContextMenuStrip
    Friend WithEvents tsmiFileCut As ToolStripMenuItem
    Friend WithEvents tsmiFileCopy As ToolStripMenuItem
    Friend WithEvents tsmiFileDelete As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsmiFileRename As ToolStripMenuItem
    Friend WithEvents cmsTreeviewItem As ContextMenuStrip
    Friend WithEvents tsmiTrvwCut As ToolStripMenuItem
    Friend WithEvents tsmiTrvwCopy As ToolStripMenuItem
    Friend WithEvents tsmiTrvwDelete As ToolStripMenuItem
    Friend WithEvents tsmiFolderNew As ToolStripMenuItem
    Friend WithEvents ImageList3 As ImageList
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents tsslCountOfItems As ToolStripStatusLabel
    Friend WithEvents txtFileSearch As TextBox
    Friend WithEvents tsslCountOfSelectedItems As ToolStripStatusLabel
    Friend WithEvents btnSearchForFiles As Button
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents tsmiVernieuwen As ToolStripMenuItem
    Friend WithEvents tspbProgress As ToolStripProgressBar
    Friend WithEvents tsslAction As ToolStripStatusLabel
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents txtFullPath As TextBox
    Friend WithEvents tsmiTrvwRename As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents tsmiTrvwNewFolder As ToolStripMenuItem
    Friend WithEvents tsmiTrackInfo As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents tsmiSpeelAudiobestand As ToolStripMenuItem
    Friend WithEvents tsmiFilePaste As ToolStripMenuItem
    Friend WithEvents tsmiFileSelectAll As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents tsmiFileArtistInfo As ToolStripMenuItem
    Friend WithEvents tmrUpdateFileName_A As Timer
    Friend WithEvents tmrUpdateFileName_B As Timer

    Friend WithEvents tsMain As ToolStrip
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents FSW_treeview_1 As System.IO.FileSystemWatcher
    Friend WithEvents FSW_treeview_2 As System.IO.FileSystemWatcher
    Friend WithEvents FSW_treeview_3 As System.IO.FileSystemWatcher
    Friend WithEvents FSW_treeview_4 As System.IO.FileSystemWatcher
    Friend WithEvents FSW_treeview_5 As System.IO.FileSystemWatcher
    Friend WithEvents tsmiFileAlbumInfo As ToolStripMenuItem
    Friend WithEvents tsmiOpenInExternalAudioEditor As ToolStripMenuItem
    Friend WithEvents tsmiAddHarddiskaudioTrack As ToolStripMenuItem
    Friend WithEvents tsbtnRefresh As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents lblLabelArtiest As Label
    Friend WithEvents lblLabelTitel As Label
    Friend WithEvents lblLabelUitvoering As Label
    Friend WithEvents lblLabelKwaliteit As Label
    Friend WithEvents lblLabelJaar As Label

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbtnNavBack = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnNavNext = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnNavParent = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnddNavFolders = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtnArtiestInfo = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnAlbumInfo = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnTrackInfo = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnAudioPlayer = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnExternalAudioEditor = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtnCut = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnCopy = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnPaste = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnDeleteFile = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnRenameFileOrFolder = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnNewFolder = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtnSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnSelectNothing = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtnShowMatchedFiles = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnShowUnmatchedFiles = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnShowMissingAudioFiles = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnShowUnmatchedAndMissingFiles = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.txtFullPath = New System.Windows.Forms.TextBox()
        Me.txtFileSearch = New System.Windows.Forms.TextBox()
        Me.btnSearchForFiles = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.trvwFolders = New System.Windows.Forms.TreeView()
        Me.cmsTreeviewItem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiFolderArtistInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFolderAlbumInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFolderAfspelen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiTrvwCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrvwCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrvwPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrvwDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrvwRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrvwNewFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.lblNotInDatabase = New System.Windows.Forms.Label()
        Me.lblLabelArtiest = New System.Windows.Forms.Label()
        Me.lblArtiest = New System.Windows.Forms.Label()
        Me.lblLabelTitel = New System.Windows.Forms.Label()
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.lblLabelUitvoering = New System.Windows.Forms.Label()
        Me.lblUitvoering = New System.Windows.Forms.Label()
        Me.lblLabelComponist = New System.Windows.Forms.Label()
        Me.lblComponist = New System.Windows.Forms.Label()
        Me.lblLabelGenre = New System.Windows.Forms.Label()
        Me.lblGenre = New System.Windows.Forms.Label()
        Me.lblLabelKwaliteit = New System.Windows.Forms.Label()
        Me.lblKwaliteit = New System.Windows.Forms.Label()
        Me.lblLabelJaar = New System.Windows.Forms.Label()
        Me.lblJaar = New System.Windows.Forms.Label()
        Me.lblLabelTracktijd = New System.Windows.Forms.Label()
        Me.lblTracktijd = New System.Windows.Forms.Label()
        Me.lblLabelAudioBestandDuur = New System.Windows.Forms.Label()
        Me.lblAudioBestandDuur = New System.Windows.Forms.Label()
        Me.lstvwFolderContents = New System.Windows.Forms.ListView()
        Me.clmName = New System.Windows.Forms.ColumnHeader()
        Me.clmModified = New System.Windows.Forms.ColumnHeader()
        Me.clmSize = New System.Windows.Forms.ColumnHeader()
        Me.cmsListviewItem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiFileArtistInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFileAlbumInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrackInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSpeelAudiobestand = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOpenInExternalAudioEditor = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAddHarddiskaudioTrack = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiFileCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFileCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFilePaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFileDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFileRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFolderNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiFileSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSelectNothing = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiShowMatchedFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiShowUnmatchedFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiShowMissingAudioFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiShowUnmatchedAndMissingFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiVernieuwen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tsslCountOfItems = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslCountOfSelectedItems = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslTrackDuration = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslAction = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tspbProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrUpdateFileName_A = New System.Windows.Forms.Timer(Me.components)
        Me.tmrUpdateFileName_B = New System.Windows.Forms.Timer(Me.components)
        Me.tmrUpdateFolderName_A = New System.Windows.Forms.Timer(Me.components)
        Me.tmrUpdateFolderName_B = New System.Windows.Forms.Timer(Me.components)
        Me.tmrShiftTab = New System.Windows.Forms.Timer(Me.components)
        Me.tmrTab = New System.Windows.Forms.Timer(Me.components)
        Me.bgwGetFileSyncStatus = New System.ComponentModel.BackgroundWorker()
        Me.bgwGetFolderSyncStatus = New System.ComponentModel.BackgroundWorker()
        Me.FSW_listview = New System.IO.FileSystemWatcher()
        Me.FSW_treeview_1 = New System.IO.FileSystemWatcher()
        Me.FSW_treeview_2 = New System.IO.FileSystemWatcher()
        Me.FSW_treeview_3 = New System.IO.FileSystemWatcher()
        Me.FSW_treeview_4 = New System.IO.FileSystemWatcher()
        Me.FSW_treeview_5 = New System.IO.FileSystemWatcher()
        Me.tsMain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.cmsTreeviewItem.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.cmsListviewItem.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.FSW_listview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FSW_treeview_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FSW_treeview_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FSW_treeview_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FSW_treeview_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FSW_treeview_5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tsMain
        '
        Me.tsMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnNavBack, Me.tsbtnNavNext, Me.tsbtnNavParent, Me.tsbtnddNavFolders, Me.ToolStripSeparator10, Me.tsbtnArtiestInfo, Me.tsbtnAlbumInfo, Me.tsbtnTrackInfo, Me.tsbtnAudioPlayer, Me.tsbtnExternalAudioEditor, Me.ToolStripSeparator11, Me.tsbtnCut, Me.tsbtnCopy, Me.tsbtnPaste, Me.tsbtnDeleteFile, Me.tsbtnRenameFileOrFolder, Me.tsbtnNewFolder, Me.ToolStripSeparator12, Me.tsbtnSelectAll, Me.tsbtnSelectNothing, Me.ToolStripSeparator13, Me.tsbtnShowMatchedFiles, Me.tsbtnShowUnmatchedFiles, Me.tsbtnShowMissingAudioFiles, Me.tsbtnShowUnmatchedAndMissingFiles, Me.ToolStripSeparator14, Me.tsbtnRefresh})
        Me.tsMain.Location = New System.Drawing.Point(0, 0)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(1000, 25)
        Me.tsMain.TabIndex = 0
        Me.tsMain.Text = "ToolStrip1"
        '
        'tsbtnNavBack
        '
        Me.tsbtnNavBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnNavBack.Enabled = False
        Me.tsbtnNavBack.Name = "tsbtnNavBack"
        Me.tsbtnNavBack.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnNavBack.Text = "<"
        '
        'tsbtnNavNext
        '
        Me.tsbtnNavNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnNavNext.Enabled = False
        Me.tsbtnNavNext.Name = "tsbtnNavNext"
        Me.tsbtnNavNext.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnNavNext.Text = ">"
        '
        'tsbtnNavParent
        '
        Me.tsbtnNavParent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnNavParent.Enabled = False
        Me.tsbtnNavParent.Name = "tsbtnNavParent"
        Me.tsbtnNavParent.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnNavParent.Text = "^"
        '
        'tsbtnddNavFolders
        '
        Me.tsbtnddNavFolders.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnddNavFolders.Enabled = False
        Me.tsbtnddNavFolders.Name = "tsbtnddNavFolders"
        Me.tsbtnddNavFolders.Size = New System.Drawing.Size(29, 22)
        Me.tsbtnddNavFolders.ToolTipText = "Recente mappen"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtnArtiestInfo
        '
        Me.tsbtnArtiestInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnArtiestInfo.Name = "tsbtnArtiestInfo"
        Me.tsbtnArtiestInfo.Size = New System.Drawing.Size(45, 22)
        Me.tsbtnArtiestInfo.Text = "Artiest"
        Me.tsbtnArtiestInfo.ToolTipText = "Artiestinformatie"
        '
        'tsbtnAlbumInfo
        '
        Me.tsbtnAlbumInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnAlbumInfo.Name = "tsbtnAlbumInfo"
        Me.tsbtnAlbumInfo.Size = New System.Drawing.Size(44, 22)
        Me.tsbtnAlbumInfo.Text = "Album"
        Me.tsbtnAlbumInfo.ToolTipText = "Albuminformatie"
        '
        'tsbtnTrackInfo
        '
        Me.tsbtnTrackInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnTrackInfo.Name = "tsbtnTrackInfo"
        Me.tsbtnTrackInfo.Size = New System.Drawing.Size(38, 22)
        Me.tsbtnTrackInfo.Text = "Track"
        Me.tsbtnTrackInfo.ToolTipText = "Trackinformatie"
        '
        'tsbtnAudioPlayer
        '
        Me.tsbtnAudioPlayer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnAudioPlayer.Name = "tsbtnAudioPlayer"
        Me.tsbtnAudioPlayer.Size = New System.Drawing.Size(55, 22)
        Me.tsbtnAudioPlayer.Text = "Afspelen"
        Me.tsbtnAudioPlayer.ToolTipText = "Track(s) afspelen"
        '
        'tsbtnExternalAudioEditor
        '
        Me.tsbtnExternalAudioEditor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnExternalAudioEditor.Name = "tsbtnExternalAudioEditor"
        Me.tsbtnExternalAudioEditor.Size = New System.Drawing.Size(46, 22)
        Me.tsbtnExternalAudioEditor.Text = "Editor"
        Me.tsbtnExternalAudioEditor.ToolTipText = "Openen in externe audio-editor"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtnCut
        '
        Me.tsbtnCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnCut.Name = "tsbtnCut"
        Me.tsbtnCut.Size = New System.Drawing.Size(51, 22)
        Me.tsbtnCut.Text = "Knippen"
        '
        'tsbtnCopy
        '
        Me.tsbtnCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnCopy.Name = "tsbtnCopy"
        Me.tsbtnCopy.Size = New System.Drawing.Size(58, 22)
        Me.tsbtnCopy.Text = "Kopiëren"
        '
        'tsbtnPaste
        '
        Me.tsbtnPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnPaste.Enabled = False
        Me.tsbtnPaste.Name = "tsbtnPaste"
        Me.tsbtnPaste.Size = New System.Drawing.Size(50, 22)
        Me.tsbtnPaste.Text = "Plakken"
        '
        'tsbtnDeleteFile
        '
        Me.tsbtnDeleteFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnDeleteFile.Name = "tsbtnDeleteFile"
        Me.tsbtnDeleteFile.Size = New System.Drawing.Size(70, 22)
        Me.tsbtnDeleteFile.Text = "Verwijderen"
        '
        'tsbtnRenameFileOrFolder
        '
        Me.tsbtnRenameFileOrFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnRenameFileOrFolder.Name = "tsbtnRenameFileOrFolder"
        Me.tsbtnRenameFileOrFolder.Size = New System.Drawing.Size(59, 22)
        Me.tsbtnRenameFileOrFolder.Text = "Hernoem"
        Me.tsbtnRenameFileOrFolder.ToolTipText = "Naam wijzigen"
        '
        'tsbtnNewFolder
        '
        Me.tsbtnNewFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnNewFolder.Name = "tsbtnNewFolder"
        Me.tsbtnNewFolder.Size = New System.Drawing.Size(71, 22)
        Me.tsbtnNewFolder.Text = "Nieuwe map"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtnSelectAll
        '
        Me.tsbtnSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnSelectAll.Name = "tsbtnSelectAll"
        Me.tsbtnSelectAll.Size = New System.Drawing.Size(29, 22)
        Me.tsbtnSelectAll.Text = "Alles"
        Me.tsbtnSelectAll.ToolTipText = "Alles selecteren"
        '
        'tsbtnSelectNothing
        '
        Me.tsbtnSelectNothing.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnSelectNothing.Name = "tsbtnSelectNothing"
        Me.tsbtnSelectNothing.Size = New System.Drawing.Size(37, 22)
        Me.tsbtnSelectNothing.Text = "Niets"
        Me.tsbtnSelectNothing.ToolTipText = "Niets selecteren"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtnShowMatchedFiles
        '
        Me.tsbtnShowMatchedFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnShowMatchedFiles.Name = "tsbtnShowMatchedFiles"
        Me.tsbtnShowMatchedFiles.Size = New System.Drawing.Size(65, 22)
        Me.tsbtnShowMatchedFiles.Text = "Gekoppeld"
        Me.tsbtnShowMatchedFiles.ToolTipText = "Alleen gekoppelde bestanden tonen"
        '
        'tsbtnShowUnmatchedFiles
        '
        Me.tsbtnShowUnmatchedFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnShowUnmatchedFiles.Name = "tsbtnShowUnmatchedFiles"
        Me.tsbtnShowUnmatchedFiles.Size = New System.Drawing.Size(88, 22)
        Me.tsbtnShowUnmatchedFiles.Text = "Niet gekoppeld"
        Me.tsbtnShowUnmatchedFiles.ToolTipText = "Alleen niet gekoppelde bestanden tonen"
        '
        'tsbtnShowMissingAudioFiles
        '
        Me.tsbtnShowMissingAudioFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnShowMissingAudioFiles.Name = "tsbtnShowMissingAudioFiles"
        Me.tsbtnShowMissingAudioFiles.Size = New System.Drawing.Size(62, 22)
        Me.tsbtnShowMissingAudioFiles.Text = "Ontbrekend"
        Me.tsbtnShowMissingAudioFiles.ToolTipText = "Alleen ontbrekende audiobestanden tonen"
        '
        'tsbtnShowUnmatchedAndMissingFiles
        '
        Me.tsbtnShowUnmatchedAndMissingFiles.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnShowUnmatchedAndMissingFiles.Name = "tsbtnShowUnmatchedAndMissingFiles"
        Me.tsbtnShowUnmatchedAndMissingFiles.Size = New System.Drawing.Size(150, 22)
        Me.tsbtnShowUnmatchedAndMissingFiles.Text = "Niet gekoppeld/ontbrekend"
        Me.tsbtnShowUnmatchedAndMissingFiles.ToolTipText = "Niet gekoppelde en ontbrekende bestanden tonen"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtnRefresh
        '
        Me.tsbtnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnRefresh.Name = "tsbtnRefresh"
        Me.tsbtnRefresh.Size = New System.Drawing.Size(67, 22)
        Me.tsbtnRefresh.Text = "Vernieuwen"
        '
        'txtFullPath
        '
        Me.txtFullPath.Location = New System.Drawing.Point(8, 30)
        Me.txtFullPath.Name = "txtFullPath"
        Me.txtFullPath.Size = New System.Drawing.Size(580, 22)
        Me.txtFullPath.TabIndex = 1
        '
        'txtFileSearch
        '
        Me.txtFileSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileSearch.Location = New System.Drawing.Point(763, 30)
        Me.txtFileSearch.Name = "txtFileSearch"
        Me.txtFileSearch.Size = New System.Drawing.Size(205, 22)
        Me.txtFileSearch.TabIndex = 2
        '
        'btnSearchForFiles
        '
        Me.btnSearchForFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchForFiles.Enabled = False
        Me.btnSearchForFiles.Location = New System.Drawing.Point(968, 29)
        Me.btnSearchForFiles.Name = "btnSearchForFiles"
        Me.btnSearchForFiles.Size = New System.Drawing.Size(24, 24)
        Me.btnSearchForFiles.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnSearchForFiles, "Bestanden zoeken")
        Me.btnSearchForFiles.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Location = New System.Drawing.Point(8, 58)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(984, 555)
        Me.Panel1.TabIndex = 4
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.trvwFolders)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(984, 555)
        Me.SplitContainer1.SplitterDistance = 300
        Me.SplitContainer1.TabIndex = 0
        '
        'trvwFolders
        '
        Me.trvwFolders.AllowDrop = True
        Me.trvwFolders.ContextMenuStrip = Me.cmsTreeviewItem
        Me.trvwFolders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvwFolders.HideSelection = False
        Me.trvwFolders.ImageIndex = 0
        Me.trvwFolders.ImageList = Me.ImageList1
        Me.trvwFolders.LabelEdit = True
        Me.trvwFolders.Location = New System.Drawing.Point(0, 0)
        Me.trvwFolders.Name = "trvwFolders"
        Me.trvwFolders.SelectedImageIndex = 0
        Me.trvwFolders.Size = New System.Drawing.Size(300, 555)
        Me.trvwFolders.TabIndex = 0
        '
        'cmsTreeviewItem
        '
        Me.cmsTreeviewItem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFolderArtistInfo, Me.tsmiFolderAlbumInfo, Me.tsmiFolderAfspelen, Me.ToolStripSeparator5, Me.tsmiTrvwCut, Me.tsmiTrvwCopy, Me.tsmiTrvwPaste, Me.tsmiTrvwDelete, Me.tsmiTrvwRename, Me.tsmiTrvwNewFolder})
        Me.cmsTreeviewItem.Name = "cmsTreeviewItem"
        Me.cmsTreeviewItem.Size = New System.Drawing.Size(181, 208)
        '
        'tsmiFolderArtistInfo
        '
        Me.tsmiFolderArtistInfo.Name = "tsmiFolderArtistInfo"
        Me.tsmiFolderArtistInfo.Size = New System.Drawing.Size(180, 22)
        Me.tsmiFolderArtistInfo.Text = "Artiestinformatie"
        '
        'tsmiFolderAlbumInfo
        '
        Me.tsmiFolderAlbumInfo.Name = "tsmiFolderAlbumInfo"
        Me.tsmiFolderAlbumInfo.Size = New System.Drawing.Size(180, 22)
        Me.tsmiFolderAlbumInfo.Text = "Albuminformatie"
        '
        'tsmiFolderAfspelen
        '
        Me.tsmiFolderAfspelen.Name = "tsmiFolderAfspelen"
        Me.tsmiFolderAfspelen.Size = New System.Drawing.Size(180, 22)
        Me.tsmiFolderAfspelen.Text = "Album afspelen"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(177, 6)
        '
        'tsmiTrvwCut
        '
        Me.tsmiTrvwCut.Name = "tsmiTrvwCut"
        Me.tsmiTrvwCut.Size = New System.Drawing.Size(180, 22)
        Me.tsmiTrvwCut.Text = "Knippen"
        '
        'tsmiTrvwCopy
        '
        Me.tsmiTrvwCopy.Name = "tsmiTrvwCopy"
        Me.tsmiTrvwCopy.Size = New System.Drawing.Size(180, 22)
        Me.tsmiTrvwCopy.Text = "Kopiëren"
        '
        'tsmiTrvwPaste
        '
        Me.tsmiTrvwPaste.Name = "tsmiTrvwPaste"
        Me.tsmiTrvwPaste.Size = New System.Drawing.Size(180, 22)
        Me.tsmiTrvwPaste.Text = "Plakken"
        '
        'tsmiTrvwDelete
        '
        Me.tsmiTrvwDelete.Name = "tsmiTrvwDelete"
        Me.tsmiTrvwDelete.Size = New System.Drawing.Size(180, 22)
        Me.tsmiTrvwDelete.Text = "Verwijderen"
        '
        'tsmiTrvwRename
        '
        Me.tsmiTrvwRename.Name = "tsmiTrvwRename"
        Me.tsmiTrvwRename.Size = New System.Drawing.Size(180, 22)
        Me.tsmiTrvwRename.Text = "Naam wijzigen"
        '
        'tsmiTrvwNewFolder
        '
        Me.tsmiTrvwNewFolder.Name = "tsmiTrvwNewFolder"
        Me.tsmiTrvwNewFolder.Size = New System.Drawing.Size(180, 22)
        Me.tsmiTrvwNewFolder.Text = "Nieuwe map"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.Add("MuziekDatabaseVerkennerFolder", My.Resources.Resources.folder_16)
        Me.ImageList1.Images.Add("icnHarddiskAudioAlbum", New System.Drawing.Bitmap(16, 16))
        Me.ImageList1.Images.Add("MuziekDatabaseVerkennerMyBronMappen", New System.Drawing.Bitmap(16, 16))
        Me.ImageList1.Images.Add("MuziekDatabaseVerkennerBronMap", New System.Drawing.Bitmap(16, 16))
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblNotInDatabase)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblLabelArtiest)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblArtiest)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblLabelTitel)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblTitel)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblLabelUitvoering)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblUitvoering)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblLabelComponist)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblComponist)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblLabelGenre)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblGenre)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblLabelKwaliteit)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblKwaliteit)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblLabelJaar)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblJaar)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblLabelTracktijd)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblTracktijd)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblLabelAudioBestandDuur)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblAudioBestandDuur)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.lstvwFolderContents)
        Me.SplitContainer2.Size = New System.Drawing.Size(680, 555)
        Me.SplitContainer2.SplitterDistance = 180
        Me.SplitContainer2.TabIndex = 0
        '
        'lblNotInDatabase
        '
        Me.lblNotInDatabase.BackColor = System.Drawing.SystemColors.Control
        Me.lblNotInDatabase.Location = New System.Drawing.Point(0, 0)
        Me.lblNotInDatabase.Name = "lblNotInDatabase"
        Me.lblNotInDatabase.Size = New System.Drawing.Size(680, 180)
        Me.lblNotInDatabase.TabIndex = 0
        Me.lblNotInDatabase.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNotInDatabase.Visible = False
        '
        'lblLabelArtiest
        '
        Me.lblLabelArtiest.Location = New System.Drawing.Point(6, 18)
        Me.lblLabelArtiest.Name = "lblLabelArtiest"
        Me.lblLabelArtiest.Size = New System.Drawing.Size(110, 16)
        Me.lblLabelArtiest.Text = "Artiest:"
        '
        'lblArtiest
        '
        Me.lblArtiest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblArtiest.Location = New System.Drawing.Point(120, 18)
        Me.lblArtiest.Name = "lblArtiest"
        Me.lblArtiest.Size = New System.Drawing.Size(550, 16)
        '
        'lblLabelTitel
        '
        Me.lblLabelTitel.Location = New System.Drawing.Point(6, 36)
        Me.lblLabelTitel.Name = "lblLabelTitel"
        Me.lblLabelTitel.Size = New System.Drawing.Size(110, 16)
        Me.lblLabelTitel.Text = "Titel:"
        '
        'lblTitel
        '
        Me.lblTitel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitel.Location = New System.Drawing.Point(120, 36)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(550, 16)
        '
        'lblLabelUitvoering
        '
        Me.lblLabelUitvoering.Location = New System.Drawing.Point(6, 54)
        Me.lblLabelUitvoering.Name = "lblLabelUitvoering"
        Me.lblLabelUitvoering.Size = New System.Drawing.Size(110, 16)
        Me.lblLabelUitvoering.Text = "Uitvoering:"
        '
        'lblUitvoering
        '
        Me.lblUitvoering.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUitvoering.Location = New System.Drawing.Point(120, 54)
        Me.lblUitvoering.Name = "lblUitvoering"
        Me.lblUitvoering.Size = New System.Drawing.Size(550, 16)
        '
        'lblLabelComponist
        '
        Me.lblLabelComponist.Location = New System.Drawing.Point(6, 72)
        Me.lblLabelComponist.Name = "lblLabelComponist"
        Me.lblLabelComponist.Size = New System.Drawing.Size(110, 16)
        Me.lblLabelComponist.Text = "Componist:"
        '
        'lblComponist
        '
        Me.lblComponist.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblComponist.Location = New System.Drawing.Point(120, 72)
        Me.lblComponist.Name = "lblComponist"
        Me.lblComponist.Size = New System.Drawing.Size(550, 16)
        '
        'lblLabelGenre
        '
        Me.lblLabelGenre.Location = New System.Drawing.Point(6, 90)
        Me.lblLabelGenre.Name = "lblLabelGenre"
        Me.lblLabelGenre.Size = New System.Drawing.Size(110, 16)
        Me.lblLabelGenre.Text = "Genre:"
        '
        'lblGenre
        '
        Me.lblGenre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGenre.Location = New System.Drawing.Point(120, 90)
        Me.lblGenre.Name = "lblGenre"
        Me.lblGenre.Size = New System.Drawing.Size(550, 16)
        '
        'lblLabelKwaliteit
        '
        Me.lblLabelKwaliteit.Location = New System.Drawing.Point(6, 108)
        Me.lblLabelKwaliteit.Name = "lblLabelKwaliteit"
        Me.lblLabelKwaliteit.Size = New System.Drawing.Size(110, 16)
        Me.lblLabelKwaliteit.Text = "Kwaliteit:"
        '
        'lblKwaliteit
        '
        Me.lblKwaliteit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblKwaliteit.Location = New System.Drawing.Point(120, 108)
        Me.lblKwaliteit.Name = "lblKwaliteit"
        Me.lblKwaliteit.Size = New System.Drawing.Size(550, 16)
        '
        'lblLabelJaar
        '
        Me.lblLabelJaar.Location = New System.Drawing.Point(6, 126)
        Me.lblLabelJaar.Name = "lblLabelJaar"
        Me.lblLabelJaar.Size = New System.Drawing.Size(110, 16)
        Me.lblLabelJaar.Text = "Jaar:"
        '
        'lblJaar
        '
        Me.lblJaar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblJaar.Location = New System.Drawing.Point(120, 126)
        Me.lblJaar.Name = "lblJaar"
        Me.lblJaar.Size = New System.Drawing.Size(550, 16)
        '
        'lblLabelTracktijd
        '
        Me.lblLabelTracktijd.Location = New System.Drawing.Point(6, 144)
        Me.lblLabelTracktijd.Name = "lblLabelTracktijd"
        Me.lblLabelTracktijd.Size = New System.Drawing.Size(110, 16)
        Me.lblLabelTracktijd.Text = "Tracktijd:"
        '
        'lblTracktijd
        '
        Me.lblTracktijd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTracktijd.Location = New System.Drawing.Point(120, 144)
        Me.lblTracktijd.Name = "lblTracktijd"
        Me.lblTracktijd.Size = New System.Drawing.Size(550, 16)
        '
        'lblLabelAudioBestandDuur
        '
        Me.lblLabelAudioBestandDuur.Location = New System.Drawing.Point(6, 162)
        Me.lblLabelAudioBestandDuur.Name = "lblLabelAudioBestandDuur"
        Me.lblLabelAudioBestandDuur.Size = New System.Drawing.Size(110, 16)
        Me.lblLabelAudioBestandDuur.Text = "Duur audiobestand:"
        '
        'lblAudioBestandDuur
        '
        Me.lblAudioBestandDuur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAudioBestandDuur.Location = New System.Drawing.Point(120, 162)
        Me.lblAudioBestandDuur.Name = "lblAudioBestandDuur"
        Me.lblAudioBestandDuur.Size = New System.Drawing.Size(550, 16)
        '
        'lstvwFolderContents
        '
        Me.lstvwFolderContents.AllowDrop = True
        Me.lstvwFolderContents.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmName, Me.clmModified, Me.clmSize})
        Me.lstvwFolderContents.ContextMenuStrip = Me.cmsListviewItem
        Me.lstvwFolderContents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstvwFolderContents.FullRowSelect = True
        Me.lstvwFolderContents.HideSelection = False
        Me.lstvwFolderContents.LabelEdit = True
        Me.lstvwFolderContents.Location = New System.Drawing.Point(0, 0)
        Me.lstvwFolderContents.Name = "lstvwFolderContents"
        Me.lstvwFolderContents.Size = New System.Drawing.Size(680, 371)
        Me.lstvwFolderContents.SmallImageList = Me.ImageList2
        Me.lstvwFolderContents.TabIndex = 0
        Me.lstvwFolderContents.UseCompatibleStateImageBehavior = False
        Me.lstvwFolderContents.View = System.Windows.Forms.View.Details
        '
        'clmName
        '
        Me.clmName.Text = "Naam"
        Me.clmName.Width = 340
        '
        'clmModified
        '
        Me.clmModified.Text = "Gewijzigd op"
        Me.clmModified.Width = 130
        '
        'clmSize
        '
        Me.clmSize.Text = "Grootte"
        Me.clmSize.Width = 100
        '
        'cmsListviewItem
        '
        Me.cmsListviewItem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFileArtistInfo, Me.tsmiFileAlbumInfo, Me.tsmiTrackInfo, Me.ToolStripSeparator7, Me.tsmiSpeelAudiobestand, Me.tsmiOpenInExternalAudioEditor, Me.tsmiAddHarddiskaudioTrack, Me.ToolStripSeparator1, Me.tsmiFileCut, Me.tsmiFileCopy, Me.tsmiFilePaste, Me.tsmiFileDelete, Me.tsmiFileRename, Me.tsmiFolderNew, Me.ToolStripSeparator9, Me.tsmiFileSelectAll, Me.tsmiSelectNothing, Me.ToolStripSeparator4, Me.tsmiShowMatchedFiles, Me.tsmiShowUnmatchedFiles, Me.tsmiShowMissingAudioFiles, Me.tsmiShowUnmatchedAndMissingFiles, Me.ToolStripSeparator2, Me.tsmiVernieuwen})
        Me.cmsListviewItem.Name = "cmsListviewItem"
        Me.cmsListviewItem.Size = New System.Drawing.Size(301, 468)
        '
        'tsmiFileArtistInfo
        '
        Me.tsmiFileArtistInfo.Name = "tsmiFileArtistInfo"
        Me.tsmiFileArtistInfo.Size = New System.Drawing.Size(300, 22)
        Me.tsmiFileArtistInfo.Text = "Artiestinformatie"
        '
        'tsmiFileAlbumInfo
        '
        Me.tsmiFileAlbumInfo.Name = "tsmiFileAlbumInfo"
        Me.tsmiFileAlbumInfo.Size = New System.Drawing.Size(300, 22)
        Me.tsmiFileAlbumInfo.Text = "Albuminformatie"
        '
        'tsmiTrackInfo
        '
        Me.tsmiTrackInfo.Name = "tsmiTrackInfo"
        Me.tsmiTrackInfo.Size = New System.Drawing.Size(300, 22)
        Me.tsmiTrackInfo.Text = "Trackinformatie"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(297, 6)
        '
        'tsmiSpeelAudiobestand
        '
        Me.tsmiSpeelAudiobestand.Name = "tsmiSpeelAudiobestand"
        Me.tsmiSpeelAudiobestand.Size = New System.Drawing.Size(300, 22)
        Me.tsmiSpeelAudiobestand.Text = "Audiobestand afspelen"
        '
        'tsmiOpenInExternalAudioEditor
        '
        Me.tsmiOpenInExternalAudioEditor.Name = "tsmiOpenInExternalAudioEditor"
        Me.tsmiOpenInExternalAudioEditor.Size = New System.Drawing.Size(300, 22)
        Me.tsmiOpenInExternalAudioEditor.Text = "Openen in externe audio-editor"
        '
        'tsmiAddHarddiskaudioTrack
        '
        Me.tsmiAddHarddiskaudioTrack.Name = "tsmiAddHarddiskaudioTrack"
        Me.tsmiAddHarddiskaudioTrack.Size = New System.Drawing.Size(300, 22)
        Me.tsmiAddHarddiskaudioTrack.Text = "Harddiskaudio-track toevoegen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(297, 6)
        '
        'tsmiFileCut
        '
        Me.tsmiFileCut.Name = "tsmiFileCut"
        Me.tsmiFileCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.tsmiFileCut.Size = New System.Drawing.Size(300, 22)
        Me.tsmiFileCut.Text = "Knippen"
        '
        'tsmiFileCopy
        '
        Me.tsmiFileCopy.Name = "tsmiFileCopy"
        Me.tsmiFileCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.tsmiFileCopy.Size = New System.Drawing.Size(300, 22)
        Me.tsmiFileCopy.Text = "Kopiëren"
        '
        'tsmiFilePaste
        '
        Me.tsmiFilePaste.Name = "tsmiFilePaste"
        Me.tsmiFilePaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.tsmiFilePaste.Size = New System.Drawing.Size(300, 22)
        Me.tsmiFilePaste.Text = "Plakken"
        '
        'tsmiFileDelete
        '
        Me.tsmiFileDelete.Name = "tsmiFileDelete"
        Me.tsmiFileDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.tsmiFileDelete.Size = New System.Drawing.Size(300, 22)
        Me.tsmiFileDelete.Text = "Verwijderen"
        '
        'tsmiFileRename
        '
        Me.tsmiFileRename.Name = "tsmiFileRename"
        Me.tsmiFileRename.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.tsmiFileRename.Size = New System.Drawing.Size(300, 22)
        Me.tsmiFileRename.Text = "Naam wijzigen"
        '
        'tsmiFolderNew
        '
        Me.tsmiFolderNew.Name = "tsmiFolderNew"
        Me.tsmiFolderNew.Size = New System.Drawing.Size(300, 22)
        Me.tsmiFolderNew.Text = "Nieuwe map"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(297, 6)
        '
        'tsmiFileSelectAll
        '
        Me.tsmiFileSelectAll.Name = "tsmiFileSelectAll"
        Me.tsmiFileSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.tsmiFileSelectAll.Size = New System.Drawing.Size(300, 22)
        Me.tsmiFileSelectAll.Text = "Alles selecteren"
        '
        'tsmiSelectNothing
        '
        Me.tsmiSelectNothing.Name = "tsmiSelectNothing"
        Me.tsmiSelectNothing.Size = New System.Drawing.Size(300, 22)
        Me.tsmiSelectNothing.Text = "Niets selecteren"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(297, 6)
        '
        'tsmiShowMatchedFiles
        '
        Me.tsmiShowMatchedFiles.Name = "tsmiShowMatchedFiles"
        Me.tsmiShowMatchedFiles.Size = New System.Drawing.Size(300, 22)
        Me.tsmiShowMatchedFiles.Text = "Alleen gekoppelde bestanden tonen"
        '
        'tsmiShowUnmatchedFiles
        '
        Me.tsmiShowUnmatchedFiles.Name = "tsmiShowUnmatchedFiles"
        Me.tsmiShowUnmatchedFiles.Size = New System.Drawing.Size(300, 22)
        Me.tsmiShowUnmatchedFiles.Text = "Alleen niet gekoppelde bestanden tonen"
        '
        'tsmiShowMissingAudioFiles
        '
        Me.tsmiShowMissingAudioFiles.Name = "tsmiShowMissingAudioFiles"
        Me.tsmiShowMissingAudioFiles.Size = New System.Drawing.Size(300, 22)
        Me.tsmiShowMissingAudioFiles.Text = "Alleen ontbrekende audiobestanden tonen"
        '
        'tsmiShowUnmatchedAndMissingFiles
        '
        Me.tsmiShowUnmatchedAndMissingFiles.Name = "tsmiShowUnmatchedAndMissingFiles"
        Me.tsmiShowUnmatchedAndMissingFiles.Size = New System.Drawing.Size(300, 22)
        Me.tsmiShowUnmatchedAndMissingFiles.Text = "Niet gekoppelde en ontbrekende bestanden tonen"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(297, 6)
        '
        'tsmiVernieuwen
        '
        Me.tsmiVernieuwen.Name = "tsmiVernieuwen"
        Me.tsmiVernieuwen.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.tsmiVernieuwen.Size = New System.Drawing.Size(300, 22)
        Me.tsmiVernieuwen.Text = "Vernieuwen"
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.Add("MuziekDatabaseVerkennerFolder", My.Resources.Resources.folder_16)
        Me.ImageList2.Images.Add("icnHarddiskAudioAlbum", New System.Drawing.Bitmap(16, 16))
        '
        'ImageList3
        '
        Me.ImageList3.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList3.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList3.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslCountOfItems, Me.tsslCountOfSelectedItems, Me.tsslTrackDuration, Me.tsslAction, Me.tspbProgress})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 618)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1000, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsslCountOfItems
        '
        Me.tsslCountOfItems.AutoSize = False
        Me.tsslCountOfItems.Name = "tsslCountOfItems"
        Me.tsslCountOfItems.Size = New System.Drawing.Size(100, 17)
        Me.tsslCountOfItems.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslCountOfSelectedItems
        '
        Me.tsslCountOfSelectedItems.AutoSize = False
        Me.tsslCountOfSelectedItems.Name = "tsslCountOfSelectedItems"
        Me.tsslCountOfSelectedItems.Size = New System.Drawing.Size(140, 17)
        Me.tsslCountOfSelectedItems.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslTrackDuration
        '
        Me.tsslTrackDuration.AutoSize = False
        Me.tsslTrackDuration.Name = "tsslTrackDuration"
        Me.tsslTrackDuration.Size = New System.Drawing.Size(80, 17)
        Me.tsslTrackDuration.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslAction
        '
        Me.tsslAction.Name = "tsslAction"
        Me.tsslAction.Size = New System.Drawing.Size(563, 17)
        Me.tsslAction.Spring = True
        Me.tsslAction.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tspbProgress
        '
        Me.tspbProgress.Name = "tspbProgress"
        Me.tspbProgress.Size = New System.Drawing.Size(100, 16)
        Me.tspbProgress.Visible = False
        '
        'tmrUpdateFileName_A
        '
        Me.tmrUpdateFileName_A.Interval = 50
        '
        'tmrUpdateFileName_B
        '
        Me.tmrUpdateFileName_B.Interval = 50
        '
        'tmrUpdateFolderName_A
        '
        Me.tmrUpdateFolderName_A.Interval = 50
        '
        'tmrUpdateFolderName_B
        '
        Me.tmrUpdateFolderName_B.Interval = 50
        '
        'tmrShiftTab
        '
        Me.tmrShiftTab.Interval = 50
        '
        'tmrTab
        '
        Me.tmrTab.Interval = 50
        '
        'FSW_listview
        '
        Me.FSW_listview.EnableRaisingEvents = False
        Me.FSW_listview.NotifyFilter = CType((((System.IO.NotifyFilters.FileName Or System.IO.NotifyFilters.DirectoryName) Or System.IO.NotifyFilters.Size) Or System.IO.NotifyFilters.LastWrite), System.IO.NotifyFilters)
        Me.FSW_listview.SynchronizingObject = Me
        '
        'FSW_treeview_1
        '
        Me.FSW_treeview_1.EnableRaisingEvents = False
        Me.FSW_treeview_1.IncludeSubdirectories = True
        Me.FSW_treeview_1.NotifyFilter = System.IO.NotifyFilters.DirectoryName
        Me.FSW_treeview_1.SynchronizingObject = Me
        '
        'FSW_treeview_2
        '
        Me.FSW_treeview_2.EnableRaisingEvents = False
        Me.FSW_treeview_2.IncludeSubdirectories = True
        Me.FSW_treeview_2.NotifyFilter = System.IO.NotifyFilters.DirectoryName
        Me.FSW_treeview_2.SynchronizingObject = Me
        '
        'FSW_treeview_3
        '
        Me.FSW_treeview_3.EnableRaisingEvents = False
        Me.FSW_treeview_3.IncludeSubdirectories = True
        Me.FSW_treeview_3.NotifyFilter = System.IO.NotifyFilters.DirectoryName
        Me.FSW_treeview_3.SynchronizingObject = Me
        '
        'FSW_treeview_4
        '
        Me.FSW_treeview_4.EnableRaisingEvents = False
        Me.FSW_treeview_4.IncludeSubdirectories = True
        Me.FSW_treeview_4.NotifyFilter = System.IO.NotifyFilters.DirectoryName
        Me.FSW_treeview_4.SynchronizingObject = Me
        '
        'FSW_treeview_5
        '
        Me.FSW_treeview_5.EnableRaisingEvents = False
        Me.FSW_treeview_5.IncludeSubdirectories = True
        Me.FSW_treeview_5.NotifyFilter = System.IO.NotifyFilters.DirectoryName
        Me.FSW_treeview_5.SynchronizingObject = Me
        '
        'Frm_411
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 640)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnSearchForFiles)
        Me.Controls.Add(Me.txtFileSearch)
        Me.Controls.Add(Me.txtFullPath)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.tsMain)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(640, 400)
        Me.Name = "Frm_411"
        Me.Text = "MuziekDatabase Verkenner"
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.cmsTreeviewItem.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.cmsListviewItem.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.FSW_listview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FSW_treeview_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FSW_treeview_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FSW_treeview_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FSW_treeview_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FSW_treeview_5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
