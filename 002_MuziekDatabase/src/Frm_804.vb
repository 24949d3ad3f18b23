' Settings dialog that copies its controls into application-wide globals, persists them, and
' applies the changes to other open windows. Saving runs from the save button, which validates the
' backup options, calls the numbered SaveSettings routines and then
' subLocalExecuteChangesMuziekdatabaseDesktop. That routine reconfigures or opens the Frm_005
' gallery window, or closes it. The private "Old" fields snapshot the gallery globals when the
' dialog is constructed, so later code can tell which panels were switched on or off while it was
' open.
Partial Public Class Frm_804
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtLabelLogo As System.Windows.Forms.TextBox
    Friend WithEvents lblLabelLogo As System.Windows.Forms.Label
    Friend WithEvents chkConfirmOnClosingApp As System.Windows.Forms.CheckBox
    Friend WithEvents tpgLayOut As System.Windows.Forms.TabPage
    Friend WithEvents gbTrackNotation As System.Windows.Forms.GroupBox
    Friend WithEvents cbTrackNotation As System.Windows.Forms.ComboBox
    Friend WithEvents lblTrackNotation As System.Windows.Forms.Label
    Friend WithEvents gbZoeken As System.Windows.Forms.GroupBox
    Friend WithEvents chkClusterIdentitalTracksExpanded As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoSizeColumns As System.Windows.Forms.CheckBox
    Friend WithEvents chkClusterIdentitalTracks As System.Windows.Forms.CheckBox
    Friend WithEvents gbResizeMainAlbumImage As System.Windows.Forms.GroupBox
    Friend WithEvents chkResizeMainAlbumImage As System.Windows.Forms.CheckBox
    Friend WithEvents gbOpstarten As System.Windows.Forms.GroupBox
    Friend WithEvents cbOpstartScherm As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gbNieuweArtiest As System.Windows.Forms.GroupBox
    Friend WithEvents gbAlbumGalleryPictureSize As System.Windows.Forms.GroupBox
    Friend WithEvents gbArtistGalleryPictureSize As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbBirthdayNotation As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbDeceasedNotation As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkEnableBirthday As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableDeceased As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableQuickSearch As System.Windows.Forms.CheckBox
    Friend WithEvents gbSearchMethod As System.Windows.Forms.GroupBox
    Friend WithEvents rbSearchMethodGoogleLike As System.Windows.Forms.RadioButton
    Friend WithEvents rbSearchMethodDefault As System.Windows.Forms.RadioButton
    Friend WithEvents chkConcatArtistTitleVersionTrack As System.Windows.Forms.CheckBox
    Friend WithEvents chkConcatArtistTitleVersionAlbum As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cbDiscogsDownloadImages As System.Windows.Forms.ComboBox

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Closes without writing anything, so the globals and the config table keep their previous
    ''' values.
    ''' </summary>
    Private Sub btnAnnuleren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnuleren.Click
        Me.Close()
    End Sub
    Private Sub btnOpslaan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpslaan.Click
        ' Both this dialog and the main window show the wait cursor until the end of the handler,
        ' where both are set back to the arrow.
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        'make backup auto clear
        Dim blStopSubSaveSettings As Boolean
        ' When automatic backup removal is off, the flag keeps its default False and saving goes
        ' ahead. When it is on, both the count and the time unit must be filled in.
        If ChkBackupAutomatischVerwijderen.Checked = True Then
            If cbAantal.Text = "" Or cbTimeSelector.Text = "" Then
                blStopSubSaveSettings = True
                ErrorHandling(30064, Me.Text, Me, "")
            Else
                blStopSubSaveSettings = False
            End If
        End If
        If blStopSubSaveSettings = False Then

            ' The settings writers run before subLocalExecuteChangesMuziekdatabaseDesktop, which
            ' then reads the gallery globals and the form's controls to apply the changes.
            SaveSettings1()
            SaveSettings2()
            SaveSettings3()
            SaveSettings5()
            SaveSettings6()
            SaveSettings7()
            SaveSettings8()
            subSaveSettingMuziekDatabaseDesktop()
            Call subLocalExecuteChangesMuziekdatabaseDesktop()
            strGlobalExternalAudioEditor = txtExternalAudioEditor.Text

            Me.Close()
        End If

        ' These assignments and the config-table save below run whether or not the validation
        ' above stopped the settings routines.
        blGlobalConfirmOnClosingApp = chkConfirmOnClosingApp.Checked
        blGlobalAutoSizeColumns = chkAutoSizeColumns.Checked
        ' The option that numbers media from 1 maps to per-medium-type numbering. Any other choice
        ' clears the flag.
        If rbMediumnummerStartWith1.Checked = True Then
            blGlobalMediumnummerPerMediumtype = True
        Else
            blGlobalMediumnummerPerMediumtype = False
        End If
        strGlobalFolderlabelLogo = txtLabelLogo.Text
        blGlobalAutoResizeMainAlbumImage = chkResizeMainAlbumImage.Checked
        ' Stores the list position rather than the text, so the item order in the combo box
        ' defines the stored values. Nothing selected gives -1.
        intGlobalTrackNotation_Value = cbTrackNotation.SelectedIndex

        intGlobalBirthdayNotation = cbBirthdayNotation.SelectedIndex
        intGlobalDeceasedNotation = cbDeceasedNotation.SelectedIndex

        ' Open search windows get their "begins with" and "exact values" boxes disabled while the
        ' Google-like search global is set and enabled otherwise, using that global's current
        ' value. Each form is found by name, and a window that is not open is skipped.
        For Each frmTemp As Form In My.Application.OpenForms
            If frmTemp.Name = "Frm_101" Then
                DirectCast(frmTemp, Frm_101).chkBegintMet.Enabled = Not blGlobalUseGoogleLikeSearch
                DirectCast(frmTemp, Frm_101).chkExacteWaarden.Enabled = Not blGlobalUseGoogleLikeSearch
            ElseIf frmTemp.Name = "Frm_102" Then
                DirectCast(frmTemp, Frm_102).chkBegintMet.Enabled = Not blGlobalUseGoogleLikeSearch
                DirectCast(frmTemp, Frm_102).chkExacteWaarden.Enabled = Not blGlobalUseGoogleLikeSearch
            ElseIf frmTemp.Name = "Frm_103" Then
                DirectCast(frmTemp, Frm_103).chkBegintMet.Enabled = Not blGlobalUseGoogleLikeSearch
                DirectCast(frmTemp, Frm_103).chkExacteWaarden.Enabled = Not blGlobalUseGoogleLikeSearch
            ElseIf frmTemp.Name = "Frm_105" Then
                DirectCast(frmTemp, Frm_105).chkBegintMet.Enabled = Not blGlobalUseGoogleLikeSearch
                DirectCast(frmTemp, Frm_105).chkExacteWaarden.Enabled = Not blGlobalUseGoogleLikeSearch
            End If
        Next

        MuziekDatabase.Functions.ns_Functions.subParameterSaveToConfigTable()
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub
    Public Sub subLocalExecuteChangesMuziekdatabaseDesktop()
        ' Stores this dialog's position, size and window state under its name, the current host
        ' name and the Windows user.
        MuziekDatabase.Functions.ns_Functions.subSaveFormPositionAndSize(Me.Name, Me.Top, Me.Left, Me.Width, Me.Height, strHostnameCurrentSystem, strWindowsUser, Me.WindowState.ToString)

        'refresh timer image gallery
        Dim intIntervalTimerGallery As Integer = 1
        Dim blEnableTimerGallery As Boolean
        ' Converts the chosen refresh text to milliseconds, for example 5 × 60 × 1000 = 300000 for
        ' every 5 minutes. "Nooit" and any unmatched text leave the timer disabled. The interval
        ' stays 1 because a Forms timer rejects an interval below 1.
        Select Case cbRefreshIntervalGallery.Text
            Case Is = "Nooit"
                intIntervalTimerGallery = 1
                blEnableTimerGallery = False
            Case Is = "Elke 5 minuten"
                intIntervalTimerGallery = (60 * 1000) * 5
                blEnableTimerGallery = True
            Case Is = "Elke 30 minuten"
                intIntervalTimerGallery = (60 * 1000) * 30
                blEnableTimerGallery = True
            Case Is = "Elk uur"
                intIntervalTimerGallery = (60 * 1000) * 60
                blEnableTimerGallery = True
        End Select

        If MuziekDatabase.Functions.ns_Functions.CheckIfFormIsOpened("Frm_005") = True Then
            ' Only an already open gallery window is reconfigured. A newly opened one is created
            ' further down.
            With DirectCast(My.Application.OpenForms("Frm_005"), Frm_005).tmrRefreshGallery
                .Enabled = blEnableTimerGallery
                .Interval = intIntervalTimerGallery
            End With


            ' Compares the snapshots taken when this dialog was created with the current gallery
            ' globals. Panels are rearranged only if at least one of the five visibility settings
            ' changed.
            If blGalleryActivatedAlbumOld <> blGlobalMDV_Gallery_IsShown_Album Or blGalleryActivatedArtistOld <> blGlobalMDV_Gallery_IsShown_Artist Or
                blGalleryActivatedBirthdayOld <> blGlobalMDV_Gallery_IsShown_Birthday Or blGalleryActivatedDeceasedOld <> blGlobalMDV_Gallery_IsShown_Deceased Or
                blGalleryActivatedQuickSearchOld <> blGlobalMDV_Gallery_IsShown_QuickSearch Then

                With DirectCast(My.Application.OpenForms("Frm_005"), Frm_005)
                    .subLocalArrangePanels()

                    ' Initializes only the picture panels that are now shown. With both hidden,
                    ' nothing is initialized after the rearrangement.
                    If blGlobalMDV_Gallery_IsShown_Album = True And blGlobalMDV_Gallery_IsShown_Artist = True Then
                        .subLocalInitializePanelAlbumGallery()
                        .subLocalInitializePanelArtistGallery()
                    ElseIf blGlobalMDV_Gallery_IsShown_Album = True And blGlobalMDV_Gallery_IsShown_Artist = False Then
                        .subLocalInitializePanelAlbumGallery()
                    ElseIf blGlobalMDV_Gallery_IsShown_Album = False And blGlobalMDV_Gallery_IsShown_Artist = True Then
                        .subLocalInitializePanelArtistGallery()
                    ElseIf blGlobalMDV_Gallery_IsShown_Album = False And blGlobalMDV_Gallery_IsShown_Artist = False Then
                    End If 'If blGlobalMDV_Gallery_IsShown_Album = True And blGlobalMDV_Gallery_IsShown_Artist = True Then
                End With 'DirectCast(My.Application.OpenForms("Frm_005"), Frm_005)
            End If 'If blGalleryActivatedAlbumOld <> blGlobalMDV_Gallery_IsShown_Album Or blGalleryActivatedArtistOld <> blGlobalMDV_Gallery_IsShown_Artist

            'after resizing of form
            If Not blDoNotRebuildAlbumGallery Then
                ' Each gallery is rebuilt unless its do-not-rebuild flag is set. This happens even
                ' when no visibility setting changed.
                DirectCast(My.Application.OpenForms("Frm_005"), Frm_005).subRefreshAlbumGallery()
            End If
            If Not blDoNotRebuildArtistGallery Then
                DirectCast(My.Application.OpenForms("Frm_005"), Frm_005).subRefreshArtistGallery()
            End If

        End If ' If ns_Functions.CheckIfFormIsOpened("Frm_005") = True
        ' Any one of the five enabled features keeps the gallery window alive, opening it as an
        ' MDI child of the main window if needed. With all five off, an open gallery window is
        ' closed.
        If chkEnableBirthday.Checked = True Or chkEnableDeceased.Checked = True Or chkEnableQuickSearch.Checked = True Or chkEnableAlbumGallery.Checked = True Or chkEnableArtistGallery.Checked = True Then
            If MuziekDatabase.Functions.ns_Functions.CheckIfFormIsOpened("Frm_005") = False Then
                With New Frm_005
                    .MdiParent = Frm_000
                    .Show()
                End With
            End If
        Else
            If MuziekDatabase.Functions.ns_Functions.CheckIfFormIsOpened("Frm_005") = True Then
                ' Closed once this modal dialog lets it: Mono ignores a Close while the dialog is open.
                Frm_000.BeginInvoke(New MethodInvoker(AddressOf My.Application.OpenForms.Item("Frm_005").Close))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sized 100, so the array holds 101 entries, at indexes 0 through 100.
    ''' </summary>
    Public intMyDeletedBronMappen(100) As Integer
    ''' <summary>
    ''' These initializers run as the dialog is constructed, so they hold the global values from
    ''' before any change made in this dialog.
    ''' </summary>
    Private blGalleryActivatedArtistOld As Boolean = blGlobalMDV_Gallery_IsShown_Artist
    Private blGalleryActivatedAlbumOld As Boolean = blGlobalMDV_Gallery_IsShown_Album
    Private intPictureboxSizeArtistOld As Integer = intGlobalMDV_PictureBoxSize_Artist
    Private intPictureboxSizeAlbumOld As Integer = intGlobalMDV_PictureBoxSize_Album
    Private blGalleryActivatedBirthdayOld As Boolean = blGlobalMDV_Gallery_IsShown_Birthday
    Private blGalleryActivatedDeceasedOld As Boolean = blGlobalMDV_Gallery_IsShown_Deceased
    Private blGalleryActivatedQuickSearchOld As Boolean = blGlobalMDV_Gallery_IsShown_QuickSearch
    ''' <summary>
    ''' Each dialog instance creates its own Discogs account-request object.
    ''' </summary>
    Private dradNewAccount As New class_DiscogsRequestAccountData
End Class
