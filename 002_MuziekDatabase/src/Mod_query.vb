Imports System.Data
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions


Module mod_Query

	Public Class qryOutputDataSet
		Public dsResults As DataSet 'Dataset
		Public intReturnvalue As Short 'Returnvalue of function (see below)
	End Class

	Public Class qryOutputLookUp
		Public strResult As String 'Returnvalue of opgevraagde veldwaarde
		Public intReturnvalue As Short 'Returnvalue of function (see below)
	End Class

	Public Function qryGetDataSet(ByVal strSQL As String, ByVal blConnectedToDatabase As Boolean, ByVal strDatabaseServerType As String, Optional _FuncOrSubname As String = "Not specified") As qryOutputDataSet

		'Uitvoer van function:
		' Returnvalue 0 = Dataset gevuld, dataset is gevuld met waarden
		'  Returnvalue 1 = Dataset gevuld, dataset is leeg
		'  Returnvalue 2 = Dataset ongevuld, default waarde dataset is geretourneerd

		Dim theStopwatch As New Stopwatch()
		Dim dsResults As New DataSet()
		Dim qryOutput As New qryOutputDataSet
		Dim _LogMessage As String = ""

		theStopwatch.Reset()
		theStopwatch.Start()

		If blConnectedToDatabase = True Then

			If strDatabaseServerType = "MDB" Then
				Dim dbCommand1 As New OleDbCommand(strSQL, pub_MDB_DatabaseVerbinding)
				Try
					Using dBReader2 As OleDbDataReader = dbCommand1.ExecuteReader(CommandBehavior.Default)
						dsResults.Tables.Add("Temp")
						dsResults.EnforceConstraints = False
						dsResults.Tables(0).Load(dBReader2)

						qryOutput.dsResults = dsResults
						qryOutput.intReturnvalue = 0

					End Using

					_LogMessage = "Count of records = " & dsResults.Tables(0).Rows.Count & "; SQL = " & strSQL

				Catch exExcept As Exception
					qryOutput.dsResults = Nothing
					_LogMessage = "EXCEPTION: " & exExcept.Message & "; SQL = " & strSQL
					If Mid(exExcept.Message, 1, 61) = "De Microsoft Jet-database-engine kan de invoertabel of -query" Then
						' De SELECT-query in de invoertabel kan niet worden uitgevoerd.
						' Mijn uitleg: een veld in de tabel is wel bekend, deze is verwijderd uit de tabel
						' of kan bijvoorbeeld niet uit de opgegeven tabelnaam worden opgehaald
						qryOutput.intReturnvalue = 1
					ElseIf Mid(exExcept.Message, 1, 14) = "Unknown column" Or
						exExcept.Message = "Waarden voor een of meer vereiste parameters ontbreken." Then
						qryOutput.intReturnvalue = 2
					Else
						qryOutput.intReturnvalue = 1
					End If
				End Try
			ElseIf strDatabaseServerType = "MySQL" Then
				strSQL = Replace(strSQL, "\", "\\")
				Dim dbCommand1 As New MySqlCommand(strSQL, pub_MySQL_DatabaseVerbinding)

				Try
					Using dBReader2 As MySqlDataReader = dbCommand1.ExecuteReader(CommandBehavior.Default)
						dsResults.Tables.Add("Temp")
						dsResults.EnforceConstraints = False
						dsResults.Tables(0).Load(dBReader2)

						'Copy the dataset to the output-dataset
						qryOutput.dsResults = dsResults
						qryOutput.intReturnvalue = 0

					End Using

					theStopwatch.Stop()
					_LogMessage = "Func/Sub name: " & _FuncOrSubname & "; Count of records = " & dsResults.Tables(0).Rows.Count & "; SQL = " & strSQL
				Catch exExcept As Exception

					qryOutput.dsResults = Nothing
					_LogMessage = "Func/Sub name: " & _FuncOrSubname & "; EXCEPTION: " & exExcept.Message & "; SQL = " & strSQL
					If exExcept.Message = "Fatal error encountered during command execution." Then
						' De SELECT-query in de invoertabel kan niet worden uitgevoerd.
						' Mijn uitleg: een veld in de tabel is wel bekend, deze is verwijderd uit de tabel
						' of kan bijvoorbeeld niet uit de opgegeven tabelnaam worden opgehaald
						qryOutput.intReturnvalue = 1
					ElseIf Mid(exExcept.Message, 1, 14) = "Unknown column" Then
						qryOutput.intReturnvalue = 2
					ElseIf Mid(exExcept.Message, 1, 36) = "You have an error in your SQL syntax" Then
						qryOutput.intReturnvalue = 2
					Else
						qryOutput.intReturnvalue = 1
					End If

				End Try


			End If
		Else
			qryOutput.dsResults = Nothing
			qryOutput.intReturnvalue = 1
		End If

		theStopwatch.Stop()

		WriteToLog("SQL", "mod_Query.qryGetDataSet", CInt(theStopwatch.ElapsedMilliseconds), _LogMessage, False)

		Return qryOutput

	End Function

	Public Function qryDoLookUp(ByVal strReturnField As String, ByVal strTable As String, ByVal strCondition As String, ByVal blConnectedToDatabase As Boolean) As qryOutputLookUp

		Dim strSQL As String
		Dim qryResult As New qryOutputLookUp
		Dim dbCounter As Short = 0

		'Samenstellen SQL-query
		If Len(strCondition) = 0 Then
			strSQL = "SELECT " & strTable & "." & strReturnField & " FROM " & strTable
		Else
			strSQL = "SELECT " & strTable & "." & strReturnField & " FROM " & strTable & " WHERE " & strTable & "." & strCondition
		End If

		'Uitvoeren SQL-query
		If blConnectedToDatabase = False Then
			qryResult.strResult = ""
			qryResult.intReturnvalue = 1
		ElseIf pub_DB_Server_Type = "MDB" Then 'Microsoft Access database
			Dim dbCommand1 As New OleDbCommand(strSQL, pub_MDB_DatabaseVerbinding)
			Try
			Using dBReader1 As OleDbDataReader = dbCommand1.ExecuteReader(CommandBehavior.Default)
				If dBReader1.HasRows Then
					Do While dBReader1.Read
						qryResult.intReturnvalue = 0
						qryResult.strResult = NZ_str(dBReader1(strReturnField), "") 'Manier voor Access
					Loop
				Else
					qryResult.intReturnvalue = 2
					qryResult.strResult = Nothing
				End If
			End Using
			Catch exExcept As Exception
				qryResult.strResult = ""
				qryResult.intReturnvalue = 1
			End Try
		ElseIf pub_DB_Server_Type = "MySQL" Then 'MySQL database
			strSQL = Replace(strSQL, "\", "\\")
			Dim dbCommand1 As New MySqlCommand(strSQL, pub_MySQL_DatabaseVerbinding)

			Try
				Using dBReader1 As MySqlDataReader = dbCommand1.ExecuteReader(CommandBehavior.Default)
					If dBReader1.HasRows Then
						Do While dBReader1.Read
							qryResult.intReturnvalue = 0
							qryResult.strResult = NZ_str(dBReader1(strReturnField), "")
						Loop
					Else
						qryResult.intReturnvalue = 2
						qryResult.strResult = Nothing
					End If
				End Using
			Catch exExcept As Exception
				qryResult.strResult = ""
				qryResult.intReturnvalue = 1
			End Try


		End If

		Return qryResult 'Returnwaarden uitlezen uit de geretourneerde class qryResult
	End Function

	Public Function qryRunSQL(ByVal strSQL As String, ByVal str_db_server_type As String, Optional _FuncOrSubname As String = "Not specified") As Short
		'Returncodes van deze functie:
		' 0 = De SQL is succesvol uitgevoerd
		' 1 = Er is in de SQL wel een Exception opgetreden -> de vraag is hoe hier weer goed vanaf te komen
		' 2 = Geen internet connection available

		Dim intRowsAffected As Integer = 0
		Dim intReturnValue As Short = 0
		Dim stpWatchRunSQL As New Stopwatch()
		Dim strExcept As String = ""
		Dim strOutputLogTXT As String = ""
		stpWatchRunSQL.Start()

		If CheckInternetConnection() = True Then

			intReturnValue = funcExecuteNonQuery(strSQL, str_db_server_type, intRowsAffected, strExcept)
		Else
			intReturnValue = 2
		End If

		stpWatchRunSQL.Stop()

		If intReturnValue = 0 Then
			If blGlobalLogToFile_SQL = True Then 'Write a log if the general parameter is on.
				WriteToLog("SQL", "mod_Query.qryRunSQL", CInt(stpWatchRunSQL.ElapsedMilliseconds), _
						   "Func/Sub name: " & _FuncOrSubname & "; SQL executed succesfully, rows modified: " & intRowsAffected & "; SQL-statement: " & strSQL & ".", False)
			Else
				WriteToLog("SQL", "mod_Query.qryRunSQL", CInt(stpWatchRunSQL.ElapsedMilliseconds), _
						   "Func/Sub name: " & _FuncOrSubname & "; SQL executed succesfully, rows modified: " & intRowsAffected & ".", False)
			End If
		ElseIf intReturnValue = 1 Then
			WriteToLog("SQL", "mod_Query.qryRunSQL", CInt(stpWatchRunSQL.ElapsedMilliseconds), _
					   "Func/Sub name: " & _FuncOrSubname & "; EXCEPTION: " & strExcept & "; SQL-statement: " & strSQL & ".", True)
		ElseIf intReturnValue = 2 Then
			WriteToLog("SQL", "mod_Query.qryRunSQL", CInt(stpWatchRunSQL.ElapsedMilliseconds), _
					   "Func/Sub name: " & _FuncOrSubname & "; EXCEPTION: no internet connection.", True)
		End If

		Return intReturnValue
	End Function

	Public Function WriteIntegerToDatabase(ByVal _Input As Integer?) As String

		Dim _Output As String

		If _Input Is Nothing Then
			' Dit is het geval van <leegmaken> van een veld in InputForm of in de Kralen-schuifbalk
			_Output = "NULL"
		ElseIf IsDBNull(_Input) Then
			' Dit is het geval nadat de waarde uit de DB is opgehaald en als DBNull is opgemerkt
			_Output = "NULL"
		ElseIf _Input.ToString = "" Then
			' Dit is het geval van <leegmaken> van een veld via dat veld zelf
			_Output = "NULL"
		Else
			_Output = _Input.ToString
		End If

		Return _Output

	End Function

End Module
