Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.IO
Imports MySql.Data.MySqlClient
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Namespace AccountFunctions
Module ModAccount

    ''' <summary>Checks on the MySQL server whether the verification key for the account has been mailed.</summary>
    ''' <param name="_AccountID">Enter the account ID of the request.</param>
    ''' <returns>0 = the server has not processed the request yet, 1 = the mail has been sent, 2 = the request has been processed but the mail has not been sent, 3 = could not be determined.</returns>
    ''' <remarks></remarks>
    Function funcCheckVerificationKeyMailed(ByVal _AccountID As String) As Short
        Dim strConnectionStringAccounts As String
        Dim sqlStatement As String
        Dim cnAccounts As New MySqlConnection
        Dim sw As New Stopwatch

        sw.Start()

        strConnectionStringAccounts = strAccountsServerConnectionString

        cnAccounts.ConnectionString = strConnectionStringAccounts

        Dim shtResult As Short

        Try
            cnAccounts.Open()

            sqlStatement = "SELECT DB_MD_MGMT.TBL_ACCOUNTS.VERIFICATION_KEY_MAILED, DB_MD_MGMT.TBL_ACCOUNTS.REQUEST_PROCESSED FROM DB_MD_MGMT.TBL_ACCOUNTS WHERE DB_MD_MGMT.TBL_ACCOUNTS.ACCOUNT_ID = @AccountID;"

            Dim cmdAccounts As New MySqlCommand(sqlStatement, cnAccounts)
            cmdAccounts.Parameters.AddWithValue("@AccountID", _AccountID)
            Dim drAccounts As MySqlDataReader = cmdAccounts.ExecuteReader(CommandBehavior.Default)

            If drAccounts.HasRows = True Then
                Do While drAccounts.Read
                    If NZ_bl(drAccounts.Item("REQUEST_PROCESSED"), False) = True Then
                        If NZ_bl(drAccounts.Item("VERIFICATION_KEY_MAILED"), False) = True Then
                            ' The mail has been send
                            shtResult = 1
                        Else
                            ' The server has processed the request, but the mail has not been send yet
                            shtResult = 2
                        End If
                    Else
                        'Server has not processed the request yet
                        shtResult = 0

                    End If
                Loop
            Else
                ' There was no request for this ID
                shtResult = 3

            End If

            cnAccounts.Close()

        Catch ex As Exception
            shtResult = 3

        End Try

        sw.Stop()
        Select Case shtResult
            Case 0
                Call WriteToLog("", "_Mod_Account.funcCheckVerificationKeyMailed", CInt(sw.ElapsedMilliseconds), "Pending request!", False)
            Case 1
                Call WriteToLog("", "_Mod_Account.funcCheckVerificationKeyMailed", CInt(sw.ElapsedMilliseconds), "Verification has been mailed!", False)
            Case 2
                Call WriteToLog("", "_Mod_Account.funcCheckVerificationKeyMailed", CInt(sw.ElapsedMilliseconds), "Verification has NOT been mailed!", False)
            Case 3
                Call WriteToLog("", "_Mod_Account.funcCheckVerificationKeyMailed", CInt(sw.ElapsedMilliseconds), "Could not determine whether verification has been mailed!", False)
        End Select

        Return shtResult

    End Function

    ''' <summary>Enter the verification key and confirm the pending account confirmation</summary>
    ''' <param name="_VerificationKey">Enter the verification key here, that will be used to match if the account is activated.</param>
    ''' <remarks></remarks>
    Sub subConfirmPendingAccountConfirmation(ByVal _VerificationKey As String)
        Dim strSqlUpdate As String
        Dim intResult As Integer
        Dim cnAccounts As MySqlConnection = New MySqlConnection()
        Dim strConnectionStringAccounts As String

        strConnectionStringAccounts = strAccountsServerConnectionString

        cnAccounts.ConnectionString = strConnectionStringAccounts

        Try
            cnAccounts.Open()

            strSqlUpdate = "UPDATE TBL_ACCOUNTS Set " & _
                "TBL_ACCOUNTS.PASSWORD_RESET_NOT_CONFIRMED = False, " & _
                "TBL_ACCOUNTS.USERNAME_RESET_NOT_CONFIRMED = False " & _
                "WHERE TBL_ACCOUNTS.VERIFICATION_KEY = @VerificationKey;"
            Dim cmdAccounts As New MySqlCommand(strSqlUpdate, cnAccounts)
            cmdAccounts.Parameters.AddWithValue("@VerificationKey", _VerificationKey)
            intResult = cmdAccounts.ExecuteNonQuery

        Catch ex As Exception

        End Try

        If cnAccounts.State = ConnectionState.Open Then
            cnAccounts.Close()
        End If

    End Sub

    ''' <summary>Enter the verification key and check if an account confirmation is pending</summary>
    ''' <param name="_VerificationKey">Enter the verification key here, that will be used to match if the account is activated.</param>
    ''' <returns>The enum with the value for the pending account request</returns>
    ''' <remarks></remarks>
    Function funcCheckPendingAccountConfirmation(ByVal _VerificationKey As String) As enumAccountPendingConfirmation
        Dim strSqlSelect As String
        Dim strConnectionStringAccounts As String
        Dim cnAccounts As MySqlConnection = New MySqlConnection()
        Dim enumReturn As enumAccountPendingConfirmation

        strConnectionStringAccounts = strAccountsServerConnectionString

        cnAccounts.ConnectionString = strConnectionStringAccounts

        Try
            cnAccounts.Open()

            strSqlSelect = "SELECT TBL_ACCOUNTS.PASSWORD_RESET_NOT_CONFIRMED, TBL_ACCOUNTS.USERNAME_RESET_NOT_CONFIRMED " &
                "FROM TBL_ACCOUNTS WHERE TBL_ACCOUNTS.VERIFICATION_KEY = @VerificationKey;"

            Dim cmdAccounts As New MySqlCommand(strSqlSelect, cnAccounts)
            cmdAccounts.Parameters.AddWithValue("@VerificationKey", _VerificationKey)
            Dim drAccounts As MySqlDataReader = cmdAccounts.ExecuteReader(CommandBehavior.Default)

            If drAccounts.HasRows = True Then
                Do While drAccounts.Read
                    If NZ_bl(drAccounts.Item("PASSWORD_RESET_NOT_CONFIRMED"), False) = True Then
                        enumReturn = enumAccountPendingConfirmation.PasswordReset
                    ElseIf NZ_bl(drAccounts.Item("USERNAME_RESET_NOT_CONFIRMED"), False) = True Then
                        enumReturn = enumAccountPendingConfirmation.UserNameReset
                    Else
                        enumReturn = enumAccountPendingConfirmation.None
                    End If
                Loop
            End If
        Catch ex As Exception

        End Try

        If cnAccounts.State = ConnectionState.Open Then
            cnAccounts.Close()
        End If

        Return enumReturn

    End Function

    Function funcGenerateRandomPassword() As String
        ' Function generates a random password.

        Dim strPasswordChars As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789abcdefghijklmnopqrstuvwxyz!@#$%^&(){}[]"
        Dim rngNumber As RandomNumberGenerator = RandomNumberGenerator.Create()
        Dim bytRandom(3) As Byte
        Dim sbRandomPassword As New System.Text.StringBuilder()
        Dim intLoopCounter As Integer
        Dim strRandomPassword As String
        Dim intShortNumber As Integer

        For intLoopCounter = 1 To 16
            rngNumber.GetBytes(bytRandom)
            intShortNumber = CInt(BitConverter.ToUInt32(bytRandom, 0) Mod 75UI)
            sbRandomPassword.Append(strPasswordChars.Substring(intShortNumber, 1))
        Next
        strRandomPassword = sbRandomPassword.ToString
        Return strRandomPassword

    End Function

    'BEGIN Hashing passwords

    Function funcConvertPasswordFromPlaintextToHash(ByVal strKey As String) As String
        Dim bytKey As Byte() = System.Text.Encoding.UTF8.GetBytes(strKey)
        Dim cryptoTransformSHA1 As Object = New SHA1Managed

        Dim bytHash As Object = cryptoTransformSHA1.ComputeHash(cryptoTransformSHA1.ComputeHash(bytKey))
        Dim sbKey As New System.Text.StringBuilder(bytHash.ToString.Length)

        For Each bytChar As Byte In bytHash
            sbKey.Append(Microsoft.VisualBasic.Right("0" & bytChar.ToString("X"), 2))
        Next

        Return "*" & sbKey.ToString

    End Function


    Function funcConvertPasswordFromPlaintextToHashWithMySQLServer(ByVal _Password As String) As String
        Dim sqlStatement As String
        Dim strConnectionStringAccounts As String
        Dim cnAccounts As MySqlConnection = New MySqlConnection()
        Dim strPassword As String = ""

        sqlStatement = "SELECT PASSWORD(@Password) AS HASHED_PASSWORD"
        strConnectionStringAccounts = strAccountsServerConnectionString

        cnAccounts.ConnectionString = strConnectionStringAccounts

        Try
            cnAccounts.Open()
            Dim cmdAccounts As New MySqlCommand(sqlStatement, cnAccounts)
            cmdAccounts.Parameters.AddWithValue("@Password", _Password)
            Dim drAccounts As MySqlDataReader = cmdAccounts.ExecuteReader(CommandBehavior.Default)

            Do While drAccounts.Read()
                If drAccounts.HasRows = True Then
                    strPassword = drAccounts.Item("HASHED_PASSWORD")
                End If
            Loop
            drAccounts.Close()

        Catch ex As Exception

        End Try

        If cnAccounts.State = ConnectionState.Open Then
            cnAccounts.Close()
        End If

        Return strPassword

    End Function

    'END Hashing passwords

    ''' <summary>If a person has successful logged in to the MySQL server, any reminder for verifying the account is reset.</summary>
    ''' <param name="_UserName">Enter the username here</param>
    ''' <param name="_Password">Enter the password here, hashed by using Muziek Database's own funcConvertPasswordFromPlaintextToHash() function!</param>
    ''' <param name="_VerificationKey">Enter the validation key here, should be a GUID.</param>
    ''' <remarks>If a person has successful logged in to the MySQL server, any reminder for verifying the account is reset.</remarks>
    Sub ResetReminderCounters(ByVal _UserName As String, ByVal _Password As String, ByVal _VerificationKey As String)
        Dim sqlStatement As String
        Dim strConnectionStringAccounts As String
        Dim cnAccounts As New MySqlConnection
        sqlStatement = "UPDATE TBL_ACCOUNTS SET TBL_ACCOUNTS.CNTR_REMINDER_1_CURRENT_SEQUENCE = 0, TBL_ACCOUNTS.CNTR_REMINDER_2_CURRENT_SEQUENCE = 0, TBL_ACCOUNTS.DATE_REMINDER_1_SENT = '', TBL_ACCOUNTS.DATE_REMINDER_2_SENT = '', TBL_ACCOUNTS.DATE_REMINDER_3_SENT = '' WHERE TBL_ACCOUNTS.USER_NAME = @UserName AND TBL_ACCOUNTS.USER_PASSWORD_HASH = @Password AND TBL_ACCOUNTS.VERIFICATION_KEY = @VerificationKey AND TBL_ACCOUNTS.ACCOUNT_DELETED = FALSE;"
        strConnectionStringAccounts = strAccountsServerConnectionString
        cnAccounts.ConnectionString = strConnectionStringAccounts
        Dim cmdAccounts As New MySqlCommand(sqlStatement, cnAccounts)

        cmdAccounts = New MySqlCommand(sqlStatement, cnAccounts)
        cmdAccounts.Parameters.AddWithValue("@UserName", _UserName)
        cmdAccounts.Parameters.AddWithValue("@Password", _Password)
        cmdAccounts.Parameters.AddWithValue("@VerificationKey", _VerificationKey)

        Try
            cnAccounts.Open()
            Dim intResult As Integer = cmdAccounts.ExecuteNonQuery
        Catch ex As Exception

        End Try

        If cnAccounts.State = ConnectionState.Open Then
            cnAccounts.Close()
        End If
    End Sub
    ''' <summary>Logs a user on the server.</summary>
    ''' <param name="UserName">Needs to be a valid username for the database.</param>
    ''' <param name="Password">Needs to be a valid password for the database.</param>
    ''' <remarks>Function used to log on to the server.</remarks>
    Function LogOn(ByVal UserName As String, ByVal Password As String) As Boolean
        Dim cnAccounts As New MySqlConnection
        Dim sqlStatement As String
        Dim strConnectionStringAccounts As String

        sqlStatement = "SELECT TBL_ACCOUNTS.ID, TBL_ACCOUNTS.VERIFICATION_KEY, TBL_ACCOUNTS.DATE_ACCOUNT_ACTIVATED, TBL_ACCOUNTS.DATE_ACCOUNT_REQUEST_TIMESTAMP FROM TBL_ACCOUNTS WHERE TBL_ACCOUNTS.USER_NAME = @UserName AND TBL_ACCOUNTS.USER_PASSWORD_HASH = @Password AND TBL_ACCOUNTS.ACCOUNT_DELETED = FALSE AND TBL_ACCOUNTS.ACCOUNT_ACTIVATED = TRUE;"

        strConnectionStringAccounts = strAccountsServerConnectionString

        cnAccounts.ConnectionString = strConnectionStringAccounts

        Dim cmdAccounts As New MySqlCommand(sqlStatement, cnAccounts)
        cmdAccounts.Parameters.AddWithValue("@UserName", UserName)
        cmdAccounts.Parameters.AddWithValue("@Password", Password)

        cnAccounts.Open()
        Dim drAccounts As MySqlDataReader = cmdAccounts.ExecuteReader(CommandBehavior.Default)

        Do While drAccounts.Read()
            If drAccounts.HasRows = True Then
                ' User has been found, and the username and password matched
                LogOn = True
                My.Settings.acc_verification_key = drAccounts.Item("VERIFICATION_KEY")
                My.Settings.acc_activated_date = drAccounts.Item("DATE_ACCOUNT_ACTIVATED")
                My.Settings.acc_date_account_request_timestamp = drAccounts.Item("DATE_ACCOUNT_REQUEST_TIMESTAMP")
                My.Settings.Save()
            Else
                ' User has not been found, or the username and password did not match
                LogOn = False
            End If
        Loop

        drAccounts.Close()
        cnAccounts.Close()

    End Function

    ''' <summary>Inserts an account request on the server, together with the first logging for the account.</summary>
    ''' <param name="UserName">Enter the username.</param>
    ''' <param name="Password">Enter the password, that is hashed.</param>
    ''' <param name="DateAccountRequest">Enter the date and time account request.</param>
    ''' <param name="PC_Identifier">Enter the identifier of the PC.</param>
    ''' <param name="PC_Hostname">Enter the hostname.</param>
    ''' <param name="PC_OS">Enter the OS version the user are running.</param>
    ''' <param name="DateAccountRequestTimestamp">Enter the timestamp REQUEST for the account, in numeric value, formatted as yyyyMMddHHmmssnnn to be converted to the right type for searching the account in the table.</param>
    ''' <param name="ApplicationVersion">The application version that is performing the request.</param>
    ''' <param name="_AccountID">Enter the account ID for the account.</param>
    ''' <returns>True if the account request has been inserted.</returns>
    ''' <remarks></remarks>
    Function FuncAccountRequest(ByVal UserName As String, ByVal Password As String, ByVal DateAccountRequest As String, ByVal PC_Identifier As String, ByVal PC_Hostname As String, ByVal PC_OS As String, ByVal DateAccountRequestTimestamp As String, ByVal ApplicationVersion As String, ByVal _AccountID As String) As Boolean
        ' Function used for requesting account
        Dim sqlStatement As String = ""

        Dim cnAccounts As New MySqlConnection
        Dim blnAccountRequest As Boolean
        Dim strConnectionStringAccounts As String

        Dim strLogging As String = Format(Now, "dd-MM-yyyy HH:mm:ss") & " MuziekDatabase.FuncAccountRequest : Account request"
        sqlStatement = "INSERT INTO TBL_ACCOUNTS ( USER_NAME, USER_PASSWORD_HASH, DATE_ACCOUNT_REQUEST, PC_IDENTIFIER, PC_HOSTNAME, PC_OS, DATE_ACCOUNT_REQUEST_TIMESTAMP, ACCOUNT_DELETED, APPLICATION_VERSION,  ACCOUNT_LOG, DATE_ACCOUNT_REQUEST_INITIAL, ACCOUNT_ID ) " & _
            " SELECT @UserName AS USER_NAME, @Password AS USER_PASSWORD_HASH, @DateAccountRequest AS DATE_ACCOUNT_REQUEST, @PC_Identifier AS PC_IDENTIFIER, @PC_Hostname AS PC_HOSTNAME, @PC_OS AS PC_OS, @DateAccountRequestTimestamp AS DATE_ACCOUNT_REQUEST_TIMESTAMP, FALSE AS ACCOUNT_DELETED, @ApplicationVersion AS APPLICATION_VERSION, @AccountLog AS ACCOUNT_LOG, @DateAccountRequest AS DATE_ACCOUNT_REQUEST_INITIAL, @AccountID;"

        strConnectionStringAccounts = strAccountsServerConnectionString

        cnAccounts.ConnectionString = strConnectionStringAccounts

        Dim cmdAccounts As New MySqlCommand(sqlStatement, cnAccounts)
        cmdAccounts.Parameters.AddWithValue("@UserName", UserName)
        cmdAccounts.Parameters.AddWithValue("@Password", Password)
        cmdAccounts.Parameters.AddWithValue("@DateAccountRequest", DateAccountRequest)
        cmdAccounts.Parameters.AddWithValue("@PC_Identifier", PC_Identifier)
        cmdAccounts.Parameters.AddWithValue("@PC_Hostname", PC_Hostname)
        cmdAccounts.Parameters.AddWithValue("@PC_OS", PC_OS)
        cmdAccounts.Parameters.AddWithValue("@DateAccountRequestTimestamp", DateAccountRequestTimestamp)
        cmdAccounts.Parameters.AddWithValue("@AccountLog", strLogging)
        cmdAccounts.Parameters.AddWithValue("@AccountID", _AccountID)
        cmdAccounts.Parameters.AddWithValue("@ApplicationVersion", ApplicationVersion)

        Try
            cnAccounts.Open()
            Dim iResult As Integer = cmdAccounts.ExecuteNonQuery

            If iResult = 1 Then
                blnAccountRequest = True
            Else
                blnAccountRequest = False
            End If

        Catch ex As Exception

        End Try

        cnAccounts.Close()
        cmdAccounts.Dispose()

        Return blnAccountRequest

    End Function

    ''' <summary>Simply checks if the user already has a registry, and if the verification key already matches the sent key <i>COMPARED TO THE DATABASE</i>. <para>This is probably may no longer be the same key as the account is activated, and used for another instance of the application.</para></summary>
    ''' <param name="UserName">Enter the username to be checked.</param>
    ''' <param name="PasswordHashed">Enter the password hashed value.</param>
    ''' <param name="VerificationKey">Enter the verification key to be checked.</param>
    ''' <param name="DateAccountRequestTimestamp">Enter the timestamp REQUEST for the account, in numeric value, formatted as yyyyMMddHHmmssnnn to be converted to the right type for searching the account in the table.</param>
    ''' <returns>True if the entered verification key matches the key on the server.</returns>
    ''' <remarks></remarks>
    Function FuncAccountCheckVerificationKey(UserName As String, PasswordHashed As String, VerificationKey As String, DateAccountRequestTimestamp As String) As Boolean
        Dim blnVerificationMatch As Boolean ' Check if both values match
        Dim sqlStatement As String
        Dim sqlStatementUpd As String
        Dim cnAccounts As MySqlConnection = New MySqlConnection()
        Dim cmdAccounts As MySqlCommand
        Dim drAccounts As MySqlDataReader
        Dim strConnectionStringAccounts As String
        Dim strVerificationKey As String = ""
        Dim strLogging As String

        strLogging = FuncGetAccountLogging(UserName, PasswordHashed, DateAccountRequestTimestamp)

        sqlStatement = "SELECT TBL_ACCOUNTS.VERIFICATION_KEY FROM TBL_ACCOUNTS WHERE TBL_ACCOUNTS.USER_NAME = @UserName AND TBL_ACCOUNTS.USER_PASSWORD_HASH = @PasswordHashed AND TBL_ACCOUNTS.DATE_ACCOUNT_REQUEST_TIMESTAMP = @DateAccountRequestTimestamp"

        strConnectionStringAccounts = strAccountsServerConnectionString

        cnAccounts.ConnectionString = strConnectionStringAccounts

        cmdAccounts = New MySqlCommand(sqlStatement, cnAccounts)
        cmdAccounts.Parameters.AddWithValue("@UserName", UserName)
        cmdAccounts.Parameters.AddWithValue("@PasswordHashed", PasswordHashed)
        cmdAccounts.Parameters.AddWithValue("@DateAccountRequestTimestamp", DateAccountRequestTimestamp)
        cnAccounts.Open()
        drAccounts = cmdAccounts.ExecuteReader(CommandBehavior.Default)

        Do While drAccounts.Read()
            If drAccounts.HasRows = True Then
                strVerificationKey = drAccounts.Item("VERIFICATION_KEY")
                If strVerificationKey = VerificationKey Then
                    blnVerificationMatch = True
                Else
                    blnVerificationMatch = False
                End If
            Else
                blnVerificationMatch = False
            End If
        Loop

        drAccounts.Close()

        strLogging = strLogging & vbNewLine & Format(Now, "dd-MM-yyyy HH:mm:ss") & " MuziekDatabase.FuncAccountCheckVerificationKey : Verification Key check: " & blnVerificationMatch

        sqlStatementUpd = "UPDATE TBL_ACCOUNTS SET TBL_ACCOUNTS.ACCOUNT_LOG = @AccountLog WHERE TBL_ACCOUNTS.USER_NAME = @UserName AND TBL_ACCOUNTS.USER_PASSWORD_HASH = @PasswordHashed AND TBL_ACCOUNTS.DATE_ACCOUNT_REQUEST_TIMESTAMP = @DateAccountRequestTimestamp"

        Dim cmdAccountsUpd As New MySqlCommand(sqlStatementUpd, cnAccounts)
        cmdAccountsUpd.Parameters.AddWithValue("@AccountLog", strLogging)
        cmdAccountsUpd.Parameters.AddWithValue("@UserName", UserName)
        cmdAccountsUpd.Parameters.AddWithValue("@PasswordHashed", PasswordHashed)
        cmdAccountsUpd.Parameters.AddWithValue("@DateAccountRequestTimestamp", DateAccountRequestTimestamp)
        Try
            Dim intResult As Integer = cmdAccountsUpd.ExecuteNonQuery
        Catch

        End Try

        cnAccounts.Close()

        Return blnVerificationMatch

    End Function

    ''' <summary>This function is to activate a new account.</summary>
    ''' <param name="UserName">Enter the username.</param>
    ''' <param name="Password">Enter the password, that is hashed.</param>
    ''' <param name="DateAccountRequestTimestamp">Enter the timestamp REQUEST for the account, in numeric value, formatted as yyyyMMddHHmmssnnn to be converted to the right type for searching the account in the table.</param>
    ''' <param name="VerificationKey">Enter the unique GUID for the account.</param>
    ''' <param name="DateAccountActivated">Enter the date and time that the account has been activated.</param>
    ''' <param name="DateAccountLastLogin">Enter the date and time that the user has logged in. For the first and only time, they will be the same date.</param>
    ''' <returns>True or False depending if the update has been done correctly.</returns>
    ''' <remarks></remarks>
    Function FuncAccountActivate(UserName As String, Password As String, DateAccountRequestTimestamp As String, VerificationKey As String, DateAccountActivated As String, DateAccountLastLogin As String) As Boolean
        ' Function used for activating account
        Dim sqlStatement As String = ""

        Dim cnAccounts As New MySqlConnection
        Dim blnAccountActivate As Boolean
        Dim strConnectionStringAccounts As String
        Dim strLogging As String

        strLogging = FuncGetAccountLogging(UserName, Password, DateAccountRequestTimestamp)

        strLogging = strLogging & vbNewLine & Format(Now, "dd-MM-yyyy HH:mm:ss") & " MuziekDatabase.FuncAccountActivate : Account activation"

        sqlStatement = "UPDATE TBL_ACCOUNTS SET TBL_ACCOUNTS.ACCOUNT_ACTIVATED = TRUE, TBL_ACCOUNTS.ACCOUNT_ACTIVE = TRUE, TBL_ACCOUNTS.DATE_ACCOUNT_ACTIVATED = @DateAccountActivated, TBL_ACCOUNTS.DATE_ACCOUNT_LAST_LOGIN = @DateAccountLastLogin, TBL_ACCOUNTS.ACCOUNT_LOG = @AccountLog WHERE  TBL_ACCOUNTS.USER_NAME = @UserName AND TBL_ACCOUNTS.USER_PASSWORD_HASH = @Password AND TBL_ACCOUNTS.DATE_ACCOUNT_REQUEST_TIMESTAMP = @DateAccountRequestTimestamp AND TBL_ACCOUNTS.VERIFICATION_KEY = @VerificationKey"

        strConnectionStringAccounts = strAccountsServerConnectionString

        cnAccounts.ConnectionString = strConnectionStringAccounts

        Dim cmdAccounts As New MySqlCommand(sqlStatement, cnAccounts)
        cmdAccounts.Parameters.AddWithValue("@DateAccountActivated", DateAccountActivated)
        cmdAccounts.Parameters.AddWithValue("@DateAccountLastLogin", DateAccountLastLogin)
        cmdAccounts.Parameters.AddWithValue("@AccountLog", strLogging)
        cmdAccounts.Parameters.AddWithValue("@UserName", UserName)
        cmdAccounts.Parameters.AddWithValue("@Password", Password)
        cmdAccounts.Parameters.AddWithValue("@DateAccountRequestTimestamp", DateAccountRequestTimestamp)
        cmdAccounts.Parameters.AddWithValue("@VerificationKey", VerificationKey)

        Try
            cnAccounts.Open()
            Dim iResult As Integer = cmdAccounts.ExecuteNonQuery

            If iResult = 1 Then
                blnAccountActivate = True
            Else
                blnAccountActivate = False
            End If

        Catch ex As Exception

        End Try

        cnAccounts.Close()
        cmdAccounts.Dispose()

        Return blnAccountActivate

    End Function

    ''' <summary>Checks if the username already exists on the server for an account that is not deleted.</summary>
    ''' <param name="UserName">Enter the username.</param>
    ''' <returns>True or False depending if the requested username exists on the server and active registry.</returns>
    ''' <remarks></remarks>
    Function FuncAccountCheckIfExists(UserName As String) As Boolean
        ' Function used for checking if account already exists
        Dim sqlStatement As String
        Dim cnAccounts As MySqlConnection = New MySqlConnection()
        Dim strConnectionStringAccounts As String
        Dim blnUsernameExists As Boolean

        sqlStatement = "SELECT TBL_ACCOUNTS.USER_NAME FROM TBL_ACCOUNTS WHERE TBL_ACCOUNTS.USER_NAME = @UserName AND TBL_ACCOUNTS.ACCOUNT_DELETED = FALSE;"

        strConnectionStringAccounts = strAccountsServerConnectionString

        cnAccounts.ConnectionString = strConnectionStringAccounts

        Dim cmdAccounts As New MySqlCommand(sqlStatement, cnAccounts)
        cmdAccounts.Parameters.AddWithValue("@UserName", UserName)

        Try
            cnAccounts.Open()
            Dim drAccounts As MySqlDataReader = cmdAccounts.ExecuteReader(CommandBehavior.Default)

            If drAccounts.HasRows = True Then
                blnUsernameExists = True
            Else
                blnUsernameExists = False
            End If

            drAccounts.Close()
            cnAccounts.Close()

        Catch
            ' If the server could not be queried, the username is treated as existing
            blnUsernameExists = True

        End Try
        Return blnUsernameExists

    End Function

    ''' <summary>Checks the account for the states <list type="number">
    ''' <item>Account required (i.e. Account is NOT activated AND account is NOT deleted)</item>
    ''' <item>Account activated (i.e. BOTH Account is activated (could still deleted))</item>
    ''' <item>Account deleted (i.e. Account is deleted</item>
    ''' </list>
    ''' </summary>
    ''' <param name="_UserName">Enter the username for the account, criterium only used when _UserTriggered is set to <i>True</i>.</param>
    ''' <param name="_PasswordHashed">Enter the password hashed, criterium only used when _UserTriggered is set to <i>True</i>.</param>
    ''' <param name="_VerificationKey">Enter the verification key, criterium only used when _UserTriggered is set to <i>False</i>.</param>
    ''' <param name="_UserTriggered">To check the state using the <i>User Name, Password Hash</i> combination, set this value to <i>True</i>. To check the state using the <i>verification key</i>, set this value to <i>False</i>.</param>
    ''' <returns>Returns the enum value as <i>AccountState</i>.</returns>
    Function AccountCheckState(_UserName As String, _PasswordHashed As String, _VerificationKey As String, _UserTriggered As Boolean) As MuziekDatabaseAccount.AccountState
        Dim sqlStatement As String
        Dim strConnectionStringAccounts As String
        Dim cnAccounts As MySqlConnection = New MySqlConnection()
        Dim cmdAccounts As MySqlCommand
        Dim drAccounts As MySqlDataReader
        Dim sw As New Stopwatch
        Dim accountState As MuziekDatabaseAccount.AccountState

        sw.Start()

        If _UserTriggered = True Then
            sqlStatement = "SELECT TBL_ACCOUNTS.ACCOUNT_ACTIVATED, TBL_ACCOUNTS.ACCOUNT_ACTIVE, TBL_ACCOUNTS.ACCOUNT_DELETED, TBL_ACCOUNTS.PASSWORD_RESET FROM TBL_ACCOUNTS WHERE TBL_ACCOUNTS.USER_NAME = @UserName AND TBL_ACCOUNTS.USER_PASSWORD_HASH = @PasswordHashed AND TBL_ACCOUNTS.ACCOUNT_DELETED = FALSE;"
        Else
            sqlStatement = "SELECT TBL_ACCOUNTS.ACCOUNT_ACTIVATED, TBL_ACCOUNTS.ACCOUNT_ACTIVE, TBL_ACCOUNTS.ACCOUNT_DELETED, TBL_ACCOUNTS.PASSWORD_RESET FROM TBL_ACCOUNTS WHERE TBL_ACCOUNTS.VERIFICATION_KEY = @VerificationKey;"
        End If

        strConnectionStringAccounts = strAccountsServerConnectionString

        cnAccounts.ConnectionString = strConnectionStringAccounts

        cmdAccounts = New MySqlCommand(sqlStatement, cnAccounts)
        cmdAccounts.Parameters.AddWithValue("@UserName", _UserName)
        cmdAccounts.Parameters.AddWithValue("@PasswordHashed", _PasswordHashed)
        cmdAccounts.Parameters.AddWithValue("@VerificationKey", _VerificationKey)
        Try
            cnAccounts.Open()
            drAccounts = cmdAccounts.ExecuteReader(CommandBehavior.Default)

            If drAccounts.HasRows = True Then
                Do While drAccounts.Read()
                    ' User can be having the following statuses (state machine);
                    ' Requested,            : acc_activated = FALSE  , acc_active = FALSE, acc_deleted = FALSE
                    ' Activated,            : acc_activated = TRUE   , acc_active = TRUE , acc_deleted = FALSE
                    ' Expired,              : acc_activated = TRUE   , acc_active = FALSE, acc_deleted = FALSE
                    ' Deleted               : acc_deleted = TRUE

                    ' Scenario 1: IF activated AND active AND NOT deleted
                    If drAccounts.Item("ACCOUNT_ACTIVATED") = True And drAccounts.Item("ACCOUNT_ACTIVE") = True And drAccounts.Item("ACCOUNT_DELETED") = False Then
                        If drAccounts.Item("ACCOUNT_DELETED") = True Then
                            accountState = MuziekDatabaseAccount.AccountState.PasswordReset
                        Else
                            accountState = MuziekDatabaseAccount.AccountState.Activated
                        End If
                    Else

                        ' Scenario 2: IF (NOT activated) AND (NOT active) AND (NOT deleted)
                        If drAccounts.Item("ACCOUNT_ACTIVATED") = False And drAccounts.Item("ACCOUNT_ACTIVE") = False And drAccounts.Item("ACCOUNT_DELETED") = False Then
                            accountState = MuziekDatabaseAccount.AccountState.Requested
                        Else

                            ' Scenario 3: IF activated AND NOT active AND NOT deleted
                            If drAccounts.Item("ACCOUNT_ACTIVATED") = True And drAccounts.Item("ACCOUNT_ACTIVE") = False And drAccounts.Item("ACCOUNT_DELETED") = False Then
                                accountState = MuziekDatabaseAccount.AccountState.Expired
                            Else

                                ' Scenario 4: IF deleted
                                If drAccounts.Item("ACCOUNT_DELETED") = True Then
                                    accountState = MuziekDatabaseAccount.AccountState.Deleted
                                End If

                            End If
                        End If
                    End If

                Loop
            Else
                ' The account has not been found on the server, so 'UNKNOWN'
                accountState = MuziekDatabaseAccount.AccountState.Unknown
            End If

            drAccounts.Close()
            cnAccounts.Close()
        Catch ex As Exception
            accountState = MuziekDatabaseAccount.AccountState.SERVER_ERROR
        End Try

        sw.Stop()
        Call WriteToLog("", "_Mod_Account_routines.AccountCheckState", CInt(sw.ElapsedMilliseconds), "Account state for user '" & _UserName & "': " & accountState.ToString & ".", False)

        Return accountState

    End Function

    ''' <summary>Obsoletes account by setting the status columns to deleted.</summary>
    ''' <param name="_AccountID">Enter the account ID for the account.</param>
    Sub subSetAccountStateToDeleted(_AccountID)
        Dim cnAccounts As New MySqlConnection
        Dim sqlStatement As String
        Dim strConnectionStringAccounts As String
        Dim strCurrentDate As String = Format(Now, "dd-MM-yyyy HH:mm:ss")

        sqlStatement = "UPDATE TBL_ACCOUNTS SET TBL_ACCOUNTS.ACCOUNT_ACTIVE = FALSE, TBL_ACCOUNTS.ACCOUNT_DELETED = TRUE, TBL_ACCOUNTS.DATE_ACCOUNT_DEACTIVATED = @CurrentDate, TBL_ACCOUNTS.DATE_ACCOUNT_DELETED = @CurrentDate WHERE TBL_ACCOUNTS.ACCOUNT_ID = @AccountID;"

        strConnectionStringAccounts = strAccountsServerConnectionString

        cnAccounts.ConnectionString = strConnectionStringAccounts

        Dim cmdAccounts As New MySqlCommand(sqlStatement, cnAccounts)
        cmdAccounts.Parameters.AddWithValue("@CurrentDate", strCurrentDate)
        cmdAccounts.Parameters.AddWithValue("@AccountID", CStr(_AccountID))

        Try
            cnAccounts.Open()
            Dim iResult As Integer = cmdAccounts.ExecuteNonQuery
        Catch

        End Try
        cnAccounts.Close()

    End Sub


End Module
End Namespace
