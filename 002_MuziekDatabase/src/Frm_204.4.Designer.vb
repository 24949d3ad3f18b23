Partial Class Frm_204
    Inherits System.Windows.Forms.Form

    Friend WithEvents cbTrackMuziekUitgever As System.Windows.Forms.ComboBox
    Friend WithEvents lblMuziekUitgever As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbAlbumFilmType As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cbTrackFilmType As System.Windows.Forms.ComboBox
    Friend WithEvents btnTrackFilmAdd As System.Windows.Forms.Button
    Friend WithEvents btnAlbumFilmAdd As System.Windows.Forms.Button
    Friend WithEvents tpgAlbumDiscogs As System.Windows.Forms.TabPage
    Friend WithEvents gbDataSourceExternalOrManual As System.Windows.Forms.GroupBox
    Friend WithEvents gbInCollection As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents gbSelectAlbum As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAlbumOpnameDatum As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents gbTagsOrBNI As System.Windows.Forms.GroupBox
    Friend WithEvents rbHDAAlbumTags As System.Windows.Forms.RadioButton
    Friend WithEvents rbHDAAlbumBNI As System.Windows.Forms.RadioButton
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents gbSelectAudioFiles As System.Windows.Forms.GroupBox
    Friend WithEvents lblHint As System.Windows.Forms.Label
    Friend WithEvents cmsHDAAudioFiles As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiSelectAudioFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDeleteSelectedAudioFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tpgAlbumHDA As System.Windows.Forms.TabPage
    Friend WithEvents lstvFolderInhoud As System.Windows.Forms.ListView
    Friend WithEvents clmNaam As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmGewijzigdOp As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmGrootte As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnChangeHDALocatie As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkIsHDA As System.Windows.Forms.CheckBox
    Friend WithEvents lblAlbumHDALocation As System.Windows.Forms.Label
End Class
