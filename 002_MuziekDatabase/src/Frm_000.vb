' Main MDI window logic: it switches the menu and toolbar items on or off according to whether a
' database connection exists, and turns menu and toolbar clicks into opening child or dialog
' forms. Most handlers first scan Application.OpenForms by Form.Name so a second copy of a window
' is not created. They then either attach the new form to this window as an MDI child with Show,
' or open it modally with ShowDialog. The shared flags blConnectStatus, blUpgrading and
' blGlobalHDA_ConfigComplete decide whether an action runs at all. DoInitializeMenuAndToolBar has
' to be called whenever the connection state changes, because several toolbar handlers do not test
' blConnectStatus themselves and rely on their buttons being disabled.
Imports System
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions
Imports MuziekDatabase.Frm_103
Imports MuziekDatabase.Frm_101
Imports MuziekDatabase.Frm_102
Imports MuziekDatabase.Frm_104
Imports MuziekDatabase.Frm_105
Imports MuziekDatabase.Frm_106
Imports MuziekDatabase.Frm_200
Imports MuziekDatabase.Frm_201
Imports MuziekDatabase.Frm_202
Imports MuziekDatabase.Frm_204
Imports MuziekDatabase.Frm_205
Imports MuziekDatabase.Frm_206
Imports MuziekDatabase.Frm_208
Imports MuziekDatabase.Frm_211
Imports MuziekDatabase.Frm_225
Imports MuziekDatabase.Frm_226
Imports MuziekDatabase.Frm_325
Imports MuziekDatabase.Frm_327
Imports MuziekDatabase.Frm_340
Imports MuziekDatabase.Frm_400
Imports MuziekDatabase.Frm_401
Imports MuziekDatabase.Frm_500
Imports MuziekDatabase.Frm_501
Imports MuziekDatabase.Frm_600
Imports MuziekDatabase.Frm_601
Imports MuziekDatabase.Frm_700
Imports MuziekDatabase.Frm_701
Imports MuziekDatabase.Frm_802
Imports MuziekDatabase.Frm_803
Imports MuziekDatabase.Frm_804
Imports MuziekDatabase.Frm_806
Imports MuziekDatabase.Frm_807
Imports MuziekDatabase.Frm_808

Partial Public Class Frm_000
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below can bind their Click events;
    ''' DoInitializeMenuAndToolBar sets Enabled on these fields by name, so renaming one means
    ''' updating both the field and that method.
    ''' </summary>
    Friend WithEvents tsmiDatabaseOverzicht1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMenuInvoer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMenuZoeken As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMenuVerlangLijst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMenuBeheer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMenuVenster As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMenuInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPortDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMainDiscogs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtnDatabaseOverzicht As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnOpenenDatabase As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnMakenNieuweDatabase As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnToevoegenArtiest As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnToevoegenLabel As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnToevoegenAlbum As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnWizardToevoegen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnWizardCompleteren As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnHardDiskAudioTrack As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnHDAPlayer As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnMuziekDatabaseVerkenner As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnZoekenArtiest As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnLabelSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnZoekenAlbum As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnZoekenTrack As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmiSearchAdvanced As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDiscogs As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnVerlanglijstOverzicht As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnVerlanglijstItemToevoegen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnAlbumAppend As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnInstellingen As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Sets Enabled on the menu and toolbar entries from the connection flag. When connected, every
    ''' entry in the first group is enabled and tsmiPortDatabase follows the server type. When not
    ''' connected, only the database menu with create/open, Venster and Info stay usable, and the
    ''' Beheer item and the TS* group are disabled as well.
    ''' </summary>
    Public Sub DoInitializeMenuAndToolBar(ByVal blVerbonden As Boolean, ByVal str_DB_ServerType As String)

        If blVerbonden Then
            tsmiMenuDatabase.Enabled = True
            tsmiDatabaseOverzicht1.Enabled = True
            tsmiDatabaseMaken.Enabled = True
            tsmiDatabaseOpenen.Enabled = True

            tsmiMenuInvoer.Enabled = True
            tsmiMenuZoeken.Enabled = True
            tsmiMainDiscogs.Enabled = True
            tsmiMenuVerlangLijst.Enabled = True
            tsmiMenuBeheer.Enabled = True
            tsmiMenuVenster.Enabled = True
            tsmiMenuInfo.Enabled = True


            tsbtnDatabaseOverzicht.Enabled = True
            tsbtnMakenNieuweDatabase.Enabled = True
            tsbtnOpenenDatabase.Enabled = True
            tsbtnToevoegenArtiest.Enabled = True
            tsbtnToevoegenLabel.Enabled = True
            tsbtnToevoegenAlbum.Enabled = True
            tsbtnWizardToevoegen.Enabled = True
            tsbtnWizardCompleteren.Enabled = True
            tsbtnAlbumAppend.Enabled = True
            tsbtnHardDiskAudioTrack.Enabled = True
            tsbtnZoekenArtiest.Enabled = True
            tsbtnLabelSearch.Enabled = True
            tsbtnZoekenAlbum.Enabled = True
            tsbtnZoekenTrack.Enabled = True
            tsmiSearchAdvanced.Enabled = True
            tsbDiscogs.Enabled = True
            tsbtnVerlanglijstOverzicht.Enabled = True
            tsbtnVerlanglijstItemToevoegen.Enabled = True
            tsbtnHDAPlayer.Enabled = True
            tsbtnMuziekDatabaseVerkenner.Enabled = True
            tsbtnInstellingen.Enabled = True

            ' Only the exact strings "MDB" and "MySQL" are handled; for any other value, including
            ' a different case such as "mdb", tsmiPortDatabase keeps whatever state it had before
            ' this call.
            If str_DB_ServerType = "MDB" Then
                tsmiPortDatabase.Enabled = True
            ElseIf str_DB_ServerType = "MySQL" Then
                tsmiPortDatabase.Enabled = False
            End If
        Else
            ' The database menu and its create/open entries stay enabled without a connection,
            ' because they are the way to get connected.
            tsmiMenuDatabase.Enabled = True
            tsmiDatabaseOverzicht1.Enabled = False
            tsmiDatabaseMaken.Enabled = True
            tsmiDatabaseOpenen.Enabled = True

            tsmiMenuInvoer.Enabled = False
            tsmiMenuZoeken.Enabled = False
            tsmiMainDiscogs.Enabled = False
            tsmiMenuVerlangLijst.Enabled = False
            tsmiMenuBeheer.Enabled = False
            tsmiMenuVenster.Enabled = True
            tsmiMenuInfo.Enabled = True


            tsbtnDatabaseOverzicht.Enabled = False
            tsbtnMakenNieuweDatabase.Enabled = True
            tsbtnOpenenDatabase.Enabled = True
            tsbtnToevoegenArtiest.Enabled = False
            tsbtnToevoegenLabel.Enabled = False
            tsbtnToevoegenAlbum.Enabled = False
            tsbtnWizardToevoegen.Enabled = False
            tsbtnWizardCompleteren.Enabled = False
            tsbtnAlbumAppend.Enabled = False
            tsbtnHardDiskAudioTrack.Enabled = False
            tsbtnZoekenArtiest.Enabled = False
            tsbtnLabelSearch.Enabled = False
            tsbtnZoekenAlbum.Enabled = False
            tsbtnZoekenTrack.Enabled = False
            tsmiSearchAdvanced.Enabled = False
            tsbDiscogs.Enabled = False
            tsbtnVerlanglijstOverzicht.Enabled = False
            tsbtnVerlanglijstItemToevoegen.Enabled = False
            tsbtnHDAPlayer.Enabled = False
            tsbtnMuziekDatabaseVerkenner.Enabled = False
            tsbtnInstellingen.Enabled = False


            ' The items from here down are set only in this disconnected branch; the connected
            ' branch does not touch them, so after a reconnect they keep the state set here unless
            ' other code changes them.
            VensterToolStripMenuItem.Enabled = True
            InfoToolStripMenuItem.Enabled = True


            BeheerToolStripMenuItem.Enabled = False

            tsDatabaseOverzicht.Enabled = False
            TSOpenDatabase.Enabled = True
            TSCreateDatabase.Enabled = True
            TSAddArtiest.Enabled = False
            TSAddAlbum.Enabled = False
            TSWizardAd.Enabled = False
            TSWizardComplete.Enabled = False
            TSSearchArtiest.Enabled = False
            TSSearchAlbum.Enabled = False
            TSSearchTrack.Enabled = False
            TSCollectieVerkenner.Enabled = False
            TSShowVerlanglijst.Enabled = False
            TSAddVerlanglijstItem.Enabled = False
            TSAddInlay.Enabled = False
            TSDeleteInlay.Enabled = False
            TSEditInlay.Enabled = False
            TSPrintInlay.Enabled = False
            TSPrintPreview.Enabled = False
            TSAfdrukken.Enabled = False
            TSDeleteItem.Enabled = False
            tsmiPortDatabase.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Opens Frm_402 as an MDI child only when blGlobalHDA_ConfigComplete is True and no form named
    ''' Frm_402 is open; if one is already open nothing happens and it is not brought forward. When
    ''' the configuration is incomplete, the user is asked whether to open the settings form
    ''' instead.
    ''' </summary>
    Public Sub DoAddHDATrack()
        If blGlobalHDA_ConfigComplete Then
            Dim blFormState = False
            ' Open-form detection compares Form.Name, the designer-set name, not the type; it only
            ' works while each form's Name matches the string tested here.
            For Each frm As Form In Application.OpenForms
                If frm.Name = "Frm_402" Then
                    blFormState = True
                End If
            Next
            If blFormState = False Then
                Me.Cursor = Cursors.WaitCursor
                Dim frmAddHDATrack As New Frm_402
                'Step 5
                frmAddHDATrack.MdiParent = Me
                frmAddHDATrack.Show()
                Me.Cursor = Cursors.Arrow
            End If
        Else
            Dim strMessage As String

            strMessage = "Niet alle noodzakelijke instellingen voor harddiskaudio zijn opgegeven. Wil je dit nu doen? Klik op 'Ja' en raadpleeg het tabblad 'Harddiskaudio'."
            ' When CustomMessagebox returns True, Frm_804 is opened as an MDI child, or brought to
            ' the front if already open; a False result does nothing.
            If CustomMessagebox(Text, Me, strMessage, enumButtonType.TypeYesNo, enumIconType.TypeQuestion) Then
                Dim blFormState = False
                For Each frm As Form In Application.OpenForms
                    If frm.Name = "Frm_804" Then
                        blFormState = True
                    End If
                Next
                If blFormState = False Then
                    Me.Cursor = Cursors.WaitCursor
                    Dim frmsetting As New Frm_804
                    'Step 5
                    frmsetting.MdiParent = Me
                    frmsetting.Show()
                    Me.Cursor = Cursors.Arrow
                Else
                    ' Application.OpenForms can be indexed by form Name, so this finds the
                    ' instance the loop above detected.
                    Application.OpenForms("Frm_804").BringToFront()
                End If
            Else

            End If
        End If
    End Sub

    ''' <summary>
    ''' Refuses to open a new Frm_325 in Add mode while one in Add mode is open, while any form
    ''' named Frm_802, Frm_327, Frm_208 or Frm_806 is open, or while blUpgrading is True. It does
    ''' not test blConnectStatus itself; the menu callers do, the toolbar caller relies on the
    ''' button being disabled.
    ''' </summary>
    Public Sub DoAddArtiest()
        'Controleren of een formulier reeds geopend is:
        'Start searching
        Dim blFormState = False
        For Each frm As Form In Application.OpenForms
            ' Every Frm_325 is judged only by its mode in this branch, so one open in a mode other
            ' than Add does not block opening a new one in Add mode.
            If frm.Name = "Frm_325" Then
                Dim frmFullOvw As Frm_325
                ' Assigning the Form to a Frm_325 variable is an implicit narrowing conversion; it
                ' succeeds as long as a form named Frm_325 really is of that type.
                frmFullOvw = frm
                If frmFullOvw.interface_FormMode = enumFormMode.Add Then
                    blFormState = True
                End If
            ElseIf frm.Name = "Frm_802" Or
                frm.Name = "Frm_327" Or
                frm.Name = "Frm_208" Or
                frm.Name = "Frm_325" Or
                frm.Name = "Frm_806" Then
                blFormState = True
            End If
        Next
        If blFormState = False And blUpgrading = False Then
            Me.Cursor = Cursors.WaitCursor
            Dim frmAddFullArtist As New Frm_325
            'Step 5
            frmAddFullArtist.interface_FormMode = enumFormMode.Add
            frmAddFullArtist.MdiParent = Me
            frmAddFullArtist.Show()
            Me.Cursor = Cursors.Arrow
        End If

    End Sub

    ''' <summary>
    ''' Same single-instance pattern for Frm_201: it opens in Add mode as an MDI child unless a
    ''' Frm_201 in any mode is already open or an upgrade is running.
    ''' </summary>
    Public Sub subLocalAddLabel()
        Dim blFormState As Boolean = False
        blFormState = False
        For Each frm As Form In Application.OpenForms
            If frm.Name = "Frm_201" Then
                blFormState = True
            End If
        Next
        If blFormState = False And blUpgrading = False Then
            'Add
            Me.Cursor = Cursors.WaitCursor
            Dim frm__Label As New Frm_201
            frm__Label.interface_FormMode = enumFormMode.Add
            frm__Label.MdiParent = Me
            frm__Label.Show()
            Me.Cursor = Cursors.Arrow
        End If
    End Sub

    ''' <summary>
    ''' Makes no open-form or connection check, so every call opens another Frm_103 window.
    ''' </summary>
    Public Sub subLocalSearchLabel()
        Me.Cursor = Cursors.WaitCursor
        Dim frmSearchLabel As New Frm_103
        frmSearchLabel.MdiParent = Me
        frmSearchLabel.Show()
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' The recently-used list is rebuilt only after MenuDatabaseOpenen returns, so it sees whatever
    ''' that call left behind.
    ''' </summary>
    Private Sub tsmiOpenenDatabase_Click(sender As Object, e As EventArgs) Handles tsmiDatabaseOpenen.Click
        MenuDatabaseOpenen()
        AddMenuRecentlyUsedDatabases()
    End Sub

    Private Sub tsmiMakenNieuweDatabase_Click(sender As Object, e As EventArgs) Handles tsmiDatabaseMaken.Click
        MenuDatabaseMaken()
    End Sub

    ''' <summary>
    ''' Guarded by blConnectStatus but without a duplicate check, so each click while connected adds
    ''' another Frm_102 window.
    ''' </summary>
    Private Sub tsmiZoekenArtiest_Click(sender As Object, e As EventArgs) Handles tsmiZoekenArtiest.Click
        If blConnectStatus Then
            Dim frmSearchArtiest As New Frm_102
            frmSearchArtiest.MdiParent = Me
            frmSearchArtiest.Show()
        End If
    End Sub

    ''' <summary>
    ''' Shared by the menu item and the toolbar button. Frm_804 is modal here, so the check matters
    ''' only when it is already open as an MDI child from DoAddHDATrack or
    ''' subMuziekDatabaseVerkenner; in that case this click does nothing rather than bringing it
    ''' forward.
    ''' </summary>
    Private Sub tsmiInstellingen_Click(sender As Object, e As EventArgs) Handles tsmiInstellingen.Click, tsbtnInstellingen.Click
        Dim blFormState = False
        For Each frm As Form In Application.OpenForms
            If frm.Name = "Frm_804" Then
                blFormState = True
            End If
        Next
        If blFormState = False Then
            Dim frmGlobSettings As New Frm_804
            frmGlobSettings.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Frm_700 is shown modally without an MDI parent, and only if no form with that name is
    ''' already open; the same pattern is used for Frm_801 and Frm_803 below.
    ''' </summary>
    Private Sub tsmiMediumtype_Click(sender As Object, e As EventArgs) Handles tsmiMediumtype.Click
        'Controleren of een formulier reeds geopend is:
        Dim blFormState = False
        'Mediumtype
        For Each frm As Form In Application.OpenForms
            If frm.Name = "Frm_700" Then
                blFormState = True
            End If
        Next
        If blFormState = False Then
            Dim frmMediumtype As New Frm_700
            frmMediumtype.ShowDialog()
        End If
    End Sub

    Private Sub tsmiInfo_Click(sender As Object, e As EventArgs) Handles tsmiInfo.Click
        Dim blFormState = False
        'Informatie
        For Each frm As Form In Application.OpenForms
            If frm.Name = "Frm_801" Then
                blFormState = True
            End If
        Next
        If blFormState = False Then
            Dim frmInfo As New Frm_801
            frmInfo.ShowDialog()
        End If
    End Sub

    Private Sub tsmiTekstConversie_Click(sender As Object, e As EventArgs) Handles tsmiTekstConversie.Click
        Dim blFormState = False
        For Each frm As Form In Application.OpenForms
            If frm.Name = "Frm_803" Then
                blFormState = True
            End If
        Next
        If blFormState = False Then
            Dim frm803 As New Frm_803
            frm803.ShowDialog()
        End If


    End Sub

    Private Sub tsmiDatabaseOverzicht1_Click(sender As Object, e As EventArgs) Handles tsmiDatabaseOverzicht1.Click
        MenuDatabaseOverzicht()
    End Sub

    Private Sub tsmiVerlanglijstOverzicht_Click(sender As Object, e As EventArgs) Handles tsmiVerlanglijstOverzicht.Click
        Dim blFormState = False
        For Each frm As Form In Application.OpenForms
            If frm.Name = "Frm_226" Then
                blFormState = True
            End If
        Next
        If blFormState = False And blUpgrading = False Then
            Dim frmVerlanglijstOverzicht As New Frm_226
            frmVerlanglijstOverzicht.MdiParent = Me
            frmVerlanglijstOverzicht.Show()
        End If
    End Sub

    ''' <summary>
    ''' Frm_225 receives Nothing as its constructor argument and is shown modally; it is blocked
    ''' while blUpgrading is True, and no connection check is made here.
    ''' </summary>
    Private Sub tsmiVerlangLijstItemToevoegen_Click(sender As Object, e As EventArgs) Handles tsmiVerlangLijstItemToevoegen.Click
        If blUpgrading = False Then
            Dim frmVerlangLijstItemToevoegen As New Frm_225(Nothing)
            frmVerlangLijstItemToevoegen.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Menu entry that checks blConnectStatus itself before calling DoAddArtiest, which has no such
    ''' check.
    ''' </summary>
    Private Sub tsmiToevoegenArtiest_Click(sender As Object, e As EventArgs) Handles tsmiToevoegenArtiest.Click
        If blConnectStatus Then
            DoAddArtiest()
        End If
    End Sub

    Private Sub tsmiZoekenAlbum_Click(sender As Object, e As EventArgs) Handles tsmiZoekenAlbum.Click
        If blConnectStatus Then
            Dim frmSearchAlbum As New Frm_105
            frmSearchAlbum.MdiParent = Me
            frmSearchAlbum.Show()
        End If
    End Sub

    ''' <summary>
    ''' True makes the wizard complete an existing album instead of adding a new one.
    ''' </summary>
    Private Sub tsmiWizardCompleteren_Click(sender As Object, e As EventArgs) Handles tsmiWizardCompleteren.Click
        If blConnectStatus Then
            subStartWizardAddAlbum(True)
        End If
    End Sub

    ''' <summary>
    ''' DoCenterPopupForm is applied before ShowDialog so the modal form appears already centered
    ''' over this window.
    ''' </summary>
    Private Sub tsmiHernummeren_Click(sender As Object, e As EventArgs) Handles tsmiHernummeren.Click
        Dim blFormState = False
        For Each frm As Form In Application.OpenForms
            If frm.Name = "Frm_401" Then
                blFormState = True
            End If
        Next
        If blFormState = False Then
            Dim frmNumbering As New Frm_401
            DoCenterPopupForm(frmNumbering, Me)
            frmNumbering.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Unlike tsmiWizardToevoegen_Click, this starts the wizard without testing blConnectStatus.
    ''' </summary>
    Private Sub tsmiToevoegenAlbum_Click(sender As Object, e As EventArgs) Handles tsmiToevoegenAlbum.Click
        subStartWizardAddAlbum(False)
    End Sub

    Private Sub tsmiWizardToevoegen_Click(sender As Object, e As EventArgs) Handles tsmiWizardToevoegen.Click
        If blConnectStatus Then
            subStartWizardAddAlbum(False)
        End If
    End Sub

    ''' <summary>
    ''' Hands the web address to the operating system's default handler; any exception is reported
    ''' through ErrorHandling with code 30073 instead of propagating.
    ''' </summary>
    Private Sub tsmiMuziekDatabaseOnline_Click(sender As Object, e As EventArgs) Handles tsmiMuziekDatabaseOnline.Click
        Dim myStringAddress As String = "http://www.music-catalog.example"
        Try
            'Start page
            System.Diagnostics.Process.Start(myStringAddress)

        Catch ex As Exception
            ErrorHandling(30073, Text, Me, "")
        End Try
    End Sub


    'Toolbar:
    Private Sub tsbtnDatabaseOverzicht_Click(sender As Object, e As EventArgs) Handles tsbtnDatabaseOverzicht.Click
        ' The toolbar handlers mirror the menu ones; those that skip the blConnectStatus test
        ' depend on DoInitializeMenuAndToolBar having disabled their buttons while disconnected.
        MenuDatabaseOverzicht()
    End Sub


    Private Sub tsbtnOpenenDatabase_Click(sender As Object, e As EventArgs) Handles tsbtnOpenenDatabase.Click
        MenuDatabaseOpenen()
        AddMenuRecentlyUsedDatabases()
    End Sub

    Private Sub tsbtnMakenNieuweDatabase_Click(sender As Object, e As EventArgs) Handles tsbtnMakenNieuweDatabase.Click
        MenuDatabaseMaken()
    End Sub

    Private Sub tsbtnToevoegenArtiest_Click(sender As Object, e As EventArgs) Handles tsbtnToevoegenArtiest.Click
        DoAddArtiest()
    End Sub

    Private Sub tsbtnToevoegenAlbum_Click(sender As Object, e As EventArgs) Handles tsbtnToevoegenAlbum.Click
        subStartWizardAddAlbum(False)
    End Sub

    Private Sub tsbtnWizardToevoegen_Click(sender As Object, e As EventArgs) Handles tsbtnWizardToevoegen.Click
        subStartWizardAddAlbum(False)
    End Sub

    ''' <summary>
    ''' Creates a fresh Frm_204 on each call and shows it as an MDI child, with no check for a
    ''' wizard window that is already open. funcPreValidations runs on the new form before it is
    ''' shown, and its return value is kept in intReturnCounter.
    ''' </summary>
    Public Sub subStartWizardAddAlbum(ByVal _AddTracksToExistingAlbum As Boolean)
        Dim frmWizzard As Frm_204
        Dim intReturnCounter As Int16 = 0
        Dim blStartModule As Boolean = False
        ' The wait cursor set here is restored to Arrow inside the If block below.
        Me.Cursor = Cursors.WaitCursor

        frmWizzard = New Frm_204
        intReturnCounter = frmWizzard.funcPreValidations()
        blStartModule = True

        'Reset intAlbumId
        frmWizzard.interface_intAlbumID = 0
        ' interface_intAlbumID was set to 0 just above, after funcPreValidations, so the wizard
        ' starts with album id 0 whatever that call left in it.
        If blStartModule Then
            'Step 3
            frmWizzard.MdiParent = Me
            ' From this entry point interface_blAddHDAAlbum is always False; the caller's flag
            ' only chooses between adding a new album (False) and completing an existing one
            ' (True).
            frmWizzard.interface_blAddHDAAlbum = False
            frmWizzard.interface_blWizardCompleteren = _AddTracksToExistingAlbum
            frmWizzard.Show()
            Me.Cursor = Cursors.Arrow
        End If
    End Sub

    ''' <summary>
    ''' Toolbar variant without the blConnectStatus test that the matching menu handler performs.
    ''' </summary>
    Private Sub tsbtnWizardCompleteren_Click(sender As Object, e As EventArgs) Handles tsbtnWizardCompleteren.Click
        subStartWizardAddAlbum(True)
    End Sub

    Private Sub tsbtnZoekenArtiest_Click(sender As Object, e As EventArgs) Handles tsbtnZoekenArtiest.Click
        If blConnectStatus Then
            Dim frmSearchArtiest As New Frm_102
            frmSearchArtiest.MdiParent = Me
            frmSearchArtiest.Show()
        End If

    End Sub



    Private Sub tsbtnZoekenAlbum_Click(sender As Object, e As EventArgs) Handles tsbtnZoekenAlbum.Click
        If blConnectStatus Then
            Dim frmSearchAlbum As New Frm_105
            frmSearchAlbum.MdiParent = Me
            frmSearchAlbum.Show()
        End If
    End Sub

    Private Sub tsbtnZoekenTrack_Click(sender As Object, e As EventArgs) Handles tsbtnZoekenTrack.Click
        OpenFormZoekenTracks()
    End Sub

    Private Sub tsmiZoekentrack_Click(sender As Object, e As EventArgs) Handles tsmiZoekentrack.Click
        OpenFormZoekenTracks()
    End Sub

    ''' <summary>
    ''' Frm_101 is constructed with two empty strings and reports through
    ''' interface_blConnectionErrorDuringLoad whether construction hit a connection error. On error
    ''' the form is disposed without being shown, both connection flags switch to the disconnected
    ''' state so handlers that test blConnectStatus stop opening forms, and error 30301 is reported.
    ''' </summary>
    Public Sub OpenFormZoekenTracks()
        If blConnectStatus Then
            Me.Cursor = Cursors.WaitCursor
            Dim frmSearchTrack As New Frm_101("", "")
            frmSearchTrack.MdiParent = Me
            If frmSearchTrack.interface_blConnectionErrorDuringLoad = False Then
                frmSearchTrack.Show()
                Me.Cursor = Cursors.Arrow
            Else
                ' The cursor is restored before ErrorHandling so the message does not appear under
                ' the wait cursor.
                Me.Cursor = Cursors.Arrow
                frmSearchTrack.Dispose()
                blDatabaseConnectionLost = True
                ' This only changes the flag; DoInitializeMenuAndToolBar is not called here, so
                ' the toolbar keeps its current Enabled states until something else refreshes
                ' them.
                blConnectStatus = False
                ErrorHandling(30301, Text, Me, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same logic as tsmiVerlanglijstOverzicht_Click, so a change to one has to be repeated in the
    ''' other.
    ''' </summary>
    Private Sub tsbtnVerlanglijstOverzicht_Click(sender As Object, e As EventArgs) Handles tsbtnVerlanglijstOverzicht.Click
        Dim blFormState = False
        For Each frm As Form In Application.OpenForms
            If frm.Name = "Frm_226" Then
                blFormState = True
            End If
        Next
        If blFormState = False And blUpgrading = False Then
            Dim frmVerlanglijstOverzicht As New Frm_226
            frmVerlanglijstOverzicht.MdiParent = Me
            frmVerlanglijstOverzicht.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same logic as tsmiVerlangLijstItemToevoegen_Click: a modal Frm_225 with Nothing as its
    ''' argument, blocked while upgrading.
    ''' </summary>
    Private Sub tsbtnVerlanglijstItemToevoegen_Click(sender As Object, e As EventArgs) Handles tsbtnVerlanglijstItemToevoegen.Click
        If blUpgrading = False Then
            Dim frmVerlangLijstItemToevoegen As New Frm_225(Nothing)
            frmVerlangLijstItemToevoegen.ShowDialog()
        End If
    End Sub

    Private Sub tsbtnHardDiskAudioTrack_Click(sender As Object, e As EventArgs) Handles tsbtnHardDiskAudioTrack.Click
        DoAddHDATrack()

    End Sub

    ''' <summary>
    ''' Collection-menu entry that repeats the blConnectStatus guard of tsmiToevoegenArtiest_Click.
    ''' </summary>
    Private Sub tsmiCollectieToevoegenArtiest_Click(sender As Object, e As EventArgs) Handles tsmiCollectieToevoegenArtiest.Click
        If blConnectStatus Then
            DoAddArtiest()
        End If
    End Sub

    ''' <summary>
    ''' Starts the add-album wizard without a connection check, like tsmiToevoegenAlbum_Click.
    ''' </summary>
    Private Sub tsmiCollectieToevoegenAlbum_Click(sender As Object, e As EventArgs) Handles tsmiCollectieToevoegenAlbum.Click
        subStartWizardAddAlbum(False)
    End Sub

    Private Sub tsmiCollectieToevoegenWizardToevoegen_Click(sender As Object, e As EventArgs) Handles tsmiCollectieToevoegenWizardToevoegen.Click
        If blConnectStatus Then
            subStartWizardAddAlbum(False)
        End If
    End Sub

    Private Sub tsmiCollectieToevoegenWizardCompleteren_Click(sender As Object, e As EventArgs) Handles tsmiCollectieToevoegenWizardCompleteren.Click
        If blConnectStatus Then
            subStartWizardAddAlbum(True)
        End If
    End Sub

    Private Sub tsmiHardDiskAudioSpeler_Click(sender As Object, e As EventArgs) Handles tsmiHardDiskAudioSpeler.Click
        subStartAudioPlayer()
    End Sub


    ''' <summary>
    ''' When connected, focuses an already open Frm_013; otherwise it creates one with an empty
    ''' playlist and shows it as an MDI child. When not connected nothing happens.
    ''' </summary>
    Public Sub subStartAudioPlayer()
        If blConnectStatus Then
            Dim blFormState = False
            For Each frm As Form In Application.OpenForms
                ' The loop keeps going after a match, so Focus is called on every form with this
                ' name.
                If frm.Name = "Frm_013" Then
                    blFormState = True
                    frm.Focus()
                End If
            Next
            If blFormState = True Then

            Else
                Dim frmHardDiskAudioPlayer As New Frm_013

                ' An empty but non-null list is handed over before Show, so the player starts with
                ' no items.
                Dim lstTracks As New List(Of Frm_013.classPlaylistItem)
                frmHardDiskAudioPlayer.interface_ListPlaylistItems = lstTracks

                ' TopLevel is switched off before MdiParent is set, because an MDI child cannot be
                ' a top-level window.
                frmHardDiskAudioPlayer.TopLevel = False

                frmHardDiskAudioPlayer.MdiParent = Me
                frmHardDiskAudioPlayer.Show()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Unlike the player, Frm_411 gets no open-form check, so each call with complete configuration
    ''' opens another window. With incomplete configuration it follows the same Yes-prompt path to
    ''' Frm_804 as DoAddHDATrack.
    ''' </summary>
    Public Sub subMuziekDatabaseVerkenner()
        If blConnectStatus Then

            If blGlobalHDA_ConfigComplete = True Then
                Dim frmMDV As New Frm_411 'frmMuziekDatabaseVerkenner
                frmMDV.TopLevel = False
                frmMDV.MdiParent = Me
                frmMDV.Show()

            Else
                Dim strMessage As String

                strMessage = "Niet alle noodzakelijke instellingen voor harddiskaudio zijn opgegeven. Wil je dit nu doen? Klik op 'Ja' en raadpleeg het tabblad 'Harddiskaudio'."
                If CustomMessagebox(Text, Me, strMessage, enumButtonType.TypeYesNo, enumIconType.TypeQuestion) Then
                    Dim blFormState = False
                    For Each frm As Form In Application.OpenForms
                        If frm.Name = "Frm_804" Then
                            blFormState = True
                        End If
                    Next
                    If blFormState = False Then
                        Me.Cursor = Cursors.WaitCursor
                        Dim frmsetting As New Frm_804
                        'Step 5
                        frmsetting.MdiParent = Me
                        frmsetting.Show()
                        Me.Cursor = Cursors.Arrow
                    Else
                        Application.OpenForms("Frm_804").BringToFront()
                    End If
                End If

            End If
        End If
    End Sub


    ''' <summary>
    ''' Frm_808 is centered over this window and shown modally, only if no form with that name is
    ''' already open.
    ''' </summary>
    Private Sub tsmiWeergaveAanpassen_Click(sender As Object, e As EventArgs) Handles tsmiWeergaveAanpassen.Click
        Dim blFormState = False
        For Each frm As Form In Application.OpenForms
            If frm.Name = "Frm_808" Then
                blFormState = True
            End If
        Next
        If blFormState = False Then
            Dim frmWeergave As New Frm_808
            DoCenterPopupForm(frmWeergave, Me)
            frmWeergave.ShowDialog()
        End If
    End Sub

End Class
