Imports System.Net
Imports MuziekDatabase.AccountFunctions
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

''' <summary>
''' Request or activate the MuziekDatabase account. With mustRequest the step is required: when it
''' is not done (a new request, or the activation of a pending request) the application is closed
''' (interface_blCloseDueToAccountExpiration, DialogResult Cancel).
''' </summary>
Public Class Frm_998

    ''' <summary>
    ''' Set once by the constructor. When True, leaving the form without finishing the account step
    ''' closes the application; the FormClosing handler makes that decision.
    ''' </summary>
    Private ReadOnly blMustRequest As Boolean
    ''' <summary>
    ''' True when the saved account status already said Requested as the form loaded. It decides
    ''' whether only an activation can count as the required step.
    ''' </summary>
    Private blRequestPendingAtStart As Boolean
    ''' <summary>
    ''' Set only after the account server accepted a new request in this form.
    ''' </summary>
    Private blRequestDone As Boolean
    ''' <summary>
    ''' Set only after the account server reported the account as Activated in this form.
    ''' </summary>
    Private blActivated As Boolean

    Public Property interface_strOldCloudDatabasePassword As String = ""
    ''' <summary>
    ''' The constructor fills this with the days elapsed since My.Settings.app_installation_date.
    ''' The Load handler shows 30 minus this value, clamped at 0, as the days left.
    ''' </summary>
    Public Property interface_intDaysLeft As Short = 0

    ''' <summary>
    ''' Backing field of the read-only property. Only the FormClosing handler writes it, so the
    ''' caller can read it after the dialog has closed.
    ''' </summary>
    Private blCloseDueToAccountExpiration As Boolean
    Public ReadOnly Property interface_blCloseDueToAccountExpiration As Boolean
        Get
            Return blCloseDueToAccountExpiration
        End Get
    End Property

    Public Sub New(ByVal mustRequest As Boolean)
        ' This call is required by the designer.
        InitializeComponent()
        blMustRequest = mustRequest
        ' Aantal dagen in gebruik; Frm_000 geeft het zelf mee bij de start.
        interface_intDaysLeft = CShort(DateDiff(DateInterval.Day, My.Settings.app_installation_date, Now.Date))
    End Sub

    Private Sub Frm_998_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The setting holds the enum name as text, so the comparison is against
        ' AccountState.Requested.ToString and not against the enum value.
        blRequestPendingAtStart = (My.Settings.acc_status = MuziekDatabaseAccount.AccountState.Requested.ToString)

        txtGebruikersnaam.Text = My.Settings.acc_username
        ' Activation uses the username, password hash and request timestamp that an earlier
        ' request saved, so it is only offered while a request is pending.
        grpActiveren.Enabled = blRequestPendingAtStart
        ' Bij een verplichte activering kan een nieuwe aanvraag de activering niet vervangen.
        grpAanvragen.Enabled = Not (blMustRequest And blRequestPendingAtStart)

        If blRequestPendingAtStart Then
            lblUitleg.Text = "Je hebt een MuziekDatabase-account aangevraagd. Vul de verificatie-sleutel uit de e-mail in om je account te activeren."
        Else
            lblUitleg.Text = "Vraag een MuziekDatabase-account aan. Je ontvangt een e-mail met een verificatie-sleutel waarmee je je account activeert."
        End If

        If blMustRequest Then
            lblDagen.Text = "Zonder account kun je MuziekDatabase niet langer gebruiken."
            ' With a required step, this button only closes the form, and FormClosing then tells
            ' the caller to close the application.
            btnLater.Text = "Afsluiten"
        ElseIf mdaGlobalAccountState <> MuziekDatabaseAccount.AccountState.Activated Then
            ' Worked example: installed 12 days ago gives 30 - 12 = 18 days; after 45 days
            ' Math.Max keeps the text at 0 instead of -15.
            lblDagen.Text = "Je kunt MuziekDatabase nog " & Math.Max(0, 30 - interface_intDaysLeft) & " dagen gebruiken zonder geactiveerd account."
        Else
            lblDagen.Text = ""
        End If
    End Sub

    Private Sub btnAanvragen_Click(sender As Object, e As EventArgs) Handles btnAanvragen.Click
        ' Additive error code: 1 for an invalid e-mail address and 2 for a rejected password, so
        ' both failing together gives 3, which has its own message.
        Dim intErrorCode As Short = 0

        Try
            ' The username must be an e-mail address. The MailAddress constructor throws on text
            ' it cannot parse, and the object is used here only as that check.
            Dim mailAddress As New Net.Mail.MailAddress(txtGebruikersnaam.Text)
        Catch ex As Exception
            intErrorCode = 1
        End Try
        If FuncEvaluatePassword(txtWachtwoord.Text) = False Then
            intErrorCode += 2
        End If

        Select Case intErrorCode
            Case 1
                ErrorHandling(30222, Me.Text, Me, "")
                Exit Sub
            Case 2
                ErrorHandling(30309, Me.Text, Me, "")
                Exit Sub
            Case 3
                ErrorHandling(30306, Me.Text, Me, "")
                Exit Sub
        End Select

        ' The connection is checked only after the local validation, so input errors are reported
        ' even when offline.
        If Not CheckInternetConnection() Then
            ErrorHandling(30279, Me.Text, Me, "")
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        ' A request for a username that already has an account stops here, before anything is sent
        ' or saved.
        If FuncAccountCheckIfExists(txtGebruikersnaam.Text) = True Then
            Cursor = Cursors.Arrow
            CustomMessagebox(Me.Text, Me, "Er bestaat al een account met deze gebruikersnaam!", enumButtonType.TypeOK, enumIconType.TypeWarning)
            Exit Sub
        End If

        ' A new random account ID is sent with the request and kept in My.Settings.account_id when
        ' the request succeeds.
        Dim strAccountId As String = Guid.NewGuid().ToString()
        Dim strPasswordHash As String = funcConvertPasswordFromPlaintextToHash(txtWachtwoord.Text)
        ' Whole seconds since 1970-01-01 UTC. The same text is saved as the request timestamp and
        ' later passed to the key check and the activation, so all three use this exact value.
        Dim strUnixTimestamp As String = Convert.ToInt64((DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0, 0, DateTimeKind.Utc)).TotalSeconds).ToString()

        Dim blResult As Boolean = FuncAccountRequest(txtGebruikersnaam.Text, strPasswordHash, Format(Now(), "dd-MM-yyyy HH:mm:ss"), GetPC_Identifier(), Dns.GetHostName(), My.Computer.Info.OSFullName, strUnixTimestamp, strAppVersionNew, strAccountId)
        Cursor = Cursors.Arrow

        ' Settings are written only when the server accepted the request; on failure the earlier
        ' account settings stay as they were.
        If blResult Then
            My.Settings.acc_username = txtGebruikersnaam.Text
            My.Settings.acc_password = txtWachtwoord.Text
            My.Settings.acc_password_hash = strPasswordHash
            My.Settings.acc_date_account_request_timestamp = strUnixTimestamp
            My.Settings.acc_status = MuziekDatabaseAccount.AccountState.Requested.ToString
            My.Settings.acc_verification_key = ""
            My.Settings.account_id = strAccountId
            My.Settings.Save()
            ' Updates the global account state that the Load handler and the rest of the
            ' application read.
            mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Requested
            ' Marks the required step as done, but FormClosing counts it only if no request was
            ' pending when the form opened.
            blRequestDone = True

            CustomMessagebox(Me.Text, Me, "Je MuziekDatabase-account is succesvol aangemaakt. Je ontvangt zodadelijk een e-mail met de verificatiesleutel.", enumButtonType.TypeOK, enumIconType.TypeInformation)
            ' After a request the form switches to activation, so the key from the e-mail can be
            ' entered straight away.
            grpAanvragen.Enabled = False
            grpActiveren.Enabled = True
            txtVerificatieSleutel.Focus()
        Else
            CustomMessagebox(Me.Text, Me, "Er is een fout opgetreden bij het maken van een MuziekDatabase-account. Probeer het later nog eens.", enumButtonType.TypeOK, enumIconType.TypeError)
        End If
    End Sub

    Private Sub btnActiveren_Click(sender As Object, e As EventArgs) Handles btnActiveren.Click
        ' An empty key is refused locally, without contacting the server.
        If txtVerificatieSleutel.Text.Length = 0 Then
            ErrorHandling(30092, Me.Text, Me, "")
            Exit Sub
        End If
        If Not CheckInternetConnection() Then
            ErrorHandling(30279, Me.Text, Me, "")
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        ' One timestamp is used for both date arguments of the activation and for the saved
        ' activation date.
        Dim strActivationDate As String = Format(Now(), "dd-MM-yyyy HH:mm:ss")

        Dim blKeyOK As Boolean
        Try
            ' The username, hash and request timestamp come from the settings, not from the text
            ' boxes, so the key is checked against the request that was saved.
            blKeyOK = FuncAccountCheckVerificationKey(My.Settings.acc_username, My.Settings.acc_password_hash, txtVerificatieSleutel.Text, My.Settings.acc_date_account_request_timestamp)
        Catch ex As Exception
            ' Geen (volledig) antwoord van de accountserver: de sleutel is niet bevestigd.
            blKeyOK = False
        End Try

        If blKeyOK = False Then
            Cursor = Cursors.Arrow
            CustomMessagebox(Me.Text, Me, "De opgegeven verificatie-sleutel is onjuist.", enumButtonType.TypeOK, enumIconType.TypeWarning)
            ' The wrong key is cleared so it can be retyped, and the form stays open.
            txtVerificatieSleutel.Text = ""
            txtVerificatieSleutel.Focus()
            Exit Sub
        End If

        FuncAccountActivate(My.Settings.acc_username, My.Settings.acc_password_hash, My.Settings.acc_date_account_request_timestamp, txtVerificatieSleutel.Text, strActivationDate, strActivationDate)

        ' Alleen de accountserver bepaalt of het account geactiveerd is.
        Dim acState As MuziekDatabaseAccount.AccountState = AccountCheckState(My.Settings.acc_username, My.Settings.acc_password_hash, txtVerificatieSleutel.Text, False)
        Cursor = Cursors.Arrow

        ' Only an Activated state reported by the server leads to saving the activation; any other
        ' state leaves the settings untouched and the form open.
        If acState = MuziekDatabaseAccount.AccountState.Activated Then
            My.Settings.acc_activated_date = strActivationDate
            My.Settings.acc_verification_key = txtVerificatieSleutel.Text
            My.Settings.acc_status = MuziekDatabaseAccount.AccountState.Activated.ToString
            My.Settings.acc_has_been_activated = True
            My.Settings.acc_date_not_valid_timestamp = ""
            My.Settings.Save()
            mdaGlobalAccountState = MuziekDatabaseAccount.AccountState.Activated
            blActivated = True

            CustomMessagebox(Me.Text, Me, "Je MuziekDatabase-account is succesvol geactiveerd.", enumButtonType.TypeOK, enumIconType.TypeInformation)
            ' OK is set before Close, and FormClosing keeps it because blActivated is now True.
            DialogResult = DialogResult.OK
            Close()
        Else
            CustomMessagebox(Me.Text, Me, "Het activeren van je MuziekDatabase-account is niet gelukt.", enumButtonType.TypeOK, enumIconType.TypeWarning)
        End If
    End Sub

    Private Sub btnLater_Click(sender As Object, e As EventArgs) Handles btnLater.Click
        ' Close runs FormClosing, which sets the dialog result and, for a required step, the flag
        ' that closes the application.
        Close()
    End Sub

    Private Sub Frm_998_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If blMustRequest Then
            ' Een openstaande aanvraag moet geactiveerd worden; anders volstaat een nieuwe aanvraag.
            Dim blStepDone As Boolean = blActivated Or (blRequestDone And Not blRequestPendingAtStart)
            ' Worked cases: if a request was pending at start and is not activated, blStepDone is
            ' False and the caller is told to close. If a new request was made in this form
            ' without activation, blStepDone is True because nothing was pending before.
            blCloseDueToAccountExpiration = Not blStepDone
            DialogResult = If(blStepDone, DialogResult.OK, DialogResult.Cancel)
        ElseIf Not blActivated Then
            ' When the step is optional, anything except an activation returns Cancel; a
            ' successful activation keeps the OK set before Close.
            DialogResult = DialogResult.Cancel
        End If
    End Sub

End Class
