Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Database access shared by the small edit dialogs (Frm_210, Frm_214, Frm_321, Frm_703): a
''' SELECT or an INSERT/UPDATE/DELETE with "?" placeholders on the current database
''' (pub_DB_Server_Type), the values bound as parameters in order.
''' </summary>
Friend Module _Mod_Dialogs

    ''' <summary>
    ''' The rows of a SELECT, or Nothing when it fails (the failure is logged).
    ''' </summary>
    Friend Function funcDialogSelect(ByVal strSQL As String, ByVal strSource As String, ByVal ParamArray arrValues() As Object) As DataTable
        Dim swWatch As Stopwatch = Stopwatch.StartNew
        Try
            Using cmdSelect As IDbCommand = funcDialogCreateCommand(strSQL, arrValues)
                If cmdSelect Is Nothing Then Return Nothing
                Dim dtResult As New DataTable("Temp")
                Using rdrResult As IDataReader = cmdSelect.ExecuteReader()
                    dtResult.Load(rdrResult)
                End Using
                WriteToLog("SQL", strSource, swWatch.ElapsedMilliseconds, "Count of records = " & dtResult.Rows.Count & "; SQL = " & strSQL, False)
                Return dtResult
            End Using
        Catch ex As Exception
            WriteToLog("SQL", strSource, swWatch.ElapsedMilliseconds, "EXCEPTION: " & ex.Message & "; SQL = " & strSQL, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The number of rows an INSERT/UPDATE/DELETE changed, or -1 when it fails (logged).
    ''' </summary>
    Friend Function funcDialogExecute(ByVal strSQL As String, ByVal strSource As String, ByVal ParamArray arrValues() As Object) As Integer
        Dim swWatch As Stopwatch = Stopwatch.StartNew
        Try
            Using cmdExecute As IDbCommand = funcDialogCreateCommand(strSQL, arrValues)
                If cmdExecute Is Nothing Then Return -1
                Dim intRows As Integer = cmdExecute.ExecuteNonQuery()
                WriteToLog("SQL", strSource, swWatch.ElapsedMilliseconds, "SQL executed succesfully, rows modified: " & intRows & "; SQL = " & strSQL, False)
                Return intRows
            End Using
        Catch ex As Exception
            WriteToLog("SQL", strSource, swWatch.ElapsedMilliseconds, "EXCEPTION: " & ex.Message & "; SQL = " & strSQL, True)
            Return -1
        End Try
    End Function

    Private Function funcDialogCreateCommand(ByVal strSQL As String, ByVal arrValues() As Object) As IDbCommand
        If arrValues Is Nothing Then arrValues = New Object() {}
        If pub_DB_Server_Type = "MDB" Then
            Dim cmdMDB As New OleDb.OleDbCommand(strSQL, pub_MDB_DatabaseVerbinding)
            cmdMDB.CommandTimeout = pub_DB_DefaultCommandTimeOut
            For intIndex As Integer = 0 To arrValues.Length - 1
                cmdMDB.Parameters.AddWithValue("@p" & intIndex, If(arrValues(intIndex) Is Nothing, DBNull.Value, arrValues(intIndex)))
            Next
            Return cmdMDB
        ElseIf pub_DB_Server_Type = "MySQL" Then
            ' MySQL takes named parameters: the n-th "?" becomes @pn.
            Dim sbSQL As New System.Text.StringBuilder
            Dim intParameter As Integer = 0
            For Each c As Char In strSQL
                If c = "?"c Then
                    sbSQL.Append("@p" & intParameter)
                    intParameter += 1
                Else
                    sbSQL.Append(c)
                End If
            Next
            Dim cmdMySQL As New MySql.Data.MySqlClient.MySqlCommand(sbSQL.ToString, pub_MySQL_DatabaseVerbinding)
            cmdMySQL.CommandTimeout = pub_DB_DefaultCommandTimeOut
            For intIndex As Integer = 0 To arrValues.Length - 1
                cmdMySQL.Parameters.AddWithValue("@p" & intIndex, If(arrValues(intIndex) Is Nothing, DBNull.Value, arrValues(intIndex)))
            Next
            Return cmdMySQL
        End If
        Return Nothing
    End Function

End Module
