Imports MySql.Data.MySqlClient
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Namespace AccountFunctions
Partial Module ModAccount

    ''' <summary>
    ''' True when a password is strong enough for an account: at least 8 characters, with at least
    ''' one letter and one digit.
    ''' </summary>
    Function FuncEvaluatePassword(ByVal strPassword As String) As Boolean
        If strPassword Is Nothing OrElse strPassword.Length < 8 Then Return False
        Return strPassword.Any(Function(c) Char.IsLetter(c)) AndAlso strPassword.Any(Function(c) Char.IsDigit(c))
    End Function

    ''' <summary>
    ''' The log (ACCOUNT_LOG) of the account request with this user name, password hash and request
    ''' timestamp on the accounts server; "" when there is none or the server cannot be reached.
    ''' </summary>
    Function FuncGetAccountLogging(ByVal UserName As String, ByVal PasswordHashed As String, ByVal DateAccountRequestTimestamp As String) As String
        Dim strLogging As String = ""
        Dim sqlStatement As String = "SELECT TBL_ACCOUNTS.ACCOUNT_LOG FROM TBL_ACCOUNTS WHERE TBL_ACCOUNTS.USER_NAME = @UserName AND TBL_ACCOUNTS.USER_PASSWORD_HASH = @PasswordHashed AND TBL_ACCOUNTS.DATE_ACCOUNT_REQUEST_TIMESTAMP = @DateAccountRequestTimestamp"

        Try
            Using cnAccounts As New MySqlConnection(CStr(strAccountsServerConnectionString))
                cnAccounts.Open()
                Using cmdAccounts As New MySqlCommand(sqlStatement, cnAccounts)
                    cmdAccounts.Parameters.AddWithValue("@UserName", UserName)
                    cmdAccounts.Parameters.AddWithValue("@PasswordHashed", PasswordHashed)
                    cmdAccounts.Parameters.AddWithValue("@DateAccountRequestTimestamp", DateAccountRequestTimestamp)
                    strLogging = NZ_str(cmdAccounts.ExecuteScalar(), "")
                End Using
            End Using
        Catch ex As Exception
            WriteToLog("", "ModAccount.FuncGetAccountLogging", 0, "EXCEPTION: " & ex.Message, True)
        End Try

        Return strLogging
    End Function

End Module
End Namespace
