Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Module ModDatabaseActions

    ''' <summary>
    ''' Escapes a value for a double-quoted SQL literal: quotes are doubled for both server types.
    ''' Backslashes are doubled for MySQL by qryGetDataSet/qryRunSQL, which run every statement
    ''' built here. For example, 12" Single becomes 12"" Single. Nothing
    ''' gives an empty string, so the column receives "". Double-quoted literals work in MySQL only
    ''' while the ANSI_QUOTES mode is off.
    ''' </summary>
    Private Function funcSqlString(_Value As String, _DB_ServerType As String) As String
        ' Prepares a text value that is placed between double quotes in an SQL statement.
        If _Value Is Nothing Then Return ""
        Dim _Result As String = _Value
        Return _Result.Replace(Chr(34), Chr(34) & Chr(34))
    End Function

    ''' <summary>
    ''' The collection check (return 2) wins over everything else. The alias check and the delete
    ''' run only when the artist is in TBL_101 but not in TBL_501. A failed query leaves its flag
    ''' False, so it is handled as not found.
    ''' </summary>
    Public Function funcCheckArtistExistence(_ArtistName As String, str_DB_Server_Type As String) As Integer

        ' This function will check of an artist exists in the artist tables and in the collection table.
        ' Cases:
        ' A. The artist is not found in table 101: the function will return 0.
        ' B. The artist is found in tables 101 and 501: the function will return 2.
        ' C. The artist is found in table 101, but not in table 501:
        '    1. If the artist is an alias, the function will return 1.
        '    2. Otherwise the artist will be deleted from table 101; the function will return 0, or 3 if the deletion failed.

        Dim SQL As String
        Dim ds As qryOutputDataSet = New qryOutputDataSet
        Dim int_ALIAS_ARTIEST_ID As Integer
        Dim int_ARTIEST_ID As Integer
        Dim bl_FoundInTable101 As Boolean
        Dim bl_FoundInTable501 As Boolean
        Dim bl_IsAlias As Boolean
        Dim int_Return As Integer

        Dim sw As Stopwatch = New Stopwatch()
        Dim str_Log As String = ""

        sw.Start()

        ' Check if artist already exists in table 101.
        SQL = "SELECT TBL_101.ARTIEST_ID, TBL_101.ALIAS_ARTIEST_ID, TBL_101.ARTIEST, TBL_101.IS_ALIAS FROM TBL_101 WHERE TBL_101.ARTIEST = " & Chr(34) & funcSqlString(_ArtistName, pub_DB_Server_Type) & Chr(34)

        ds = qryGetDataSet(SQL, blConnectStatus, pub_DB_Server_Type, "mod_Functions_routines.funcCheckArtistExistence")

        ' qryGetDataSet codes: 0 is success, 1 is a lost connection, and 2 is another failure that
        ' is already logged. On 1 or 2 the flags keep their defaults.
        Select Case ds.intReturnvalue
            Case 0
                If ds.dsResults.Tables(0).Rows.Count > 0 Then
                    ' Record(s) have been found in the table.
                    For Each row As DataRow In ds.dsResults.Tables(0).Rows
                        ' Get the artist name.
                        If row("ARTIEST").ToString.ToUpper = _ArtistName.ToUpper Then
                            int_ALIAS_ARTIEST_ID = CInt(row("ALIAS_ARTIEST_ID"))
                            int_ARTIEST_ID = CInt(row("ARTIEST_ID"))
                            bl_FoundInTable101 = True
                            bl_IsAlias = CBool(row("IS_ALIAS"))
                        End If
                    Next
                End If
                ds.dsResults.Dispose()
            Case 1
                'Database connection error.
                blDatabaseConnectionLost = True
            Case 2
                'Other failure, exception has been raised and is logged to the log table.
        End Select

        ' Check if the artist is part of the collection.
        SQL = "SELECT TBL_501.ARTIEST_ID FROM TBL_501 WHERE TBL_501.ARTIEST_ID = " & int_ALIAS_ARTIEST_ID

        ' TBL_501 is searched with the ALIAS_ARTIEST_ID, so an alias is looked up through its main
        ' artist's row.
        ds = qryGetDataSet(SQL, blConnectStatus, pub_DB_Server_Type, "mod_Functions_routines.funcCheckArtistExistence")

        Select Case ds.intReturnvalue
            Case 0
                If ds.dsResults.Tables(0).Rows.Count > 0 Then
                    ' Records are found: the artist is part of the collection.
                    bl_FoundInTable501 = True
                End If
                ds.dsResults.Dispose()
            Case 1
                'Database connection error.
                blDatabaseConnectionLost = True
            Case 2
                'Other failure, exception has been raised and is logged to the log table.
        End Select

        If bl_FoundInTable501 Then
            int_Return = 2      ' The artist already exists in table 101 and the artist is used in the collection.
            str_Log = "Artist found in TBL_101 and TBL_501; ARTIEST_ID = " & int_ARTIEST_ID & "; ALIAS_ARTIEST_ID = " & int_ALIAS_ARTIEST_ID & "."
        ElseIf bl_FoundInTable101 Then
            ' The artist has been found in table 101, but is not found in table 501.
            ' We will check if the found artist is an alias, if not then the artist will be deleted from table 101.
            If bl_IsAlias Then
                ' The artist is an alias according to the IS_ALIAS field in table 101.
                int_Return = 1      ' The artist already exists in table 101 but is an alias and is not used in the collection.
                str_Log = "Artist found In TBL_101 but Not found In TBL_501 because the artists is an alias, ARTIEST = " & Chr(34) & _ArtistName & Chr(34) & "."
            Else
                ' The artist is an artist and needs to be deleted from table 101.
                SQL = "DELETE TBL_101.* FROM TBL_101 WHERE TBL_101.ARTIEST = " & Chr(34) & funcSqlString(_ArtistName, pub_DB_Server_Type) & Chr(34)
                ' Only non-alias names are deleted here. Return 3 tells funcArtistCreate that the
                ' row is still there.
                Dim _SqlOK As Short = qryRunSQL(SQL, pub_DB_Server_Type, "mod_Functions_routines.funcCheckArtistExistence")

                If _SqlOK = 0 Then
                    ' The deletion succeeded.
                    int_Return = 0      ' The artist needs to be created.
                    str_Log = "Artist found In TBL_101 but not found In TBL_501, artist therefor deleted In TBL_101; ARTIEST = " & Chr(34) & _ArtistName & Chr(34) & "."
                Else
                    ' The deletion failed. !!Exception!!.
                    int_Return = 3      ' Exception has been raised and is logged.
                    str_Log = "Artist found in TBL_101 but not found In TBL_501, artist could not be deleted due to foreign key; ARTIEST = " & Chr(34) & _ArtistName & Chr(34) & "."
                End If
            End If
        Else
            ' The artist could not be found in table 101.
            int_Return = 0      ' The artist needs to be created.
            str_Log = "Artist not found in TBL_101."
        End If

        sw.Stop()
        WriteToLog("", "mod_Functions_routines.funcCheckArtistExistence", CInt(sw.ElapsedMilliseconds), str_Log, False)

        Return int_Return

    End Function

    ''' <summary>
    ''' _Type "ARTIST" takes an ARTIEST_ID and reads roles through the artist's ROLVERZAMELING_ID.
    ''' "BANDMEMBER" takes a BANDLID_ROLVERZAMELING_ID. Any other _Type leaves sSQL unassigned.
    ''' Items come back sorted by role name.
    ''' </summary>
    Public Function funcGetRoleCollection(_ID As Integer, _Type As String) As List(Of classRoleCollectionItem)
        Dim sw As Stopwatch = New Stopwatch()
        Dim _RoleCollection As List(Of classRoleCollectionItem) = New List(Of classRoleCollectionItem)

        Dim ds As qryOutputDataSet = New qryOutputDataSet
        Dim rol As classRoleCollectionItem
        Dim sSQL As String

        sw.Start()

        Select Case _Type
            Case "ARTIST"
                sSQL = "SELECT TBL_501.ARTIEST_ID, TBL_025.RV_ID, TBL_025.ROL_ID, TBL_026.ROL FROM TBL_501 INNER JOIN (TBL_026 INNER JOIN TBL_025 ON TBL_026.ROL_ID = TBL_025.ROL_ID) ON TBL_501.ROLVERZAMELING_ID = TBL_025.RV_ID WHERE TBL_501.ARTIEST_ID=" & _ID & " ORDER BY TBL_026.ROL"
            Case "BANDMEMBER"
                sSQL = "SELECT TBL_027.BANDLID_ROLVERZAMELING_ID, TBL_028.ROL_ID, TBL_026.ROL FROM ((TBL_027 INNER JOIN TBL_028 ON TBL_027.BANDLID_ROLVERZAMELING_ID = TBL_028.BANDLID_ROLVERZAMELING_ID) INNER JOIN TBL_026 ON TBL_028.ROL_ID = TBL_026.ROL_ID) WHERE TBL_027.BANDLID_ROLVERZAMELING_ID = " & _ID & " ORDER BY TBL_026.ROL;"
        End Select


        ds = qryGetDataSet(sSQL, blConnectStatus, pub_DB_Server_Type, "_Mod_Artist.funcGetRoleCollection")
        Select Case ds.intReturnvalue
            Case 0
                If ds.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each row As DataRow In ds.dsResults.Tables(0).Rows
                        rol = New classRoleCollectionItem
                        rol.RoleID = CInt(row("ROL_ID"))
                        rol.Role = CStr(row("ROL"))
                        ' Items are marked NotModified because they mirror rows already stored.
                        rol.DatabaseAction = enumDatabaseAction.NotModified
                        _RoleCollection.Add(rol)
                    Next
                End If
                ds.dsResults.Dispose()

            Case 1
                'Database connection error.
                blDatabaseConnectionLost = True
            Case 2
                'Other failure, exception has been raised and is logged to the log table.
        End Select

        sw.Stop()
        WriteToLog("", "_Mod_Artist.GetRoleCollection", CInt(sw.ElapsedMilliseconds), "Subroutine executed; count of roles: " & _RoleCollection.Count & ".", False)

        Return _RoleCollection
    End Function

    ''' <summary>
    ''' The parameter is ByRef, so the new ARTIEST_ID and ROLVERZAMELING_ID are written back into
    ''' _ArtistData. The steps run in the order TBL_101, TBL_501, TBL_025, each only after the
    ''' previous one returned 0. _SqlOK 1, 2 or 3 names the failed step in the log.
    ''' </summary>
    Public Function funcArtistCreate(ByRef _ArtistData As class_ArtistData) As Short

        Dim sSQL_1_101 As String = ""
        Dim sSQL_2_501 As String = ""
        Dim sSQL_3_025 As String = ""
        Dim _bl_ArtistDoesntExist As Boolean
        Dim _bl_ArtistExistsAndIsAlias As Boolean

        Dim _dtm_Now As String = ""
        Dim _Datum_In As String = ""

        Dim _SqlOK As Short = 0

        Dim str_LogMessage As String = ""

        Dim sw As Stopwatch = New Stopwatch()
        sw.Start()

        ' Business rules in this procedure:

        ' If on the artist Ui the button making the artist a band member is used, then the following values are always applied:
        ' LAND_A_ID = LAND_B_ID (the same value)
        ' PLAATS_A_ID = PLAATS_B_ID (the same value)
        ' BANDLID_ID = NULL (the artist will not be set as a band member)

        ' If LAND_A_ID = LAND_B_ID = NULL then PLAATS_A_ID = PLAATS_B_ID = NULL

        ' An artist can only have one biografic data (A, B or A-B) when an artist is made a band member by using the button. Then both
        ' LAND_A_ID and LAND_B_ID or PLAATS_A_ID and PLAATS_B_ID values are the same.
        '
        ' When data is imported from the old database then the LAND_A_ID and LAND_B_ID values can be different when the data was imported
        ' from tables 042 - 043 - 044. Then the LAND_A_ID and LAND_B_ID will be different but the same values apply to the PLAATS_A_ID and
        ' PLAATS_B_ID.
        ' If data is imported from Table 041 then LAND_A_ID = LAND_B_ID and PLAATS_A_ID = PLAATS_B_ID.


        ' Check if the artist name already exists in the database.
        Select Case funcCheckArtistExistence(_ArtistData.strArtist, pub_DB_Server_Type)
            ' Only return codes 0 and 3 lead to inserts. Codes 1 and 2 (name already in use) and
            ' any other value create nothing.
            Case 0  ' The artist needs to be created (the artist does not exist, or once existed but has been removed from the collection).
                _bl_ArtistDoesntExist = True
                _bl_ArtistExistsAndIsAlias = False
            Case 1  ' The artist already exists in table 101 but is an alias and is not used in the collection.
                _bl_ArtistDoesntExist = False
                _bl_ArtistExistsAndIsAlias = False
            Case 2
                _bl_ArtistDoesntExist = False
                _bl_ArtistExistsAndIsAlias = False
            Case 3
                ' The artist already exists in table 101, but is not used in the collection: the artist could not be deleted from the table.
                _bl_ArtistDoesntExist = True
                ' Code 3 means the TBL_101 row is still present. This flag therefore skips the
                ' TBL_101 insert, and only TBL_501 and TBL_025 rows are added.
                _bl_ArtistExistsAndIsAlias = True
                ' The TBL_501 row must use the ARTIEST_ID of the existing TBL_101 row.
                Dim dsExisting As qryOutputDataSet = qryGetDataSet("SELECT TBL_101.ARTIEST_ID FROM TBL_101 WHERE TBL_101.ARTIEST = " & Chr(34) & funcSqlString(_ArtistData.strArtist, pub_DB_Server_Type) & Chr(34), blConnectStatus, pub_DB_Server_Type, "_Mod_Artist.funcArtistCreate")
                _SqlOK = 1
                If dsExisting.intReturnvalue = 0 Then
                    If dsExisting.dsResults.Tables(0).Rows.Count > 0 Then
                        _ArtistData.intArtistID = CInt(dsExisting.dsResults.Tables(0).Rows(0).Item("ARTIEST_ID"))
                        _SqlOK = 0
                    End If
                    dsExisting.dsResults.Dispose()
                ElseIf dsExisting.intReturnvalue = 1 Then
                    blDatabaseConnectionLost = True
                End If
        End Select

        If _bl_ArtistDoesntExist Then

            ' MDB gets CStr(Now), formatted by the current culture. MySQL gets the yyyy-MM-dd
            ' HH:mm:ss form used by its DATETIME literals. Any other server type leaves the value
            ' empty.
            If pub_DB_Server_Type = "MDB" Then
                ' In case of a Desktop database.
                _dtm_Now = CStr(Now)

            ElseIf pub_DB_Server_Type = "MySQL" Then
                ' In case of a server database.
                _dtm_Now = Format(Now(), "yyyy") & "-" & Format(Now(), "MM") & "-" & Format(Now(), "dd") & " " & Format(Now(), "HH:mm:ss")
            End If
            ' DATUM_IN and DATUM_WIJZIG start with the same timestamp.
            _Datum_In = _dtm_Now

            ' Determine wether a role collection should be created.
            Dim _CreateRoleCollection As Boolean = False

            ' One CREATE entry is enough to give the artist a role collection. A Nothing list
            ' means no roles.
            If Not IsNothing(_ArtistData.lstRolCollection) Then
                For Each rolcollection As class_ArtistCollectionRoles In _ArtistData.lstRolCollection
                    If rolcollection.strOperation = "CREATE" Then

                        _CreateRoleCollection = True

                    End If
                Next
            End If

            If _CreateRoleCollection = True Then
                If _ArtistData.intRoleCollectionID.HasValue Then
                    ' Zero and no value both mean no ID yet. A new ID is the current maximum plus
                    ' one: with a maximum ROLVERZAMELING_ID of 41, the collection gets 42.
                    If _ArtistData.intRoleCollectionID = 0 Then
                        ' The role collection has no ID yet: fetch a new one.
                        _ArtistData.intRoleCollectionID = GetMax("ROLVERZAMELING_ID", "TBL_501", "") + 1
                    End If
                Else
                    ' The role collection has no ID yet: fetch a new one.
                    _ArtistData.intRoleCollectionID = GetMax("ROLVERZAMELING_ID", "TBL_501", "") + 1
                End If
            Else
                ' No roles are created: the artist gets no role collection.
                _ArtistData.intRoleCollectionID = Nothing
            End If

            ' Only create the record in TBL_101 if the artist doesn't yet exist in TBL_101.
            If _bl_ArtistExistsAndIsAlias = False Then

                ' Fetch the new ID value for TBL_101.
                _ArtistData.intArtistID = GetMax("ARTIEST_ID", "TBL_101", "") + 1

                ' Fill the insert statement.
                sSQL_1_101 = "INSERT INTO TBL_101 ( " &
                    "ARTIEST_ID, " &
                    "ARTIEST, " &
                    "IS_ALIAS, " &
                    "ALIAS_ARTIEST_ID " &
                    ") SELECT " &
                    _ArtistData.intArtistID & " AS ARTIEST_ID, " & Chr(34) &
                    funcSqlString(_ArtistData.strArtist, pub_DB_Server_Type) & Chr(34) & " AS ARTIEST, " &
                    "FALSE AS IS_ALIAS, " &
                    _ArtistData.intArtistID & " AS ALIAS_ARTIEST_ID"

                ' A non-alias artist points ALIAS_ARTIEST_ID at its own ARTIEST_ID. The TBL_501
                ' joins and lookups in this module rely on that. The new ID is the current maximum
                ' plus one, so a maximum of 1500 gives 1501.
                _SqlOK = qryRunSQL(sSQL_1_101, pub_DB_Server_Type, "Not specified")
                If _SqlOK <> 0 Then
                    ' Insert failed:
                    _SqlOK = 1
                End If
            End If

            ' Create the record in TBL_501 if the previous insert was succesfull.
            If _SqlOK = 0 Then

                ' Booleans are concatenated as True or False, which both servers read as boolean
                ' literals. Text values go through funcSqlString, while the timestamps are built
                ' above and inserted as they are.
                sSQL_2_501 = "INSERT INTO TBL_501 ( " &
                    "ARTIEST_ID, " &
                    "DATUMA, " &
                    "DATUMB, " &
                    "ORIGINELENAAM, " &
                    "GESLACHT, " &
                    "PERSOON, " &
                    "BIO, " &
                    "GENRE_ID, " &
                    "CHECK_1, " &
                    "CHECK_2, " &
                    "CHECK_3, " &
                    "CHECK_4, " &
                    "CHECK_5, " &
                    "FOTO, " &
                    "STATUS, " &
                    "DATUM_IN, " &
                    "DATUM_WIJZIG, " &
                    "DATUMA_SYS, " &
                    "DATUMB_SYS, " &
                    "BANDLID_ID, " &
                    "BAND_DATA_ID, " &
                    "LAND_A_ID, " &
                    "LAND_B_ID, " &
                    "ROLVERZAMELING_ID, " &
                    "PLAATS_A_ID, " &
                    "PLAATS_B_ID, " &
                    "TAAL_ID " &
                    ") SELECT " &
                    _ArtistData.intArtistID & " AS ARTIEST_ID, " & Chr(34) &
                    funcSqlString(_ArtistData.strDateA, pub_DB_Server_Type) & Chr(34) & " AS DATUMA, " & Chr(34) &
                    funcSqlString(_ArtistData.strDateB, pub_DB_Server_Type) & Chr(34) & " AS DATUMB, " & Chr(34) &
                    funcSqlString(_ArtistData.strOriginalName, pub_DB_Server_Type) & Chr(34) & " AS ORIGINELENAAM, " &
                    _ArtistData.blIsGenderIsFemale & " AS GESLACHT, " &
                    _ArtistData.blIsPerson & " AS PERSOON, " & Chr(34) &
                    funcSqlString(_ArtistData.strArtistInfo, pub_DB_Server_Type) & Chr(34) & " AS BIO, " &
                    _ArtistData.intGenreID & " AS GENRE_ID, " &
                    _ArtistData.blCheck1 & " AS CHECK_1, " &
                    _ArtistData.blCheck2 & " AS CHECK_2, " &
                    _ArtistData.blCheck3 & " AS CHECK_3, " &
                    _ArtistData.blCheck4 & " AS CHECK_4, " &
                    _ArtistData.blCheck5 & " AS CHECK_5, " & Chr(34) &
                    funcSqlString(_ArtistData.strFotoPath, pub_DB_Server_Type) & Chr(34) & " AS FOTO, " & Chr(34) &
                    funcSqlString(_ArtistData.strState, pub_DB_Server_Type) & Chr(34) & " AS STATUS, " & Chr(34) &
                    _dtm_Now & Chr(34) & " AS DATUM_IN, " & Chr(34) &
                    _Datum_In & Chr(34) & " AS DATUM_WIJZIG, " &
                    ConvertDateFromStringToDate(_ArtistData.strDateA, pub_DB_Server_Type) & " AS DATUMA_SYS, " &
                    ConvertDateFromStringToDate(_ArtistData.strDateB, pub_DB_Server_Type) & " AS DATUMB_SYS"

                ' The ID fields are used as conditions: 0 (or no value) writes NULL, and any other
                ' number writes the ID.
                If _ArtistData.intBandMemberID Then
                    sSQL_2_501 = sSQL_2_501 & ", " & _ArtistData.intBandMemberID & " AS BANDLID_ID"
                Else
                    sSQL_2_501 = sSQL_2_501 & ", NULL AS BANDLID_ID"
                End If

                If _ArtistData.intPeriodID Then
                    sSQL_2_501 = sSQL_2_501 & ", " & _ArtistData.intPeriodID & " AS BAND_DATA_ID"
                Else
                    sSQL_2_501 = sSQL_2_501 & ", NULL AS BAND_DATA_ID"
                End If

                If _ArtistData.intCountry_A_ID Then
                    sSQL_2_501 = sSQL_2_501 & ", " & _ArtistData.intCountry_A_ID & " AS LAND_A_ID"
                Else
                    sSQL_2_501 = sSQL_2_501 & ", NULL AS LAND_A_ID"
                End If

                If _ArtistData.intCountry_B_ID Then
                    sSQL_2_501 = sSQL_2_501 & ", " & _ArtistData.intCountry_B_ID & " AS LAND_B_ID"
                Else
                    sSQL_2_501 = sSQL_2_501 & ", NULL AS LAND_B_ID"
                End If

                ' intRoleCollectionID is Nothing when no role is created, so ROLVERZAMELING_ID
                ' becomes NULL.
                If _ArtistData.intRoleCollectionID Then
                    sSQL_2_501 = sSQL_2_501 & ", " & _ArtistData.intRoleCollectionID & " AS ROLVERZAMELING_ID"
                Else
                    sSQL_2_501 = sSQL_2_501 & ", NULL AS ROLVERZAMELING_ID"
                End If

                If _ArtistData.intCity_A_ID Then
                    sSQL_2_501 = sSQL_2_501 & ", " & _ArtistData.intCity_A_ID & " AS PLAATS_A_ID"
                Else
                    sSQL_2_501 = sSQL_2_501 & ", NULL AS PLAATS_A_ID"
                End If

                If _ArtistData.intCity_B_ID Then
                    sSQL_2_501 = sSQL_2_501 & ", " & _ArtistData.intCity_B_ID & " AS PLAATS_B_ID"
                Else
                    sSQL_2_501 = sSQL_2_501 & ", NULL AS PLAATS_B_ID"
                End If


                ' Unlike the other IDs, any TAAL_ID below 1, including negative values, writes
                ' NULL.
                If _ArtistData.intTaalID.HasValue Then
                    If _ArtistData.intTaalID < 1 Then
                        sSQL_2_501 = sSQL_2_501 & ", NULL AS TAAL_ID"
                    Else
                        sSQL_2_501 = sSQL_2_501 & ", " & _ArtistData.intTaalID & " AS TAAL_ID"
                    End If
                Else
                    sSQL_2_501 = sSQL_2_501 & ", NULL AS TAAL_ID"
                End If


                ' Execute the insert statement.
                _SqlOK = qryRunSQL(sSQL_2_501, pub_DB_Server_Type, "Not specified")
                If _SqlOK <> 0 Then
                    ' Insert failed:
                    _SqlOK = 2
                End If
            End If


            ' Create the records in TBL_025 if the previous insert was successfull
            If _SqlOK = 0 Then
                If Not IsNothing(_ArtistData.lstRolCollection) Then
                    For Each rolcollection As class_ArtistCollectionRoles In _ArtistData.lstRolCollection
                        ' Once one role insert fails, the remaining roles are skipped. The roles
                        ' inserted so far stay in place.
                        If rolcollection.strOperation = "CREATE" And _SqlOK = 0 Then

                            ' Insert the roles of the artist.
                            sSQL_3_025 = "INSERT INTO TBL_025 ( " &
                                "RV_ID, " &
                                "ROL_ID " &
                                ") SELECT " &
                                _ArtistData.intRoleCollectionID & " AS RV_ID, " &
                                rolcollection.intRolID & " AS ROL_ID"

                            _SqlOK = qryRunSQL(sSQL_3_025, pub_DB_Server_Type, "Not specified")
                            If _SqlOK <> 0 Then
                                ' Insert failed:
                                _SqlOK = 3
                            End If
                        End If
                    Next
                End If
            End If
        End If


        Select Case _SqlOK
            Case 0
                ' Artist is created.
                str_LogMessage = "Artist '" & _ArtistData.strArtist & "' created, ARTIEST_ID = " & _ArtistData.intArtistID & "."
            Case 1
                ' Error inserting record in TBL_101.
                str_LogMessage = "EXCEPTION: Error inserting record in TBL_101. SQL = '" & sSQL_1_101 & "'."
            Case 2
                ' Error inserting record in TBL_501.
                str_LogMessage = "EXCEPTION: Error inserting record in TBL_501. SQL = '" & sSQL_2_501 & "'."
            Case 3
                ' Error inserting recordS in table 025.
                str_LogMessage = "EXCEPTION: Error inserting record in TBL_025. SQL = '" & sSQL_3_025 & "'."
        End Select


        sw.Stop()

        WriteToLog("", "_Mod_Artist.funcArtistCreate", CInt(sw.ElapsedMilliseconds), str_LogMessage, False)

        Return _SqlOK

    End Function

    Public Function funcArtistUpdate() As Short


    End Function

    ''' <summary>
    ''' Returns 0 when the artist is not the artist of any album or track and is not a cover artist.
    ''' Codes 1 to 7 name the combination found: 1 album, 2 track, 3 cover, 4 album and track, 5
    ''' album and cover, 6 track and cover, 7 all three. A failed query leaves its flag False, so it
    ''' counts as not found.
    ''' </summary>
    Public Function funcArtistDeleteCheck(_ArtiestID As Integer, _DB_ServerType As String) As Short
        ' The function checks if the artist can be deleted.
        ' The artist can not be deleted if the artist is the artist of an album or a track, or is a coverartist.

        Dim sSQL As String
        Dim ds As qryOutputDataSet = New qryOutputDataSet
        Dim bl_FoundAlbums As Boolean = False
        Dim bl_FoundTracks As Boolean = False
        Dim bl_FoundCoverartist As Boolean = False
        Dim str_Reason As Short

        Dim sw As Stopwatch = New Stopwatch()

        sw.Start()

        ' Check if artist is the composer of the album(s)/disc(s) for which it is an artist.
        sSQL = "SELECT TBL_502.ALBUM_ID, TBL_502.ARTIEST_ID, TBL_101.ARTIEST, TBL_102.TITEL FROM (TBL_502 LEFT JOIN TBL_101 ON TBL_502.ARTIEST_ID = TBL_101.ARTIEST_ID) LEFT JOIN TBL_102 ON TBL_502.TITEL_ID = TBL_102.TITEL_ID WHERE TBL_502.ARTIEST_ID = " & _ArtiestID

        ds = qryGetDataSet(sSQL, blConnectStatus, _DB_ServerType, "_Mod_Artist.funcArtistDeleteCheck")

        Select Case ds.intReturnvalue
            Case 0
                If ds.dsResults.Tables(0).Rows.Count > 0 Then
                    ' Records are found: SET THE FLAG TO TRUE.
                    bl_FoundAlbums = True    ' The artist is found in the collection (composer).
                End If
                ds.dsResults.Dispose()
            Case 1
                'Database connection error.
                blDatabaseConnectionLost = True
            Case 2
                'Other failure, exception has been raised and is logged to the log table.
        End Select

        ' Check if artist is the composer of the track(s) for which it is an artist.
        sSQL = "SELECT TBL_503.TRACK_ID, TBL_503.ARTIEST_ID, TBL_101.ARTIEST, TBL_102.TITEL FROM (TBL_503 LEFT JOIN TBL_102 ON TBL_503.TITEL_ID = TBL_102.TITEL_ID) LEFT JOIN TBL_101 ON TBL_503.ARTIEST_ID = TBL_101.ARTIEST_ID WHERE TBL_503.ARTIEST_ID=" & _ArtiestID

        ds = qryGetDataSet(sSQL, blConnectStatus, _DB_ServerType, "_Mod_Artist.funcArtistDeleteCheck")

        Select Case ds.intReturnvalue
            Case 0
                If ds.dsResults.Tables(0).Rows.Count > 0 Then
                    ' Records are found; SET THE FLAG TO TRUE.
                    bl_FoundTracks = True    ' The artist is found in the collection (composer).
                End If
                ds.dsResults.Dispose()
            Case 1
                'Database connection error.
                blDatabaseConnectionLost = True
            Case 2
                'Other failure, exception has been raised and is logged to the log table.
        End Select

        ' Check if artist is a coverartist.
        sSQL = "SELECT TBL_503.TRACK_ID, TBL_503.COVERARTIEST_ID, TBL_101.ARTIEST, TBL_102.TITEL FROM (TBL_503 LEFT JOIN TBL_102 ON TBL_503.TITEL_ID = TBL_102.TITEL_ID) LEFT JOIN TBL_101 ON TBL_503.ARTIEST_ID = TBL_101.ARTIEST_ID WHERE TBL_503.COVERARTIEST_ID = " & _ArtiestID

        ds = qryGetDataSet(sSQL, blConnectStatus, _DB_ServerType, "_Mod_Artist.funcArtistDeleteCheck")

        Select Case ds.intReturnvalue
            Case 0
                If ds.dsResults.Tables(0).Rows.Count > 0 Then
                    ' Record(s) have been found.
                    bl_FoundCoverartist = True    ' The artist is found in the collection (coverartist).
                End If
                ds.dsResults.Dispose()
            Case 1
                'Database connection error.
                blDatabaseConnectionLost = True
            Case 2
                'Other failure, exception has been raised and is logged to the log table.
        End Select


        ' Determine wether the artist can be removed.
        If bl_FoundAlbums = False And bl_FoundTracks = False And bl_FoundCoverartist = False Then
            str_Reason = 0          ' The artist can be safely be deleted.
        ElseIf bl_FoundAlbums = True And bl_FoundTracks = False And bl_FoundCoverartist = False Then
            str_Reason = 1          ' The artist can not be safely be deleted: the artist is part of the collection (composer of base album).
        ElseIf bl_FoundAlbums = False And bl_FoundTracks = True And bl_FoundCoverartist = False Then
            str_Reason = 2          ' The artist can not be safely be deleted: the artist is part of the collection (composer of track).
        ElseIf bl_FoundAlbums = False And bl_FoundTracks = False And bl_FoundCoverartist = True Then
            str_Reason = 3          ' The artist can not be safely be deleted: the artist is part of the collection (coverartist).
        ElseIf bl_FoundAlbums = True And bl_FoundTracks = True And bl_FoundCoverartist = False Then
            str_Reason = 4          ' The artist can not be safely be deleted: the artist is part of the collection (composer of base album and track).
        ElseIf bl_FoundAlbums = True And bl_FoundTracks = False And bl_FoundCoverartist = True Then
            str_Reason = 5          ' The artist can not be safely be deleted: the artist is part of the collection (composer of base album and coverartist).
        ElseIf bl_FoundAlbums = False And bl_FoundTracks = True And bl_FoundCoverartist = True Then
            str_Reason = 6          ' The artist can not be safely be deleted: the artist is part of the collection (composer of track and coverartist).
        ElseIf bl_FoundAlbums = True And bl_FoundTracks = True And bl_FoundCoverartist = True Then
            str_Reason = 7          ' The artist can not be safely be deleted: the artist is part of the collection (composer of base album and track and coverartist).
        End If


        sw.Stop()
        WriteToLog("", "_Mod_Artist.funcArtistDeleteCheck", CInt(sw.ElapsedMilliseconds), "Checked for artist with ARTIEST_ID = " & _ArtiestID & "; result = " & str_Reason & ".", False)

        Return str_Reason
    End Function

    ''' <summary>
    ''' Deletes every artist ID in _List in turn. The qryRunSQL results are ignored, so each
    ''' statement runs whatever the previous one returned.
    ''' </summary>
    Public Sub subArtistDeleteExecute(_List As List(Of Integer), _DB_ServerType As String)
        Dim _intROL_ID As Integer
        Dim _intBAND_LID_ID As Integer
        Dim _intBAND_ID As Integer
        Dim _blIsAlias As Boolean
        Dim sSQL As String
        Dim ds As qryOutputDataSet = New qryOutputDataSet

        Dim sw As Stopwatch = New Stopwatch()

        sw.Start()


        ' Delete the artist and all related data from the collection. 
        For Each ArtistID In _List

            _intROL_ID = 0
            _intBAND_LID_ID = 0
            _intBAND_ID = 0
            _blIsAlias = False


            ' Fetch 
            ' - ROLVERZAMELING_ID, 
            ' - BANDLID_ID 
            ' - BAND_DATA_ID 
            ' for the artist from table 501.
            sSQL = "SELECT TBL_501.ROLVERZAMELING_ID, TBL_501.BANDLID_ID, TBL_501.BAND_DATA_ID, TBL_101.IS_ALIAS" &
                " FROM TBL_501 INNER JOIN TBL_101 ON TBL_501.ARTIEST_ID = TBL_101.ALIAS_ARTIEST_ID" &
                " WHERE TBL_101.ARTIEST_ID = " & ArtistID

            ' The join goes through ALIAS_ARTIEST_ID. For an alias it returns the main artist's
            ' TBL_501 row together with the alias's own IS_ALIAS flag. Only the first row is read.
            ds = qryGetDataSet(sSQL, blConnectStatus, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")

            Select Case ds.intReturnvalue
                Case 0
                    If ds.dsResults.Tables(0).Rows.Count > 0 Then

                        _intROL_ID = NZ_int(ds.dsResults.Tables(0).Rows(0).Item("ROLVERZAMELING_ID"), 0)
                        _intBAND_LID_ID = NZ_int(ds.dsResults.Tables(0).Rows(0).Item("BANDLID_ID"), 0)
                        _intBAND_ID = NZ_int(ds.dsResults.Tables(0).Rows(0).Item("BAND_DATA_ID"), 0)
                        _blIsAlias = NZ_bl(ds.dsResults.Tables(0).Rows(0).Item("IS_ALIAS"), False)
                    End If
                    ds.dsResults.Dispose()
                Case 1
                    'Database connection error.
                    blDatabaseConnectionLost = True
                Case 2
                    'Other failure.
            End Select


            ' For an alias only its TBL_101 row is removed. The main artist's TBL_501 row, roles,
            ' bands and credits stay.
            If _blIsAlias Then
                ' The artist is an alias, the alias will only be deleted from table 101.
                sSQL = "DELETE TBL_101.* FROM TBL_101 WHERE TBL_101.ARTIEST_ID = " & ArtistID

                qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")
            Else

                ' The artist is not an ALIAS and will be deleted.
                sSQL = "SELECT TBL_501.ROLVERZAMELING_ID, TBL_501.BANDLID_ID, TBL_501.BAND_DATA_ID" &
                    " FROM TBL_501" &
                    " WHERE TBL_501.ARTIEST_ID = " & ArtistID

                ' * DELETE OPERATIONS * Delete the artist and all related data from the collection.
                ' Delete records from TABLE 024, if any: _intBAND_ID
                ' Delete records from TABLE 025 (ROLVERZAMELING), if any: _intROL_ID
                ' Delete records from TABLE 027 (BANDLID_ROLVERZAMELING), when:
                '   - The artist is a BAND: delete all records from TABLE 027 (BANDLID_ROLVERZAMELING), if any: _intBAND_LID_ID.
                '   - The artist is an MEMBER(of a band): delete all member records from TABLE 027 (BANDLID_ROLVERZAMELING), if any: ARTIEST_ID.
                ' Delete the credits of the artist in TABLES 031 - 034.


                ' DELETE OPERATIONS FOR _intBAND_ID (table 024).
                ' -----------------------------------------------------------------------

                sSQL = "DELETE TBL_024.* FROM TBL_024" &
                    " WHERE TBL_024.BANDLID_ID = " & _intBAND_ID

                qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")


                ' DELETE OPERATIONS FOR _intROL_ID (table 025).
                ' -----------------------------------------------------------------------

                sSQL = "DELETE TBL_025.* FROM TBL_025" &
                    " WHERE TBL_025.RV_ID = " & _intROL_ID

                qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")


                ' DELETE OPERATIONS IF ARTIST IS A BAND (_intBAND_LID_ID).
                ' -----------------------------------------------------------------------

                Dim _lstBandLidBandLidIntRV As List(Of Integer) = New List(Of Integer)
                ' The artist's own BANDLID_ID from TBL_501 is matched against TBL_027.BAND_ID
                ' here. Rows found mean the artist acts as a band, and its members' role
                ' collections are removed before the membership rows.
                sSQL = "SELECT TBL_027.BAND_ID, TBL_027.BANDLID_ROLVERZAMELING_ID" &
                    " FROM TBL_027" &
                    " WHERE TBL_027.BAND_ID = " & _intBAND_LID_ID

                ds = qryGetDataSet(sSQL, blConnectStatus, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")
                Select Case ds.intReturnvalue
                    Case 0
                        If ds.dsResults.Tables(0).Rows.Count > 0 Then
                            For Each row As DataRow In ds.dsResults.Tables(0).Rows
                                ' Zero and NULL role collection IDs are left out so the IN list
                                ' only holds real IDs.
                                If NZ_int(row.Item("BANDLID_ROLVERZAMELING_ID"), 0) <> 0 Then
                                    _lstBandLidBandLidIntRV.Add(row.Item("BANDLID_ROLVERZAMELING_ID"))
                                End If
                            Next
                            ' String.Join on an empty list yields "IN ()", which neither Access
                            ' nor MySQL accepts, so the TBL_028 delete runs only when at least one
                            ' ID was collected.
                            If _lstBandLidBandLidIntRV.Count > 0 Then
                                ' Delete the records in table 028.
                                sSQL = "DELETE TBL_028.* FROM TBL_028" &
                                    " WHERE TBL_028.BANDLID_ROLVERZAMELING_ID IN (" & String.Join(Of Integer)(",", _lstBandLidBandLidIntRV.ToArray()) & ")"

                                qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")
                            End If

                            ' Delete the records in table 027.
                            sSQL = "DELETE TBL_027.* FROM TBL_027" &
                                    " WHERE TBL_027.BAND_ID = " & _intBAND_LID_ID

                            ' The TBL_027 rows go after their TBL_028 role rows, whose
                            ' BANDLID_ROLVERZAMELING_ID values were read from these same rows.
                            qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")

                            ' Clear the BANDLID_ID value for the artist in table 501.
                            sSQL = "UPDATE TBL_501 SET TBL_501.BANDLID_ID = NULL" &
                                " WHERE TBL_501.ARTIEST_ID = " & ArtistID

                            qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")

                        End If
                        ds.dsResults.Dispose()
                    Case 1
                        'Database connection error.
                        blDatabaseConnectionLost = True
                    Case 2
                        'Other failure.
                End Select


                ' DELETE OPERATIONS IF AN ARTIST IS A MEMBER OF A BAND (ARTIEST_ID).
                ' -----------------------------------------------------------------------

                Dim _lstBandBandLidID As List(Of Integer) = New List(Of Integer)
                Dim _lstBandBandLidIntRV As List(Of Integer) = New List(Of Integer)
                ' The list is reused from the band section. It is cleared so that it now collects
                ' this artist's own membership role collection IDs.
                _lstBandLidBandLidIntRV.Clear()
                sSQL = "SELECT TBL_027.BAND_ID, TBL_027.BANDLID_ROLVERZAMELING_ID" &
                    " FROM TBL_027" &
                    " WHERE TBL_027.LID_ID = " & ArtistID

                ds = qryGetDataSet(sSQL, blConnectStatus, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")
                Select Case ds.intReturnvalue
                    Case 0
                        If ds.dsResults.Tables(0).Rows.Count > 0 Then
                            For Each row As DataRow In ds.dsResults.Tables(0).Rows
                                _lstBandLidBandLidIntRV.Add(row.Item("BANDLID_ROLVERZAMELING_ID"))
                                _lstBandBandLidID.Add(row.Item("BAND_ID"))
                            Next

                            ' Select the bands ID (BANDLID_ID) in which the member is the only member.
                            ' All those bands will be deleted entirely.
                            Dim dsBandIDs As qryOutputDataSet = New qryOutputDataSet   ' Holds all bands in which only this artist is a member.

                            ' HAVING COUNT = 1 keeps only the bands whose single TBL_027 row
                            ' belongs to this artist. For example, a band with only this member is
                            ' listed and a band with three members is not, so other members' band
                            ' links are left alone.
                            sSQL = "SELECT TBL_027.BAND_ID, COUNT(TBL_027.BAND_ID) AS C FROM TBL_027 " &
                                 "GROUP BY TBL_027.BAND_ID HAVING (COUNT(TBL_027.BAND_ID) = 1 AND BAND_ID IN (" & String.Join(Of Integer)(",", _lstBandBandLidID.ToArray()) & "))"

                            dsBandIDs = qryGetDataSet(sSQL, blConnectStatus, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")

                            Select Case dsBandIDs.intReturnvalue
                                Case 0
                                    If dsBandIDs.dsResults.Tables(0).Rows.Count > 0 Then
                                        For Each row_1 As DataRow In dsBandIDs.dsResults.Tables(0).Rows
                                            _lstBandBandLidIntRV.Add(row_1.Item("BAND_ID"))
                                        Next
                                    End If
                                    dsBandIDs.dsResults.Dispose()
                                Case 1
                                    'Database connection error.
                                    blDatabaseConnectionLost = True
                                Case 2
                                    'Other failure.
                            End Select

                            ' Delete the records in table 028.
                            sSQL = "DELETE TBL_028.* FROM TBL_028" &
                                " WHERE TBL_028.BANDLID_ROLVERZAMELING_ID IN (" & String.Join(Of Integer)(",", _lstBandLidBandLidIntRV.ToArray()) & ")"

                            qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")

                            ' Delete the artist records in table 027.
                            sSQL = "DELETE TBL_027.* FROM TBL_027" &
                                " WHERE TBL_027.BANDLID_ROLVERZAMELING_ID IN (" & String.Join(Of Integer)(",", _lstBandLidBandLidIntRV.ToArray()) & ") " &
                                    "AND TBL_027.LID_ID = " & ArtistID

                            qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")

                            ' Delete in table 501.
                            sSQL = "UPDATE TBL_501 SET TBL_501.BANDLID_ID = NULL" &
                                " WHERE TBL_501.BANDLID_ID IN (" & String.Join(Of Integer)(",", _lstBandBandLidIntRV.ToArray()) & ")"

                            qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")

                        End If
                        ds.dsResults.Dispose()
                    Case 1
                        'Database connection error.
                        blDatabaseConnectionLost = True
                    Case 2
                        'Other failure.
                End Select


                ' Delete CREDIT records.
                ' -----------------------------------------------------------------------

                ' DELETE OPERATIONS FOR TABLE 032 (CREDIT) - ALBUM_ID.
                ' First delete foreign key related records in TABLE 031 and 032. Then delete the base records in 032.
                ' If the credit is not used in other track, the credit collection will be deleted from table 031.
                Dim _lstCreditIntBase As List(Of Integer) = New List(Of Integer)
                Dim _lstCreditVerzamelingIntBase As List(Of Integer) = New List(Of Integer)

                sSQL = "SELECT TBL_032.CREDIT_ID" &
                    " FROM TBL_032" &
                    " WHERE TBL_032.ARTIEST_ID = " & ArtistID

                ds = qryGetDataSet(sSQL, blConnectStatus, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")
                Select Case ds.intReturnvalue
                    Case 0
                        If ds.dsResults.Tables(0).Rows.Count > 0 Then
                            For Each row_2 As DataRow In ds.dsResults.Tables(0).Rows
                                _lstCreditIntBase.Add(row_2.Item("CREDIT_ID"))
                            Next

                            ' Select already existing Credit_Verzameling_id which can be deleted.
                            Dim ds6 As qryOutputDataSet = New qryOutputDataSet

                            ' A credit collection is listed only when its one remaining credit is
                            ' one of this artist's credits. For example, collection 12 holding
                            ' only credit 40 of this artist is listed and later unlinked from its
                            ' album, while collection 13 holding credits 40 and 41 keeps its album
                            ' link because another credit remains.
                            sSQL = "SELECT TBL_031.CREDIT_VERZAMELING_ID, COUNT(TBL_031.CREDIT_ID)" &
                                " FROM TBL_031 GROUP BY TBL_031.CREDIT_VERZAMELING_ID HAVING (COUNT(TBL_031.CREDIT_ID) = 1 AND TBL_031.CREDIT_VERZAMELING_ID IN" &
                                " (SELECT TBL_031.CREDIT_VERZAMELING_ID FROM TBL_031 WHERE TBL_031.CREDIT_ID IN (" & String.Join(Of Integer)(",", _lstCreditIntBase.ToArray()) & ") GROUP BY TBL_031.CREDIT_VERZAMELING_ID));"

                            ds6 = qryGetDataSet(sSQL, blConnectStatus, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")
                            Select Case ds6.intReturnvalue
                                Case 0
                                    If ds6.dsResults.Tables(0).Rows.Count > 0 Then
                                        For Each row_6 As DataRow In ds6.dsResults.Tables(0).Rows
                                            _lstCreditVerzamelingIntBase.Add(row_6.Item("CREDIT_VERZAMELING_ID"))
                                        Next
                                    End If
                                    ds6.dsResults.Dispose()
                                Case 1
                                    'Database connection error.
                                    blDatabaseConnectionLost = True
                                Case 2
                                    'Other failure.
                            End Select

                            ' Delete the credit records in table 031.
                            sSQL = "DELETE TBL_031.* FROM TBL_031" &
                                " WHERE TBL_031.CREDIT_ID IN (" & String.Join(Of Integer)(",", _lstCreditIntBase.ToArray()) & ")"

                            ' The collection list above must be read before this delete, because
                            ' afterwards the credit counts it relies on are gone. TBL_031 rows go
                            ' before the TBL_032 credits they refer to.
                            qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")


                            ' Delete the credit records in table 032.
                            sSQL = "DELETE TBL_032.* FROM TBL_032" &
                                " WHERE TBL_032.CREDIT_ID IN (" & String.Join(Of Integer)(",", _lstCreditIntBase.ToArray()) & ")"

                            qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")

                            ' Clear the Credit_Verzameling_ID in the album record in TABLE 502 (ALBUM).
                            sSQL = "UPDATE TBL_502 SET TBL_502.CREDIT_VERZAMELING_ID = NULL" &
                                " WHERE TBL_502.CREDIT_VERZAMELING_ID IN (" & String.Join(Of Integer)(",", _lstCreditVerzamelingIntBase.ToArray()) & ")"

                            qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")

                        End If
                        ds.dsResults.Dispose()
                    Case 1
                        'Database connection error.
                        blDatabaseConnectionLost = True
                    Case 2
                        'Other failure.
                End Select

                ' DELETE OPERATIONS FOR TABLE 034 (CREDIT_KOPIE) - TRACK_ID.
                ' First delete foreign key records in table 033 & 034. Then delete the record in table 033.
                ' If the credit is not used in another track then the coverartist credit collection wil lbe deleted from table 033.
                Dim _lstCreditIntCover As List(Of Integer) = New List(Of Integer)
                Dim _lstCreditVerzamelingIntCover As List(Of Integer) = New List(Of Integer)

                sSQL = "SELECT TBL_034.CREDIT_ID" &
                    " FROM TBL_034" &
                    " WHERE TBL_034.ARTIEST_ID = " & ArtistID

                ds = qryGetDataSet(sSQL, blConnectStatus, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")
                Select Case ds.intReturnvalue
                    Case 0
                        If ds.dsResults.Tables(0).Rows.Count > 0 Then
                            For Each row_3 As DataRow In ds.dsResults.Tables(0).Rows
                                _lstCreditIntCover.Add(row_3.Item("CREDIT_ID"))
                            Next

                            ' Select already existing Credit_Verzameling_id which can be deleted.
                            Dim ds61 As qryOutputDataSet = New qryOutputDataSet

                            ' Same rule as for the album credits: a collection in TBL_033 is
                            ' listed only when its single credit belongs to this artist, so only
                            ' collections that become empty are unlinked from their tracks.
                            sSQL = "SELECT TBL_033.CREDIT_VERZAMELING_ID, COUNT(TBL_033.CREDIT_ID)" &
                                " FROM TBL_033 GROUP BY TBL_033.CREDIT_VERZAMELING_ID HAVING (COUNT(TBL_033.CREDIT_ID) = 1 AND TBL_033.CREDIT_VERZAMELING_ID IN" &
                                " (SELECT TBL_033.CREDIT_VERZAMELING_ID FROM TBL_033 WHERE TBL_033.CREDIT_ID IN (" & String.Join(Of Integer)(",", _lstCreditIntCover.ToArray()) & ") GROUP BY TBL_033.CREDIT_VERZAMELING_ID));"

                            ds61 = qryGetDataSet(sSQL, blConnectStatus, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")
                            Select Case ds61.intReturnvalue
                                Case 0
                                    If ds61.dsResults.Tables(0).Rows.Count > 0 Then
                                        For Each row_61 As DataRow In ds61.dsResults.Tables(0).Rows
                                            _lstCreditVerzamelingIntCover.Add(row_61.Item("CREDIT_VERZAMELING_ID"))
                                        Next
                                    End If
                                    ds61.dsResults.Dispose()
                                Case 1
                                    'Database connection error.
                                    blDatabaseConnectionLost = True
                                Case 2
                                    'Other failure.
                            End Select

                            ' Delete the credit records in table 033.
                            sSQL = "DELETE TBL_033.* FROM TBL_033" &
                                " WHERE TBL_033.CREDIT_ID IN (" & String.Join(Of Integer)(",", _lstCreditIntCover.ToArray()) & ")"

                            ' The collection list above must be read before this delete, because
                            ' afterwards the credit counts it relies on are gone. TBL_033 rows go
                            ' before the TBL_034 credits they refer to.
                            qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")

                            ' Delete the credit records in table 034.
                            sSQL = "DELETE TBL_034.* FROM TBL_034" &
                                " WHERE TBL_034.CREDIT_ID IN (" & String.Join(Of Integer)(",", _lstCreditIntCover.ToArray()) & ")"

                            qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")


                            ' Clear the credit_verzameling_id in the track record in TABLE 503 (TRACK).
                            sSQL = "UPDATE TBL_503 SET TBL_503.CREDITVERZAMELING_ID = NULL" &
                                " WHERE TBL_503.CREDITVERZAMELING_ID IN (" & String.Join(Of Integer)(",", _lstCreditVerzamelingIntCover.ToArray()) & ")"

                            ' The track column is spelled CREDITVERZAMELING_ID, without the
                            ' underscore used in TBL_502 and in the credit tables.
                            qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")

                        End If
                        ds.dsResults.Dispose()
                    Case 1
                        'Database connection error.
                        blDatabaseConnectionLost = True
                    Case 2
                        'Other failure.
                End Select


                ' Delete the artist records themselves.
                ' Delete the record in table 501.
                sSQL = "DELETE TBL_501.* FROM TBL_501 WHERE TBL_501.ARTIEST_ID = " & ArtistID

                ' The TBL_501 and TBL_101 rows go last, after every table that refers to the
                ' artist has been cleared.
                qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")

                ' Delete the record in table 101.
                sSQL = "DELETE TBL_101.* FROM TBL_101 WHERE TBL_101.ARTIEST_ID = " & ArtistID

                qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")


                ' Delete records in table 101 where the artist is also an alias.
                sSQL = "DELETE TBL_101.* FROM TBL_101 WHERE TBL_101.ALIAS_ARTIEST_ID = " & ArtistID

                ' Aliases point at the main artist through ALIAS_ARTIEST_ID. They are removed
                ' after the artist's own row so that no alias is left pointing at a deleted ID.
                qryRunSQL(sSQL, _DB_ServerType, "_Mod_Artist.subArtistDeleteExecute")

            End If

        Next

        sw.Stop()
        ' The count is the number of IDs passed in, not the number of rows removed.
        WriteToLog("", "_Mod_Artist.subArtistDeleteExecute", CInt(sw.ElapsedMilliseconds), "Count of artists deleted = " & _List.Count & "; ARTIEST_ID In (" & String.Join(Of Integer)(",", _List.ToArray()) & ").", False)

    End Sub

    ''' <summary>
    ''' Returns the qryRunSQL code unchanged. As elsewhere in this module, 0 means success.
    ''' </summary>
    Public Function funcArtistSetStatusToGecontroleerd(_ArtiestID As Integer, _DB_ServerType As String) As Short

        Dim _SqlOK As Short
        Dim _SQL As String

        _SQL = "UPDATE TBL_501 SET TBL_501.STATUS = " & Chr(34) & "GECONTROLEERD" & Chr(34) & " WHERE TBL_501.ARTIEST_ID = " & _ArtiestID

        _SqlOK = qryRunSQL(_SQL, _DB_ServerType, "Not specified")

        Return _SqlOK

    End Function


    ''' <summary>
    ''' Pass either a nonzero _ArtistID with an empty _Artist, or 0 with a name. Any other
    ''' combination leaves SQL unassigned. _Artist must not be Nothing, because its Length is read
    ''' in the first condition.
    ''' </summary>
    Public Function funcGetArtistDefaultAttributes(_ArtistID As Integer, _Artist As String) As class_ArtistDefaultAttributes
        Dim _returnvalue As class_ArtistDefaultAttributes = New class_ArtistDefaultAttributes
        Dim SQL As String
        Dim ds As qryOutputDataSet = New qryOutputDataSet

        If _ArtistID = 0 And _Artist.Length > 0 Then
            ' Only the artist name is supplied.
            SQL = "SELECT TBL_101.ARTIEST_ID, TBL_101.ARTIEST, TBL_501.GENRE_ID, TBL_501.TAAL_ID, TBL_108.TAAL, TBL_104.GENRE, TBL_101.ARTIEST" &
                " FROM TBL_101 INNER JOIN (TBL_104 INNER JOIN (TBL_108 RIGHT JOIN TBL_501 ON TBL_108.TAAL_ID = TBL_501.TAAL_ID) ON TBL_104.GENRE_ID = TBL_501.GENRE_ID) ON TBL_101.ALIAS_ARTIEST_ID = TBL_501.ARTIEST_ID" &
                " WHERE TBL_101.ARTIEST = " & Chr(34) & funcSqlString(_Artist, pub_DB_Server_Type) & Chr(34)

        ElseIf _ArtistID <> 0 And _Artist.Length = 0 Then
            ' Only the ARTIEST_ID is supplied.
            SQL = "SELECT TBL_101.ARTIEST_ID, TBL_101.ARTIEST, TBL_501.GENRE_ID, TBL_501.TAAL_ID, TBL_108.TAAL, TBL_104.GENRE, TBL_101.ARTIEST" &
                " FROM TBL_101 INNER JOIN (TBL_104 INNER JOIN (TBL_108 RIGHT JOIN TBL_501 ON TBL_108.TAAL_ID = TBL_501.TAAL_ID) ON TBL_104.GENRE_ID = TBL_501.GENRE_ID) ON TBL_101.ALIAS_ARTIEST_ID = TBL_501.ARTIEST_ID" &
                " WHERE TBL_101.ARTIEST_ID = " & _ArtistID

        End If

        ' The INNER JOIN on TBL_104 drops artists whose genre has no TBL_104 row. The RIGHT JOIN
        ' on TBL_108 keeps artists without a language, with TAAL_ID and TAAL NULL. The lookup goes
        ' through ALIAS_ARTIEST_ID, so an alias returns its main artist's genre and language.
        ds = qryGetDataSet(SQL, blConnectStatus, pub_DB_Server_Type, "Not specified")
        Select Case ds.intReturnvalue
            Case 0
                If ds.dsResults.Tables(0).Rows.Count > 0 Then

                    ' If several rows match, the last one sets the values.
                    For Each row As DataRow In ds.dsResults.Tables(0).Rows
                        _returnvalue.intGenreID = CInt(row("GENRE_ID"))
                        _returnvalue.strGenre = CStr(row("GENRE"))

                        ' A NULL column reads as DBNull.Value, which IsNothing does not treat as
                        ' Nothing, so this block runs for every row.
                        If Not IsNothing(row("TAAL_ID")) Then
                            _returnvalue.intTaalID = NZ_int(row("TAAL_ID"), 0)
                            _returnvalue.strTaal = NZ_str(row("TAAL"), "")
                        End If
                    Next
                End If
                ds.dsResults.Dispose()

            Case 1
                'Database connection error.
                blDatabaseConnectionLost = True
            Case 2
                'Other failure, exception has been raised and is logged to the log table.
        End Select

        Return _returnvalue
    End Function


End Module
