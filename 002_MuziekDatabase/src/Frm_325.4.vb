' Writes album credits, track credits and band links from in-memory lists to the database,
' choosing per item whether to create, delete or update. The three process routines walk their
' lists and hand each item to the matching routine according to its DatabaseAction flag. Each
' album or track row points to a credit collection ID. The link tables TBL_031 (album) and TBL_033
' (track) pair that collection ID with credit IDs, while TBL_032 and TBL_034 hold each credit's
' artist and role. New IDs come from the current maximum plus one. Each routine times its work
' with a Stopwatch and ends with one WriteToLog entry, unless it exits early.
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_325
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes an album credit in one of three ways, chosen by how many link rows its collection
    ''' holds in TBL_031. The logged role count is the length of ListOfCredits, whatever number of
    ''' rows was actually removed.
    ''' </summary>
    Public Sub subLocalAlbumCreditDelete(ByVal _AlbumCredit As classAlbumOrTrackCredit)
        Dim sqlStr As String
        Dim intRoleAmount As Int16
        Dim objWatch As New Stopwatch

        '== start tracking elapsed time
        objWatch.Start()

        '== Delete all roles, first collect the amount of roles
        intRoleAmount = DoCount("CREDIT_ID", "TBL_031", "CREDIT_VERZAMELING_ID = " & _AlbumCredit.CreditCollectionID, pub_DB_Server_Type)

        ' With no link rows, nothing is deleted and only the log entry below is written.
        If intRoleAmount = 0 Then

        ElseIf intRoleAmount = 1 Then

            ' With exactly one link row, the whole collection goes: first the link row, then the
            ' album's pointer in TBL_502, then each listed credit in TBL_032.
            sqlStr = "DELETE TBL_031.* FROM TBL_031 WHERE TBL_031.CREDIT_VERZAMELING_ID = " & _AlbumCredit.CreditCollectionID
            qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")

            ' Clearing the pointer stops the album from referring to a collection that now has no
            ' link rows.
            sqlStr = "UPDATE TBL_502 SET TBL_502.CREDIT_VERZAMELING_ID = NULL WHERE TBL_502.ALBUM_ID = " & _AlbumCredit.AlbumOrTrackID
            qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")

            ' Credit rows are removed by the CreditID values in the list, not by what the deleted
            ' link row held, so the list must carry the same IDs.
            For Each objCreditItem As classAlbumOrTrackCreditItem In _AlbumCredit.ListOfCredits
                sqlStr = "DELETE TBL_032.* FROM TBL_032 WHERE TBL_032.CREDIT_ID = " & objCreditItem.CreditID
                qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")
            Next
        ElseIf intRoleAmount > 1 Then

            ' With several link rows, only the listed credits are removed, pair by pair, and
            ' TBL_502 keeps its collection ID even when the list covers every link row.
            For Each objCreditItem As classAlbumOrTrackCreditItem In _AlbumCredit.ListOfCredits
                ' Both conditions are needed so that only this collection's link for this one
                ' credit is removed.
                sqlStr = "DELETE TBL_031.* FROM TBL_031 WHERE TBL_031.CREDIT_VERZAMELING_ID = " & _AlbumCredit.CreditCollectionID & " AND TBL_031.CREDIT_ID = " & objCreditItem.CreditID
                qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")
                sqlStr = "DELETE TBL_032.* FROM TBL_032 WHERE TBL_032.CREDIT_ID = " & objCreditItem.CreditID
                qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")
            Next

        End If

        '== Stop tracking elapsed time
        objWatch.Stop()

        '== write to log day file
        WriteToLog("", "Frm_325.subLocalWriteAlbumCreditDelete", objWatch.ElapsedMilliseconds, "Albumcredit deleted: " & _AlbumCredit.MainArtistName & " - " & _AlbumCredit.MainTitle & "; count fo roles deleted: " & _AlbumCredit.ListOfCredits.Count, False)


    End Sub

    ''' <summary>
    ''' Adds a new set of credits for an album. It finds or allocates the album's collection ID,
    ''' then inserts one TBL_032 row and one TBL_031 link per credit. It points the album at a newly
    ''' allocated collection. The MDB path issues one statement per row, while the MySQL path issues
    ''' one multi-row insert per table.
    ''' </summary>
    Public Sub subLocalAlbumCreditCreate(ByVal _AlbumCredit As classAlbumOrTrackCredit)
        Dim varLookupResult As qryOutputLookUp
        Dim intCreditCollectionID, intCreditID As Integer
        Dim blMainRecord As Boolean
        Dim sqlStr As String
        Dim objWatch As New Stopwatch

        '== start tracking elapsed time
        objWatch.Start()

        '== Test if album already has a credit collection 
        varLookupResult = qryDoLookUp("CREDIT_VERZAMELING_ID", "TBL_502", "ALBUM_ID = " & _AlbumCredit.AlbumOrTrackID, blConnectStatus)
        ' Only a lookup return value of 0 goes on to write; a value of 1 or 2 leaves the sub
        ' before any insert and before the log entry.
        If varLookupResult.intReturnvalue = 0 Then
            ' A non-zero collection ID means the album already has a collection, so the new
            ' credits are added to it and TBL_502 is left as is.
            If NZ_int(varLookupResult.strResult, 0) <> 0 Then
                'this album has already a credit collection
                intCreditCollectionID = NZ_int(varLookupResult.strResult, 0)
                blMainRecord = False
            Else
                ' The new collection ID is one above the highest in TBL_502, so a highest value of
                ' 41 gives 42. blMainRecord marks that the album row must still be pointed at it.
                intCreditCollectionID = GetMax("CREDIT_VERZAMELING_ID", "TBL_502", "") + 1
                blMainRecord = True
            End If
        ElseIf varLookupResult.intReturnvalue = 1 Then
            Exit Sub
        ElseIf varLookupResult.intReturnvalue = 2 Then
            Exit Sub
        End If

        If pub_DB_Server_Type = "MDB" Then
            ' Credit IDs start one above the TBL_032 maximum and rise by one per item, so a
            ' maximum of 100 and three credits give 101, 102 and 103.
            intCreditID = GetMax("CREDIT_ID", "TBL_032", "") + 1

            '== add all roles, note in MDB you cannot insert multiple records with 1 insert statement
            For Each objCredit As classAlbumOrTrackCreditItem In _AlbumCredit.ListOfCredits
                sqlStr = "INSERT INTO TBL_032 ( CREDIT_ID, ARTIEST_ID, ROL_ID ) VALUES ( " & intCreditID & ", " & objCredit.ArtistID & ", " & objCredit.RoleID & " )"
                qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")

                ' The album row is updated only on the first pass, and resetting the flag keeps
                ' later passes from repeating the update. With an empty list, no row is written at
                ' all, the pointer included.
                If blMainRecord = True Then
                    'Create main record
                    sqlStr = "UPDATE TBL_502 SET TBL_502.CREDIT_VERZAMELING_ID = " & intCreditCollectionID & " WHERE TBL_502.ALBUM_ID = " & _AlbumCredit.AlbumOrTrackID
                    qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")
                    blMainRecord = False
                End If

                ' The link row uses the same intCreditID just inserted into TBL_032, before it is
                ' incremented.
                sqlStr = "INSERT INTO TBL_031 ( CREDIT_VERZAMELING_ID, CREDIT_ID ) VALUES ( " & intCreditCollectionID & ", " & intCreditID & " )"
                qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")
                'Iterate credit
                intCreditID += 1
            Next
        ElseIf pub_DB_Server_Type = "MySQL" Then

            ' Two VALUES lists are built side by side: part 1 holds the TBL_031 links and part 2
            ' holds the TBL_032 credits.
            Dim sqlStrPart1 As String = ""
            Dim sqlStrPart2 As String = ""
            intCreditID = GetMax("CREDIT_ID", "TBL_032", "") + 1

            '== add all roles, MySQL you can insert multiple records with 1 insert statement
            For Each objCredit As classAlbumOrTrackCreditItem In _AlbumCredit.ListOfCredits
                ' Trace: collection 42 with credits 101 and 102 gives "( 42, 101), ( 42, 102), ".
                ' Each tuple ends in a comma and a space, which the trim below removes.
                sqlStrPart1 = sqlStrPart1 & "( " & intCreditCollectionID & ", " & intCreditID & "), "
                sqlStrPart2 = sqlStrPart2 & "( " & intCreditID & ", " & objCredit.ArtistID & ", " & objCredit.RoleID & " ), "

                'Iterate credit
                intCreditID += 1
            Next

            'Cut the last comma
            sqlStrPart1 = Microsoft.VisualBasic.Left(sqlStrPart1, sqlStrPart1.Length - 2)
            ' Trimming two characters drops the trailing comma and space. ListOfCredits must hold
            ' at least one item here: with an empty list the length is -2, which Left rejects with
            ' an ArgumentException.
            sqlStrPart2 = Microsoft.VisualBasic.Left(sqlStrPart2, sqlStrPart2.Length - 2)

            ' Credits are inserted before the pointer update and the link insert, the same order
            ' as in the MDB branch.
            sqlStr = "INSERT INTO TBL_032 ( CREDIT_ID, ARTIEST_ID, ROL_ID ) VALUES " & sqlStrPart2 & ";"
            qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")

            If blMainRecord = True Then
                'Create main record
                sqlStr = "UPDATE TBL_502 SET TBL_502.CREDIT_VERZAMELING_ID = " & intCreditCollectionID & " WHERE TBL_502.ALBUM_ID = " & _AlbumCredit.AlbumOrTrackID
                qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")
            End If

            sqlStr = "INSERT INTO TBL_031 ( CREDIT_VERZAMELING_ID, CREDIT_ID ) VALUES " & sqlStrPart1 & ";"
            qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")
        End If

        '== Stop tracking elapsed time
        objWatch.Stop()

        '== write to log day file
        WriteToLog("", "Frm_325.subLocalWriteAlbumCreditCreate", objWatch.ElapsedMilliseconds, "Albumcredit created: " & _AlbumCredit.MainArtistName & " - " & _AlbumCredit.MainTitle & "; count of roles added: " & _AlbumCredit.ListOfCredits.Count & ".", False)

    End Sub

    ''' <summary>
    ''' Applies per-credit changes to an existing album collection. Items flagged Created get a new
    ''' TBL_032 row and a TBL_031 link, items flagged Deleted lose both, and items with any other
    ''' flag are left alone. The collection ID comes from the object, not from a lookup, so it must
    ''' already be set.
    ''' </summary>
    Public Sub subLocalAlbumCreditUpdate(ByVal _AlbumCredit As classAlbumOrTrackCredit)
        Dim intCreditID As Integer
        Dim sqlStr As String
        Dim objWatch As New Stopwatch
        ' These count the rows actually created and deleted for the log; items with other flags
        ' count toward neither.
        Dim intDeleted, intCreated As Int16

        intDeleted = 0
        intCreated = 0

        '== start tracking elapsed time
        objWatch.Start()

        For Each objCreditItem As classAlbumOrTrackCreditItem In _AlbumCredit.ListOfCredits
            Select Case objCreditItem.DatabaseAction
                Case enumDatabaseAction.Created
                    '== create 1 record (timing not important, there are only a few roles per artist, only in import roles are afforable
                    intCreditID = GetMax("CREDIT_ID", "TBL_032", "") + 1
                    ' The maximum is read again for each created item, so each new ID accounts for
                    ' the row inserted on the previous pass.
                    sqlStr = "INSERT INTO TBL_032 ( CREDIT_ID, ARTIEST_ID, ROL_ID ) VALUES (" & intCreditID & ", " & objCreditItem.ArtistID & ", " & objCreditItem.RoleID & " );"
                    qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")

                    ' INSERT with a SELECT of constant values adds exactly one link row.
                    sqlStr = "INSERT INTO TBL_031 ( CREDIT_VERZAMELING_ID, CREDIT_ID ) SELECT " & _AlbumCredit.CreditCollectionID & " AS CREDIT_VERZAMELING_ID, " & intCreditID & " AS CREDIT_ID"
                    qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")
                    intCreated += 1
                Case enumDatabaseAction.Deleted
                    ' The link row is removed before the credit row it refers to, both matched by
                    ' the item's own CreditID.
                    sqlStr = "DELETE TBL_031.* FROM TBL_031 WHERE TBL_031.CREDIT_VERZAMELING_ID = " & _AlbumCredit.CreditCollectionID & " AND TBL_031.CREDIT_ID = " & objCreditItem.CreditID
                    qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")

                    sqlStr = "DELETE TBL_032.* FROM TBL_032 WHERE TBL_032.CREDIT_ID = " & objCreditItem.CreditID
                    qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")

                    intDeleted += 1
            End Select

        Next

        '== Stop tracking elapsed time
        objWatch.Stop()

        '== write to log day file
        WriteToLog("", "Frm_325.subLocalWriteAlbumCreditUpdate", objWatch.ElapsedMilliseconds, "Albumcredit updated: " & _AlbumCredit.MainArtistName & " - " & _AlbumCredit.MainTitle & "; count of roles added: " & intCreated & "; count of roles deleted: " & intDeleted & ".", False)


    End Sub


    ''' <summary>
    ''' Follows the same steps as subLocalAlbumCreditCreate, but for tracks: TBL_503 holds the
    ''' pointer, TBL_033 the links and TBL_034 the credits.
    ''' </summary>
    Public Sub subLocalTrackCreditCreate(ByVal _TrackCredit As classAlbumOrTrackCredit)
        Dim varLookupResult As qryOutputLookUp
        Dim intCreditCollectionID, intCreditID As Integer
        Dim blMainRecord As Boolean
        Dim sqlStr As String
        Dim objWatch As New Stopwatch

        '== start tracking elapsed time
        objWatch.Start()

        '== Test if track already has a credit collection 
        varLookupResult = qryDoLookUp("CREDITVERZAMELING_ID", "TBL_503", "TRACK_ID = " & _TrackCredit.AlbumOrTrackID, blConnectStatus)
        ' Only a return value of 0 continues; a value of 1 or 2 exits with nothing written or
        ' logged.
        If varLookupResult.intReturnvalue = 0 Then
            If NZ_int(varLookupResult.strResult, 0) <> 0 Then
                'this Track has already a credit collection
                intCreditCollectionID = NZ_int(varLookupResult.strResult, 0)
                blMainRecord = False
            Else
                ' The column in TBL_503 is CREDITVERZAMELING_ID, without the underscore used in
                ' TBL_033. The new ID is one above its current maximum.
                intCreditCollectionID = GetMax("CREDITVERZAMELING_ID", "TBL_503", "") + 1
                blMainRecord = True
            End If
        ElseIf varLookupResult.intReturnvalue = 1 Then
            Exit Sub
        ElseIf varLookupResult.intReturnvalue = 2 Then
            Exit Sub
        End If

        If pub_DB_Server_Type = "MDB" Then
            ' Credit IDs start one above the TBL_034 maximum and rise by one per item.
            intCreditID = GetMax("CREDIT_ID", "TBL_034", "") + 1

            '== add all roles, note in MDB you cannot insert multiple records with 1 insert statement
            For Each objCredit As classAlbumOrTrackCreditItem In _TrackCredit.ListOfCredits
                sqlStr = "INSERT INTO TBL_034 ( CREDIT_ID, ARTIEST_ID, ROL_ID ) VALUES ( " & intCreditID & ", " & objCredit.ArtistID & ", " & objCredit.RoleID & " )"
                qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")

                ' The pointer update runs once, on the first credit, and then the flag is cleared.
                If blMainRecord = True Then
                    'Create main record
                    sqlStr = "UPDATE TBL_503 SET TBL_503.CREDITVERZAMELING_ID = " & intCreditCollectionID & " WHERE TBL_503.TRACK_ID = " & _TrackCredit.AlbumOrTrackID
                    qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")
                    blMainRecord = False
                End If

                ' The link row reuses the credit ID just inserted, before the increment.
                sqlStr = "INSERT INTO TBL_033 ( CREDIT_VERZAMELING_ID, CREDIT_ID ) VALUES ( " & intCreditCollectionID & ", " & intCreditID & " )"
                qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")
                'Iterate credit
                intCreditID += 1
            Next
        ElseIf pub_DB_Server_Type = "MySQL" Then

            Dim sqlStrPart1 As String = ""
            Dim sqlStrPart2 As String = ""
            intCreditID = GetMax("CREDIT_ID", "TBL_034", "") + 1

            '== add all roles, MySQL you can insert multiple records with 1 insert statement
            For Each objCredit As classAlbumOrTrackCreditItem In _TrackCredit.ListOfCredits
                ' These tuples build the TBL_033 link list and the TBL_034 credit list in step,
                ' with each pair sharing one intCreditID.
                sqlStrPart1 = sqlStrPart1 & "( " & intCreditCollectionID & ", " & intCreditID & "), "
                sqlStrPart2 = sqlStrPart2 & "( " & intCreditID & ", " & objCredit.ArtistID & ", " & objCredit.RoleID & " ), "

                'Iterate credit
                intCreditID += 1
            Next

            'Cut the last comma
            sqlStrPart1 = Microsoft.VisualBasic.Left(sqlStrPart1, sqlStrPart1.Length - 2)
            ' Same precondition as the album branch: an empty list gives Left a negative length.
            sqlStrPart2 = Microsoft.VisualBasic.Left(sqlStrPart2, sqlStrPart2.Length - 2)

            ' Credits go in first, then the pointer, then the links.
            sqlStr = "INSERT INTO TBL_034 ( CREDIT_ID, ARTIEST_ID, ROL_ID ) VALUES " & sqlStrPart2 & ";"
            qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")

            If blMainRecord = True Then
                'Create main record
                sqlStr = "UPDATE TBL_503 SET TBL_503.CREDITVERZAMELING_ID = " & intCreditCollectionID & " WHERE TBL_503.TRACK_ID = " & _TrackCredit.AlbumOrTrackID
                qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")
            End If

            sqlStr = "INSERT INTO TBL_033 ( CREDIT_VERZAMELING_ID, CREDIT_ID ) VALUES " & sqlStrPart1 & ";"
            qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")
        End If

        '== Stop tracking elapsed time
        objWatch.Stop()

        '== write to log day file
        WriteToLog("", "Frm_325.subLocalWriteTrackCreditCreate", objWatch.ElapsedMilliseconds, "Trackcredit created: " & _TrackCredit.MainArtistName & " - " & _TrackCredit.MainTitle & "; roles added: " & _TrackCredit.ListOfCredits.Count & ".", False)

    End Sub

    ''' <summary>
    ''' Performs the same per-item create and delete as subLocalAlbumCreditUpdate, against TBL_034
    ''' and TBL_033, using the track object's CreditCollectionID.
    ''' </summary>
    Public Sub subLocalTrackCreditUpdate(ByVal _TrackCredit As classAlbumOrTrackCredit)
        Dim intCreditID As Integer
        Dim sqlStr As String
        Dim objWatch As New Stopwatch
        Dim intDeleted, intCreated As Int16

        intDeleted = 0
        intCreated = 0

        '== start tracking elapsed time
        objWatch.Start()

        For Each objCreditItem As classAlbumOrTrackCreditItem In _TrackCredit.ListOfCredits
            Select Case objCreditItem.DatabaseAction
                Case enumDatabaseAction.Created
                    '== create 1 record (timing not important, there are only a few roles per artist, only in import roles are afforable
                    intCreditID = GetMax("CREDIT_ID", "TBL_034", "") + 1
                    ' Reading a fresh maximum for each item keeps the IDs of consecutive inserts
                    ' distinct.
                    sqlStr = "INSERT INTO TBL_034 ( CREDIT_ID, ARTIEST_ID, ROL_ID ) VALUES (" & intCreditID & ", " & objCreditItem.ArtistID & ", " & objCreditItem.RoleID & " );"
                    qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")

                    ' Adds one link row from constant values.
                    sqlStr = "INSERT INTO TBL_033 ( CREDIT_VERZAMELING_ID, CREDIT_ID ) SELECT " & _TrackCredit.CreditCollectionID & " AS CREDIT_VERZAMELING_ID, " & intCreditID & " AS CREDIT_ID"
                    qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")
                    intCreated += 1
                Case enumDatabaseAction.Deleted
                    ' Removes the link row first, then the credit row, both matched by the item's
                    ' CreditID.
                    sqlStr = "DELETE TBL_033.* FROM TBL_033 WHERE TBL_033.CREDIT_VERZAMELING_ID = " & _TrackCredit.CreditCollectionID & " AND TBL_033.CREDIT_ID = " & objCreditItem.CreditID
                    qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")

                    sqlStr = "DELETE TBL_034.* FROM TBL_034 WHERE TBL_034.CREDIT_ID = " & objCreditItem.CreditID
                    qryRunSQL(sqlStr, pub_DB_Server_Type, "Not specified")

                    intDeleted += 1
            End Select

        Next

        '== Stop tracking elapsed time
        objWatch.Stop()

        '== write to log day file
        WriteToLog("", "Frm_325.subLocalWriteTrackCreditUpdate", objWatch.ElapsedMilliseconds, "Trackcredit updated: " & _TrackCredit.MainArtistName & " - " & _TrackCredit.MainTitle & "; roles added: " & intCreated & "; roles deleted: " & intDeleted & ".", False)


    End Sub

    ''' <summary>
    ''' Walks the track credits in list order and hands each one to create, delete or update
    ''' according to its DatabaseAction flag; items with any other flag are skipped. The counters
    ''' record how many times each routine was called.
    ''' </summary>
    Public Sub subLocalTrackCreditsProcess(ByVal _ArtistID As Integer, ByVal _ListOfTrackCredits As List(Of classAlbumOrTrackCredit))
        Dim objWatch As New Stopwatch
        Dim intCreate, intDelete, intUpdate As Int16

        intCreate = 0
        intDelete = 0
        intUpdate = 0

        '== start tracking elapsed time
        objWatch.Start()

        For Each objTrackCredit As classAlbumOrTrackCredit In _ListOfTrackCredits
            Select Case objTrackCredit.DatabaseAction

                Case enumDatabaseAction.Created
                    subLocalTrackCreditCreate(objTrackCredit)
                    intCreate += 1

                Case enumDatabaseAction.Deleted
                    subLocalTrackCreditDelete(objTrackCredit)
                    intDelete += 1

                Case enumDatabaseAction.Updated
                    subLocalTrackCreditUpdate(objTrackCredit)
                    intUpdate += 1

            End Select
        Next

        '== Stop tracking elapsed time
        objWatch.Stop()

        '== write to log day file
        WriteToLog("", "Frm_325.subLocalWriteTrackCredits", objWatch.ElapsedMilliseconds, "Sub subLocalWriteTrackCreditCreate called " & intCreate & " times; sub subLocalWriteTrackCreditDelete called " & intDelete & " times; sub subLocalWriteTrackCreditUpdate called " & intUpdate & " times.", False)


    End Sub

    ''' <summary>
    ''' Performs the same dispatch as subLocalTrackCreditsProcess, but for album credits, calling
    ''' the album routines in list order.
    ''' </summary>
    Public Sub subLocalAlbumCreditsProcess(ByVal _ArtistID As Integer, ByVal _ListOfAlbumCredits As List(Of classAlbumOrTrackCredit))
        Dim objWatch As New Stopwatch
        Dim intCreate, intDelete, intUpdate As Int16

        intCreate = 0
        intDelete = 0
        intUpdate = 0

        '== start tracking elapsed time
        objWatch.Start()

        For Each objAlbumCredit As classAlbumOrTrackCredit In _ListOfAlbumCredits
            Select Case objAlbumCredit.DatabaseAction

                Case enumDatabaseAction.Created
                    subLocalAlbumCreditCreate(objAlbumCredit)
                    intCreate += 1

                Case enumDatabaseAction.Deleted
                    subLocalAlbumCreditDelete(objAlbumCredit)
                    intDelete += 1

                Case enumDatabaseAction.Updated
                    subLocalAlbumCreditUpdate(objAlbumCredit)
                    intUpdate += 1

            End Select
        Next

        '== Stop tracking elapsed time
        objWatch.Stop()

        '== write to log day file
        WriteToLog("", "Frm_325.subLocalWriteAlbumCredits", objWatch.ElapsedMilliseconds, "Sub subLocalWriteTrackCreditCreate called " & intCreate & " times; sub subLocalWriteTrackCreditDelete called " & intDelete & " times; sub subLocalWriteTrackCreditUpdate: " & intUpdate & " times.", False)

    End Sub
    ''' <summary>
    ''' Dispatches band items to subLocalBandCreate, subLocalBandDelete or subLocalBandUpdate by
    ''' flag. The counters are taken up front with FindAll, one pass per flag. Because they test the
    ''' same three values as the Select Case, they match the number of calls made.
    ''' </summary>
    Public Sub subLocalBandsProcess(ByVal _ArtistID As Integer, ByVal _ListOfBands As List(Of classBandCollectionItem))
        Dim objWatch As New Stopwatch
        Dim intCreate, intDelete, intUpdate As Int16

        intCreate = 0
        intDelete = 0
        intUpdate = 0

        '== start tracking elapsed time
        objWatch.Start()

        '== fill counters
        intCreate = _ListOfBands.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created).Count
        intDelete = _ListOfBands.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Deleted).Count
        intUpdate = _ListOfBands.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Updated).Count

        '== preform actions
        For Each objBand As classBandCollectionItem In _ListOfBands
            ' Items flagged anything other than Created, Deleted or Updated are passed over and
            ' counted nowhere.
            Select Case objBand.DatabaseAction

                Case enumDatabaseAction.Created
                    subLocalBandCreate(objBand)

                Case enumDatabaseAction.Deleted
                    subLocalBandDelete(objBand)

                Case enumDatabaseAction.Updated
                    subLocalBandUpdate(objBand)

            End Select
        Next

        '== Stop tracking elapsed time
        objWatch.Stop()

        '== write to log day file
        WriteToLog("", "Frm_325.subLocalWriteBands", objWatch.ElapsedMilliseconds, "Sub subLocalWriteBandCreate called " & intCreate & " times; sub subLocalWriteBandDelete called " & intDelete & " times; sub subLocalWriteBandUpdate called " & intUpdate & " times.", False)

    End Sub

End Class
