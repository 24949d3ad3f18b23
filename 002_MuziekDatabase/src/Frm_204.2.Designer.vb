Partial Class Frm_204
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnlCollectieGegevens As System.Windows.Forms.Panel
    Friend WithEvents GbTrackCollectie As System.Windows.Forms.GroupBox
    Friend WithEvents txtTrackDiscKant As System.Windows.Forms.TextBox
    Friend WithEvents txtTrackNummer As System.Windows.Forms.TextBox
    Friend WithEvents cbTrackKwaliteit As System.Windows.Forms.ComboBox
    Friend WithEvents lblKwaliteit As System.Windows.Forms.Label
    Friend WithEvents txtTrackTijd As System.Windows.Forms.TextBox
    Friend WithEvents lblTijd As System.Windows.Forms.Label
    Friend WithEvents lblTrackNummer As System.Windows.Forms.Label
    Friend WithEvents lblDiscKant As System.Windows.Forms.Label
    Friend WithEvents lblTrackMediumTypeEnNummer As System.Windows.Forms.Label
    Friend WithEvents lblMediumType As System.Windows.Forms.Label
    Friend WithEvents gbAlbumCollectie As System.Windows.Forms.GroupBox
    Friend WithEvents txtAlbumLocatie As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblAlbumMediumTypeEnNummer As System.Windows.Forms.Label
    Friend WithEvents cbAlbumKwaliteit As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblMediumTypeEnNummerLabel As System.Windows.Forms.Label
    Friend WithEvents chkAlbumOngemasterd As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlbumGeremasterd As System.Windows.Forms.CheckBox
End Class
