Imports MySql.Data.MySqlClient
Imports MuziekDatabase.AccountFunctions

''' <summary>
''' Shows the MuziekDatabase account and changes its password on the accounts server.
''' </summary>
Public Class Frm_992

    Private Sub Frm_992_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Shows the stored user name and the global account state as text.
        lblGebruikersnaamWaarde.Text = My.Settings.acc_username
        lblStatusWaarde.Text = mdaGlobalAccountState.ToString
        lblMelding.Text = ""

        ' Alleen een account met verificatie-sleutel bestaat op de accountserver.
        Dim blHasAccount As Boolean = My.Settings.acc_verification_key.Length > 0
        txtHuidigWachtwoord.Enabled = blHasAccount
        txtNieuwWachtwoord.Enabled = blHasAccount
        txtHerhaalWachtwoord.Enabled = blHasAccount
        btnOpslaan.Enabled = blHasAccount
        If Not blHasAccount Then lblMelding.Text = "Je hebt nog geen geactiveerd MuziekDatabase-account."
    End Sub

    Private Sub btnOpslaan_Click(sender As Object, e As EventArgs) Handles btnOpslaan.Click
        ' The current password is checked against the locally stored hash before any server
        ' contact, so a typo costs no connection.
        Dim strOldHash As String = funcConvertPasswordFromPlaintextToHash(txtHuidigWachtwoord.Text)

        If strOldHash <> My.Settings.acc_password_hash Then
            lblMelding.Text = "Het huidige wachtwoord is onjuist."
            txtHuidigWachtwoord.Focus()
            Exit Sub
        End If
        ' The checks run in order: current password, then matching entries, then strength. Each
        ' failure focuses the offending field and stops.
        If txtNieuwWachtwoord.Text <> txtHerhaalWachtwoord.Text Then
            lblMelding.Text = "De nieuwe wachtwoorden zijn niet gelijk."
            txtHerhaalWachtwoord.Focus()
            Exit Sub
        End If
        If FuncEvaluatePassword(txtNieuwWachtwoord.Text) = False Then
            ErrorHandling(30309, Me.Text, Me, "")
            txtNieuwWachtwoord.Focus()
            Exit Sub
        End If

        Dim strNewHash As String = funcConvertPasswordFromPlaintextToHash(txtNieuwWachtwoord.Text)
        Dim intRows As Integer = 0

        Cursor = Cursors.WaitCursor
        Dim cnAccounts As New MySqlConnection(strAccountsServerConnectionString)
        Try
            cnAccounts.Open()
            ' The update changes a row only when user name, old hash and verification key all
            ' match a non-deleted account. ExecuteNonQuery returns the number of rows changed.
            Dim cmdAccounts As New MySqlCommand("UPDATE TBL_ACCOUNTS SET TBL_ACCOUNTS.USER_PASSWORD_HASH = @NewPassword WHERE TBL_ACCOUNTS.USER_NAME = @UserName AND TBL_ACCOUNTS.USER_PASSWORD_HASH = @OldPassword AND TBL_ACCOUNTS.VERIFICATION_KEY = @VerificationKey AND TBL_ACCOUNTS.ACCOUNT_DELETED = FALSE;", cnAccounts)
            cmdAccounts.Parameters.AddWithValue("@NewPassword", strNewHash)
            cmdAccounts.Parameters.AddWithValue("@UserName", My.Settings.acc_username)
            cmdAccounts.Parameters.AddWithValue("@OldPassword", strOldHash)
            cmdAccounts.Parameters.AddWithValue("@VerificationKey", My.Settings.acc_verification_key)
            intRows = cmdAccounts.ExecuteNonQuery()
        Catch ex As Exception
            ' -1 marks a connection or command failure, which is distinct from 0 rows matched.
            intRows = -1
        Finally
            ' Finally closes the connection even after an exception.
            cnAccounts.Close()
        End Try
        Cursor = Cursors.Arrow

        ' Local settings change only when exactly one row was updated, so the stored hash follows
        ' the server. 0 or several rows give the not-found message.
        If intRows = 1 Then
            My.Settings.acc_password = txtNieuwWachtwoord.Text
            My.Settings.acc_password_hash = strNewHash
            My.Settings.Save()
            CustomMessagebox(Me.Text, Me, "Je wachtwoord is gewijzigd.", enumButtonType.TypeOK, enumIconType.TypeInformation)
            DialogResult = DialogResult.OK
            Close()
        ElseIf intRows = -1 Then
            ErrorHandling(30279, Me.Text, Me, "")
        Else
            lblMelding.Text = "Je account is niet gevonden op de accountserver."
        End If
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        Close()
    End Sub

End Class
