Imports System.Data.OleDb
Imports MySql.Data.MySqlClient

Namespace MuziekDatabase.Functions

    Partial Public Module ns_Functions

        ' ===========================================================================================
        ' Database core: every statement runs on the current connection (pub_MDB_DatabaseVerbinding or
        ' pub_MySQL_DatabaseVerbinding). Reads go through mod_Query.qryGetDataSet and writes through
        ' funcExecuteNonQuery (also used by mod_Query.qryRunSQL), so escaping, logging and return codes
        ' are the same everywhere: for MySQL every backslash is doubled there and nowhere else.
        ' ===========================================================================================

        ''' <summary>
        ''' Runs a statement that returns no rows. Returns 0 on success and 1 when the statement failed
        ''' (connection lost, rejected SQL); the number of rows and the exception text come back ByRef.
        ''' </summary>
        Public Function funcExecuteNonQuery(ByVal strSQL As String, ByVal strServerType As String, ByRef intRowsAffected As Integer, ByRef strException As String) As Short
            intRowsAffected = 0
            strException = ""
            Try
                If strServerType = "MDB" Then
                    Dim dbCommand1 As New OleDbCommand(strSQL, pub_MDB_DatabaseVerbinding)
                    intRowsAffected = dbCommand1.ExecuteNonQuery
                    Return 0
                ElseIf strServerType = "MySQL" Then
                    strSQL = Replace(strSQL, "\", "\\")
                    Dim dbCommand1 As New MySqlCommand(strSQL, pub_MySQL_DatabaseVerbinding)
                    dbCommand1.CommandTimeout = pub_DB_DefaultCommandTimeOut
                    intRowsAffected = dbCommand1.ExecuteNonQuery
                    Return 0
                Else
                    strException = "Unknown database server type '" & strServerType & "'"
                    Return 1
                End If
            Catch ex As Exception
                strException = ex.Message
                Return 1
            End Try
        End Function

        ''' <summary>
        ''' Runs an INSERT/UPDATE/DELETE or DDL statement on the current database. Never throws.
        ''' Returns the number of rows affected, or -1 when the statement failed (logged as an error).
        ''' </summary>
        Public Function DoRunSQL(ByVal strSQL As String, ByVal strServerType As String) As Integer
            Dim intRowsAffected As Integer = 0
            Dim strExcept As String = ""
            Dim stpWatch As Stopwatch = Stopwatch.StartNew()

            Dim intResult As Short = funcExecuteNonQuery(strSQL, strServerType, intRowsAffected, strExcept)
            stpWatch.Stop()

            If intResult = 0 Then
                WriteToLog("SQL", "ns_Functions.DoRunSQL", stpWatch.ElapsedMilliseconds, "SQL executed succesfully, rows modified: " & intRowsAffected & "; SQL-statement: " & strSQL & ".", False)
                Return intRowsAffected
            Else
                WriteToLog("SQL", "ns_Functions.DoRunSQL", stpWatch.ElapsedMilliseconds, "EXCEPTION: " & strExcept & "; SQL-statement: " & strSQL & ".", True)
                Return -1
            End If
        End Function

        ''' <summary>
        ''' First row of a query through qryGetDataSet; Nothing when the query failed or returned no rows.
        ''' </summary>
        Private Function funcLocalFirstRow(ByVal strSQL As String, ByVal strServerType As String, ByVal strCaller As String) As DataRow
            Dim qryResult As qryOutputDataSet = qryGetDataSet(strSQL, True, strServerType, strCaller)
            If qryResult.intReturnvalue = 0 AndAlso qryResult.dsResults IsNot Nothing AndAlso qryResult.dsResults.Tables(0).Rows.Count > 0 Then
                Return qryResult.dsResults.Tables(0).Rows(0)
            End If
            Return Nothing
        End Function

        Private Function funcLocalWhere(ByVal strCondition As String) As String
            If strCondition Is Nothing OrElse strCondition.Trim = "" Then Return ""
            Return " WHERE " & strCondition
        End Function

        ''' <summary>
        ''' Value of strField in the first row of strTable that meets strCondition (a condition on the
        ''' bare column, e.g. "ALBUM_ID = 12"). Returns Nothing when there is no row or no value.
        ''' </summary>
        Public Function DoLookUp(ByVal strField As String, ByVal strTable As String, ByVal strCondition As String) As Object
            Dim drRow As DataRow = funcLocalFirstRow("SELECT " & strField & " FROM " & strTable & funcLocalWhere(strCondition), pub_DB_Server_Type, "ns_Functions.DoLookUp")
            If drRow Is Nothing OrElse IsDBNull(drRow(0)) Then Return Nothing
            Return drRow(0)
        End Function

        ''' <summary>
        ''' Number of rows of strTable with a value in strField that meet strCondition ("" = all rows).
        ''' Returns 0 when the query fails.
        ''' </summary>
        Public Function DoCount(ByVal strField As String, ByVal strTable As String, ByVal strCondition As String, ByVal strServerType As String) As Integer
            Dim drRow As DataRow = funcLocalFirstRow("SELECT COUNT(" & strField & ") FROM " & strTable & funcLocalWhere(strCondition), strServerType, "ns_Functions.DoCount")
            If drRow Is Nothing OrElse IsDBNull(drRow(0)) Then Return 0
            Return CInt(drRow(0))
        End Function

        ''' <summary>
        ''' Highest value of strField in strTable (with an optional condition); 0 for an empty table.
        ''' </summary>
        Public Function GetMax(ByVal strField As String, ByVal strTable As String, Optional ByVal strCondition As String = "") As Integer
            Dim drRow As DataRow = funcLocalFirstRow("SELECT MAX(" & strField & ") FROM " & strTable & funcLocalWhere(strCondition), pub_DB_Server_Type, "ns_Functions.GetMax")
            If drRow Is Nothing OrElse IsDBNull(drRow(0)) Then Return 0
            Return CInt(drRow(0))
        End Function

        ''' <summary>
        ''' True when the table of the current database has a column named strField.
        ''' </summary>
        Public Function DoesFieldExist(ByVal strTable As String, ByVal strField As String, ByVal strServerType As String) As Boolean
            Try
                If strServerType = "MDB" Then
                    Dim dtColumns As DataTable = pub_MDB_DatabaseVerbinding.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, strTable, strField})
                    Return dtColumns IsNot Nothing AndAlso dtColumns.Rows.Count > 0
                ElseIf strServerType = "MySQL" Then
                    Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @table AND COLUMN_NAME = @field", pub_MySQL_DatabaseVerbinding)
                        cmd.Parameters.AddWithValue("@table", strTable)
                        cmd.Parameters.AddWithValue("@field", strField)
                        Return CInt(cmd.ExecuteScalar()) > 0
                    End Using
                End If
            Catch ex As Exception
                WriteToLog("", "ns_Functions.DoesFieldExist", 0, "EXCEPTION: " & ex.Message & "; " & strTable & "." & strField, True)
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Version of the current database: TBL_018 ITEM 'DB_VERSION' (any letter case) from version 37
        ''' on, TBL_013.VERSIE before that. Returns 0 when neither can be read.
        ''' </summary>
        Public Function Get_DB_Version(ByVal strServerType As String) As Short
            Dim drRow As DataRow = Nothing
            If DoesTableExist("TBL_018", strServerType) Then
                drRow = funcLocalFirstRow("SELECT ITEM_VALUE FROM TBL_018 WHERE UCASE(ITEM) = 'DB_VERSION'", strServerType, "ns_Functions.Get_DB_Version")
            End If
            If drRow Is Nothing AndAlso DoesTableExist("TBL_013", strServerType) Then
                drRow = funcLocalFirstRow("SELECT VERSIE FROM TBL_013", strServerType, "ns_Functions.Get_DB_Version")
            End If
            If drRow Is Nothing OrElse IsDBNull(drRow(0)) OrElse Not IsNumeric(drRow(0)) Then Return 0
            Return CShort(drRow(0))
        End Function

        ''' <summary>
        ''' True when the current database holds a table named strTable.
        ''' </summary>
        Friend Function DoesTableExist(ByVal strTable As String, ByVal strServerType As String) As Boolean
            Try
                If strServerType = "MDB" Then
                    Dim dtTables As DataTable = pub_MDB_DatabaseVerbinding.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, strTable, "TABLE"})
                    Return dtTables IsNot Nothing AndAlso dtTables.Rows.Count > 0
                ElseIf strServerType = "MySQL" Then
                    Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @table", pub_MySQL_DatabaseVerbinding)
                        cmd.Parameters.AddWithValue("@table", strTable)
                        Return CInt(cmd.ExecuteScalar()) > 0
                    End Using
                End If
            Catch ex As Exception
                WriteToLog("", "ns_Functions.DoesTableExist", 0, "EXCEPTION: " & ex.Message & "; " & strTable, True)
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Waits the given number of milliseconds while the screen keeps being painted.
        ''' </summary>
        Public Sub DoPause(ByVal intMilliseconds As Integer)
            Dim swPause As Stopwatch = Stopwatch.StartNew()
            Do While swPause.ElapsedMilliseconds < intMilliseconds
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
        End Sub

        ''' <summary>
        ''' True when a network connection is available (framework check; no outside host is called).
        ''' </summary>
        Public Function CheckInternetConnection() As Boolean
            Try
                Return Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Writes a line to the application log (%LocalAppData%\MuziekDatabase\Log): always for errors,
        ''' other lines when blGlobalLogToFile is on, and lines of category "SQL" only when
        ''' blGlobalLogToFile_SQL is on as well.
        ''' </summary>
        Public Sub WriteToLog(ByVal strCategory As String, ByVal strSource As String, ByVal lngElapsedMs As Long, ByVal strMessage As String, Optional ByVal blIsError As Boolean = False)
            Dim blWrite As Boolean = blIsError OrElse (blGlobalLogToFile AndAlso (strCategory <> "SQL" OrElse blGlobalLogToFile_SQL))
            If Not blWrite Then Return

            Dim strLine As String = Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & vbTab & If(blIsError, "ERROR", "INFO") & vbTab & strCategory & vbTab & strSource & vbTab & lngElapsedMs & " ms" & vbTab & strMessage
            Debug.WriteLine(strLine)
            Try
                SyncLock objLogLock
                    If swLogFile Is Nothing Then
                        Dim strFolder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "MuziekDatabase", "Log")
                        IO.Directory.CreateDirectory(strFolder)
                        swLogFile = New IO.StreamWriter(IO.Path.Combine(strFolder, "MuziekDatabase_" & Format(Now, "yyyyMMdd") & ".log"), True)
                        swLogFile.AutoFlush = True
                    End If
                    swLogFile.WriteLine(strLine)
                End SyncLock
            Catch ex As Exception
                ' A log that cannot be written must not stop the program.
            End Try
        End Sub

        Private ReadOnly objLogLock As New Object

        ' ===========================================================================================
        ' Statements whose values go in as parameters (new SQL), on the current connection. The SQL
        ' marks each value with "?" (the n-th "?" takes the n-th value), "@pN" (value N) or another
        ' "@name" (the names take the values in the order they first appear). Nothing is written as
        ' NULL. Backslashes in the values are NOT doubled: that is only for SQL built as text.
        ' ===========================================================================================

        ''' <summary>
        ''' The rows of a SELECT, or Nothing when it fails (the failure is logged under strSource).
        ''' </summary>
        Friend Function funcParameterSelect(ByVal strSQL As String, ByVal strSource As String, ByVal ParamArray arrValues() As Object) As DataTable
            Dim swWatch As Stopwatch = Stopwatch.StartNew
            Try
                Dim dtResult As DataTable = funcParameterTable(strSQL, arrValues)
                WriteToLog("SQL", strSource, swWatch.ElapsedMilliseconds, "Count of records = " & dtResult.Rows.Count & "; SQL = " & strSQL, False)
                Return dtResult
            Catch ex As Exception
                WriteToLog("SQL", strSource, swWatch.ElapsedMilliseconds, "EXCEPTION: " & ex.Message & "; SQL = " & strSQL, True)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' The number of rows an INSERT/UPDATE/DELETE changed, or -1 when it fails (logged under strSource).
        ''' </summary>
        Friend Function funcParameterExecute(ByVal strSQL As String, ByVal strSource As String, ByVal ParamArray arrValues() As Object) As Integer
            Dim swWatch As Stopwatch = Stopwatch.StartNew
            Try
                Dim intRows As Integer = funcParameterRun(strSQL, arrValues)
                WriteToLog("SQL", strSource, swWatch.ElapsedMilliseconds, "SQL executed succesfully, rows modified: " & intRows & "; SQL = " & strSQL, False)
                Return intRows
            Catch ex As Exception
                WriteToLog("SQL", strSource, swWatch.ElapsedMilliseconds, "EXCEPTION: " & ex.Message & "; SQL = " & strSQL, True)
                Return -1
            End Try
        End Function

        ''' <summary>
        ''' The rows of a SELECT (an empty table when no server type is set); a failure is thrown.
        ''' </summary>
        Friend Function funcParameterTable(ByVal strSQL As String, ByVal ParamArray arrValues() As Object) As DataTable
            Dim dtResult As New DataTable
            Using cmdSelect As IDbCommand = funcParameterCommand(strSQL, arrValues)
                If TypeOf cmdSelect Is OleDbCommand Then
                    Using daSelect As New OleDbDataAdapter(CType(cmdSelect, OleDbCommand))
                        daSelect.Fill(dtResult)
                    End Using
                ElseIf TypeOf cmdSelect Is MySqlCommand Then
                    Using daSelect As New MySqlDataAdapter(CType(cmdSelect, MySqlCommand))
                        daSelect.Fill(dtResult)
                    End Using
                End If
            End Using
            Return dtResult
        End Function

        ''' <summary>
        ''' The number of rows an INSERT/UPDATE/DELETE changed (0 when no server type is set); a failure is thrown.
        ''' </summary>
        Friend Function funcParameterRun(ByVal strSQL As String, ByVal ParamArray arrValues() As Object) As Integer
            Using cmdExecute As IDbCommand = funcParameterCommand(strSQL, arrValues)
                If cmdExecute Is Nothing Then Return 0
                Return cmdExecute.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' A command on the current connection (pub_DB_Server_Type) with the values bound to its
        ''' placeholders, or Nothing when no server type is set. Access binds by position, so there
        ''' every placeholder becomes "?" with its own parameter.
        ''' </summary>
        Friend Function funcParameterCommand(ByVal strSQL As String, ByVal ParamArray arrValues() As Object) As IDbCommand
            If arrValues Is Nothing Then arrValues = New Object() {}
            Dim lstNames As New List(Of String)     ' per placeholder: its MySQL name
            Dim lstIndexes As New List(Of Integer)  ' per placeholder: the index of its value
            Dim intQuestionMarks As Integer = 0
            Dim intOtherNames As Integer = 0
            Dim sbMDB As New System.Text.StringBuilder
            Dim sbMySQL As New System.Text.StringBuilder
            Dim intPosition As Integer = 0
            ' Text between quotes is skipped (MySQL escapes with a backslash there, Access does not).
            Dim strLiteral As String = If(pub_DB_Server_Type = "MySQL", "'(?:[^'\\]|\\.)*'|""(?:[^""\\]|\\.)*""", "'[^']*'|""[^""]*""")
            For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(strSQL, strLiteral & "|\?|@[A-Za-z0-9_]+")
                If arrValues.Length = 0 OrElse m.Value.StartsWith("'") OrElse m.Value.StartsWith("""") Then Continue For
                Dim strName As String = m.Value
                Dim intIndex As Integer
                If m.Value = "?" Then
                    intIndex = intQuestionMarks
                    intQuestionMarks += 1
                    strName = "@p" & intIndex
                ElseIf System.Text.RegularExpressions.Regex.IsMatch(m.Value, "^@p\d+$") Then
                    intIndex = CInt(m.Value.Substring(2))
                ElseIf lstNames.Contains(m.Value) Then
                    intIndex = lstIndexes(lstNames.IndexOf(m.Value))
                Else
                    intIndex = intOtherNames
                    intOtherNames += 1
                End If
                sbMDB.Append(strSQL, intPosition, m.Index - intPosition).Append("?"c)
                sbMySQL.Append(strSQL, intPosition, m.Index - intPosition).Append(strName)
                intPosition = m.Index + m.Length
                lstNames.Add(strName)
                lstIndexes.Add(intIndex)
            Next
            sbMDB.Append(strSQL, intPosition, strSQL.Length - intPosition)
            sbMySQL.Append(strSQL, intPosition, strSQL.Length - intPosition)

            If pub_DB_Server_Type = "MDB" Then
                Dim cmdMDB As New OleDbCommand(sbMDB.ToString, pub_MDB_DatabaseVerbinding)
                cmdMDB.CommandTimeout = pub_DB_DefaultCommandTimeOut
                For intPlaceholder As Integer = 0 To lstNames.Count - 1
                    If lstIndexes(intPlaceholder) >= arrValues.Length Then Continue For
                    Dim objValue As Object = If(arrValues(lstIndexes(intPlaceholder)), DBNull.Value)
                    Dim parValue As OleDbParameter = cmdMDB.Parameters.AddWithValue("@p" & intPlaceholder, objValue)
                    ' Access refuses a DBTimeStamp with fractions of a second.
                    If TypeOf objValue Is Date Then parValue.OleDbType = OleDbType.Date
                Next
                Return cmdMDB
            ElseIf pub_DB_Server_Type = "MySQL" Then
                Dim cmdMySQL As New MySqlCommand(sbMySQL.ToString, pub_MySQL_DatabaseVerbinding)
                cmdMySQL.CommandTimeout = pub_DB_DefaultCommandTimeOut
                For intPlaceholder As Integer = 0 To lstNames.Count - 1
                    If lstIndexes(intPlaceholder) >= arrValues.Length OrElse cmdMySQL.Parameters.Contains(lstNames(intPlaceholder)) Then Continue For
                    cmdMySQL.Parameters.AddWithValue(lstNames(intPlaceholder), If(arrValues(lstIndexes(intPlaceholder)), DBNull.Value))
                Next
                Return cmdMySQL
            End If
            Return Nothing
        End Function

    End Module

End Namespace
