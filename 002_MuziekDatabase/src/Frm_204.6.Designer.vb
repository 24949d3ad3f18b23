Partial Class Frm_204
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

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

    Friend WithEvents lblAlbumArtiest As System.Windows.Forms.Label
    Friend WithEvents lblHintDragAndDrop As System.Windows.Forms.Label
    Friend WithEvents dgvFNI_PhysicalMediumtype As System.Windows.Forms.DataGridView
    Friend WithEvents clmDiscogsAlbumCountry As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmDiscogsAlbumCatNr As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmsExternalDataEditAlbumData As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiExternaldataEditAlbumArtiest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExternalDataEditAlbumTitel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExternalDataEditAlbumJaar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsExternalDataEditTrackData As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents prgbProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents rbAlbumWithoutTracks As System.Windows.Forms.RadioButton
    Friend WithEvents rbAlbumWithTracks As System.Windows.Forms.RadioButton
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents rbExterneGegevens As System.Windows.Forms.RadioButton
    Friend WithEvents rbHandmatig As System.Windows.Forms.RadioButton
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents pbWarning As System.Windows.Forms.PictureBox
    Friend WithEvents rbInCollectionFalse As System.Windows.Forms.RadioButton
    Friend WithEvents rbInCollectionTrue As System.Windows.Forms.RadioButton
    Friend WithEvents btnGetAvailableMediumtypeNummers As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtMediumNummer As System.Windows.Forms.TextBox
    Friend WithEvents cbMediumType As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents clmAlbum As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnSearchForAlbumToBeCompleted As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlResultExpressMode As System.Windows.Forms.Panel
    Friend WithEvents prgbExpressMode As System.Windows.Forms.ProgressBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents gbTrackData As System.Windows.Forms.GroupBox
    Friend WithEvents gbEigenSchijf As System.Windows.Forms.GroupBox
    Friend WithEvents lblEigenSchijfDatum As System.Windows.Forms.Label
    Friend WithEvents gbIntroEinde As System.Windows.Forms.GroupBox
    Friend WithEvents lblEinde As System.Windows.Forms.Label
    Friend WithEvents lblIntro As System.Windows.Forms.Label
    Friend WithEvents gbFilm As System.Windows.Forms.GroupBox
    Friend WithEvents lblFilmJaar As System.Windows.Forms.Label
    Friend WithEvents lblFilmTitel As System.Windows.Forms.Label
    Friend WithEvents gbAanschaf As System.Windows.Forms.GroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents gbAlbumFilm As System.Windows.Forms.GroupBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents pnlAlbumCredits As System.Windows.Forms.Panel
    Friend WithEvents btnAlbumCreditEdit As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tsmiAlbumCreditEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAlbumCreditAdd As System.Windows.Forms.Button
    Friend WithEvents btnAlbumCreditDelete As System.Windows.Forms.Button
    Friend WithEvents tpgAlbumInfo As System.Windows.Forms.TabPage
    Friend WithEvents cmsAlbumTextEdit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiAlbumTextEditBewerken As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAlbumTextEditKnippen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumTextEditKopiëren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumTextEditPlakken As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumTextEditVerwijderen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAlbumTextEditAllesSelecteren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDiscogsAddToWantedListOrCollection As System.Windows.Forms.Button
    Friend WithEvents gbDiscogsfolder As System.Windows.Forms.GroupBox
    Friend WithEvents lblDiscogsFolder As System.Windows.Forms.Label
    Friend WithEvents cbDiscogsFolder As System.Windows.Forms.ComboBox
    Friend WithEvents gbDiscogsCollectionDelete As System.Windows.Forms.GroupBox
    Friend WithEvents chkDiscogsCollectionDelete As System.Windows.Forms.CheckBox
    Friend WithEvents btnDiscogsCollectionDelete As System.Windows.Forms.Button
    Friend WithEvents lblDiscogsInCollection As System.Windows.Forms.Label
    Friend WithEvents pnlDiscogsWanted As System.Windows.Forms.Panel
    Friend WithEvents gbDiscogsWantedListDelete As System.Windows.Forms.GroupBox
    Friend WithEvents chkDiscogsWantedListDelete As System.Windows.Forms.CheckBox
    Friend WithEvents btnDiscogsWantedListDelete As System.Windows.Forms.Button
    Friend WithEvents lblDiscogsWantedlist As System.Windows.Forms.Label
    Friend WithEvents btnAlbumBevestig As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cmsDiscSide As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiAddOneTrack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAddMoreTracks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
