' Saves a form's band-membership edits to the database. TBL_501 ties an artist (ARTIEST_ID) to a
' group id (BANDLID_ID). TBL_027 holds rows that pair that group id with a member id, a start and
' end year, and an optional role-collection id. TBL_028 lists the role ids in each collection. New
' ids are always the current column maximum plus one, so each row must be written before the next
' GetMax call. subLocalBandMembersProcess sends each member to the create, update or delete
' routine according to its DatabaseAction, while the subLocalBand* routines do the same work for a
' single band object.
Imports Bass.Net
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports MuziekDatabase.MuziekDatabase
Imports MuziekDatabase.MuziekDatabase.Functions
Imports StarRateControl
Imports csAudioCDLibrary
Imports Microsoft.VisualBasic.Devices
Imports Newtonsoft.Json
Imports System.Net.Http.Headers
Imports System.Net.Http
Imports System.Management
Imports MuziekDatabase.MuziekDatabase.classDiscogsArtistDetails
Imports MuziekDatabase.MuziekDatabase.classDiscogsArtistReleases
Imports MuziekDatabase.MuziekDatabase.classDiscogsMasterRelease
Imports MuziekDatabase.MuziekDatabase.classDiscogsMasterReleaseVersions
Imports MuziekDatabase.MuziekDatabase.classDiscogsRelease
Imports MuziekDatabase.MuziekDatabase.classDiscogsLabel

Partial Public Class Frm_325
    Inherits System.Windows.Forms.Form

    'Declaraties ten behoeve van het verzamelen van gegevens van bandleden
    Private lstCollectionOfBandMembers As List(Of classBandMemberCollectionItem)
    ''' <summary>
    ''' lstCollectionOfBandMembers above holds the edited members, each marked with a
    ''' DatabaseAction. This list keeps the members as first loaded, and subLocalBandMembersProcess
    ''' compares its count with the number of Deleted entries to detect that every member was
    ''' removed.
    ''' </summary>
    Private lstInitialCollectionOfBandMembers As List(Of classBandMemberCollectionItem)

    ''' <summary>
    ''' Writes one TBL_027 row for the band object. It reuses the artist's BANDLID_ID from TBL_501
    ''' or allocates a new one, then stores the role ids in TBL_028 under a role-collection id.
    ''' </summary>
    Public Sub subLocalBandCreate(ByVal _Band As classBandCollectionItem)  'Creates a new band and assigns the data in the band object.
        Dim strSQLinsertinto1 As String
        Dim lngBand_RoleCollectionID As Integer
        '
        Dim swSw As New Stopwatch
        swSw.Start()
        'Als er bandleden zijn: 1) haal hoogste bandlid op en verhoog dat met 1
        '                                                                      2) insert nieuwe rij bandlid
        '                       2) insert voor elk bandlid de gewenste rechten in TBL_028
        'Lookup on bandlid_id
        Dim rtnBandlidLookup = New qryOutputLookUp
        ' The lookup result is used only when intReturnvalue is 0 and the value is nonzero.
        ' Otherwise BandLidID keeps whatever the object already carried.
        rtnBandlidLookup = qryDoLookUp("BANDLID_ID", "TBL_501", "ARTIEST_ID = " & _Band.BandID, blConnectStatus)
        If rtnBandlidLookup.intReturnvalue = 0 Then
            If nz_int(rtnBandlidLookup.strResult, 0) <> 0 Then
                _Band.BandLidID = nz_int(rtnBandlidLookup.strResult, 0)
            End If
        Else
            ' Do nothing
        End If
        If _Band.BandLidID = 0 Then
            ' No group id yet, so one is allocated. For example, a current maximum of 41 gives 42.
            ' Writing it to TBL_501 lets later lookups for this artist find the same group.
            _Band.BandLidID = nz_int(GetMax("BANDLID_ID", "TBL_501"), 0) + 1
            strSQLinsertinto1 = "UPDATE TBL_501 SET TBL_501.BANDLID_ID = " & _Band.BandLidID & " WHERE TBL_501.ARTIEST_ID = " & _Band.BandID
            qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
        End If
        ' Ad 1
        If _Band.BandRoleCollection.Count > 0 Then
            ' An existing RoleCollectionID is reused. Otherwise a new one is allocated the same
            ' way, for example maximum 7 gives 8.
            If _Band.RoleCollectionID <> 0 Then
                lngBand_RoleCollectionID = _Band.RoleCollectionID
            Else
                lngBand_RoleCollectionID = nz_int(GetMax("BANDLID_ROLVERZAMELING_ID", "TBL_027"), 0) + 1
            End If
            ' The BAND_ID column receives BandLidID, the group id from TBL_501, and not the artist
            ' id BandID.
            strSQLinsertinto1 = "INSERT INTO TBL_027 ( BAND_ID, LID_ID, BANDLID_ROLVERZAMELING_ID, JAAR_START, JAAR_EINDE ) " _
                & "VALUES ( " & _Band.BandLidID & ", " & _Band.BandMemberID & ", " & lngBand_RoleCollectionID & ", """ & fncLocalSqlText(_Band.YearA) & """, """ & fncLocalSqlText(_Band.YearB) & """) ;"
            qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
        Else
            ' With no roles the collection reference is NULL, and the TBL_028 block below is
            ' skipped.
            strSQLinsertinto1 = "INSERT INTO TBL_027 ( BAND_ID, LID_ID, BANDLID_ROLVERZAMELING_ID, JAAR_START, JAAR_EINDE ) " _
                & "VALUES ( " & _Band.BandLidID & ", " & _Band.BandMemberID & ", NULL, """ & fncLocalSqlText(_Band.YearA) & """, """ & fncLocalSqlText(_Band.YearB) & """) ;"
            qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
        End If
        ' Ad 2
        If _Band.BandRoleCollection.Count > 0 Then
            ' The MDB path sends one INSERT per role, because Access SQL takes only one row per
            ' INSERT ... VALUES. The MySQL path builds a single multi-row INSERT instead.
            If pub_DB_Server_Type = "MDB" Then
                For Each role As classRoleCollectionItem In _Band.BandRoleCollection
                    strSQLinsertinto1 = "INSERT INTO TBL_028 ( BANDLID_ROLVERZAMELING_ID, ROL_ID ) " &
                        "VALUES ( " & lngBand_RoleCollectionID & ", " & role.RoleID & " )"
                    qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
                Next
            ElseIf pub_DB_Server_Type = "MySQL" Then
                Dim strRoleInsertValues As String = ""
                For Each role As classRoleCollectionItem In _Band.BandRoleCollection
                    strRoleInsertValues = strRoleInsertValues & "( " & lngBand_RoleCollectionID & ", " & role.RoleID & "), "
                Next
                ' Drops the trailing ", " after the last tuple. With collection 8 and roles 3 and
                ' 5, "( 8, 3), ( 8, 5), " becomes "( 8, 3), ( 8, 5)". The list is never empty here
                ' because of the Count > 0 check.
                strRoleInsertValues = Strings.Left(strRoleInsertValues, strRoleInsertValues.Length - 2)
                strSQLinsertinto1 = "INSERT INTO TBL_028 ( BANDLID_ROLVERZAMELING_ID, ROL_ID ) VALUES " & strRoleInsertValues
                qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
            End If
        End If
        '
        swSw.Stop()
        WriteToLog("", "Frm_325.subLocalBandCreate", swSw.ElapsedMilliseconds, "Band created: " & _Band.BandName & "; count of roles: " & _Band.BandRoleCollection.Count() & ".", False)
    End Sub

    Public Sub subLocalBandDelete(ByVal _Band As classBandCollectionItem)  'Deletes band and related data using the band object.
        Dim strSQLinsertinto1 As String
        '
        Dim swSw As New Stopwatch
        swSw.Start()
        ' Role rows go first, found by the RoleCollectionID carried in the object rather than read
        ' back from TBL_027.
        strSQLinsertinto1 = "DELETE TBL_028.* FROM TBL_028 WHERE TBL_028.BANDLID_ROLVERZAMELING_ID = " & _Band.RoleCollectionID
        qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
        strSQLinsertinto1 = "DELETE TBL_027.* FROM TBL_027 WHERE TBL_027.BAND_ID = " & _Band.BandLidID &
            " AND TBL_027.LID_ID = " & _Band.BandMemberID
        qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
        'Check dat er geen bandleden meer zijn en zet in te dien einde Bandlid_ID in TBL_501 op Null
        If DoCount("BAND_ID", "TBL_027", "BAND_ID = " & _Band.BandLidID, pub_DB_Server_Type) = 0 Then
            ' Reached only when DoCount finds no TBL_027 rows left for this group id. The artist's
            ' link to the group is cleared only after its last member is removed.
            strSQLinsertinto1 = "UPDATE TBL_501 SET TBL_501.BANDLID_ID = Null WHERE TBL_501.ARTIEST_ID = " & _Band.BandID
            qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
        End If
        '
        swSw.Stop()
        ' BandRoleCollection may be Nothing here, so it is checked before Count is read for the
        ' log text.
        If Not IsNothing(_Band.BandRoleCollection) Then
            WriteToLog("", "Frm_325.subLocalBandDelete", swSw.ElapsedMilliseconds, "Band deleted: " & _Band.BandName & "; count of roles: " & _Band.BandRoleCollection.Count() & ".", False)
        Else
            WriteToLog("", "Frm_325.subLocalBandDelete", swSw.ElapsedMilliseconds, "Band deleted: " & _Band.BandName & "; count of roles: 0.", False)
        End If
    End Sub

    ''' <summary>
    ''' Applies per-role DatabaseAction flags to TBL_028 and the member's TBL_027 row. It always
    ''' rewrites the start and end years at the end.
    ''' </summary>
    Public Sub subLocalBandUpdate(ByVal _Band As classBandCollectionItem)  'updates band and related data using the band object.
        Dim strSQLinsertinto1 As String
        Dim intBand_RoleCollectionID As Integer
        Dim intNrOfRoleCreated As Int16
        Dim intNrOfRoleDeleted As Int16
        Dim intNrOfRoleNotModified As Int16
        '
        Dim swSw As New Stopwatch
        swSw.Start()
        ' Counts are taken once and decide which of the three branches runs. The NotModified count
        ' plays no part in that choice.
        intNrOfRoleCreated = _Band.BandRoleCollection.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created).Count
        intNrOfRoleDeleted = _Band.BandRoleCollection.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Deleted).Count
        intNrOfRoleNotModified = _Band.BandRoleCollection.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.NotModified).Count
        ' Every role is marked Deleted, so the whole collection is dropped and the member's
        ' reference is set to NULL. The > 0 test keeps an empty collection out of this branch.
        If _Band.BandRoleCollection.Count = intNrOfRoleDeleted And intNrOfRoleDeleted > 0 Then
            strSQLinsertinto1 = "DELETE TBL_028.* FROM TBL_028 WHERE TBL_028.BANDLID_ROLVERZAMELING_ID = " & _Band.RoleCollectionID
            qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
            strSQLinsertinto1 = "UPDATE TBL_027 SET TBL_027.BANDLID_ROLVERZAMELING_ID = NULL WHERE TBL_027.BAND_ID = " & _Band.BandLidID &
                " AND TBL_027.LID_ID = " & _Band.BandMemberID
            qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
        ElseIf _Band.BandRoleCollection.Count = intNrOfRoleCreated And intNrOfRoleCreated > 0 Then
            ' Every role is marked Created, so the member had no collection yet and gets a new id.
            ' For example, maximum 12 gives 13, which is stored on the TBL_027 row before the
            ' roles are inserted under it.
            intBand_RoleCollectionID = nz_int(GetMax("BANDLID_ROLVERZAMELING_ID", "TBL_027"), 0) + 1
            strSQLinsertinto1 = "UPDATE TBL_027 SET TBL_027.BANDLID_ROLVERZAMELING_ID = " & intBand_RoleCollectionID &
                " WHERE TBL_027.BAND_ID = " & _Band.BandLidID & " AND TBL_027.LID_ID = " & _Band.BandMemberID
            qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
            If pub_DB_Server_Type = "MDB" Then
                For Each role As classRoleCollectionItem In _Band.BandRoleCollection
                    strSQLinsertinto1 = "INSERT INTO TBL_028 ( BANDLID_ROLVERZAMELING_ID, ROL_ID ) " &
                        "VALUES ( " & intBand_RoleCollectionID & ", " & role.RoleID & " )"
                    qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
                Next
            ElseIf pub_DB_Server_Type = "MySQL" Then
                Dim strRoleInsertValues As String = ""
                For Each role As classRoleCollectionItem In _Band.BandRoleCollection
                    strRoleInsertValues = strRoleInsertValues & "( " & intBand_RoleCollectionID & ", " & role.RoleID & "), "
                Next
                strRoleInsertValues = Strings.Left(strRoleInsertValues, strRoleInsertValues.Length - 2)
                strSQLinsertinto1 = "INSERT INTO TBL_028 ( BANDLID_ROLVERZAMELING_ID, ROL_ID ) VALUES " & strRoleInsertValues
                qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
            End If
        Else
            ' Mixed changes keep the existing RoleCollectionID. Only the Created roles are added
            ' and only the Deleted ones removed. For example, [Created 2, NotModified 4, Deleted
            ' 9] inserts role 2 and deletes role 9.
            If intNrOfRoleCreated > 0 Then
                If pub_DB_Server_Type = "MDB" Then
                    For Each role As classRoleCollectionItem In _Band.BandRoleCollection.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created)
                        strSQLinsertinto1 = "INSERT INTO TBL_028 ( BANDLID_ROLVERZAMELING_ID, ROL_ID ) " &
                            "VALUES ( " & _Band.RoleCollectionID & ", " & role.RoleID & " )"
                        qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
                    Next
                ElseIf pub_DB_Server_Type = "MySQL" Then
                    Dim strRoleInsertValues As String = ""
                    For Each role As classRoleCollectionItem In _Band.BandRoleCollection.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created)
                        strRoleInsertValues = strRoleInsertValues & "( " & _Band.RoleCollectionID & ", " & role.RoleID & "), "
                    Next
                    strRoleInsertValues = Strings.Left(strRoleInsertValues, strRoleInsertValues.Length - 2)
                    strSQLinsertinto1 = "INSERT INTO TBL_028 ( BANDLID_ROLVERZAMELING_ID, ROL_ID ) VALUES " & strRoleInsertValues
                    qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
                End If
            End If
            If intNrOfRoleDeleted > 0 Then
                Dim strRoleDeleteValues As String = ""
                For Each role As classRoleCollectionItem In _Band.BandRoleCollection.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Deleted)
                    strRoleDeleteValues = strRoleDeleteValues & role.RoleID & ", "
                Next
                ' Builds the IN list. Roles 4 and 9 give "4, 9, " and then "4, 9". The list is
                ' non-empty because intNrOfRoleDeleted > 0.
                strRoleDeleteValues = Strings.Left(strRoleDeleteValues, strRoleDeleteValues.Length - 2)
                strSQLinsertinto1 = "DELETE TBL_028.* FROM TBL_028 WHERE TBL_028.BANDLID_ROLVERZAMELING_ID = " & _Band.RoleCollectionID &
                    " AND TBL_028.ROL_ID IN ( " & strRoleDeleteValues & " );"
                qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
            End If
        End If
        ' Runs in every case. An empty role collection matches none of the branches above, so only
        ' this year update is written.
        strSQLinsertinto1 = "UPDATE TBL_027 SET TBL_027.JAAR_START = """ & fncLocalSqlText(_Band.YearA) & """, TBL_027.JAAR_EINDE = """ & fncLocalSqlText(_Band.YearB) & """ " &
            "WHERE TBL_027.BAND_ID = " & _Band.BandLidID & " AND TBL_027.LID_ID = " & _Band.BandMemberID
        qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
        '
        swSw.Stop()
        WriteToLog("", "Frm_325.subLocalBandUpdate", swSw.ElapsedMilliseconds, "Band updated: " & _Band.BandName & "; count of roles created: " & intNrOfRoleCreated & "; count of roles deleted: " & intNrOfRoleDeleted & ".", False)
    End Sub
    '
    Public Sub subLocalBandMembersProcess(ByVal _ArtistID As Integer, ByVal _BandlidID As Integer, ByVal _ListOfBandMembers As List(Of classBandMemberCollectionItem))
        ' Works on the form fields lstCollectionOfBandMembers and
        ' lstInitialCollectionOfBandMembers, so both must be filled before this call. _BandlidID
        ' is resolved from TBL_501 when the caller passes 0.
        Dim strSQLinsertinto1 As String = ""
        Dim intNrOfBandMemberCreated As Int16
        Dim intNrOfBandMemberDeleted As Int16
        Dim intNrOfBandMemberUpdated As Int16
        '
        Dim swSw As New Stopwatch
        swSw.Start()
        Dim rtnBandlidLookup As qryOutputLookUp
        ' The lookup runs only when the caller supplied no group id. A failed lookup or a zero
        ' result leaves it at 0.
        If _BandlidID = 0 Then
            rtnBandlidLookup = New qryOutputLookUp
            rtnBandlidLookup = qryDoLookUp("BANDLID_ID", "TBL_501", "ARTIEST_ID = " & _ArtistID, blConnectStatus)
            If rtnBandlidLookup.intReturnvalue = 0 Then
                If nz_int(rtnBandlidLookup.strResult, 0) <> 0 Then
                    ' strResult is a string and is converted implicitly to the Integer parameter.
                    _BandlidID = rtnBandlidLookup.strResult
                End If
            Else
                ' Do nothing
            End If
        End If
        ' No group yet but members exist, so a group id is allocated and linked to the artist.
        ' Every member is then created whatever its DatabaseAction. For example, 3 listed members
        ' with a maximum of 20 give group 21 and three create calls.
        If _BandlidID = 0 And lstCollectionOfBandMembers.Count > 0 Then
            intNrOfBandMemberCreated = lstCollectionOfBandMembers.Count
            _BandlidID = nz_int(GetMax("BANDLID_ID", "TBL_501"), 0) + 1
            strSQLinsertinto1 = "UPDATE TBL_501 SET TBL_501.BANDLID_ID = " & _BandlidID & " WHERE TBL_501.ARTIEST_ID = " & _ArtistID
            qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
            For Each band In lstCollectionOfBandMembers
                subLocalBandMemberCreate(band, _BandlidID)
            Next
        Else
            ' No group and no members means nothing to write. All counts stay 0 for the log line.
            If _BandlidID = 0 Then

            Else
                intNrOfBandMemberCreated = lstCollectionOfBandMembers.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created).Count
                intNrOfBandMemberDeleted = lstCollectionOfBandMembers.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Deleted).Count
                intNrOfBandMemberUpdated = lstCollectionOfBandMembers.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Updated).Count
                ' Begin added 20180325
                If lstInitialCollectionOfBandMembers.Count = intNrOfBandMemberDeleted And intNrOfBandMemberCreated = 0 And intNrOfBandMemberUpdated = 0 Then
                    For Each band In lstCollectionOfBandMembers
                        subLocalBandMemberDelete(band, _BandlidID)
                    Next
                    strSQLinsertinto1 = "UPDATE TBL_501 SET TBL_501.BANDLID_ID = NULL WHERE TBL_501.ARTIEST_ID = " & _ArtistID
                    qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
                    ' End added 20180325
                Else
                    ' Otherwise members are handled in the order create, update, delete, each pass
                    ' taking only the entries with that DatabaseAction.
                    If intNrOfBandMemberCreated > 0 Then
                        For Each band In lstCollectionOfBandMembers.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Created)
                            subLocalBandMemberCreate(band, _BandlidID)
                        Next
                    End If
                    If intNrOfBandMemberUpdated > 0 Then
                        For Each band In lstCollectionOfBandMembers.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Updated)
                            subLocalBandMemberUpdate(band, _BandlidID)
                        Next
                    End If
                    If intNrOfBandMemberDeleted > 0 Then
                        For Each band In lstCollectionOfBandMembers.FindAll(Function(x) x.DatabaseAction = enumDatabaseAction.Deleted)
                            subLocalBandMemberDelete(band, _BandlidID)
                        Next
                    End If
                End If
            End If
        End If
        swSw.Stop()
        WriteToLog("", "Frm_325.subLocalWriteBandMembers", swSw.ElapsedMilliseconds, "Sub subLocalwriteBandMemberCreate called " & intNrOfBandMemberCreated & " times; sub subLocalwriteBandMemberDelete called " & intNrOfBandMemberDeleted & " times; sub subLocalwriteBandMemberUpdate called " & intNrOfBandMemberUpdated & " times.", False)
    End Sub

    ''' <summary>
    ''' _BandID is the group id (BANDLID_ID from TBL_501), not the artist id. A role-collection id
    ''' is allocated only when the member has roles.
    ''' </summary>
    Public Sub subLocalBandMemberCreate(ByVal _BandMember As classBandMemberCollectionItem, ByVal _BandID As Integer)  'Creates a new band member and assigns the data in the band object.
        Dim strSQLinsertinto1 As String
        Dim lngBand_RoleCollectionID As Integer
        '
        Dim swSw As New Stopwatch
        swSw.Start()
        ' Determine lngBand_RoleCollectionID = Max(x in TBL_027.BANDLID_ROLVERZAMELING_ID) + 1
        If _BandMember.RoleCollection.Count > 0 Then
            ' The maximum is read before this member's TBL_027 row is inserted below. Consecutive
            ' calls therefore get distinct ids: with a maximum of 10 the first member gets 11 and
            ' the next gets 12.
            lngBand_RoleCollectionID = nz_int(GetMax("BANDLID_ROLVERZAMELING_ID", "TBL_027"), 0) + 1
        End If
        ' Still the Integer default 0 when the member has no roles, and that case stores NULL.
        If lngBand_RoleCollectionID <> 0 Then
            strSQLinsertinto1 = "INSERT INTO TBL_027 ( BAND_ID, LID_ID, BANDLID_ROLVERZAMELING_ID, JAAR_START, JAAR_EINDE ) " _
                & "VALUES ( " & _BandID & ", " & _BandMember.BandMemberID & ", " & lngBand_RoleCollectionID & ", """ & fncLocalSqlText(_BandMember.YearA) & """, """ & fncLocalSqlText(_BandMember.YearB) & """) ;"
        Else
            strSQLinsertinto1 = "INSERT INTO TBL_027 ( BAND_ID, LID_ID, BANDLID_ROLVERZAMELING_ID, JAAR_START, JAAR_EINDE ) " _
                & "VALUES ( " & _BandID & ", " & _BandMember.BandMemberID & ", NULL, """ & fncLocalSqlText(_BandMember.YearA) & """, """ & fncLocalSqlText(_BandMember.YearB) & """) ;"
        End If
        qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
        'This if block was added on 21032017
        If _BandMember.RoleCollection.Count > 0 Then
            If pub_DB_Server_Type = "MDB" Then
                For Each role As classRoleCollectionItem In _BandMember.RoleCollection
                    strSQLinsertinto1 = "INSERT INTO TBL_028 ( BANDLID_ROLVERZAMELING_ID, ROL_ID ) " &
                        "VALUES ( " & lngBand_RoleCollectionID & ", " & role.RoleID & " )"
                    qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
                Next
            ElseIf pub_DB_Server_Type = "MySQL" Then
                Dim strRoleInsertValues As String = ""
                For Each role As classRoleCollectionItem In _BandMember.RoleCollection
                    strRoleInsertValues = strRoleInsertValues & "( " & lngBand_RoleCollectionID & ", " & role.RoleID & "), "
                Next
                ' Trims the trailing ", " from the tuple list. The list is non-empty because the
                ' RoleCollection count was checked above.
                strRoleInsertValues = Strings.Left(strRoleInsertValues, strRoleInsertValues.Length - 2)
                strSQLinsertinto1 = "INSERT INTO TBL_028 ( BANDLID_ROLVERZAMELING_ID, ROL_ID ) VALUES " & strRoleInsertValues
                qryRunSQL(strSQLinsertinto1, pub_DB_Server_Type)
            End If
        End If
        '
        swSw.Stop()
        WriteToLog("", "Frm_325.subLocalBandMemberCreate", swSw.ElapsedMilliseconds, "Bandmember created: " & _BandMember.BandMemberName & "; count of roles: " & _BandMember.RoleCollection.Count() & ".", False)
    End Sub

    ''' <summary>
    ''' Values are placed between double quotes in the SQL text, so any double quote inside must be
    ''' doubled to stay part of the literal.
    ''' </summary>
    Private Function fncLocalSqlText(ByVal _Value As String) As String  'Escapes a text value for use between double quotes in SQL.
        ' Nothing becomes an empty string, so the Replace calls below always have a string to work
        ' on.
        Dim strValue As String = If(_Value, "")
        If pub_DB_Server_Type = "MySQL" Then
            ' MySQL treats the backslash as an escape character in string literals, so it is
            ' doubled. For example, a\b becomes a\\b.
            strValue = strValue.Replace("\", "\\")
        End If
        ' For example, The "Boss" becomes The ""Boss"", which the database reads back as The
        ' "Boss".
        Return strValue.Replace("""", """""")
    End Function

End Class
