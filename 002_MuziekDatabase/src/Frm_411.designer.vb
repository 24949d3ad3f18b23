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
End Class
