Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_000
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

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.msMain = New System.Windows.Forms.MenuStrip()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsOld = New System.Windows.Forms.ToolStrip()
        Me.ssMain = New System.Windows.Forms.StatusStrip()
        Me.tsmiMenuDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDatabaseOverzicht1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiDatabaseOpenen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDatabaseMaken = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiPortDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExportDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMenuInvoer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiToevoegenArtiest = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiToevoegenLabel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiToevoegenAlbum = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiWizardToevoegen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWizardCompleteren = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAlbumAppend = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiToevoegenHarddiskaudioTracks_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHardDiskAudioSpeler = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMuziekDatabaseVerkenner = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CollectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCollectieToevoegenArtiest = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCollectieToevoegenAlbum = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiCollectieToevoegenWizardToevoegen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCollectieToevoegenWizardCompleteren = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCollectieAlbumAppend = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiToevoegenHarddiskaudioTracks_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHDAPlayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMuziekDatabaseVerkenner1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMenuZoeken = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiZoekenArtiest = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiZoekenAlbum = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiZoekentrack = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSearchLabel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiGeavanceerdZoeken = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMainDiscogs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDiscogs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDiscogsFolders = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMenuVerlangLijst = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVerlanglijstOverzicht = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVerlangLijstItemToevoegen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMenuBeheer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiInstellingen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiMediumtype = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWijzigenMediumtype = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHernummeren = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTekstConversie = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDuplicerenAlbum = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiManageFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMenuVenster = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWeergaveAanpassen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMenuInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAccountAanvragenActiveren = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAccountAanmelden = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAccountBewerken = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiMuziekDatabaseOnline = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbtnDatabaseOverzicht = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnOpenenDatabase = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnMakenNieuweDatabase = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtnToevoegenArtiest = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnToevoegenLabel = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnToevoegenAlbum = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnWizardToevoegen = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnWizardCompleteren = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnAlbumAppend = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnHardDiskAudioTrack = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtnHDAPlayer = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnMuziekDatabaseVerkenner = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtnZoekenArtiest = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnLabelSearch = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnZoekenAlbum = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnZoekenTrack = New System.Windows.Forms.ToolStripButton()
        Me.tsmiSearchAdvanced = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbDiscogs = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtnVerlanglijstOverzicht = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnVerlanglijstItemToevoegen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtnInstellingen = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnHelp = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnMessageNotification = New System.Windows.Forms.ToolStripButton()
        Me.tsDatabaseOverzicht = New System.Windows.Forms.ToolStripButton()
        Me.TSOpenDatabase = New System.Windows.Forms.ToolStripButton()
        Me.TSCreateDatabase = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSAddArtiest = New System.Windows.Forms.ToolStripButton()
        Me.TSAddAlbum = New System.Windows.Forms.ToolStripButton()
        Me.TSWizardAd = New System.Windows.Forms.ToolStripButton()
        Me.TSWizardComplete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSSearchArtiest = New System.Windows.Forms.ToolStripButton()
        Me.TSSearchAlbum = New System.Windows.Forms.ToolStripButton()
        Me.TSSearchTrack = New System.Windows.Forms.ToolStripButton()
        Me.TSCollectieVerkenner = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSShowVerlanglijst = New System.Windows.Forms.ToolStripButton()
        Me.TSAddVerlanglijstItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSAddInlay = New System.Windows.Forms.ToolStripButton()
        Me.TSDeleteInlay = New System.Windows.Forms.ToolStripButton()
        Me.TSEditInlay = New System.Windows.Forms.ToolStripButton()
        Me.TSPrintInlay = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSPrintPreview = New System.Windows.Forms.ToolStripButton()
        Me.TSAfdrukken = New System.Windows.Forms.ToolStripButton()
        Me.TSDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.tsslAccount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslDatabaseType = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslDatabaseName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslUsageTime = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BeheerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VensterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrNewsButton = New System.Windows.Forms.Timer(Me.components)
        Me.tmrDatabaseConnection = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAppUptime = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAccountRequestedCheckVerificationKeyMailed = New System.Windows.Forms.Timer(Me.components)
        Me.msMain.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.tsOld.SuspendLayout()
        Me.ssMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'msMain
        '
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMenuDatabase, Me.tsmiMenuInvoer, Me.tsmiMenuZoeken, Me.tsmiMainDiscogs, Me.tsmiMenuVerlangLijst, Me.tsmiMenuBeheer, Me.tsmiMenuVenster, Me.tsmiMenuInfo})
        Me.msMain.Location = New System.Drawing.Point(0, 0)
        Me.msMain.MdiWindowListItem = Me.tsmiMenuVenster
        Me.msMain.Name = "msMain"
        Me.msMain.Size = New System.Drawing.Size(1184, 24)
        Me.msMain.TabIndex = 0
        '
        'tsmiMenuDatabase
        '
        Me.tsmiMenuDatabase.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDatabaseOverzicht1, Me.ToolStripSeparator20, Me.tsmiDatabaseOpenen, Me.tsmiDatabaseMaken, Me.ToolStripSeparator1, Me.tsmiPortDatabase, Me.tsmiExportDatabase})
        Me.tsmiMenuDatabase.Name = "tsmiMenuDatabase"
        Me.tsmiMenuDatabase.Text = "&Database"
        '
        'tsmiDatabaseOverzicht1
        '
        Me.tsmiDatabaseOverzicht1.Name = "tsmiDatabaseOverzicht1"
        Me.tsmiDatabaseOverzicht1.Text = "Overzicht"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        '
        'tsmiDatabaseOpenen
        '
        Me.tsmiDatabaseOpenen.Name = "tsmiDatabaseOpenen"
        Me.tsmiDatabaseOpenen.Text = "Openen..."
        '
        'tsmiDatabaseMaken
        '
        Me.tsmiDatabaseMaken.Name = "tsmiDatabaseMaken"
        Me.tsmiDatabaseMaken.Text = "Maken..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'tsmiPortDatabase
        '
        Me.tsmiPortDatabase.Name = "tsmiPortDatabase"
        Me.tsmiPortDatabase.Text = "Porteren naar MySQL..."
        '
        'tsmiExportDatabase
        '
        Me.tsmiExportDatabase.Name = "tsmiExportDatabase"
        Me.tsmiExportDatabase.Text = "Exporteren..."
        '
        'tsmiMenuInvoer
        '
        Me.tsmiMenuInvoer.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiToevoegenArtiest, Me.tsmiToevoegenLabel, Me.tsmiToevoegenAlbum, Me.ToolStripSeparator10, Me.tsmiWizardToevoegen, Me.tsmiWizardCompleteren, Me.tsmiAlbumAppend, Me.ToolStripSeparator11, Me.tsmiToevoegenHarddiskaudioTracks_1, Me.tsmiHardDiskAudioSpeler, Me.tsmiMuziekDatabaseVerkenner, Me.ToolStripSeparator2, Me.CollectToolStripMenuItem})
        Me.tsmiMenuInvoer.Name = "tsmiMenuInvoer"
        Me.tsmiMenuInvoer.Text = "&Invoer"
        '
        'tsmiToevoegenArtiest
        '
        Me.tsmiToevoegenArtiest.Name = "tsmiToevoegenArtiest"
        Me.tsmiToevoegenArtiest.Text = "Artiest"
        '
        'tsmiToevoegenLabel
        '
        Me.tsmiToevoegenLabel.Name = "tsmiToevoegenLabel"
        Me.tsmiToevoegenLabel.Text = "Label"
        '
        'tsmiToevoegenAlbum
        '
        Me.tsmiToevoegenAlbum.Name = "tsmiToevoegenAlbum"
        Me.tsmiToevoegenAlbum.Text = "Album"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'tsmiWizardToevoegen
        '
        Me.tsmiWizardToevoegen.Name = "tsmiWizardToevoegen"
        Me.tsmiWizardToevoegen.Text = "Wizard toevoegen"
        '
        'tsmiWizardCompleteren
        '
        Me.tsmiWizardCompleteren.Name = "tsmiWizardCompleteren"
        Me.tsmiWizardCompleteren.Text = "Wizard completeren"
        '
        'tsmiAlbumAppend
        '
        Me.tsmiAlbumAppend.Name = "tsmiAlbumAppend"
        Me.tsmiAlbumAppend.Text = "Album aanvullen"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        '
        'tsmiToevoegenHarddiskaudioTracks_1
        '
        Me.tsmiToevoegenHarddiskaudioTracks_1.Name = "tsmiToevoegenHarddiskaudioTracks_1"
        Me.tsmiToevoegenHarddiskaudioTracks_1.Text = "Harddiskaudio tracks"
        '
        'tsmiHardDiskAudioSpeler
        '
        Me.tsmiHardDiskAudioSpeler.Name = "tsmiHardDiskAudioSpeler"
        Me.tsmiHardDiskAudioSpeler.Text = "Harddiskaudio speler"
        '
        'tsmiMuziekDatabaseVerkenner
        '
        Me.tsmiMuziekDatabaseVerkenner.Name = "tsmiMuziekDatabaseVerkenner"
        Me.tsmiMuziekDatabaseVerkenner.Text = "MuziekDatabase verkenner"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'CollectToolStripMenuItem
        '
        Me.CollectToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCollectieToevoegenArtiest, Me.tsmiCollectieToevoegenAlbum, Me.ToolStripSeparator5, Me.tsmiCollectieToevoegenWizardToevoegen, Me.tsmiCollectieToevoegenWizardCompleteren, Me.tsmiCollectieAlbumAppend, Me.ToolStripSeparator12, Me.tsmiToevoegenHarddiskaudioTracks_2, Me.tsmiHDAPlayer, Me.tsmiMuziekDatabaseVerkenner1})
        Me.CollectToolStripMenuItem.Name = "CollectToolStripMenuItem"
        Me.CollectToolStripMenuItem.Text = "Collectie"
        '
        'tsmiCollectieToevoegenArtiest
        '
        Me.tsmiCollectieToevoegenArtiest.Name = "tsmiCollectieToevoegenArtiest"
        Me.tsmiCollectieToevoegenArtiest.Text = "Artiest"
        '
        'tsmiCollectieToevoegenAlbum
        '
        Me.tsmiCollectieToevoegenAlbum.Name = "tsmiCollectieToevoegenAlbum"
        Me.tsmiCollectieToevoegenAlbum.Text = "Album"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'tsmiCollectieToevoegenWizardToevoegen
        '
        Me.tsmiCollectieToevoegenWizardToevoegen.Name = "tsmiCollectieToevoegenWizardToevoegen"
        Me.tsmiCollectieToevoegenWizardToevoegen.Text = "Wizard toevoegen"
        '
        'tsmiCollectieToevoegenWizardCompleteren
        '
        Me.tsmiCollectieToevoegenWizardCompleteren.Name = "tsmiCollectieToevoegenWizardCompleteren"
        Me.tsmiCollectieToevoegenWizardCompleteren.Text = "Wizard completeren"
        '
        'tsmiCollectieAlbumAppend
        '
        Me.tsmiCollectieAlbumAppend.Name = "tsmiCollectieAlbumAppend"
        Me.tsmiCollectieAlbumAppend.Text = "Album aanvullen"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        '
        'tsmiToevoegenHarddiskaudioTracks_2
        '
        Me.tsmiToevoegenHarddiskaudioTracks_2.Name = "tsmiToevoegenHarddiskaudioTracks_2"
        Me.tsmiToevoegenHarddiskaudioTracks_2.Text = "Harddiskaudio tracks"
        '
        'tsmiHDAPlayer
        '
        Me.tsmiHDAPlayer.Name = "tsmiHDAPlayer"
        Me.tsmiHDAPlayer.Text = "Harddiskaudio speler"
        '
        'tsmiMuziekDatabaseVerkenner1
        '
        Me.tsmiMuziekDatabaseVerkenner1.Name = "tsmiMuziekDatabaseVerkenner1"
        Me.tsmiMuziekDatabaseVerkenner1.Text = "MuziekDatabase verkenner"
        '
        'tsmiMenuZoeken
        '
        Me.tsmiMenuZoeken.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiZoekenArtiest, Me.tsmiZoekenAlbum, Me.tsmiZoekentrack, Me.tsmiSearchLabel, Me.ToolStripSeparator8, Me.tsmiGeavanceerdZoeken})
        Me.tsmiMenuZoeken.Name = "tsmiMenuZoeken"
        Me.tsmiMenuZoeken.Text = "&Zoeken"
        '
        'tsmiZoekenArtiest
        '
        Me.tsmiZoekenArtiest.Name = "tsmiZoekenArtiest"
        Me.tsmiZoekenArtiest.Text = "Artiest"
        '
        'tsmiZoekenAlbum
        '
        Me.tsmiZoekenAlbum.Name = "tsmiZoekenAlbum"
        Me.tsmiZoekenAlbum.Text = "Album"
        '
        'tsmiZoekentrack
        '
        Me.tsmiZoekentrack.Name = "tsmiZoekentrack"
        Me.tsmiZoekentrack.Text = "Track"
        '
        'tsmiSearchLabel
        '
        Me.tsmiSearchLabel.Name = "tsmiSearchLabel"
        Me.tsmiSearchLabel.Text = "Label"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'tsmiGeavanceerdZoeken
        '
        Me.tsmiGeavanceerdZoeken.Name = "tsmiGeavanceerdZoeken"
        Me.tsmiGeavanceerdZoeken.Text = "Geavanceerd zoeken"
        '
        'tsmiMainDiscogs
        '
        Me.tsmiMainDiscogs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDiscogs, Me.tsmiDiscogsFolders})
        Me.tsmiMainDiscogs.Name = "tsmiMainDiscogs"
        Me.tsmiMainDiscogs.Text = "Disco&gs"
        '
        'tsmiDiscogs
        '
        Me.tsmiDiscogs.Name = "tsmiDiscogs"
        Me.tsmiDiscogs.Text = "Discogs"
        '
        'tsmiDiscogsFolders
        '
        Me.tsmiDiscogsFolders.Name = "tsmiDiscogsFolders"
        Me.tsmiDiscogsFolders.Text = "Discogs mappen"
        '
        'tsmiMenuVerlangLijst
        '
        Me.tsmiMenuVerlangLijst.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiVerlanglijstOverzicht, Me.tsmiVerlangLijstItemToevoegen})
        Me.tsmiMenuVerlangLijst.Name = "tsmiMenuVerlangLijst"
        Me.tsmiMenuVerlangLijst.Text = "&Verlanglijst"
        '
        'tsmiVerlanglijstOverzicht
        '
        Me.tsmiVerlanglijstOverzicht.Name = "tsmiVerlanglijstOverzicht"
        Me.tsmiVerlanglijstOverzicht.Text = "Overzicht"
        '
        'tsmiVerlangLijstItemToevoegen
        '
        Me.tsmiVerlangLijstItemToevoegen.Name = "tsmiVerlangLijstItemToevoegen"
        Me.tsmiVerlangLijstItemToevoegen.Text = "Toevoegen"
        '
        'tsmiMenuBeheer
        '
        Me.tsmiMenuBeheer.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiInstellingen, Me.ToolStripSeparator33, Me.tsmiMediumtype, Me.tsmiWijzigenMediumtype, Me.tsmiHernummeren, Me.tsmiTekstConversie, Me.tsmiDuplicerenAlbum, Me.tsmiManageFiles})
        Me.tsmiMenuBeheer.Name = "tsmiMenuBeheer"
        Me.tsmiMenuBeheer.Text = "&Beheer"
        '
        'tsmiInstellingen
        '
        Me.tsmiInstellingen.Name = "tsmiInstellingen"
        Me.tsmiInstellingen.Text = "Instellingen"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        '
        'tsmiMediumtype
        '
        Me.tsmiMediumtype.Name = "tsmiMediumtype"
        Me.tsmiMediumtype.Text = "Mediumtype"
        '
        'tsmiWijzigenMediumtype
        '
        Me.tsmiWijzigenMediumtype.Name = "tsmiWijzigenMediumtype"
        Me.tsmiWijzigenMediumtype.Text = "Wijzigen mediumtype"
        '
        'tsmiHernummeren
        '
        Me.tsmiHernummeren.Name = "tsmiHernummeren"
        Me.tsmiHernummeren.Text = "Hernummeren"
        '
        'tsmiTekstConversie
        '
        Me.tsmiTekstConversie.Name = "tsmiTekstConversie"
        Me.tsmiTekstConversie.Text = "Tekstconversie"
        '
        'tsmiDuplicerenAlbum
        '
        Me.tsmiDuplicerenAlbum.Name = "tsmiDuplicerenAlbum"
        Me.tsmiDuplicerenAlbum.Text = "Album dupliceren"
        '
        'tsmiManageFiles
        '
        Me.tsmiManageFiles.Name = "tsmiManageFiles"
        Me.tsmiManageFiles.Text = "Bestanden beheren"
        '
        'tsmiMenuVenster
        '
        Me.tsmiMenuVenster.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiWeergaveAanpassen})
        Me.tsmiMenuVenster.Name = "tsmiMenuVenster"
        Me.tsmiMenuVenster.Text = "V&enster"
        '
        'tsmiWeergaveAanpassen
        '
        Me.tsmiWeergaveAanpassen.Name = "tsmiWeergaveAanpassen"
        Me.tsmiWeergaveAanpassen.Text = "Weergave aanpassen"
        '
        'tsmiMenuInfo
        '
        Me.tsmiMenuInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiInfo, Me.ToolStripSeparator9, Me.tsmiAccountAanvragenActiveren, Me.tsmiAccountAanmelden, Me.tsmiAccountBewerken, Me.ToolStripSeparator3, Me.tsmiMuziekDatabaseOnline, Me.tsmiHelp})
        Me.tsmiMenuInfo.Name = "tsmiMenuInfo"
        Me.tsmiMenuInfo.Text = "I&nfo"
        '
        'tsmiInfo
        '
        Me.tsmiInfo.Name = "tsmiInfo"
        Me.tsmiInfo.Text = "Info"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'tsmiAccountAanvragenActiveren
        '
        Me.tsmiAccountAanvragenActiveren.Name = "tsmiAccountAanvragenActiveren"
        Me.tsmiAccountAanvragenActiveren.Text = "Account aanvragen/activeren"
        '
        'tsmiAccountAanmelden
        '
        Me.tsmiAccountAanmelden.Name = "tsmiAccountAanmelden"
        Me.tsmiAccountAanmelden.Text = "Aanmelden"
        '
        'tsmiAccountBewerken
        '
        Me.tsmiAccountBewerken.Name = "tsmiAccountBewerken"
        Me.tsmiAccountBewerken.Text = "Account bewerken"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'tsmiMuziekDatabaseOnline
        '
        Me.tsmiMuziekDatabaseOnline.Name = "tsmiMuziekDatabaseOnline"
        Me.tsmiMuziekDatabaseOnline.Text = "MuziekDatabase online"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Text = "Help"
        '
        'tsMain
        '
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnDatabaseOverzicht, Me.tsbtnOpenenDatabase, Me.tsbtnMakenNieuweDatabase, Me.ToolStripSeparator13, Me.tsbtnToevoegenArtiest, Me.tsbtnToevoegenLabel, Me.tsbtnToevoegenAlbum, Me.tsbtnWizardToevoegen, Me.tsbtnWizardCompleteren, Me.tsbtnAlbumAppend, Me.tsbtnHardDiskAudioTrack, Me.ToolStripSeparator14, Me.tsbtnHDAPlayer, Me.tsbtnMuziekDatabaseVerkenner, Me.ToolStripSeparator15, Me.tsbtnZoekenArtiest, Me.tsbtnLabelSearch, Me.tsbtnZoekenAlbum, Me.tsbtnZoekenTrack, Me.tsmiSearchAdvanced, Me.ToolStripSeparator16, Me.tsbDiscogs, Me.ToolStripSeparator17, Me.tsbtnVerlanglijstOverzicht, Me.tsbtnVerlanglijstItemToevoegen, Me.ToolStripSeparator18, Me.tsbtnInstellingen, Me.tsbtnHelp, Me.tsbtnMessageNotification})
        Me.tsMain.Location = New System.Drawing.Point(0, 24)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(1184, 25)
        Me.tsMain.TabIndex = 1
        '
        'tsbtnDatabaseOverzicht
        '
        Me.tsbtnDatabaseOverzicht.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnDatabaseOverzicht.Image = Global.MuziekDatabase.My.Resources.Resources.placeholder_record
        Me.tsbtnDatabaseOverzicht.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnDatabaseOverzicht.Name = "tsbtnDatabaseOverzicht"
        Me.tsbtnDatabaseOverzicht.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnDatabaseOverzicht.Text = "Database overzicht"
        '
        'tsbtnOpenenDatabase
        '
        Me.tsbtnOpenenDatabase.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnOpenenDatabase.Image = Global.MuziekDatabase.My.Resources.Resources.access
        Me.tsbtnOpenenDatabase.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnOpenenDatabase.Name = "tsbtnOpenenDatabase"
        Me.tsbtnOpenenDatabase.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnOpenenDatabase.Text = "Database openen"
        '
        'tsbtnMakenNieuweDatabase
        '
        Me.tsbtnMakenNieuweDatabase.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnMakenNieuweDatabase.Image = Global.MuziekDatabase.My.Resources.Resources.mysql
        Me.tsbtnMakenNieuweDatabase.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnMakenNieuweDatabase.Name = "tsbtnMakenNieuweDatabase"
        Me.tsbtnMakenNieuweDatabase.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnMakenNieuweDatabase.Text = "Database maken"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        '
        'tsbtnToevoegenArtiest
        '
        Me.tsbtnToevoegenArtiest.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnToevoegenArtiest.Image = Global.MuziekDatabase.My.Resources.Resources.artist_edit
        Me.tsbtnToevoegenArtiest.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnToevoegenArtiest.Name = "tsbtnToevoegenArtiest"
        Me.tsbtnToevoegenArtiest.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnToevoegenArtiest.Text = "Artiest toevoegen"
        '
        'tsbtnToevoegenLabel
        '
        Me.tsbtnToevoegenLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnToevoegenLabel.Image = Global.MuziekDatabase.My.Resources.Resources.pencil
        Me.tsbtnToevoegenLabel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnToevoegenLabel.Name = "tsbtnToevoegenLabel"
        Me.tsbtnToevoegenLabel.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnToevoegenLabel.Text = "Label toevoegen"
        '
        'tsbtnToevoegenAlbum
        '
        Me.tsbtnToevoegenAlbum.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnToevoegenAlbum.Image = Global.MuziekDatabase.My.Resources.Resources.album_edit_16
        Me.tsbtnToevoegenAlbum.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnToevoegenAlbum.Name = "tsbtnToevoegenAlbum"
        Me.tsbtnToevoegenAlbum.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnToevoegenAlbum.Text = "Album toevoegen"
        '
        'tsbtnWizardToevoegen
        '
        Me.tsbtnWizardToevoegen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnWizardToevoegen.Image = Global.MuziekDatabase.My.Resources.Resources.placeholder_record_add
        Me.tsbtnWizardToevoegen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnWizardToevoegen.Name = "tsbtnWizardToevoegen"
        Me.tsbtnWizardToevoegen.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnWizardToevoegen.Text = "Wizard toevoegen"
        '
        'tsbtnWizardCompleteren
        '
        Me.tsbtnWizardCompleteren.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnWizardCompleteren.Image = Global.MuziekDatabase.My.Resources.Resources.placeholder_record
        Me.tsbtnWizardCompleteren.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnWizardCompleteren.Name = "tsbtnWizardCompleteren"
        Me.tsbtnWizardCompleteren.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnWizardCompleteren.Text = "Wizard completeren"
        '
        'tsbtnAlbumAppend
        '
        Me.tsbtnAlbumAppend.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnAlbumAppend.Image = Global.MuziekDatabase.My.Resources.Resources.icnAddItem
        Me.tsbtnAlbumAppend.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnAlbumAppend.Name = "tsbtnAlbumAppend"
        Me.tsbtnAlbumAppend.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnAlbumAppend.Text = "Album aanvullen"
        '
        'tsbtnHardDiskAudioTrack
        '
        Me.tsbtnHardDiskAudioTrack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnHardDiskAudioTrack.Image = Global.MuziekDatabase.My.Resources.Resources.track_edit_16
        Me.tsbtnHardDiskAudioTrack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnHardDiskAudioTrack.Name = "tsbtnHardDiskAudioTrack"
        Me.tsbtnHardDiskAudioTrack.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnHardDiskAudioTrack.Text = "Harddiskaudio tracks toevoegen"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        '
        'tsbtnHDAPlayer
        '
        Me.tsbtnHDAPlayer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnHDAPlayer.Image = Global.MuziekDatabase.My.Resources.Resources.audiospeler_16
        Me.tsbtnHDAPlayer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnHDAPlayer.Name = "tsbtnHDAPlayer"
        Me.tsbtnHDAPlayer.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnHDAPlayer.Text = "Harddiskaudio speler"
        '
        'tsbtnMuziekDatabaseVerkenner
        '
        Me.tsbtnMuziekDatabaseVerkenner.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnMuziekDatabaseVerkenner.Image = Global.MuziekDatabase.My.Resources.Resources.MuziekDatabaseVerkennerSearch_16
        Me.tsbtnMuziekDatabaseVerkenner.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnMuziekDatabaseVerkenner.Name = "tsbtnMuziekDatabaseVerkenner"
        Me.tsbtnMuziekDatabaseVerkenner.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnMuziekDatabaseVerkenner.Text = "MuziekDatabase verkenner"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        '
        'tsbtnZoekenArtiest
        '
        Me.tsbtnZoekenArtiest.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnZoekenArtiest.Image = Global.MuziekDatabase.My.Resources.Resources.artist_verify_16
        Me.tsbtnZoekenArtiest.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnZoekenArtiest.Name = "tsbtnZoekenArtiest"
        Me.tsbtnZoekenArtiest.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnZoekenArtiest.Text = "Artiest zoeken"
        '
        'tsbtnLabelSearch
        '
        Me.tsbtnLabelSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnLabelSearch.Image = Global.MuziekDatabase.My.Resources.Resources.placeholder_record
        Me.tsbtnLabelSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnLabelSearch.Name = "tsbtnLabelSearch"
        Me.tsbtnLabelSearch.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnLabelSearch.Text = "Label zoeken"
        '
        'tsbtnZoekenAlbum
        '
        Me.tsbtnZoekenAlbum.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnZoekenAlbum.Image = Global.MuziekDatabase.My.Resources.Resources.placeholder_record
        Me.tsbtnZoekenAlbum.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnZoekenAlbum.Name = "tsbtnZoekenAlbum"
        Me.tsbtnZoekenAlbum.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnZoekenAlbum.Text = "Album zoeken"
        '
        'tsbtnZoekenTrack
        '
        Me.tsbtnZoekenTrack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnZoekenTrack.Image = Global.MuziekDatabase.My.Resources.Resources.placeholder_record
        Me.tsbtnZoekenTrack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnZoekenTrack.Name = "tsbtnZoekenTrack"
        Me.tsbtnZoekenTrack.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnZoekenTrack.Text = "Track zoeken"
        '
        'tsmiSearchAdvanced
        '
        Me.tsmiSearchAdvanced.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmiSearchAdvanced.Image = Global.MuziekDatabase.My.Resources.Resources.placeholder_record
        Me.tsmiSearchAdvanced.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiSearchAdvanced.Name = "tsmiSearchAdvanced"
        Me.tsmiSearchAdvanced.Size = New System.Drawing.Size(23, 22)
        Me.tsmiSearchAdvanced.Text = "Geavanceerd zoeken"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        '
        'tsbDiscogs
        '
        Me.tsbDiscogs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDiscogs.Image = Global.MuziekDatabase.My.Resources.Resources.placeholder_record
        Me.tsbDiscogs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDiscogs.Name = "tsbDiscogs"
        Me.tsbDiscogs.Size = New System.Drawing.Size(23, 22)
        Me.tsbDiscogs.Text = "Discogs"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        '
        'tsbtnVerlanglijstOverzicht
        '
        Me.tsbtnVerlanglijstOverzicht.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnVerlanglijstOverzicht.Image = Global.MuziekDatabase.My.Resources.Resources.placeholder_record
        Me.tsbtnVerlanglijstOverzicht.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnVerlanglijstOverzicht.Name = "tsbtnVerlanglijstOverzicht"
        Me.tsbtnVerlanglijstOverzicht.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnVerlanglijstOverzicht.Text = "Verlanglijst"
        '
        'tsbtnVerlanglijstItemToevoegen
        '
        Me.tsbtnVerlanglijstItemToevoegen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnVerlanglijstItemToevoegen.Image = Global.MuziekDatabase.My.Resources.Resources.placeholder_record
        Me.tsbtnVerlanglijstItemToevoegen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnVerlanglijstItemToevoegen.Name = "tsbtnVerlanglijstItemToevoegen"
        Me.tsbtnVerlanglijstItemToevoegen.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnVerlanglijstItemToevoegen.Text = "Verlanglijst item toevoegen"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        '
        'tsbtnInstellingen
        '
        Me.tsbtnInstellingen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnInstellingen.Image = Global.MuziekDatabase.My.Resources.Resources.placeholder_record
        Me.tsbtnInstellingen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnInstellingen.Name = "tsbtnInstellingen"
        Me.tsbtnInstellingen.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnInstellingen.Text = "Instellingen"
        '
        'tsbtnHelp
        '
        Me.tsbtnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnHelp.Image = Global.MuziekDatabase.My.Resources.Resources.placeholder_record
        Me.tsbtnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnHelp.Name = "tsbtnHelp"
        Me.tsbtnHelp.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnHelp.Text = "Help"
        '
        'tsbtnMessageNotification
        '
        Me.tsbtnMessageNotification.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnMessageNotification.Image = Global.MuziekDatabase.My.Resources.Resources.newsflash_32
        Me.tsbtnMessageNotification.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnMessageNotification.Name = "tsbtnMessageNotification"
        Me.tsbtnMessageNotification.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnMessageNotification.Text = "Nieuws"
        Me.tsbtnMessageNotification.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbtnMessageNotification.Tag = "icon"
        Me.tsbtnMessageNotification.Visible = False
        '
        'tsOld
        '
        Me.tsOld.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsDatabaseOverzicht, Me.TSOpenDatabase, Me.TSCreateDatabase, Me.ToolStripSeparator19, Me.TSAddArtiest, Me.TSAddAlbum, Me.TSWizardAd, Me.TSWizardComplete, Me.ToolStripSeparator22, Me.TSSearchArtiest, Me.TSSearchAlbum, Me.TSSearchTrack, Me.TSCollectieVerkenner, Me.ToolStripSeparator24, Me.TSShowVerlanglijst, Me.TSAddVerlanglijstItem, Me.ToolStripSeparator26, Me.TSAddInlay, Me.TSDeleteInlay, Me.TSEditInlay, Me.TSPrintInlay, Me.ToolStripSeparator27, Me.TSPrintPreview, Me.TSAfdrukken, Me.TSDeleteItem})
        Me.tsOld.Location = New System.Drawing.Point(0, 49)
        Me.tsOld.Name = "tsOld"
        Me.tsOld.Size = New System.Drawing.Size(1184, 25)
        Me.tsOld.TabIndex = 2
        Me.tsOld.Visible = False
        '
        'tsDatabaseOverzicht
        '
        Me.tsDatabaseOverzicht.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsDatabaseOverzicht.Name = "tsDatabaseOverzicht"
        Me.tsDatabaseOverzicht.Text = "Database overzicht"
        '
        'TSOpenDatabase
        '
        Me.TSOpenDatabase.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSOpenDatabase.Name = "TSOpenDatabase"
        Me.TSOpenDatabase.Text = "Database openen"
        '
        'TSCreateDatabase
        '
        Me.TSCreateDatabase.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSCreateDatabase.Name = "TSCreateDatabase"
        Me.TSCreateDatabase.Text = "Database maken"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        '
        'TSAddArtiest
        '
        Me.TSAddArtiest.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSAddArtiest.Name = "TSAddArtiest"
        Me.TSAddArtiest.Text = "Artiest toevoegen"
        '
        'TSAddAlbum
        '
        Me.TSAddAlbum.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSAddAlbum.Name = "TSAddAlbum"
        Me.TSAddAlbum.Text = "Album toevoegen"
        '
        'TSWizardAd
        '
        Me.TSWizardAd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSWizardAd.Name = "TSWizardAd"
        Me.TSWizardAd.Text = "Wizard toevoegen"
        '
        'TSWizardComplete
        '
        Me.TSWizardComplete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSWizardComplete.Name = "TSWizardComplete"
        Me.TSWizardComplete.Text = "Wizard completeren"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        '
        'TSSearchArtiest
        '
        Me.TSSearchArtiest.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSSearchArtiest.Name = "TSSearchArtiest"
        Me.TSSearchArtiest.Text = "Artiest zoeken"
        '
        'TSSearchAlbum
        '
        Me.TSSearchAlbum.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSSearchAlbum.Name = "TSSearchAlbum"
        Me.TSSearchAlbum.Text = "Album zoeken"
        '
        'TSSearchTrack
        '
        Me.TSSearchTrack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSSearchTrack.Name = "TSSearchTrack"
        Me.TSSearchTrack.Text = "Track zoeken"
        '
        'TSCollectieVerkenner
        '
        Me.TSCollectieVerkenner.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSCollectieVerkenner.Name = "TSCollectieVerkenner"
        Me.TSCollectieVerkenner.Text = "Collectie verkenner"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        '
        'TSShowVerlanglijst
        '
        Me.TSShowVerlanglijst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSShowVerlanglijst.Name = "TSShowVerlanglijst"
        Me.TSShowVerlanglijst.Text = "Verlanglijst"
        '
        'TSAddVerlanglijstItem
        '
        Me.TSAddVerlanglijstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSAddVerlanglijstItem.Name = "TSAddVerlanglijstItem"
        Me.TSAddVerlanglijstItem.Text = "Verlanglijst item toevoegen"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        '
        'TSAddInlay
        '
        Me.TSAddInlay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSAddInlay.Name = "TSAddInlay"
        Me.TSAddInlay.Text = "Inlay toevoegen"
        '
        'TSDeleteInlay
        '
        Me.TSDeleteInlay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSDeleteInlay.Name = "TSDeleteInlay"
        Me.TSDeleteInlay.Text = "Inlay verwijderen"
        '
        'TSEditInlay
        '
        Me.TSEditInlay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSEditInlay.Name = "TSEditInlay"
        Me.TSEditInlay.Text = "Inlay bewerken"
        '
        'TSPrintInlay
        '
        Me.TSPrintInlay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSPrintInlay.Name = "TSPrintInlay"
        Me.TSPrintInlay.Text = "Inlay afdrukken"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        '
        'TSPrintPreview
        '
        Me.TSPrintPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSPrintPreview.Name = "TSPrintPreview"
        Me.TSPrintPreview.Text = "Afdrukvoorbeeld"
        '
        'TSAfdrukken
        '
        Me.TSAfdrukken.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSAfdrukken.Name = "TSAfdrukken"
        Me.TSAfdrukken.Text = "Afdrukken"
        '
        'TSDeleteItem
        '
        Me.TSDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSDeleteItem.Name = "TSDeleteItem"
        Me.TSDeleteItem.Text = "Verwijderen"
        '
        'ssMain
        '
        Me.ssMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslAccount, Me.tsslDatabaseType, Me.tsslDatabaseName, Me.tsslUsageTime})
        Me.ssMain.Location = New System.Drawing.Point(0, 739)
        Me.ssMain.Name = "ssMain"
        Me.ssMain.Size = New System.Drawing.Size(1184, 22)
        Me.ssMain.TabIndex = 3
        '
        'tsslAccount
        '
        Me.tsslAccount.Name = "tsslAccount"
        Me.tsslAccount.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslAccount.Text = "Account: "
        '
        'tsslDatabaseType
        '
        Me.tsslDatabaseType.Name = "tsslDatabaseType"
        Me.tsslDatabaseType.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslDatabaseType.Text = "Database type: -"
        '
        'tsslDatabaseName
        '
        Me.tsslDatabaseName.Name = "tsslDatabaseName"
        Me.tsslDatabaseName.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslDatabaseName.Spring = True
        Me.tsslDatabaseName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsslDatabaseName.Text = "Database: -"
        '
        'tsslUsageTime
        '
        Me.tsslUsageTime.Name = "tsslUsageTime"
        Me.tsslUsageTime.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.tsslUsageTime.Text = "00:00:00"
        '
        'BeheerToolStripMenuItem
        '
        Me.BeheerToolStripMenuItem.Name = "BeheerToolStripMenuItem"
        Me.BeheerToolStripMenuItem.Text = "Beheer"
        '
        'VensterToolStripMenuItem
        '
        Me.VensterToolStripMenuItem.Name = "VensterToolStripMenuItem"
        Me.VensterToolStripMenuItem.Text = "Venster"
        '
        'InfoToolStripMenuItem
        '
        Me.InfoToolStripMenuItem.Name = "InfoToolStripMenuItem"
        Me.InfoToolStripMenuItem.Text = "Info"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'tmrNewsButton
        '
        Me.tmrNewsButton.Interval = 500
        '
        'tmrDatabaseConnection
        '
        Me.tmrDatabaseConnection.Interval = 30000
        '
        'tmrAppUptime
        '
        Me.tmrAppUptime.Interval = 1000
        '
        'tmrAccountRequestedCheckVerificationKeyMailed
        '
        Me.tmrAccountRequestedCheckVerificationKeyMailed.Interval = 600000
        Me.tmrAccountRequestedCheckVerificationKeyMailed.Enabled = True
        '
        'Frm_000
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 761)
        Me.Controls.Add(Me.tsOld)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.ssMain)
        Me.Controls.Add(Me.msMain)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.msMain
        Me.Name = "Frm_000"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MuziekDatabase 2024"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.msMain.ResumeLayout(False)
        Me.msMain.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.tsOld.ResumeLayout(False)
        Me.tsOld.PerformLayout()
        Me.ssMain.ResumeLayout(False)
        Me.ssMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsOld As System.Windows.Forms.ToolStrip
    Friend WithEvents ssMain As System.Windows.Forms.StatusStrip
    Friend WithEvents tsmiExportDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiToevoegenArtiest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiToevoegenLabel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiToevoegenAlbum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiWizardToevoegen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiWizardCompleteren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumAppend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiToevoegenHarddiskaudioTracks_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHardDiskAudioSpeler As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMuziekDatabaseVerkenner As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCollectieToevoegenArtiest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCollectieToevoegenAlbum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCollectieToevoegenWizardToevoegen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCollectieToevoegenWizardCompleteren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCollectieAlbumAppend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiToevoegenHarddiskaudioTracks_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHDAPlayer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMuziekDatabaseVerkenner1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiZoekenArtiest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiZoekenAlbum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiZoekentrack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSearchLabel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiGeavanceerdZoeken As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDiscogs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDiscogsFolders As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiVerlanglijstOverzicht As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiVerlangLijstItemToevoegen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiInstellingen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMediumtype As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiWijzigenMediumtype As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHernummeren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTekstConversie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDuplicerenAlbum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiManageFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiWeergaveAanpassen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAccountAanvragenActiveren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAccountAanmelden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAccountBewerken As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMuziekDatabaseOnline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsslAccount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslDatabaseType As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslDatabaseName As System.Windows.Forms.ToolStripStatusLabel
End Class
