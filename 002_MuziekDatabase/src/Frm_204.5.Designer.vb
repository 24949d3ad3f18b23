Partial Class Frm_204
    Inherits System.Windows.Forms.Form

    Friend WithEvents dgvFNI_HarddiskAudio As System.Windows.Forms.DataGridView
    Friend WithEvents lstvSelectedAudioFiles As System.Windows.Forms.ListView
    Friend WithEvents clmAudioFileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents gbSelectAlbumType As System.Windows.Forms.GroupBox
    Friend WithEvents rbHarddiskAudioAlbum As System.Windows.Forms.RadioButton
    Friend WithEvents rbPhysicalAlbum As System.Windows.Forms.RadioButton
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents gbSelectExpressMode As System.Windows.Forms.GroupBox
    Friend WithEvents rbAddAllTracksAtOnce As System.Windows.Forms.RadioButton
    Friend WithEvents rbAddTrackByTrack As System.Windows.Forms.RadioButton
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtSelectAudioFilesAlbumTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtSelectAudioFilesAlbumArtist As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents btnSelectAudioFilesReset As System.Windows.Forms.Button
    Friend WithEvents lblMood As System.Windows.Forms.Label
    Friend WithEvents cbTrackMood As System.Windows.Forms.ComboBox
    Friend WithEvents pnlDiscogsUnknown As System.Windows.Forms.Panel
    Friend WithEvents lblDiscogsReleaseCode As System.Windows.Forms.Label
    Friend WithEvents txtDiscogsReleaseCode As System.Windows.Forms.TextBox
    Friend WithEvents rbDiscogsAddToWantedList As System.Windows.Forms.RadioButton
    Friend WithEvents rbDiscogsAddToCollection As System.Windows.Forms.RadioButton
    Friend WithEvents lblDiscogsInfo As System.Windows.Forms.Label
    Friend WithEvents pnlDiscogsInCollection As System.Windows.Forms.Panel
End Class
