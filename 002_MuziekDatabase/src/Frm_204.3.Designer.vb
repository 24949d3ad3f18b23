Partial Class Frm_204
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmsAlbumCredit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiAlbumCreditArtiestInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAlbumCreditAlbumsVanDezeArtiest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumCreditTracksVanDezeArtiest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAlbumCreditDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumCreditAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbAanschafWinkel As System.Windows.Forms.ComboBox
    Friend WithEvents cbAlbumFilmTitel As System.Windows.Forms.ComboBox
    Friend WithEvents cbTrackFilmTitel As System.Windows.Forms.ComboBox
    Friend WithEvents cmsNewTrack As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiDeleteTrack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkTrack5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTrack4 As System.Windows.Forms.CheckBox
    Friend WithEvents gbTrackWaardering As System.Windows.Forms.GroupBox
    Friend WithEvents srTrack As StarRateControl.StarRate
    Friend WithEvents tsAlbumTextEditor As System.Windows.Forms.ToolStrip
    Friend WithEvents tscbAlbumFont As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tscbAlbumFontSize As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tscpAlbum As OfficePickers.ColorPicker.ToolStripColorPicker
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbAlbumBold As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAlbumItalic As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAlbumUnderline As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAlbumBullets As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbAlbumCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAlbumCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAlbumPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAlbumUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAlbumRedo As System.Windows.Forms.ToolStripButton
End Class
