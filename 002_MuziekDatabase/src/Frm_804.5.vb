Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

''' <summary>
''' Handlers of the settings window: the Discogs authorisation, the folder settings (browse
''' buttons, validation) and the options that take effect as soon as they change.
''' </summary>
Partial Public Class Frm_804
    Inherits System.Windows.Forms.Form

#Region "Discogs"
    ''' <summary>
    ''' First step of the Discogs authorisation: it requests a temporary token, opens the page where
    ''' the user gets a code and then enables the code box for btnDiscogsCheckCode_Click; without an
    ''' internet connection it shows error 30271 and stops.
    ''' </summary>
    Private Sub btnDiscogsGetCode_Click(sender As Object, e As EventArgs) Handles btnDiscogsGetCode.Click
        If CheckInternetConnection() = False Then
            ErrorHandling(30271, Me.Text, Me, "")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        ' dradNewAccount is a field shared by the three Discogs buttons; the copy and check
        ' handlers read the URL and the temporary token that this call stores in it.
        dradNewAccount = funcDiscogsRequestToken()
        Me.Cursor = Cursors.Arrow

        ' When the request reports an error, the error is shown, no page is opened and the code
        ' box is not enabled here.
        If dradNewAccount.intErrorNumber <> 0 Then
            ErrorHandling(dradNewAccount.intErrorNumber, Me.Text, Me, "")
            Exit Sub
        End If

        ' The page on which the user grants access opens in the browser; when it does not, the
        ' link can be copied.
        Try
            Process.Start(dradNewAccount.strGetPinCodeURL)
        Catch ex As Exception
            ' The exception is written to the log with number 0 and is not shown to the user.
            WriteToLog("Discogs", "Frm_804.btnDiscogsGetCode_Click", 0, ex.Message, False)
        End Try
        ' The copy option and the code box are enabled even when the browser did not start, so the
        ' user can still finish the authorisation.
        lblInfoCopyURLToClipboard.Visible = True
        btnCopyURLToClipboard.Visible = True
        txtDiscogsCode.Text = ""
        txtDiscogsCode.Enabled = True
        btnDiscogsCheckCode.Enabled = True
        txtDiscogsCode.Focus()
    End Sub

    Private Sub btnCopyURLToClipboard_Click(sender As Object, e As EventArgs) Handles btnCopyURLToClipboard.Click
        ' Does nothing while no URL has been requested yet.
        If Not String.IsNullOrEmpty(dradNewAccount.strGetPinCodeURL) Then Clipboard.SetText(dradNewAccount.strGetPinCodeURL)
    End Sub

    ''' <summary>
    ''' Second step: trades the typed code for a permanent token pair, then confirms it by asking
    ''' Discogs for the user name of that account.
    ''' </summary>
    Private Sub btnDiscogsCheckCode_Click(sender As Object, e As EventArgs) Handles btnDiscogsCheckCode.Click
        ' Both a typed code and the temporary token from btnDiscogsGetCode_Click are needed;
        ' otherwise the click does nothing.
        If txtDiscogsCode.Text.Trim = "" Or String.IsNullOrEmpty(dradNewAccount.strDiscogsTempToken) Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        ' The returned structure replaces dradNewAccount, so its error number and permanent tokens
        ' decide what follows.
        dradNewAccount = funcDiscogsAccessToken(dradNewAccount, txtDiscogsCode.Text.Trim)
        Dim strUserName As String = ""
        ' The identity is fetched only when the token exchange gave no error, and an empty user
        ' name counts as a failure below as well.
        If dradNewAccount.intErrorNumber = 0 Then strUserName = funcDiscogsGetIdentity(strConsumerSecret, dradNewAccount.strDiscogsDefToken, dradNewAccount.strDiscogsDefTokenSecret)
        Me.Cursor = Cursors.Arrow

        If dradNewAccount.intErrorNumber <> 0 Or strUserName = "" Then
            ' A connection error (30271) is reported as such; every other failure, an empty user
            ' name included, shows 30034.
            ErrorHandling(If(dradNewAccount.intErrorNumber = 30271, 30271, 30034), Me.Text, Me, "")
            Exit Sub
        End If

        ' From here the permanent tokens become the user tokens in memory and are saved with the
        ' user name in My.Settings, so the authorisation still holds after a restart.
        strDiscogsUserToken = dradNewAccount.strDiscogsDefToken
        strDiscogsUserTokenSecret = dradNewAccount.strDiscogsDefTokenSecret
        ' As at start (Frm_000): catalogue requests go with the account's token from now on.
        strMuziekDatabaseToken = strDiscogsUserToken
        strMuziekDatabaseTokenSecret = strDiscogsUserTokenSecret
        strGlobalDiscogsUserName = strUserName
        blGlobalDiscogsAuthorizedForAccount = True
        My.Settings.discogs_account_token = strDiscogsUserToken
        My.Settings.discogs_account_token_secret = strDiscogsUserTokenSecret
        My.Settings.discogs_account_username = strGlobalDiscogsUserName
        My.Settings.discogs_account_valid = True
        My.Settings.Save()

        lblDiscogsIdentity.Text = strGlobalDiscogsUserName
        txtDiscogsCode.Text = ""
        lblInfoCopyURLToClipboard.Visible = False
        btnCopyURLToClipboard.Visible = False
        ' Swaps the request panel for the identity panel, which shows the user name.
        pnlDiscogsRequest.Visible = False
        pnlDiscogsIdentity.Visible = True
    End Sub

    Private Sub btnDiscogsCheckAuthorization_Click(sender As Object, e As EventArgs) Handles btnDiscogsCheckAuthorization.Click
        Me.Cursor = Cursors.WaitCursor
        ' Checks the stored tokens by asking Discogs for the identity; an empty name means the
        ' authorisation no longer holds.
        Dim strUserName As String = funcDiscogsGetIdentity(strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret)
        Me.Cursor = Cursors.Arrow

        If strUserName.Length = 0 Then
            ' The same clean-up as the check at start (Frm_000).
            My.Settings.discogs_account_token = ""
            My.Settings.discogs_account_token_secret = ""
            blGlobalDiscogsAuthorizedForAccount = False
            ' The synchronisation time and the user name are cleared along with the tokens.
            strGlobalDiscogsSynchronizedDateTime = ""
            strGlobalDiscogsUserName = ""
            My.Settings.discogs_account_valid = blGlobalDiscogsAuthorizedForAccount
            My.Settings.discogs_account_username = ""
            My.Settings.Save()

            ErrorHandling(30034, Me.Text, Me, "")

            ' The panels go back to the state before authorisation, with only the get-code button
            ' enabled, so both steps have to be done again.
            lblDiscogsIdentity.Text = ""
            pnlDiscogsIdentity.Visible = False
            pnlDiscogsRequest.Visible = True
            btnDiscogsGetCode.Enabled = True
            txtDiscogsCode.Enabled = False
            btnDiscogsCheckCode.Enabled = False
        Else
            ' On success only the user name is refreshed; the tokens stay as they were.
            strGlobalDiscogsUserName = strUserName
            lblDiscogsIdentity.Text = strUserName
        End If
    End Sub

    Private Sub cbDiscogsDownloadImages_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDiscogsDownloadImages.SelectedIndexChanged
        ' The selected index itself is stored, so changing the order of the items changes the
        ' meaning of the stored value.
        intGlobalDiscogsDownloadImages = cbDiscogsDownloadImages.SelectedIndex
    End Sub
#End Region

#Region "Folders"
    ''' <summary>
    ''' Lets the user pick a folder, starting from the current one; "" when cancelled.
    ''' </summary>
    Private Function funcLocalSelectFolder(ByVal strDescription As String, ByVal strCurrent As String) As String
        FolderBrowserDialog1.Description = strDescription
        ' The dialog starts in the current folder only when that folder exists; otherwise
        ' SelectedPath is cleared.
        FolderBrowserDialog1.SelectedPath = If(CheckFolderExistence(strCurrent), strCurrent, "")
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The chosen path goes through ReturnUniformPad, the same form that the Validated
            ' handlers give to a typed path.
            Return ReturnUniformPad(FolderBrowserDialog1.SelectedPath)
        End If
        ' A cancelled dialog returns "", which every caller takes as no change.
        Return ""
    End Function

    Private Sub btnWijzigAlbumHoes_Click(sender As Object, e As EventArgs) Handles btnWijzigAlbumHoes.Click
        ' Each browse button sets its text box and the matching global at the same time, and a
        ' cancelled dialog leaves both unchanged.
        Dim strPad As String = funcLocalSelectFolder("Selecteer de map voor de albumhoezen.", txtAlbumFoto.Text)
        If strPad <> "" Then
            txtAlbumFoto.Text = strPad
            strGlobalFolderAlbumCover = strPad
        End If
    End Sub

    Private Sub btnWijzigArtiestFoto_Click(sender As Object, e As EventArgs) Handles btnWijzigArtiestFoto.Click
        Dim strPad As String = funcLocalSelectFolder("Selecteer de map voor de artiestfoto's.", txtArtiestFoto.Text)
        If strPad <> "" Then
            txtArtiestFoto.Text = strPad
            strGlobalFolderArtistFoto = strPad
        End If
    End Sub

    Private Sub btnWijzigAudioFragmentPad_Click(sender As Object, e As EventArgs) Handles btnWijzigAudioFragmentPad.Click
        Dim strPad As String = funcLocalSelectFolder("Selecteer de map voor de audiofragmenten.", txtAudioFragment.Text)
        If strPad <> "" Then
            txtAudioFragment.Text = strPad
            strGlobalFoldersAudioSnippets = strPad
        End If
    End Sub

    Private Sub btnWijzigBackups_Click(sender As Object, e As EventArgs) Handles btnWijzigBackups.Click
        Dim strPad As String = funcLocalSelectFolder("Selecteer de map voor de back-ups.", txtBackups.Text)
        If strPad <> "" Then
            txtBackups.Text = strPad
            strGlobalBackUp_Location = strPad
        End If
    End Sub

    Private Sub btnWijzigBestandsNaamImport_Click(sender As Object, e As EventArgs) Handles btnWijzigBestandsNaamImport.Click
        ' The file-name import folder is shown in two boxes; both browse buttons and both
        ' Validated handlers set both boxes and strGlobalBNI_Location, so the two boxes never
        ' differ.
        Dim strPad As String = funcLocalSelectFolder("Selecteer de standaardmap voor de bestandsnaamimport.", txtBestandsNaamImport.Text)
        If strPad <> "" Then
            txtBestandsNaamImport.Text = strPad
            txtDefaultFolder.Text = strPad
            strGlobalBNI_Location = strPad
        End If
    End Sub

    Private Sub btnFolder_Click(sender As Object, e As EventArgs) Handles btnFolder.Click
        Dim strPad As String = funcLocalSelectFolder("Selecteer de standaardmap voor de bestandsnaamimport.", txtDefaultFolder.Text)
        If strPad <> "" Then
            txtDefaultFolder.Text = strPad
            txtBestandsNaamImport.Text = strPad
            strGlobalBNI_Location = strPad
        End If
    End Sub

    Private Sub btnWijzigLabelLogo_Click(sender As Object, e As EventArgs) Handles btnWijzigLabelLogo.Click
        Dim strPad As String = funcLocalSelectFolder("Selecteer de map voor de labellogo's.", txtLabelLogo.Text)
        If strPad <> "" Then
            txtLabelLogo.Text = strPad
            strGlobalFolderlabelLogo = strPad
        End If
    End Sub

    Private Sub btnSelectExternalAudioEditor_Click(sender As Object, e As EventArgs) Handles btnSelectExternalAudioEditor.Click
        ' Only the text box is set here; the chosen file is not checked and no global is written
        ' in this handler.
        OpenFileDialog1.FileName = txtExternalAudioEditor.Text
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtExternalAudioEditor.Text = OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' A typed folder must exist (empty is allowed: no folder); otherwise the box keeps the focus.
    ''' </summary>
    Private Sub txtFolder_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtAudioFragment.Validating, txtBackups.Validating, txtBestandsNaamImport.Validating, txtDefaultFolder.Validating, txtLabelLogo.Validating
        Dim txtFolder As TextBox = DirectCast(sender, TextBox)
        ' Only the trimmed text is checked, and a box that is empty or holds only spaces passes.
        If txtFolder.Text.Trim <> "" AndAlso CheckFolderExistence(txtFolder.Text.Trim) = False Then
            '30286: De map bestaat niet.
            ErrorHandling(30286, Me.Text, Me, "")
            ' Cancelling keeps the focus in the box, and the Validated handler does not run, so
            ' the global keeps its previous folder.
            e.Cancel = True
        End If
    End Sub

    Private Sub txtAudioFragment_Validated(sender As Object, e As EventArgs) Handles txtAudioFragment.Validated
        ' Runs only after the Validating check passed; the trimmed path is made uniform, shown and
        ' stored in the global.
        txtAudioFragment.Text = ReturnUniformPad(txtAudioFragment.Text.Trim)
        strGlobalFoldersAudioSnippets = txtAudioFragment.Text
    End Sub

    Private Sub txtBackups_Validated(sender As Object, e As EventArgs) Handles txtBackups.Validated
        txtBackups.Text = ReturnUniformPad(txtBackups.Text.Trim)
        strGlobalBackUp_Location = txtBackups.Text
    End Sub

    Private Sub txtBestandsNaamImport_Validated(sender As Object, e As EventArgs) Handles txtBestandsNaamImport.Validated
        txtBestandsNaamImport.Text = ReturnUniformPad(txtBestandsNaamImport.Text.Trim)
        ' Copies the path to txtDefaultFolder, as the browse buttons do, to keep both boxes equal.
        txtDefaultFolder.Text = txtBestandsNaamImport.Text
        strGlobalBNI_Location = txtBestandsNaamImport.Text
    End Sub

    Private Sub txtDefaultFolder_Validated(sender As Object, e As EventArgs) Handles txtDefaultFolder.Validated
        ' Copies the path the other way, into txtBestandsNaamImport, so either box can be edited.
        txtDefaultFolder.Text = ReturnUniformPad(txtDefaultFolder.Text.Trim)
        txtBestandsNaamImport.Text = txtDefaultFolder.Text
        strGlobalBNI_Location = txtDefaultFolder.Text
    End Sub

    Private Sub txtLabelLogo_Validated(sender As Object, e As EventArgs) Handles txtLabelLogo.Validated
        txtLabelLogo.Text = ReturnUniformPad(txtLabelLogo.Text.Trim)
        strGlobalFolderlabelLogo = txtLabelLogo.Text
    End Sub
#End Region

#Region "File-name import"
    ''' <summary>
    ''' The section separator may not contain a start or end character of a special section. An
    ''' empty separator is allowed: the hard-disk audio settings then stay incomplete (SaveSettings3).
    ''' </summary>
    Private Sub txtSeparator_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtScheidingsTekenReeks.Validating, txtSectionSeparator.Validating
        ' Every row except the new row is checked, cells 0 and 1; for example, the separator " - "
        ' clashes with a section whose start or end character is "-".
        Dim txtSeparator As TextBox = DirectCast(sender, TextBox)
        Dim blClash As Boolean = False
        For Each dgvRow As DataGridViewRow In dgvSpecialSections.Rows
            If Not dgvRow.IsNewRow Then
                For intCell As Integer = 0 To 1
                    ' FormattedValue is the text as shown, and empty cells are skipped because ""
                    ' is contained in every text and would always clash.
                    Dim strChar As String = CStr(dgvRow.Cells(intCell).FormattedValue)
                    If strChar <> "" AndAlso txtSeparator.Text.Contains(strChar) Then blClash = True
                Next
            End If
        Next
        If blClash Then
            CustomMessagebox(Me.Text, Me, "Het scheidingsteken mag geen begin- of eindteken van een speciale sectie bevatten.", enumButtonType.TypeOK, enumIconType.TypeError)
            e.Cancel = True
        Else
            ' Both boxes show the same separator.
            txtScheidingsTekenReeks.Text = txtSeparator.Text
            txtSectionSeparator.Text = txtSeparator.Text
        End If
    End Sub

    Private Sub tsmiDeleteSpecialSection_Click(sender As Object, e As EventArgs) Handles tsmiDeleteSpecialSection.Click
        For Each dgvRow As DataGridViewRow In dgvSpecialSections.SelectedRows
            ' The new row at the bottom is never removed.
            If Not dgvRow.IsNewRow Then dgvSpecialSections.Rows.Remove(dgvRow)
        Next
        ' When no whole row is selected, for example only a cell, the row of the current cell is
        ' removed instead.
        If dgvSpecialSections.SelectedRows.Count = 0 AndAlso dgvSpecialSections.CurrentRow IsNot Nothing AndAlso Not dgvSpecialSections.CurrentRow.IsNewRow Then
            dgvSpecialSections.Rows.Remove(dgvSpecialSections.CurrentRow)
        End If
    End Sub
#End Region

#Region "Options"
    Private Sub chkClusterIdentitalTracks_CheckedChanged(sender As Object, e As EventArgs) Handles chkClusterIdentitalTracks.CheckedChanged
        ' The expanded option only applies together with clustering, so unchecking clustering both
        ' disables and clears it.
        chkClusterIdentitalTracksExpanded.Enabled = chkClusterIdentitalTracks.Checked
        If Not chkClusterIdentitalTracks.Checked Then chkClusterIdentitalTracksExpanded.Checked = False
    End Sub

    Private Sub chkConcatArtistTitleVersionTrack_CheckedChanged(sender As Object, e As EventArgs) Handles chkConcatArtistTitleVersionTrack.CheckedChanged
        ' The global follows the box on every change, also when the box is set from code while the
        ' form loads.
        blGlobalConcatArtistTitleVersionTrack = chkConcatArtistTitleVersionTrack.Checked
    End Sub

    Private Sub chkConcatArtistTitleVersionAlbum_CheckedChanged(sender As Object, e As EventArgs) Handles chkConcatArtistTitleVersionAlbum.CheckedChanged
        blGlobalConcatArtistTitleVersionAlbum = chkConcatArtistTitleVersionAlbum.Checked
    End Sub

    Private Sub chkEnableGallery_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnableAlbumGallery.CheckedChanged, chkEnableArtistGallery.CheckedChanged
        ' Both gallery boxes share one handler, which works out again which gallery settings are
        ' enabled.
        subLocalSetEnabledStateArtistAndAlbumGalleryParameters()
    End Sub

    Private Sub rbSearchMethod_CheckedChanged(sender As Object, e As EventArgs) Handles rbSearchMethodDefault.CheckedChanged, rbSearchMethodGoogleLike.CheckedChanged
        ' Both radio buttons raise CheckedChanged on a switch, and both read
        ' rbSearchMethodGoogleLike, so the flag ends up the same whichever handler runs last.
        blGlobalUseGoogleLikeSearch = rbSearchMethodGoogleLike.Checked
    End Sub
#End Region

End Class

Partial Public Module Mod_variabelen
    ''' <summary>
    ''' The album twin of blGlobalConcatArtistTitleVersionTrack (settings window, Weergave).
    ''' </summary>
    Public blGlobalConcatArtistTitleVersionAlbum As Boolean
End Module
