Imports MuziekDatabase.MuziekDatabase.Functions

Module _Mod_Track

    Public Class classTrackDelete
        Public TrackID As Integer
        Public TitleID As Integer
        Public ComponistID As Integer
        Public GenreID As Integer
        Public KwaliteitID As Integer
        Public TaalID As Integer
        Public MuziekuitgeverID As Integer
    End Class

    ''' <summary>
    ''' Deletes every track in _List with its credit data, then removes attributes left unused.
    ''' Returns the number of TBL_503 rows deleted.
    ''' </summary>
    Public Function funcTrackDelete(_List As List(Of Integer), _ConnectStatus As Boolean, _DB_ServerType As String) As Short
        Dim sqlst As String
        Dim qryResultDataSet As New mod_Query.qryOutputDataSet
        Dim ThisCreditVerzamelingID As Integer
        Dim sTimer As New Stopwatch
        Dim intRowsAffected As Short = 0

        Dim ListTITEL_ID As New List(Of Integer)
        Dim ListCOMPONIST_ID As New List(Of Integer)
        Dim ListGENRE_ID As New List(Of Integer)
        Dim ListKWALITEIT_ID As New List(Of Integer)
        Dim ListTAAL_ID As New List(Of Integer)
        Dim ListMUZIEKUITGEVER_ID As New List(Of Integer)

        sTimer.Start()

        'Haal de te verwijderen TITEL_ID, COMPONIST_ID, GENRE_ID, KWALITEIT_ID, TAAL_ID, MUZIEKUITGEVER_ID waarden op die nu waarschijnlijk worden verwijderd.
        '#######################################################################################################################################################
        sqlst = "SELECT TBL_503.TITEL_ID, TBL_503.COMPONIST_ID, TBL_503.GENRE_ID, TBL_503.KWALITEIT_ID, TBL_503.TAAL_ID, TBL_503.MUZIEKUITGEVER_ID " +
                "FROM TBL_503 " +
                "WHERE TBL_503.TRACK_ID IN (" & String.Join(",", _List.ToArray) & ")"
        ' Runs before any delete, because once the TBL_503 rows are gone their attribute IDs can
        ' no longer be read.
        qryResultDataSet = mod_Query.qryGetDataSet(sqlst, _ConnectStatus, _DB_ServerType, "Not specified")

        Select Case qryResultDataSet.intReturnvalue
            Case 0      'No error occurrred
                'Controleer of er Tracks te verwijderen zijn
                If qryResultDataSet.dsResults.Tables(0).Rows.Count > 0 Then
                    'Opzoeken naar alle ID van tracks. 
                    'Voeg telkens het TITEL_ID, COMPONIST_ID, GENRE_ID, KWALITEIT_ID, TAAL_ID, MUZIEKUITGEVER_ID toe die verwijderd gaan worden (waarden voor_503)
                    For Each dr As DataRow In qryResultDataSet.dsResults.Tables(0).Rows
                        ' Title and genre IDs are taken as they are, while the four optional
                        ' attributes below are collected only when non-zero. A list may hold the
                        ' same ID several times when tracks share it.
                        ListTITEL_ID.Add(CInt(dr("TITEL_ID")))
                        If ns_Functions.NZ_int(dr("COMPONIST_ID"), 0) <> 0 Then
                            ListCOMPONIST_ID.Add(CInt(dr("COMPONIST_ID")))
                        End If
                        ListGENRE_ID.Add(CInt(dr("GENRE_ID")))
                        If ns_Functions.NZ_int(dr("KWALITEIT_ID"), 0) <> 0 Then
                            ListKWALITEIT_ID.Add(CInt(dr("KWALITEIT_ID")))
                        End If
                        If ns_Functions.NZ_int(dr("TAAL_ID"), 0) <> 0 Then
                            ListTAAL_ID.Add(CInt(dr("TAAL_ID")))
                        End If
                        If ns_Functions.NZ_int(dr("MUZIEKUITGEVER_ID"), 0) <> 0 Then
                            ListMUZIEKUITGEVER_ID.Add(CInt(dr("MUZIEKUITGEVER_ID")))
                        End If
                    Next
                End If

                qryResultDataSet.dsResults.Dispose()
            Case 1      'SQL failure
                ' On failure the ID lists stay empty, so no attributes are cleaned up, yet the
                ' credit and track deletes below still run.
                Mod_variabelen.blDatabaseConnectionLost = True
            Case 2      'Function produced no return value 
        End Select


        'Alle Credit toekenningen verwijderen en eventueel de credit verzameling(en) die niet meer in gebruik zijn
        For Each _TrackID As Integer In _List
            sqlst = "SELECT TBL_503.TRACK_ID, TBL_033.CREDIT_VERZAMELING_ID, TBL_034.CREDIT_ID " +
                "FROM TBL_034 INNER JOIN (TBL_503 INNER JOIN TBL_033 ON TBL_503.CREDITVERZAMELING_ID = TBL_033.CREDIT_VERZAMELING_ID) ON TBL_034.CREDIT_ID = TBL_033.CREDIT_ID " +
                "WHERE TBL_503.TRACK_ID = " & _TrackID

            qryResultDataSet = mod_Query.qryGetDataSet(sqlst, _ConnectStatus, _DB_ServerType, "Not specified")

            Select Case qryResultDataSet.intReturnvalue
                Case 0      'No error occurrred
                    'Controleer of er rows voorradig zijn
                    If qryResultDataSet.dsResults.Tables(0).Rows.Count > 0 Then
                        ' All rows belong to this one track, so the first row's set ID applies to
                        ' all of them.
                        ThisCreditVerzamelingID = qryResultDataSet.dsResults.Tables(0).Rows(0).Item("CREDIT_VERZAMELING_ID")

                        'Eerste record in TBL_033 verwijderen aan de hand van Credit_Verzamelings_ID
                        sqlst = "DELETE TBL_033.* FROM TBL_033 WHERE TBL_033.CREDIT_VERZAMELING_ID = " & ThisCreditVerzamelingID
                        ' Assignments go first, then the track's reference, then the credits, so
                        ' nothing points to a removed credit.
                        mod_Query.qryRunSQL(sqlst, _DB_ServerType, "Not specified")

                        'Stel CREDITVERZAMELING_ID in TBL_503 op NULL
                        sqlst = "UPDATE TBL_503 SET CREDITVERZAMELING_ID = NULL " +
                                "WHERE TBL_503.TRACK_ID = " & _TrackID
                        mod_Query.qryRunSQL(sqlst, _DB_ServerType, "Not specified")

                        'Vervolgens alle records in TBL_034 verwijderen aan de hand van CREDIT_ID
                        For Each dr As DataRow In qryResultDataSet.dsResults.Tables(0).Rows
                            ' CREDIT_ID values come from the rows read before the TBL_033 delete,
                            ' so they are still available here.
                            sqlst = "DELETE TBL_034.* FROM TBL_034 WHERE TBL_034.CREDIT_ID = " & dr.Item("CREDIT_ID")
                            mod_Query.qryRunSQL(sqlst, _DB_ServerType, "Not specified")
                        Next
                    End If

                    qryResultDataSet.dsResults.Dispose()
                Case 1      'SQL failure
                    Mod_variabelen.blDatabaseConnectionLost = True
                Case 2      'Function produced no return value 
            End Select
        Next

        'Eigenlijke wissen van deze track
        sqlst = "DELETE TBL_503.* FROM TBL_503 WHERE TBL_503.TRACK_ID IN (" & String.Join(",", _List.ToArray) & ")"
        ' Only this count is returned, and the credit deletes are not included in it.
        intRowsAffected = mod_Query.qryRunSQL(sqlst, _DB_ServerType, "Not specified")

        'Opruimen van orphaned attributen
        ns_Functions.subCleanUpAttributeTitle(ListTITEL_ID)
        ns_Functions.subCleanUpAttributeComponist(ListCOMPONIST_ID)
        ns_Functions.subCleanUpAttributeGenre(ListGENRE_ID)
        ns_Functions.subCleanUpAttributeKwaliteit(ListKWALITEIT_ID)
        ns_Functions.subCleanUpAttributeTaal(ListTAAL_ID)
        ns_Functions.subCleanUpAttributeMuziekUitgever(ListMUZIEKUITGEVER_ID)

        sTimer.Stop()
        ' Elapsed time is logged in whole milliseconds.
        ns_Functions.WriteToLog("", "mod_Functions_routines.funcTrackDelete", CInt(sTimer.ElapsedMilliseconds), "Tracks deleted where TRACK_ID in (" & String.Join(",", _List.ToArray) & ").", False)

        Return intRowsAffected
    End Function

    ''' <summary>
    ''' The text of one field of the row with the given ID, "" when there is none (ID 0 included).
    ''' </summary>
    Public Function funcTrackGetName(ByVal strField As String, ByVal strTable As String, ByVal strIDField As String, ByVal intID As Integer) As String
        If intID = 0 Then Return ""
        Dim dtResult As DataTable = funcParameterSelect("SELECT " & strTable & "." & strField & " FROM " & strTable & " WHERE " & strTable & "." & strIDField & " = @ID", "_Mod_Track.funcTrackGetName", intID)
        If IsNothing(dtResult) OrElse dtResult.Rows.Count = 0 Then Return ""
        Return ns_Functions.NZ_str(dtResult.Rows(0)(0), "")
    End Function

End Module
