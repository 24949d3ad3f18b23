' Declares the controls and the private state of a tabbed Windows Forms dialog built on
' System.Windows.Forms.Form. The controls include a TabControl with several TabPages, ListViews
' with column headers, PictureBox, Label and CheckBox triples, a context menu, a folder browser, a
' print document and a print preview dialog. Every control field is declared WithEvents, so event
' handlers in the class can bind to these fields through Handles clauses. The private fields at
' the end hold values that must outlive any single event handler call, such as the printing
' counters and flags.
#Region " Imports "

Imports IO = System.IO
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Frm_351
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields re-bind their Handles handlers whenever a new control is assigned, so
    ''' replacing one of these references at run time moves the event wiring with it, and setting it
    ''' to Nothing detaches those handlers.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpgCurrentDatabase As System.Windows.Forms.TabPage
    Friend WithEvents tpgMDBCreateBackUp As System.Windows.Forms.TabPage
    Friend WithEvents lblLocatie As System.Windows.Forms.Label
    Friend WithEvents lblNaam As System.Windows.Forms.Label
    Friend WithEvents lblGrootte As System.Windows.Forms.Label
    Friend WithEvents lblGebruiker As System.Windows.Forms.Label
    Friend WithEvents lblHost As System.Windows.Forms.Label
    Friend WithEvents lblVersie As System.Windows.Forms.Label
    Friend WithEvents lblDatabaseNaam As System.Windows.Forms.Label
    Friend WithEvents lblDatabaseSize As System.Windows.Forms.Label
    Friend WithEvents lblDatabaseMySQLUser As System.Windows.Forms.Label
    Friend WithEvents lblDatabaseMySQLHost As System.Windows.Forms.Label
    Friend WithEvents lblDatababaseVersion As System.Windows.Forms.Label
    Friend WithEvents lblDatabaseAccessLocation As System.Windows.Forms.Label
    Friend WithEvents btnBackupMaken As System.Windows.Forms.Button
    Friend WithEvents lblBackupLocatie As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblDatumLaatsteBackup As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnMakenLocatie As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    ''' <summary>
    ''' The FolderBrowserDialog is a field rather than a local, so its SelectedPath stays on the
    ''' instance between calls unless it is reset.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    ''' <summary>
    ''' The ContextMenuStrip owns the three ToolStripMenuItem fields declared after it, and their
    ''' Click events are raised only for this menu instance.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TerugzettenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerwijderenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AndereLocatieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tpgDatabaseStatistics As System.Windows.Forms.TabPage
    Friend WithEvents btnVernieuwDatabaseStatistieken As System.Windows.Forms.Button
    Friend WithEvents lstvStatistieken As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnPrintPreview As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    ''' <summary>
    ''' PrintDocument raises its PrintPage event once per page, so anything that must carry from one
    ''' page to the next has to be kept in class fields such as those in the Declaratie region.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' The PrintPreviewDialog renders pages by running PrintDocument's print events as well, so the
    ''' printing state below is also read during a preview.
    ''' </summary>
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tpgMyHostedDatabases As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnHostedDatabaseDrop As System.Windows.Forms.Button
    Friend WithEvents lstvHostedDatabases As System.Windows.Forms.ListView
    Friend WithEvents clmName As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmDateCreated As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmDateLastUsed As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblDatabaseType As System.Windows.Forms.Label
    Friend WithEvents lblLdatabaseType As System.Windows.Forms.Label
    Friend WithEvents tpgSQL As System.Windows.Forms.TabPage
    Friend WithEvents pnlGeneral2 As System.Windows.Forms.Panel
    Friend WithEvents pnlMySQL As System.Windows.Forms.Panel
    Friend WithEvents btnExecuteSQL As System.Windows.Forms.Button
    Friend WithEvents txtSQL As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents gbBackUpRestore As System.Windows.Forms.GroupBox
    Friend WithEvents lstvBackups As System.Windows.Forms.ListView
    Friend WithEvents clmDatabaseType As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmFileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents gbBackUpCreate As System.Windows.Forms.GroupBox
    Friend WithEvents btnBackUpAccessRestoreBackup As System.Windows.Forms.Button
    Friend WithEvents btnBackUpAccessDeleteBackup As System.Windows.Forms.Button
    ''' <summary>
    ''' A single ToolTip component can hold separate tip text for many controls on the form.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents llUploadenDatabase As System.Windows.Forms.LinkLabel
    Friend WithEvents pbAccess As System.Windows.Forms.PictureBox
    Friend WithEvents pbMySQL As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnDefaultBackUpLocation As System.Windows.Forms.Button
    Friend WithEvents pnlAccess As System.Windows.Forms.Panel
    Friend WithEvents pnlGeneral1 As System.Windows.Forms.Panel
    Friend WithEvents tpgMaintenance As TabPage
    Friend WithEvents Label4 As Label
    Friend WithEvents btnDeleteUnusedAttributes As Button
    Friend WithEvents chkDeleteUnusedAttributesComposer As CheckBox
    Friend WithEvents chkDeleteUnusedAttributesTitle As CheckBox
    Friend WithEvents pbTitle As PictureBox
    Friend WithEvents lblTitle As Label
    Friend WithEvents pbComposer As PictureBox
    Friend WithEvents lblComposer As Label
    Friend WithEvents pbCountry As PictureBox
    Friend WithEvents lblCountry As Label
    Friend WithEvents chkDeleteUnusedAttributesCountry As CheckBox
    ''' <summary>
    ''' This box is declared next to eleven per-attribute boxes, each of which is paired with a
    ''' PictureBox and a Label of the same suffix.
    ''' </summary>
    Friend WithEvents chkDeleteUnusedAttributesAll As CheckBox
    Friend WithEvents pbCity As PictureBox
    Friend WithEvents lblCity As Label
    Friend WithEvents chkDeleteUnusedAttributesCity As CheckBox
    Friend WithEvents gbBackUpLocation As GroupBox
    Friend WithEvents btnCheckUnusedAttributes As Button
    Friend WithEvents pbGenre As PictureBox
    Friend WithEvents lblGenre As Label
    Friend WithEvents chkDeleteUnusedAttributesGenre As CheckBox
    Friend WithEvents clmFileDate As ColumnHeader
    Friend WithEvents clmFileSize As ColumnHeader
    Friend WithEvents pbQuality As PictureBox
    Friend WithEvents lblQuality As Label
    Friend WithEvents chkDeleteUnusedAttributesQuality As CheckBox
    Friend WithEvents pbLanguage As PictureBox
    Friend WithEvents lblLanguage As Label
    Friend WithEvents chkDeleteUnusedAttributesLanguage As CheckBox
    Friend WithEvents pbPublisher As PictureBox
    Friend WithEvents lblPublisher As Label
    Friend WithEvents chkDeleteUnusedAttributesPublisher As CheckBox
    Friend WithEvents pbFilm As PictureBox
    Friend WithEvents lblFilm As Label
    Friend WithEvents chkDeleteUnusedAttributesFilm As CheckBox
    Friend WithEvents pbVersion As PictureBox
    Friend WithEvents lblVersion As Label
    Friend WithEvents chkDeleteUnusedAttributesVersion As CheckBox
    Friend WithEvents pbShop As PictureBox
    Friend WithEvents lblShop As Label
    Friend WithEvents chkDeleteUnusedAttributesShop As CheckBox

#Region " Declaratie "

    ''' <summary>
    ''' Like the other String fields, this is Nothing until it is assigned, so code that reads it
    ''' must handle that case.
    ''' </summary>
    Private strTemlBackUpLocation As String
    ''' <summary>
    ''' Booleans in VB start as False, so this stays False for each new form instance until it is
    ''' set.
    ''' </summary>
    Private blDatabaseStatistiekenOpgehaald As Boolean
    ''' <summary>
    ''' Like the other printing fields, this persists across PrintPage calls because locals would be
    ''' reset on each page.
    ''' </summary>
    Private blHeaderPrinted As Boolean
    ''' <summary>
    ''' This is declared as Single, so whole page numbers are stored as floating-point values, such
    ''' as 1.0 for the first page.
    ''' </summary>
    Private siCurrentPageNumber As Single
    ''' <summary>
    ''' Holds a reference to an ar_Print value kept between print calls, and it is Nothing until
    ''' assigned.
    ''' </summary>
    Private LastPrintedItem As ar_Print
    ''' <summary>
    ''' This Single keeps a horizontal coordinate between drawing calls, in the units of the page
    ''' Graphics.
    ''' </summary>
    Private xPosValue As Single
    ''' <summary>
    ''' Keeps the last header text between print calls, and it is Nothing before the first
    ''' assignment.
    ''' </summary>
    Private strLastPrinterHeader As String

    ''' <summary>
    ''' The PrintPage event reports more pages through e.HasMorePages, and this field is kept at
    ''' class level so its value survives from one page event to the next.
    ''' </summary>
    Private blNextPage As Boolean
    ''' <summary>
    ''' This starts as False, so any code guarded by it runs its normal path until the flag is set
    ''' to True.
    ''' </summary>
    Private blDoNotUpdateCheckBoxes As Boolean

#End Region

End Class
