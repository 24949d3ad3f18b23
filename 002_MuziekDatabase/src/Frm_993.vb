Imports MuziekDatabase.AccountFunctions

''' <summary>
''' Log on with the MuziekDatabase account (expired account, or a pending password/user name reset
''' to confirm). OK when the log-on succeeded, Cancel otherwise.
''' </summary>
Public Class Frm_993

    Private Sub Frm_993_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' OK is set only after a successful log-on and Cancel only by btnAnnuleren.
        DialogResult = DialogResult.None
        txtGebruikersnaam.Text = My.Settings.acc_username
        lblStatus.Text = ""
    End Sub

    Private Sub btnAanmelden_Click(sender As Object, e As EventArgs) Handles btnAanmelden.Click
        Dim acState As MuziekDatabaseAccount.AccountState
        ' Only this hash, never the typed text, is passed to AccountCheckState and LogOn.
        Dim strHashedPassword As String = funcConvertPasswordFromPlaintextToHash(txtWachtwoord.Text)
        Dim blLogOn As Boolean = False

        ' An empty user name or password is refused before any server call.
        If txtGebruikersnaam.Text.Length = 0 Or txtWachtwoord.Text.Length = 0 Then
            ErrorHandling(30306, Me.Text, Me, "")
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        lblStatus.Text = "MuziekDatabase controleert de status van je account ..."
        lblStatus.Refresh()

        acState = AccountCheckState(txtGebruikersnaam.Text, strHashedPassword, "", True)

        ' Only Activated and Expired try LogOn. Every other state except SERVER_ERROR falls
        ' through with blLogOn False and gets the failed log-on error.
        Select Case acState
            Case MuziekDatabaseAccount.AccountState.Activated, MuziekDatabaseAccount.AccountState.Expired
                Try
                    blLogOn = LogOn(txtGebruikersnaam.Text, strHashedPassword)
                Catch ex As Exception
                    ' An exception during LogOn counts as a failed log-on.
                    blLogOn = False
                End Try
            Case MuziekDatabaseAccount.AccountState.SERVER_ERROR
                ' The cursor and status are reset here because this exit skips the common reset
                ' below.
                Cursor = Cursors.Arrow
                lblStatus.Text = ""
                ErrorHandling(30279, Me.Text, Me, "")
                Exit Sub
        End Select

        Cursor = Cursors.Arrow
        lblStatus.Text = ""

        If blLogOn Then
            ' The credentials are saved first because the confirmation and state checks that
            ' follow read them from My.Settings.
            My.Settings.acc_username = txtGebruikersnaam.Text
            My.Settings.acc_password = txtWachtwoord.Text
            My.Settings.acc_password_hash = strHashedPassword
            My.Settings.Save()

            ' Een openstaande wachtwoord- of gebruikersnaamwijziging is hiermee bevestigd.
            If funcCheckPendingAccountConfirmation(My.Settings.acc_verification_key) <> enumAccountPendingConfirmation.None Then
                subConfirmPendingAccountConfirmation(My.Settings.acc_verification_key)
            End If

            ' De status volgt uit de accountserver: een verlopen account blijft verlopen.
            mdaGlobalAccountState = AccountCheckState(My.Settings.acc_username, My.Settings.acc_password_hash, My.Settings.acc_verification_key, False)
            ' Only Activated clears the not-valid timestamp and resets the reminder counters; any
            ' other state still ends in OK.
            If mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Activated Then
                My.Settings.acc_status = MuziekDatabaseAccount.AccountState.Activated.ToString
                My.Settings.acc_date_not_valid_timestamp = ""
                My.Settings.Save()
                ResetReminderCounters(My.Settings.acc_username, My.Settings.acc_password_hash, My.Settings.acc_verification_key)
            End If

            CustomMessagebox(Me.Text, Me, "Je bent succesvol aangemeld op de accountserver.", enumButtonType.TypeOK, enumIconType.TypeInformation)
            DialogResult = DialogResult.OK
            Close()
        Else
            ErrorHandling(30283, Me.Text, Me, "")
            ' Only the password is cleared for a retry; the user name stays.
            txtWachtwoord.Text = ""
            txtWachtwoord.Focus()
        End If
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class
