' Exports artists, albums or tracks from the music database to a semicolon-separated text file
' written in Unicode, with a header line followed by one line per record. Each export function
' first reads the user's optional check-column settings from TBL_012, then writes the header, then
' runs its main query and formats each row through ParseToCSV. The ID list filters the main query,
' and an empty list exports every record. The artist export also preloads roles, band members and
' bands into lists that it looks up by ID for each artist row. All three functions share the
' globals blConnectStatus, pub_DB_Server_Type and blDatabaseConnectionLost, and report their
' outcome through classExportDataResult rather than by throwing.
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

''' <summary>
''' The module's functions are independent of each other, and no call order is needed between them.
''' ParseToCSV is the only helper they share, and every call to it passes an explicit type.
''' </summary>
Module _Mod_Export
    ''' <summary>
    ''' Holds the outcome of one export. ErrorNumber stays 0 unless the Catch or a failed main query
    ''' sets it.
    ''' RecordsExported counts data lines only, not the header.
    ''' </summary>
    Public Class classExportDataResult

        Public ErrorNumber As Short '0 = OK; 30091 = Write permission denied (bestand wegschrijven geweigerd); 30092 is bestand al in gebruik; 30098 : Unknown
        Public RecordsExported As Integer
        ''' <summary>
        ''' This value is filled from the stopwatch only on the success path. When the Catch runs,
        ''' it keeps its default of 0 and the time is only written to the log.
        ''' </summary>
        Public EllapsedMillieconds As Integer
    End Class
    ''' <summary>
    ''' Holds one entry per artist during the artist export. Role builds up every role name for that
    ''' artist, joined with ", ", so the main loop needs a single lookup per artist.
    ''' </summary>
    Public Class classExportRoleCollection
        Public Property ArtistID As Integer
        Public Property Role As String

    End Class
    ''' <summary>
    ''' Holds one entry per band. BandID holds the band's own ARTIEST_ID, not TBL_027.BAND_ID, and
    ''' Bandmembers joins the member names with "; ".
    ''' </summary>
    Public Class classExportBandmemberCollection
        Public Property BandID As Integer
        Public Property Bandmembers As String
    End Class
    ''' <summary>
    ''' Holds one entry per band member, keyed by TBL_027.LID_ID. Bands joins the names of the bands
    ''' that member belongs to with "; ".
    ''' </summary>
    Public Class classExportBandCollection
        Public Property BandMemberID As Integer
        Public Property Bands As String
    End Class
    ''' <summary>
    ''' Writes the artist export to _FileName and overwrites any existing file. Roles, band members
    ''' and bands are each loaded once into in-memory lists before the main query runs, so each
    ''' artist line only needs list lookups. _Form is used to reset the cursor on failure, and to
    ''' drive its progress bar when it is Frm_410.
    ''' </summary>
    Public Function funcExportArtistData(_List As List(Of Integer), _FileName As String, ByRef _Form As Form) As classExportDataResult

        Dim SQLstatement As String
        Dim OutPutFile As System.IO.StreamWriter
        Dim strHeader As String

        Dim SW As New Stopwatch
        Dim result As New classExportDataResult
        SW.Start()

        Try
            ' Append is False, so an existing file is truncated. If the file cannot be opened, the
            ' exception skips every query and goes straight to the Catch.
            OutPutFile = My.Computer.FileSystem.OpenTextFileWriter(_FileName, False, System.Text.Encoding.Unicode)

            Dim qryResult As New qryOutputDataSet()

            ' The check flags start False and the labels empty. If the settings query fails or
            ' returns no rows, no extra columns are written in the header or in the data lines,
            ' and the two stay in step.
            Dim boolCHECK_1 As Boolean = False
            Dim boolCHECK_2 As Boolean = False
            Dim boolCHECK_3 As Boolean = False

            Dim strCheck_1 As String = ""
            Dim strCheck_2 As String = ""
            Dim strCheck_3 As String = ""

            Dim strExtraHeaders As String = ""
            'Select 'eigen schijf' fields from database
            SQLstatement = "SELECT TBL_012.ARTIEST_CHECK_1_TOON, TBL_012.ARTIEST_CHECK_1_LABEL, TBL_012.ARTIEST_CHECK_2_TOON, TBL_012.ARTIEST_CHECK_2_LABEL, TBL_012.ARTIEST_CHECK_3_TOON, TBL_012.ARTIEST_CHECK_3_LABEL FROM TBL_012"
            ' Only the first row of TBL_012 is read. A return value of 1 or 2 leaves the defaults
            ' in place and the export carries on.
            qryResult = qryGetDataSet(SQLstatement, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case qryResult.intReturnvalue

                Case Is = 0 'OK
                    'now add the user options to the strings
                    If qryResult.dsResults.Tables(0).Rows.Count > 0 Then
                        Dim drResult As DataRow = qryResult.dsResults.Tables(0).Rows(0)
                        boolCHECK_1 = NZ_bl(drResult("ARTIEST_CHECK_1_TOON"), False)
                        boolCHECK_2 = NZ_bl(drResult("ARTIEST_CHECK_2_TOON"), False)
                        boolCHECK_3 = NZ_bl(drResult("ARTIEST_CHECK_3_TOON"), False)
                        strCheck_1 = NZ_str(drResult("ARTIEST_CHECK_1_LABEL"), "")
                        strCheck_2 = NZ_str(drResult("ARTIEST_CHECK_2_LABEL"), "")
                        strCheck_3 = NZ_str(drResult("ARTIEST_CHECK_3_LABEL"), "")
                    End If
                    ' The values have already been copied into local variables, so the dataset can
                    ' be released before the next query reuses qryResult.
                    qryResult.dsResults.Dispose()
                Case Is = 1 'connection error
                    ' A connection failure only sets the global flag. The later queries still run,
                    ' and each one reports its own status.
                    blDatabaseConnectionLost = True
                Case Is = 2 'no error, but no records

            End Select
            ' Labels 2 and 3 are wrapped in double quotes, while label 1 is taken as it is. For
            ' example, with only checks 2 and 3 on and labels A and B, this gives "A";"B", and
            ' with all three on it gives X;"A";"B".
            If boolCHECK_1 Then strExtraHeaders = strCheck_1
            If boolCHECK_2 Then
                If strExtraHeaders.Length = 0 Then strExtraHeaders = Chr(34) & strCheck_2 & Chr(34) Else strExtraHeaders = strExtraHeaders & ";" & Chr(34) & strCheck_2 & Chr(34)
            End If
            If boolCHECK_3 Then
                If strExtraHeaders.Length = 0 Then strExtraHeaders = Chr(34) & strCheck_3 & Chr(34) Else strExtraHeaders = strExtraHeaders & ";" & Chr(34) & strCheck_3 & Chr(34)
            End If

            ' There are 14 fixed columns. Their order must match, one for one, the data line built
            ' further down in the row loop. Adding or moving a column means changing both places.
            strHeader = ParseToCSV("Artiestnaam", "TEXT") & ";" &
                ParseToCSV("Hoofdartiest", "TEXT") & ";" &
                ParseToCSV("Artiesttype", "TEXT") & ";" &
                ParseToCSV("Eigen naam", "TEXT") & ";" &
                ParseToCSV("Geslacht", "TEXT") & ";" &
                ParseToCSV("Geboorte/oprichting", "TEXT") & ";" &
                ParseToCSV("Overleden/onbinding", "TEXT") & ";" &
                ParseToCSV("Genre", "TEXT") & ";" &
                ParseToCSV("Status", "TEXT") & ";" &
                ParseToCSV("Geboren/opgericht in", "TEXT") & ";" &
                ParseToCSV("Overleden/ontbonden in", "TEXT") & ";" &
                ParseToCSV("Rollen", "TEXT") & ";" &
                ParseToCSV("Bandleden", "TEXT") & ";" &
                ParseToCSV("Bands", "TEXT")


            ' The extra headers are appended in the order 1, 2, 3. This is the same order in which
            ' the row loop appends the CHECK_1 to CHECK_3 values.
            If strExtraHeaders.Length > 0 Then strHeader = strHeader & ";" & strExtraHeaders

            OutPutFile.WriteLine(strHeader)

            Dim lstRoles As New List(Of classExportRoleCollection)
            ' String.Join turns the IDs into a literal list. For example, {3, 7, 12} becomes IN
            ' (3,7,12). With an empty list, the query has no WHERE clause and loads the roles of
            ' every artist.
            If _List.Count > 0 Then
                SQLstatement = "SELECT TBL_501.ARTIEST_ID, TBL_026.ROL FROM TBL_026 INNER JOIN (TBL_501 INNER JOIN TBL_025 ON " & vbCrLf &
                "                         TBL_501.ROLVERZAMELING_ID = TBL_025.RV_ID) ON TBL_026.ROL_ID = TBL_025.ROL_ID WHERE TBL_501.ARTIEST_ID IN (" & String.Join(Of Integer)(",", _List.ToArray) & ");"
            Else
                SQLstatement = "SELECT TBL_501.ARTIEST_ID, TBL_026.ROL FROM TBL_026 INNER JOIN (TBL_501 INNER JOIN TBL_025 ON " & vbCrLf &
                "                         TBL_501.ROLVERZAMELING_ID = TBL_025.RV_ID) ON TBL_026.ROL_ID = TBL_025.ROL_ID"
            End If

            qryResult = New qryOutputDataSet()
            qryResult = qryGetDataSet(SQLstatement, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case qryResult.intReturnvalue

                Case Is = 0 'OK
                    If qryResult.dsResults.Tables(0).Rows.Count > 0 Then
                        ' Rows are grouped into lstRoles by artist with a linear Find, so the cost
                        ' grows with the number of rows times the number of distinct artists.
                        For Each row As DataRow In qryResult.dsResults.Tables(0).Rows
                            Dim customerObj As classExportRoleCollection =
                        lstRoles.Find(Function(x) x.ArtistID.Equals(row("ARTIEST_ID")))

                            If Not IsNothing(customerObj) Then
                                ' Later roles for the same artist are appended. For example, a
                                ' first row with role A and a second with role B leave Role as "A,
                                ' B".
                                customerObj.Role = customerObj.Role & ", " & row("ROL")
                            Else
                                Dim objEERC As New classExportRoleCollection
                                objEERC.ArtistID = CInt(row("ARTIEST_ID"))
                                ' CStr throws on a DBNull ROL. That exception ends the whole
                                ' export in the Catch, not just this row.
                                objEERC.Role = CStr(row("ROL"))

                                lstRoles.Add(objEERC)
                            End If
                        Next
                    End If
                    qryResult.dsResults.Dispose()
                Case Is = 1 'connection error
                    blDatabaseConnectionLost = True
                Case Is = 2 'no error, but no records

            End Select

            Dim lstBandMembers As New List(Of classExportBandmemberCollection)
            If _List.Count > 0 Then
                ' For each band in the list, TBL_501.BANDLID_ID is joined to TBL_027.BAND_ID to
                ' find its members, and their names come from TBL_101 through LID_ID. The band's
                ' own ARTIEST_ID is also selected, because the list is keyed on it.
                SQLstatement = "SELECT TBL_501.ARTIEST_ID, TBL_027.BAND_ID, TBL_027.LID_ID, TBL_101.ARTIEST FROM TBL_101 INNER JOIN " &
                " (TBL_501 INNER JOIN TBL_027 ON TBL_501.BANDLID_ID = TBL_027.BAND_ID) ON TBL_101.ARTIEST_ID = TBL_027.LID_ID" &
                " WHERE TBL_501.ARTIEST_ID IN (" & String.Join(Of Integer)(",", _List.ToArray) & ");"
            Else
                SQLstatement = "SELECT TBL_501.ARTIEST_ID, TBL_027.BAND_ID, TBL_027.LID_ID, TBL_101.ARTIEST FROM TBL_101 INNER JOIN " &
                " (TBL_501 INNER JOIN TBL_027 ON TBL_501.BANDLID_ID = TBL_027.BAND_ID) ON TBL_101.ARTIEST_ID = TBL_027.LID_ID;"
            End If

            Dim qrybandMembers As New qryOutputDataSet()
            qrybandMembers = qryGetDataSet(SQLstatement, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case qrybandMembers.intReturnvalue

                Case Is = 0 'OK
                    If qrybandMembers.dsResults.Tables(0).Rows.Count > 0 Then
                        For Each row As DataRow In qrybandMembers.dsResults.Tables(0).Rows
                            Dim customerObj As classExportBandmemberCollection =
                        lstBandMembers.Find(Function(x) x.BandID.Equals(row("ARTIEST_ID")))

                            If Not IsNothing(customerObj) Then
                                ' Member names are separated by "; ". The TEXT quoting in
                                ' ParseToCSV keeps these semicolons inside one column.
                                customerObj.Bandmembers = customerObj.Bandmembers & "; " & row("ARTIEST")
                            Else
                                Dim objBMC As New classExportBandmemberCollection
                                objBMC.BandID = CInt(row("ARTIEST_ID"))
                                objBMC.Bandmembers = CStr(row("ARTIEST"))

                                lstBandMembers.Add(objBMC)
                            End If
                        Next
                    End If
                    qrybandMembers.dsResults.Dispose()
                Case Is = 1 'connection error
                    blDatabaseConnectionLost = True
                Case Is = 2 'no error, but no records

            End Select

            Dim lstBands As New List(Of classExportBandCollection)
            If _List.Count > 0 Then
                ' This is the reverse of the band-member query. The list filter applies to member
                ' IDs (LID_ID), and the selected names are those of the bands, taken from TBL_101
                ' through TBL_501.ARTIEST_ID.
                SQLstatement = "SELECT TBL_027.LID_ID, TBL_101.ARTIEST FROM TBL_101 INNER JOIN (TBL_501 INNER JOIN TBL_027 ON " &
                                "TBL_501.BANDLID_ID = TBL_027.BAND_ID) ON TBL_101.ARTIEST_ID = TBL_501.ARTIEST_ID" &
                                " WHERE TBL_027.LID_ID IN (" & String.Join(Of Integer)(",", _List.ToArray) & ");"
            Else
                SQLstatement = "SELECT TBL_027.LID_ID, TBL_101.ARTIEST FROM TBL_101 INNER JOIN (TBL_501 INNER JOIN TBL_027 ON " &
                                "TBL_501.BANDLID_ID = TBL_027.BAND_ID) ON TBL_101.ARTIEST_ID = TBL_501.ARTIEST_ID;"
            End If

            Dim qryBands As New qryOutputDataSet()
            qryBands = qryGetDataSet(SQLstatement, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case qryBands.intReturnvalue

                Case Is = 0 'OK
                    If qryBands.dsResults.Tables(0).Rows.Count > 0 Then
                        For Each row As DataRow In qryBands.dsResults.Tables(0).Rows
                            Dim customerObj As classExportBandCollection =
                        lstBands.Find(Function(x) x.BandMemberID.Equals(row("LID_ID")))

                            If Not IsNothing(customerObj) Then
                                customerObj.Bands = customerObj.Bands & "; " & row("ARTIEST")
                            Else
                                Dim objBC As New classExportBandCollection
                                objBC.BandMemberID = CInt(row("LID_ID"))
                                objBC.Bands = CStr(row("ARTIEST"))

                                lstBands.Add(objBC)
                            End If
                        Next
                    End If
                    qryBands.dsResults.Dispose()
                Case Is = 1 'connection error
                    blDatabaseConnectionLost = True
                Case Is = 2 'no error, but no records

            End Select
            '-----------------------------------------------------------------
            If _List.Count > 0 Then
                ' Aliases come from TBL_101 joined through ALIAS_ARTIEST_ID, and TBL_101_1
                ' supplies the main artist's name. Min and Max over TBL_024 give a band's first
                ' start date and last end date, and the GROUP BY collapses its TBL_024 rows into
                ' one line. Because TBL_104 is joined with INNER JOIN, an artist without a
                ' matching genre row is not exported. HAVING filters on the IDs after grouping,
                ' and the file is sorted by artist name.
                SQLstatement = "SELECT TBL_101.ARTIEST_ID, TBL_101.ARTIEST, TBL_501.ORIGINELENAAM, TBL_501.DATUMA, TBL_501.DATUMB, TBL_501.PERSOON, " &
                    "Min(TBL_024.DATUM_A) AS PERIODE_START, Max(TBL_024.DATUM_B) AS PERIODE_EINDE, " &
                    "TBL_501.GESLACHT, TBL_104.GENRE, TBL_501.ROLVERZAMELING_ID, TBL_501.CHECK_1, TBL_501.CHECK_2, " &
                    "TBL_501.CHECK_3, TBL_501.STATUS, TBL_107.LAND AS LAND_A, TBL_107_1.LAND AS LAND_B, TBL_110.PLAATS AS PLAATS_A, " &
                    "TBL_110_1.PLAATS AS PLAATS_B, TBL_101.IS_ALIAS, " &
                    "TBL_101_1.ARTIEST AS MAINARTIST FROM (TBL_101 INNER JOIN (TBL_110 RIGHT JOIN (TBL_107 RIGHT JOIN ((TBL_104 INNER JOIN " &
                    "((TBL_501 LEFT JOIN TBL_107 AS TBL_107_1 ON TBL_501.LAND_B_ID = TBL_107_1.LAND_ID) LEFT JOIN TBL_110 AS TBL_110_1 ON " &
                    "TBL_501.PLAATS_B_ID = TBL_110_1.PLAATS_ID) ON TBL_104.GENRE_ID = TBL_501.GENRE_ID) LEFT JOIN TBL_024 ON " &
                    "TBL_501.BAND_DATA_ID = TBL_024.BANDLID_ID) ON TBL_107.LAND_ID = TBL_501.LAND_A_ID) ON TBL_110.PLAATS_ID = " &
                    "TBL_501.PLAATS_A_ID) ON TBL_101.ALIAS_ARTIEST_ID = TBL_501.ARTIEST_ID) INNER JOIN TBL_101 AS TBL_101_1 ON " &
                    "TBL_101.ALIAS_ARTIEST_ID = TBL_101_1.ARTIEST_ID " &
                    "GROUP BY TBL_101.ARTIEST_ID, TBL_101.ARTIEST, TBL_501.ORIGINELENAAM, TBL_501.DATUMA, TBL_501.DATUMB, TBL_501.PERSOON, " &
                    "TBL_501.GESLACHT, TBL_104.GENRE, TBL_501.ROLVERZAMELING_ID, TBL_501.CHECK_1, TBL_501.CHECK_2, " &
                    "TBL_501.CHECK_3, TBL_501.STATUS, TBL_107.LAND, TBL_107_1.LAND, TBL_110.PLAATS, " &
                    "TBL_110_1.PLAATS, TBL_101.IS_ALIAS, TBL_101_1.ARTIEST " &
                    "HAVING TBL_101.ARTIEST_ID IN (" & String.Join(Of Integer)(",", _List.ToArray) & ") " &
                    "ORDER BY TBL_101.ARTIEST;"

            Else

                ' This is the same query as the filtered one, minus the HAVING clause, so every
                ' grouped artist row is exported.
                SQLstatement = "SELECT TBL_101.ARTIEST_ID, TBL_101.ARTIEST, TBL_501.ORIGINELENAAM, TBL_501.DATUMA, TBL_501.DATUMB, TBL_501.PERSOON, " &
                    "Min(TBL_024.DATUM_A) AS PERIODE_START, Max(TBL_024.DATUM_B) AS PERIODE_EINDE, " &
                    "TBL_501.GESLACHT, TBL_104.GENRE, TBL_501.ROLVERZAMELING_ID, TBL_501.CHECK_1, TBL_501.CHECK_2, " &
                    "TBL_501.CHECK_3, TBL_501.STATUS, TBL_107.LAND AS LAND_A, TBL_107_1.LAND AS LAND_B, TBL_110.PLAATS AS PLAATS_A, " &
                    "TBL_110_1.PLAATS AS PLAATS_B, TBL_101.IS_ALIAS, " &
                    "TBL_101_1.ARTIEST AS MAINARTIST FROM (TBL_101 INNER JOIN (TBL_110 RIGHT JOIN (TBL_107 RIGHT JOIN ((TBL_104 INNER JOIN " &
                    "((TBL_501 LEFT JOIN TBL_107 AS TBL_107_1 ON TBL_501.LAND_B_ID = TBL_107_1.LAND_ID) LEFT JOIN TBL_110 AS TBL_110_1 ON " &
                    "TBL_501.PLAATS_B_ID = TBL_110_1.PLAATS_ID) ON TBL_104.GENRE_ID = TBL_501.GENRE_ID) LEFT JOIN TBL_024 ON " &
                    "TBL_501.BAND_DATA_ID = TBL_024.BANDLID_ID) ON TBL_107.LAND_ID = TBL_501.LAND_A_ID) ON TBL_110.PLAATS_ID = " &
                    "TBL_501.PLAATS_A_ID) ON TBL_101.ALIAS_ARTIEST_ID = TBL_501.ARTIEST_ID) INNER JOIN TBL_101 AS TBL_101_1 ON " &
                    "TBL_101.ALIAS_ARTIEST_ID = TBL_101_1.ARTIEST_ID " &
                    "GROUP BY TBL_101.ARTIEST_ID, TBL_101.ARTIEST, TBL_501.ORIGINELENAAM, TBL_501.DATUMA, TBL_501.DATUMB, TBL_501.PERSOON, " &
                    "TBL_501.GESLACHT, TBL_104.GENRE, TBL_501.ROLVERZAMELING_ID, TBL_501.CHECK_1, TBL_501.CHECK_2, " &
                    "TBL_501.CHECK_3, TBL_501.STATUS, TBL_107.LAND, TBL_107_1.LAND, TBL_110.PLAATS, " &
                    "TBL_110_1.PLAATS, TBL_101.IS_ALIAS, TBL_101_1.ARTIEST " &
                    "ORDER BY TBL_101.ARTIEST;"
            End If

            qryResult = New qryOutputDataSet()
            qryResult = qryGetDataSet(SQLstatement, blConnectStatus, pub_DB_Server_Type, "Not specified")
            ' MyForm stays Nothing unless the caller is Frm_410. All progress-bar updates in the
            ' loop are guarded by that check.
            Dim MyForm As Frm_410 = Nothing
            ' If the main query returns anything but 0, the file keeps only its header line. The
            ' result then has ErrorNumber 30098 and RecordsExported 0.
            If qryResult.intReturnvalue = 0 Then 'OK
                If qryResult.dsResults.Tables(0).Rows.Count > 0 Then
                    If _Form.Name = "Frm_410" Then
                        MyForm = DirectCast(_Form, Frm_410)
                        MyForm.pgbVoortgang.Visible = True
                        ' Maximum is set to the row count, so one increment per written line ends
                        ' exactly at Maximum and never goes past it.
                        MyForm.pgbVoortgang.Maximum = qryResult.dsResults.Tables(0).Rows.Count
                        MyForm.pgbVoortgang.Minimum = 0
                        MyForm.pgbVoortgang.Value = 0
                        MyForm.pgbVoortgang.Refresh()
                    End If
                    For Each row As DataRow In qryResult.dsResults.Tables(0).Rows
                        'first construct the from en to country and region
                        Dim strBorn As String = ""
                        Dim strDied As String = ""
                        ' Birth or founding place is built from place and country. For example,
                        ' PLAATS_A "Liverpool" with LAND_A "Engeland" gives "Liverpool, Engeland",
                        ' a country alone gives just the country, a place alone gives just the
                        ' place, and neither gives an empty string.
                        If NZ_str(row("LAND_A"), "").Length > 0 Then
                            If NZ_str(row("PLAATS_A"), "").Length > 0 Then
                                strBorn = row("PLAATS_A") & ", " & row("LAND_A")
                            Else
                                strBorn = row("LAND_A")
                            End If
                        Else
                            If NZ_str(row("PLAATS_A"), "").Length > 0 Then
                                strBorn = row("PLAATS_A")
                            Else
                                strBorn = ""
                            End If
                        End If

                        ' The place of death or dissolution uses the same four cases as the birth
                        ' place, with PLAATS_B and LAND_B.
                        If NZ_str(row("LAND_B"), "").Length > 0 Then
                            If NZ_str(row("PLAATS_B"), "").Length > 0 Then
                                strDied = row("PLAATS_B") & ", " & row("LAND_B")
                            Else
                                strDied = row("LAND_B")
                            End If
                        Else
                            If NZ_str(row("PLAATS_B"), "").Length > 0 Then
                                strDied = row("PLAATS_B")
                            Else
                                strDied = ""
                            End If
                        End If

                        Dim strRoles As String
                        Dim strMainArtist As String
                        Dim strArtistType As String
                        Dim StartDate As String
                        Dim EndDate As String
                        Dim strGender As String

                        ' A null PERSOON counts as a band, which gets an empty gender. For a
                        ' person, a True GESLACHT gives "Vrouw", and False or null gives "Man".
                        If NZ_bl(row("PERSOON"), False) Then
                            strArtistType = "Persoon"
                            If NZ_bl(row("GESLACHT"), False) Then
                                strGender = "Vrouw"
                            Else
                                strGender = "Man"
                            End If
                        Else
                            strArtistType = "Band"
                            strGender = ""
                        End If

                        ' Persons use their own DATUMA and DATUMB. Bands use the PERIODE_START and
                        ' PERIODE_EINDE aggregated from TBL_024 in the main query.
                        If NZ_bl(row("PERSOON"), False) Then
                            StartDate = NZ_str(row("DATUMA"), "")
                            EndDate = NZ_str(row("DATUMB"), "")
                        Else
                            StartDate = NZ_str(row("PERIODE_START"), "")
                            EndDate = NZ_str(row("PERIODE_EINDE"), "")
                        End If

                        Dim strStatus As String
                        ' Only the two listed STATUS values are translated. Any other value leaves
                        ' strStatus as Nothing, which reaches ParseToCSV and is written as an
                        ' empty quoted field.
                        Select Case row("STATUS")
                            Case Is = "GECONTROLEERD"
                                strStatus = "Geaccordeerd"
                            Case Is = "NIET_GECONTROLEERD"
                                strStatus = "Niet geaccordeerd"
                        End Select

                        ' Roles are only looked up when the artist has a role collection. An
                        ' artist whose ID is 0 or null gets an empty Rollen column, even if
                        ' lstRoles happens to hold an entry for it.
                        If NZ_int(row("ROLVERZAMELING_ID"), 0) <> 0 Then
                            Dim found As classExportRoleCollection = lstRoles.Find(Function(x) x.ArtistID.Equals(row("ARTIEST_ID")))
                            If Not IsNothing(found) Then strRoles = found.Role Else strRoles = ""
                        Else
                            strRoles = ""
                        End If

                        ' The main query fills MAINARTIST for every row, so the value is blanked
                        ' here. As a result, only alias rows show a main artist in the
                        ' Hoofdartiest column.
                        If NZ_bl(row("IS_ALIAS"), False) Then
                            'print as alias
                            strMainArtist = NZ_str(row("MAINARTIST"), "")
                        Else
                            strMainArtist = ""
                        End If

                        Dim strBandMembers As String
                        ' The same ARTIEST_ID is looked up in two lists. If it is a key in
                        ' lstBandMembers, the artist is a band and gets its members. If it is a
                        ' key in lstBands, the artist is a member and gets its bands. Either
                        ' result may be empty.
                        Dim objBands As classExportBandmemberCollection = lstBandMembers.Find(Function(x) x.BandID.Equals(row("ARTIEST_ID")))
                        If Not IsNothing(objBands) Then strBandMembers = objBands.Bandmembers Else strBandMembers = ""

                        Dim strBands As String
                        Dim objBandMember As classExportBandCollection = lstBands.Find(Function(x) x.BandMemberID.Equals(row("ARTIEST_ID")))
                        If Not IsNothing(objBandMember) Then strBands = objBandMember.Bands Else strBands = ""

                        ' strHeader is reused as the buffer for each data line. The 14 values must
                        ' stay in the same order as the header columns.
                        strHeader = ParseToCSV(row("ARTIEST"), "TEXT") & ";" &
                            ParseToCSV(strMainArtist, "TEXT") & ";" &
                            ParseToCSV(strArtistType, "TEXT") & ";" &
                            ParseToCSV(NZ_str(row("ORIGINELENAAM"), ""), "TEXT") & ";" &
                            ParseToCSV(strGender, "TEXT") & ";" &
                            ParseToCSV(StartDate, "TEXT") & ";" &
                            ParseToCSV(EndDate, "TEXT") & ";" &
                            ParseToCSV(row("GENRE"), "TEXT") & ";" &
                            ParseToCSV(strStatus, "TEXT") & ";" &
                            ParseToCSV(strBorn, "TEXT") & ";" &
                            ParseToCSV(strDied, "TEXT") & ";" &
                            ParseToCSV(strRoles, "TEXT") & ";" &
                            ParseToCSV(strBandMembers, "TEXT") & ";" &
                            ParseToCSV(strBands, "TEXT")

                        ' Check values are written as Ja or Nee. The Boolean from NZ_bl becomes
                        ' "True" or "False" when it is passed to ParseToCSV's String parameter,
                        ' and the BOOL branch translates that text.
                        If boolCHECK_1 Then strHeader = strHeader & ";" & ParseToCSV(NZ_bl(row("CHECK_1"), False), "BOOL")
                        If boolCHECK_2 Then strHeader = strHeader & ";" & ParseToCSV(NZ_bl(row("CHECK_2"), False), "BOOL")
                        If boolCHECK_3 Then strHeader = strHeader & ";" & ParseToCSV(NZ_bl(row("CHECK_3"), False), "BOOL")

                        OutPutFile.WriteLine(strHeader)
                        If Not IsNothing(MyForm) Then
                            MyForm.pgbVoortgang.Value += 1
                            MyForm.pgbVoortgang.Refresh()
                        End If

                        ' The counter goes up only after the line has been written. If an
                        ' exception happens midway, the returned count still equals the number of
                        ' data lines in the file.
                        result.RecordsExported += 1
                    Next
                End If
            Else
                result.ErrorNumber = 30098
            End If

            ' Closing the writer flushes the buffered text to disk. Without this call, the last
            ' lines could be missing from the file.
            OutPutFile.Close()

            SW.Stop()

            result.EllapsedMillieconds = SW.ElapsedMilliseconds

            WriteToLog("", "_Mod_Export.funcExportArtistData", SW.ElapsedMilliseconds, "Count of artists exported to CSV: " & result.RecordsExported & ".", False)

        Catch ex As Exception
            ' The cursor is reset on both the passed form and Frm_000. On the success path, this
            ' function leaves both cursors unchanged.
            _Form.Cursor = System.Windows.Forms.Cursors.Arrow
            Frm_000.Cursor = System.Windows.Forms.Cursors.Arrow
            ' Only this one HResult is mapped to 30091. Every other exception, including query,
            ' conversion and cast errors, becomes 30098.
            If ex.HResult = -2147024864 Then
                result.ErrorNumber = 30091
            Else
                result.ErrorNumber = 30098
            End If
            WriteToLog("", "_Mod_Export.funcExportArtistData", SW.ElapsedMilliseconds, "EXCEPTION: Error with creating file; errornumber: " & result.ErrorNumber & ".", False)
        End Try

        ' Whether the export succeeds or fails, the result object is returned. Callers detect
        ' failure through ErrorNumber, and RecordsExported stays at whatever was counted before
        ' the failure.
        Return result

    End Function
    ''' <summary>
    ''' Follows the same steps as the artist export, but uses a single main query and no lookup
    ''' lists. It writes 22 fixed columns plus up to three check columns driven by the ALBUM
    ''' settings in TBL_012. _List holds album IDs, and an empty list exports every album.
    ''' </summary>
    Public Function funcExportAlbumData(_List As List(Of Integer), _FileName As String, ByRef _Form As Form) As classExportDataResult

        Dim SQLstatement As String
        Dim OutPutFile As System.IO.StreamWriter
        Dim strHeader As String

        Dim SW As New Stopwatch
        Dim result As New classExportDataResult
        SW.Start()

        Try
            OutPutFile = My.Computer.FileSystem.OpenTextFileWriter(_FileName, False, System.Text.Encoding.Unicode)

            Dim qryResult As New qryOutputDataSet()

            Dim boolCHECK_1 As Boolean = False
            Dim boolCHECK_2 As Boolean = False
            Dim boolCHECK_3 As Boolean = False

            Dim strCheck_1 As String = ""
            Dim strCheck_2 As String = ""
            Dim strCheck_3 As String = ""

            Dim strExtraHeaders As String = ""
            'Select 'eigen schijf' fields from database
            SQLstatement = "SELECT TBL_012.ALBUM_CHECK_1_TOON, TBL_012.ALBUM_CHECK_1_LABEL, TBL_012.ALBUM_CHECK_2_TOON, TBL_012.ALBUM_CHECK_2_LABEL, TBL_012.ALBUM_CHECK_3_TOON, TBL_012.ALBUM_CHECK_3_LABEL FROM TBL_012"
            qryResult = qryGetDataSet(SQLstatement, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case qryResult.intReturnvalue

                Case Is = 0 'OK
                    'now add the user options to the strings
                    If qryResult.dsResults.Tables(0).Rows.Count > 0 Then
                        Dim drResult As DataRow = qryResult.dsResults.Tables(0).Rows(0)
                        boolCHECK_1 = NZ_bl(drResult("ALBUM_CHECK_1_TOON"), False)
                        boolCHECK_2 = NZ_bl(drResult("ALBUM_CHECK_2_TOON"), False)
                        boolCHECK_3 = NZ_bl(drResult("ALBUM_CHECK_3_TOON"), False)
                        strCheck_1 = NZ_str(drResult("ALBUM_CHECK_1_LABEL"), "")
                        strCheck_2 = NZ_str(drResult("ALBUM_CHECK_2_LABEL"), "")
                        strCheck_3 = NZ_str(drResult("ALBUM_CHECK_3_LABEL"), "")
                    End If
                    qryResult.dsResults.Dispose()
                Case Is = 1 'connection error
                    blDatabaseConnectionLost = True
                Case Is = 2 'no error, but no records

            End Select
            ' The extra header is built the same way as in the artist export. Label 1 is taken as
            ' it is, and labels 2 and 3 are quoted and joined with ";".
            If boolCHECK_1 Then strExtraHeaders = strCheck_1
            If boolCHECK_2 Then
                If strExtraHeaders.Length = 0 Then strExtraHeaders = Chr(34) & strCheck_2 & Chr(34) Else strExtraHeaders = strExtraHeaders & ";" & Chr(34) & strCheck_2 & Chr(34)
            End If
            If boolCHECK_3 Then
                If strExtraHeaders.Length = 0 Then strExtraHeaders = Chr(34) & strCheck_3 & Chr(34) Else strExtraHeaders = strExtraHeaders & ";" & Chr(34) & strCheck_3 & Chr(34)
            End If

            ' There are 22 fixed columns. The three date columns come in the order purchase,
            ' receipt, recording, and the data line below has to follow the same order.
            strHeader = ParseToCSV("Artiest", "TEXT") & ";" &
                ParseToCSV("Titel", "TEXT") & ";" &
                ParseToCSV("Uitvoering", "TEXT") & ";" &
                ParseToCSV("Genre", "TEXT") & ";" &
                ParseToCSV("In verzameling", "TEXT") & ";" &
                ParseToCSV("Mediumtype", "TEXT") & ";" &
                ParseToCSV("Mediumnummer", "TEXT") & ";" &
                ParseToCSV("Locatie", "TEXT") & ";" &
                ParseToCSV("Harddisk locatie", "TEXT") & ";" &
                ParseToCSV("Jaar", "TEXT") & ";" &
                ParseToCSV("Aanschafdatum", "TEXT") & ";" &
                ParseToCSV("Ontvangstdatum", "TEXT") & ";" &
                ParseToCSV("Opnamedatum", "TEXT") & ";" &
                ParseToCSV("Aanschafprijs", "TEXT") & ";" &
                ParseToCSV("Bestelnummer", "TEXT") & ";" &
                ParseToCSV("Kwaliteit", "TEXT") & ";" &
                ParseToCSV("Label", "TEXT") & ";" &
                ParseToCSV("Geremasterd", "TEXT") & ";" &
                ParseToCSV("Ongemasterd", "TEXT") & ";" &
                ParseToCSV("Winkel", "TEXT") & ";" &
                ParseToCSV("Film/TV-serie/(Rock) Opera", "TEXT") & ";" &
                ParseToCSV("Waardering", "TEXT")

            If strExtraHeaders.Length > 0 Then strHeader = strHeader & ";" & strExtraHeaders

            OutPutFile.WriteLine(strHeader)

            ' Genre (TBL_104), title (TBL_102) and artist (TBL_101) are joined with INNER JOIN, so
            ' an album missing any of them is not exported. The other lookups use RIGHT JOIN,
            ' which keeps the album with null values. There is no ORDER BY, so the line order is
            ' whatever the database returns.
            SQLstatement = "SELECT TBL_502.ALBUM_ID, TBL_101.ARTIEST, TBL_102.TITEL, TBL_014.NAME, TBL_014.MEDIUM_TYPE, TBL_014.SYS_MEDIUMTYPE, " &
            "TBL_014.COUNT_OF_DISCS_OR_SIDES, TBL_502.MEDIUMNUMMER, TBL_104.GENRE, TBL_105.LABEL, TBL_106.KWALITEIT, TBL_502.MEDIUMJAAR, " &
            "TBL_502.AANSCHAFPRIJS, TBL_502.GEREMASTERD, TBL_502.BESTELNUMMER, TBL_502.IN_VERZAMELING, TBL_502.UITVOERING_ID, TBL_502.ONGEMASTERD, " &
            "TBL_502.CHECK_1, TBL_502.CHECK_2, TBL_502.CHECK_3, TBL_502.LOCATIE, TBL_502.IS_HDA, TBL_502.HDA_LOCATIE, TBL_109.WINKEL, " &
            "TBL_111.FILM_NAAM, TBL_111.FILM_JAAR, TBL_111.FILMTYPE, TBL_502.WAARDERING, TBL_502.AANSCHAFDATUM_SYS, " &
            "TBL_502.ONTVANGSTDATUM_SYS, TBL_502.OPNAME_DATUM_SYS, TBL_113.UITVOERING " &
            "FROM TBL_113 RIGHT JOIN (TBL_111 RIGHT JOIN (TBL_109 RIGHT JOIN (TBL_108 RIGHT JOIN (TBL_106 RIGHT JOIN (TBL_101 INNER JOIN " &
            "(TBL_105 RIGHT JOIN (TBL_102 INNER JOIN (TBL_014 RIGHT JOIN (TBL_104 INNER JOIN TBL_502 ON TBL_104.GENRE_ID = TBL_502.GENRE_ID) " &
            "ON TBL_014.MEDIUMTYPE_ID = TBL_502.MEDIUMTYPE_ID) ON TBL_102.TITEL_ID = TBL_502.TITEL_ID) ON TBL_105.LABEL_ID = TBL_502.LABEL_ID) " &
            "ON TBL_101.ARTIEST_ID = TBL_502.ARTIEST_ID) ON TBL_106.KWALITEIT_ID = TBL_502.KWALITEIT_ID) ON TBL_108.TAAL_ID = TBL_502.TAAL_ID) " &
            "ON TBL_109.WINKEL_ID = TBL_502.WINKEL_ID) ON TBL_111.FILM_ID = TBL_502.FILM_ID) ON TBL_113.UITVOERING_ID = TBL_502.UITVOERING_ID"

            ' The WHERE clause is only appended for a non-empty list. With an empty list, the
            ' statement stays unfiltered.
            If _List.Count > 0 Then
                SQLstatement = SQLstatement & " WHERE TBL_502.ALBUM_ID IN (" & String.Join(Of Integer)(",", _List.ToArray) & ");"
            End If

            qryResult = New qryOutputDataSet()
            qryResult = qryGetDataSet(SQLstatement, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Dim MyForm As Frm_410 = Nothing
            If qryResult.intReturnvalue = 0 Then 'OK
                If qryResult.dsResults.Tables(0).Rows.Count > 0 Then
                    If _Form.Name = "Frm_410" Then
                        MyForm = DirectCast(_Form, Frm_410)
                        MyForm.pgbVoortgang.Visible = True
                        MyForm.pgbVoortgang.Maximum = qryResult.dsResults.Tables(0).Rows.Count
                        MyForm.pgbVoortgang.Minimum = 0
                        MyForm.pgbVoortgang.Value = 0
                        MyForm.pgbVoortgang.Refresh()
                    End If
                    For Each row As DataRow In qryResult.dsResults.Tables(0).Rows
                        Dim strPrice As String
                        Dim decPrice As Double
                        ' The price text is converted implicitly to Double. A positive price is
                        ' formatted in the current culture's currency format, for example 12.5
                        ' under nl-NL gives "€ 12,50". Zero, negative or null prices give an empty
                        ' column.
                        decPrice = NZ_str(row("AANSCHAFPRIJS"), 0)
                        If decPrice > 0 Then strPrice = decPrice.ToString("c") Else strPrice = ""

                        Dim strMediumnummer As String
                        If NZ_str(row("MEDIUMNUMMER"), "").Length > 0 Then
                            ' A non-empty MEDIUMNUMMER is compared numerically with 0, so the
                            ' value must be numeric text. A stored "0" is written as an empty
                            ' column, and for example "12" stays "12".
                            If NZ_str(row("MEDIUMNUMMER"), "") = 0 Then
                                strMediumnummer = ""
                            Else
                                strMediumnummer = NZ_str(row("MEDIUMNUMMER"), "")
                            End If
                        Else
                            strMediumnummer = ""
                        End If

                        Dim strLocatie As String
                        Dim strHDA_Locatie As String
                        Dim strBoxTitle As String
                        ' The box title combines the name, the kind of production and the year if
                        ' there is one. For example, FILM_NAAM "X" with FILMTYPE "FILM" and
                        ' FILM_JAAR 1999 gives "X, film, 1999". A FILMTYPE outside the four cases
                        ' leaves strBoxTitle as Nothing, which is written as an empty field.
                        If NZ_str(row("FILM_NAAM"), "").Length > 0 Then
                            Select Case row("FILMTYPE")
                                Case Is = "FILM"
                                    If NZ_str(row("FILM_JAAR"), "").Length > 0 Then
                                        strBoxTitle = row("FILM_NAAM") & ", film, " & row("FILM_JAAR")
                                    Else
                                        strBoxTitle = row("FILM_NAAM") & ", film"
                                    End If
                                Case Is = "TVSERIE"
                                    If NZ_str(row("FILM_JAAR"), "").Length > 0 Then
                                        strBoxTitle = row("FILM_NAAM") & ", TV-serie, " & row("FILM_JAAR")
                                    Else
                                        strBoxTitle = row("FILM_NAAM") & ", TV-serie"
                                    End If
                                Case Is = "MUSICAL"
                                    If NZ_str(row("FILM_JAAR"), "").Length > 0 Then
                                        strBoxTitle = row("FILM_NAAM") & ", musical, " & row("FILM_JAAR")
                                    Else
                                        strBoxTitle = row("FILM_NAAM") & ", musical"
                                    End If
                                Case Is = "OPERA"
                                    If NZ_str(row("FILM_JAAR"), "").Length > 0 Then
                                        strBoxTitle = row("FILM_NAAM") & ", (rock) opera, " & row("FILM_JAAR")
                                    Else
                                        strBoxTitle = row("FILM_NAAM") & ", (rock) opera"
                                    End If
                            End Select
                        Else
                            strBoxTitle = ""
                        End If

                        ' When IS_HDA is True, HDA_LOCATIE is written whatever LOCATIE holds.
                        ' Albums without IS_HDA get an empty hard-disk location column.
                        If NZ_bl(row("IS_HDA"), False) Then
                            If NZ_str(row("LOCATIE"), "").Length > 0 Then
                                strHDA_Locatie = row("HDA_LOCATIE")
                            Else
                                strHDA_Locatie = row("HDA_LOCATIE")
                            End If
                        Else
                            strHDA_Locatie = ""
                        End If

                        If NZ_str(row("LOCATIE"), "").Length > 0 Then
                            strLocatie = row("LOCATIE")
                        Else
                            strLocatie = ""
                        End If

                        Dim strDatumA As String
                        Dim strDatumB As String
                        Dim strDatumC As String
                        ' Missing dates are replaced with 1 January 1900 before conversion. Day
                        ' and month are both 1, so CDate reads the literal the same way under any
                        ' day-month order.
                        strDatumA = ConvertDateFromDateToString(NZ_dt(row("AANSCHAFDATUM_SYS"), CDate("01-01-1900")), pub_DB_Server_Type)
                        strDatumB = ConvertDateFromDateToString(NZ_dt(row("OPNAME_DATUM_SYS"), CDate("01-01-1900")), pub_DB_Server_Type)
                        strDatumC = ConvertDateFromDateToString(NZ_dt(row("ONTVANGSTDATUM_SYS"), CDate("01-01-1900")), pub_DB_Server_Type)

                        ' The dates are written in the order A, C, B, which is purchase, receipt,
                        ' recording. This matches the header's Aanschafdatum, Ontvangstdatum,
                        ' Opnamedatum, not the order of the variable names.
                        strHeader = ParseToCSV(row("ARTIEST"), "TEXT") & ";" &
                            ParseToCSV(row("TITEL"), "TEXT") & ";" &
                            ParseToCSV(NZ_str(row("UITVOERING"), ""), "TEXT") & ";" &
                            ParseToCSV(NZ_str(row("GENRE"), ""), "TEXT") & ";" &
                            ParseToCSV(NZ_bl(row("IN_VERZAMELING"), False), "BOOL") & ";" &
                            ParseToCSV(NZ_str(row("NAME"), ""), "TEXT") & ";" &
                            ParseToCSV(strMediumnummer, "NUMBER") & ";" &
                            ParseToCSV(strLocatie, "TEXT") & ";" &
                            ParseToCSV(strHDA_Locatie, "TEXT") & ";" &
                            ParseToCSV(NZ_str(row("MEDIUMJAAR"), ""), "NUMBER") & ";" &
                            ParseToCSV(strDatumA, "TEXT") & ";" &
                            ParseToCSV(strDatumC, "TEXT") & ";" &
                            ParseToCSV(strDatumB, "TEXT") & ";" &
                            ParseToCSV(strPrice, "TEXT") & ";" &
                            ParseToCSV(NZ_str(row("BESTELNUMMER"), ""), "NUMBER") & ";" &
                            ParseToCSV(NZ_str(row("KWALITEIT"), ""), "TEXT") & ";" &
                            ParseToCSV(NZ_str(row("LABEL"), ""), "TEXT") & ";" &
                            ParseToCSV(NZ_bl(row("GEREMASTERD"), False), "BOOL") & ";" &
                            ParseToCSV(NZ_bl(row("ONGEMASTERD"), False), "BOOL") & ";" &
                            ParseToCSV(NZ_str(row("WINKEL"), ""), "TEXT") & ";" &
                            ParseToCSV(strBoxTitle, "TEXT") & ";" &
                            ParseToCSV(NZ_int(row("WAARDERING"), 0), "NUMBER")

                        ' The check values are appended in the order 1, 2, 3, matching the extra
                        ' header built earlier.
                        If boolCHECK_1 Then strHeader = strHeader & ";" & ParseToCSV(NZ_bl(row("CHECK_1"), False), "BOOL")
                        If boolCHECK_2 Then strHeader = strHeader & ";" & ParseToCSV(NZ_bl(row("CHECK_2"), False), "BOOL")
                        If boolCHECK_3 Then strHeader = strHeader & ";" & ParseToCSV(NZ_bl(row("CHECK_3"), False), "BOOL")

                        OutPutFile.WriteLine(strHeader)
                        If Not IsNothing(MyForm) Then
                            MyForm.pgbVoortgang.Value += 1
                            MyForm.pgbVoortgang.Refresh()
                        End If

                        result.RecordsExported += 1
                    Next
                End If
            Else
                result.ErrorNumber = 30098
            End If

            OutPutFile.Close()

            SW.Stop()

            result.EllapsedMillieconds = SW.ElapsedMilliseconds

            WriteToLog("", "_Mod_Export.funcExportAlbumData", SW.ElapsedMilliseconds, "Count of albums exported to CSV: " & result.RecordsExported & ".", False)

        Catch ex As Exception
            _Form.Cursor = System.Windows.Forms.Cursors.Arrow
            Frm_000.Cursor = System.Windows.Forms.Cursors.Arrow
            If ex.HResult = -2147024864 Then
                result.ErrorNumber = 30091
            Else
                result.ErrorNumber = 30098
            End If
            WriteToLog("", "_Mod_Export.funcExportAlbumData", SW.ElapsedMilliseconds, "EXCEPTION: Error with creating file; errornumber: " & result.ErrorNumber & ".", False)
        End Try

        Return result

    End Function
    ''' <summary>
    ''' Follows the same steps as the album export, with 25 fixed columns. It can add two columns
    ''' for the user's own disc (eigen schijf), driven by globals, and up to five check columns from
    ''' the TRACK settings. _List holds track IDs, and an empty list exports every track.
    ''' </summary>
    Public Function funcExportTrackData(_List As List(Of Integer), _FileName As String, ByRef _Form As Form) As classExportDataResult

        Dim SQLstatement As String
        Dim OutPutFile As System.IO.StreamWriter
        Dim strHeader As String

        Dim SW As New Stopwatch
        Dim result As New classExportDataResult

        SW.Start()

        Try
            OutPutFile = My.Computer.FileSystem.OpenTextFileWriter(_FileName, False, System.Text.Encoding.Unicode)

            Dim qryResult As New qryOutputDataSet()

            Dim boolCHECK_1 As Boolean = False
            Dim boolCHECK_2 As Boolean = False
            Dim boolCHECK_3 As Boolean = False
            Dim boolCHECK_4 As Boolean = False
            Dim boolCHECK_5 As Boolean = False

            Dim Check_1_ToString As String = ""
            Dim Check_2_ToString As String = ""
            Dim Check_3_ToString As String = ""
            Dim Check_4_ToString As String = ""
            Dim Check_5_ToString As String = ""

            SQLstatement = "SELECT TBL_012.TRACK_CHECK_1_TOON, TBL_012.TRACK_CHECK_1_LABEL, TBL_012.TRACK_CHECK_2_TOON, " &
                "TBL_012.TRACK_CHECK_2_LABEL, TBL_012.TRACK_CHECK_3_TOON, TBL_012.TRACK_CHECK_3_LABEL, " &
                "TBL_012.TRACK_CHECK_4_TOON, TBL_012.TRACK_CHECK_4_LABEL,TBL_012.TRACK_CHECK_5_TOON, TBL_012.TRACK_CHECK_5_LABEL " &
                "FROM TBL_012"

            qryResult = qryGetDataSet(SQLstatement, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case qryResult.intReturnvalue

                Case Is = 0 'OK
                    'now add the user options to the strings
                    If qryResult.dsResults.Tables(0).Rows.Count > 0 Then
                        ' Only the first settings row is read, and all five flags and labels are
                        ' copied before the dataset is disposed.
                        With qryResult.dsResults.Tables(0).Rows(0)
                            boolCHECK_1 = NZ_bl(.Item("TRACK_CHECK_1_TOON"), False)
                            boolCHECK_2 = NZ_bl(.Item("TRACK_CHECK_2_TOON"), False)
                            boolCHECK_3 = NZ_bl(.Item("TRACK_CHECK_3_TOON"), False)
                            boolCHECK_4 = NZ_bl(.Item("TRACK_CHECK_4_TOON"), False)
                            boolCHECK_5 = NZ_bl(.Item("TRACK_CHECK_5_TOON"), False)
                            Check_1_ToString = NZ_str(.Item("TRACK_CHECK_1_LABEL"), "")
                            Check_2_ToString = NZ_str(.Item("TRACK_CHECK_2_LABEL"), "")
                            Check_3_ToString = NZ_str(.Item("TRACK_CHECK_3_LABEL"), "")
                            Check_4_ToString = NZ_str(.Item("TRACK_CHECK_4_LABEL"), "")
                            Check_5_ToString = NZ_str(.Item("TRACK_CHECK_5_LABEL"), "")
                        End With
                    End If
                    qryResult.dsResults.Dispose()
                Case Is = 1 'connection error
                    blDatabaseConnectionLost = True
                Case Is = 2 'no error, but no records

            End Select

            Dim strExtraHeaders As String = ""

            ' These two columns come from the globals blGlobalUseEigenSchijf and
            ' strGlobalEigenSchijfLabel, not from TBL_012, and they always come before the check
            ' columns. For example, a label L gives "L";"L datum". The data loop writes REMSCHIJF
            ' and REMSCHIJFDATUM in the same position.
            If blGlobalUseEigenSchijf Then
                strExtraHeaders = Chr(34) & strGlobalEigenSchijfLabel & Chr(34)
                strExtraHeaders = strExtraHeaders & ";" & Chr(34) & strGlobalEigenSchijfLabel & " datum" & Chr(34)
            End If
            ' Here every label is quoted, including label 1, and each one is joined with ";"
            ' unless it is the first extra column.
            If boolCHECK_1 Then
                If strExtraHeaders.Length = 0 Then strExtraHeaders = Chr(34) & Check_1_ToString & Chr(34) Else strExtraHeaders = strExtraHeaders & ";" & Chr(34) & Check_1_ToString & Chr(34)
            End If
            If boolCHECK_2 Then
                If strExtraHeaders.Length = 0 Then strExtraHeaders = Chr(34) & Check_2_ToString & Chr(34) Else strExtraHeaders = strExtraHeaders & ";" & Chr(34) & Check_2_ToString & Chr(34)
            End If
            If boolCHECK_3 Then
                If strExtraHeaders.Length = 0 Then strExtraHeaders = Chr(34) & Check_3_ToString & Chr(34) Else strExtraHeaders = strExtraHeaders & ";" & Chr(34) & Check_3_ToString & Chr(34)
            End If
            If boolCHECK_4 Then
                If strExtraHeaders.Length = 0 Then strExtraHeaders = Chr(34) & Check_4_ToString & Chr(34) Else strExtraHeaders = strExtraHeaders & ";" & Chr(34) & Check_4_ToString & Chr(34)
            End If
            If boolCHECK_5 Then
                If strExtraHeaders.Length = 0 Then strExtraHeaders = Chr(34) & Check_5_ToString & Chr(34) Else strExtraHeaders = strExtraHeaders & ";" & Chr(34) & Check_5_ToString & Chr(34)
            End If

            ' There are 25 fixed columns. The data line built from strAlbum through INVERZAMELING
            ' must keep exactly this order.
            strHeader = ParseToCSV("Artiest", "TEXT") & ";" &
                ParseToCSV("Titel", "TEXT") & ";" &
                ParseToCSV("Album", "TEXT") & ";" &
                ParseToCSV("Uitvoering", "TEXT") & ";" &
                ParseToCSV("Genre", "TEXT") & ";" &
                ParseToCSV("Mediumtype", "TEXT") & ";" &
                ParseToCSV("Tijd", "TEXT") & ";" &
                ParseToCSV("Jaar", "TEXT") & ";" &
                ParseToCSV("Componist", "TEXT") & ";" &
                ParseToCSV("Nummer 1", "TEXT") & ";" &
                ParseToCSV("Geremasterd", "TEXT") & ";" &
                ParseToCSV("Ongemasterd", "TEXT") & ";" &
                ParseToCSV("Single versie", "TEXT") & ";" &
                ParseToCSV("Cover/nieuwe versie", "TEXT") & ";" &
                ParseToCSV("Kwaliteit", "TEXT") & ";" &
                ParseToCSV("Intro", "TEXT") & ";" &
                ParseToCSV("Einde", "TEXT") & ";" &
                ParseToCSV("Harddiskaudio-bestand", "TEXT") & ";" &
                ParseToCSV("Taal", "TEXT") & ";" &
                ParseToCSV("Film/TV-serie/(Rock) Opera", "TEXT") & ";" &
                ParseToCSV("Waardering", "TEXT") & ";" &
                ParseToCSV("Muziekuitgever", "TEXT") & ";" &
                ParseToCSV("Stemming", "TEXT") & ";" &
                ParseToCSV("Trefwoord", "TEXT") & ";" &
                ParseToCSV("In verzameling", "TEXT")

            If strExtraHeaders.Length > 0 Then strHeader = strHeader & ";" & strExtraHeaders

            OutPutFile.WriteLine(strHeader)

            ' The TBL_101_1 and TBL_102_1 aliases give the cover artist and title, and TBL_101_2
            ' and TBL_102_2 give the album's artist and title through TBL_502. Artist, title and
            ' genre are joined with INNER JOIN, so tracks missing any of them are not exported.
            ' There is no ORDER BY.
            SQLstatement = "SELECT TBL_503.TRACK_ID, TBL_101.ARTIEST, TBL_102.TITEL, " &
                "TBL_014.NAME, TBL_014.MEDIUM_TYPE, TBL_014.SYS_MEDIUMTYPE, TBL_014.COUNT_OF_DISCS_OR_SIDES, " &
                "TBL_503.DISC_OR_SIDE, TBL_503.MEDIUMNUMMER, TBL_503.TRACKNUMMER, TBL_503.INVERZAMELING, " &
                "TBL_503.TRACKJAAR, TBL_103.COMPONIST, TBL_104.GENRE, TBL_503.TRACKTIJD, TBL_503.UITVOERING_ID, " &
                "TBL_503.GEREMASTERD, TBL_503.NUMMER1, TBL_503.COVER, TBL_101_1.ARTIEST AS COVERARTIEST, TBL_102_1.TITEL AS COVERTITEL, TBL_503.COVERJAAR, TBL_503.REMSCHIJF, " &
                "TBL_503.REMSCHIJFDATUM, TBL_106.KWALITEIT, TBL_503.TREFWOORD, TBL_503.ALBUM_ID, " &
                "TBL_503.SINGLEVERSIE, TBL_503.ORIGINELE_UITVOERING, TBL_503.ONGEMASTERD, " &
                "TBL_503.INTRO, TBL_503.EINDE, TBL_503.CHECK_1, TBL_503.CHECK_2, TBL_503.CHECK_3, TBL_503.CHECK_4, " &
                "TBL_503.CHECK_5, TBL_503.IS_HDA, TBL_503.HDA_BESTAND_LOCATIE, TBL_503.HDA_BESTAND_NAAM, TBL_108.TAAL, " &
                "TBL_111.FILM_NAAM, TBL_111.FILM_JAAR, TBL_111.FILMTYPE, TBL_503.WAARDERING, TBL_112.MUZIEKUITGEVER, " &
                "TBL_503.MOOD, TBL_101_2.ARTIEST AS ALBUMARTIST, TBL_102_2.TITEL AS ALBUMTITEL, TBL_113.UITVOERING " &
                "FROM TBL_113 RIGHT JOIN (TBL_112 RIGHT JOIN (TBL_111 RIGHT JOIN (TBL_108 RIGHT JOIN (((TBL_502 LEFT JOIN TBL_101 AS TBL_101_2 ON TBL_502.ARTIEST_ID = TBL_101_2.ARTIEST_ID) LEFT JOIN TBL_102 AS TBL_102_2 ON TBL_502.TITEL_ID = TBL_102_2.TITEL_ID) RIGHT JOIN (TBL_103 RIGHT JOIN (TBL_014 RIGHT JOIN (TBL_106 RIGHT JOIN (TBL_104 INNER JOIN (TBL_102 INNER JOIN (TBL_101 INNER JOIN ((TBL_503 LEFT JOIN TBL_101 AS TBL_101_1 ON TBL_503.COVERARTIEST_ID = TBL_101_1.ARTIEST_ID) LEFT JOIN TBL_102 AS TBL_102_1 ON TBL_503.COVERTITEL_ID = TBL_102_1.TITEL_ID) ON TBL_101.ARTIEST_ID = TBL_503.ARTIEST_ID) ON TBL_102.TITEL_ID = TBL_503.TITEL_ID) ON TBL_104.GENRE_ID = TBL_503.GENRE_ID) ON TBL_106.KWALITEIT_ID = TBL_503.KWALITEIT_ID) ON TBL_014.MEDIUMTYPE_ID = TBL_503.MEDIUMTYPE_ID) ON TBL_103.COMPONIST_ID = TBL_503.COMPONIST_ID) ON TBL_502.ALBUM_ID = TBL_503.ALBUM_ID) ON TBL_108.TAAL_ID = TBL_503.TAAL_ID) ON TBL_111.FILM_ID = TBL_503.FILM_ID) ON TBL_112.MUZIEKUITGEVER_ID = TBL_503.MUZIEKUITGEVER_ID) ON TBL_113.UITVOERING_ID = TBL_503.UITVOERING_ID"

            ' As in the album export, the filter is only appended for a non-empty ID list.
            If _List.Count > 0 Then
                SQLstatement = SQLstatement & " WHERE TBL_503.TRACK_ID IN (" & String.Join(Of Integer)(",", _List.ToArray) & ");"
            End If

            qryResult = New qryOutputDataSet()
            qryResult = qryGetDataSet(SQLstatement, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Dim MyForm As Frm_410 = Nothing
            If qryResult.intReturnvalue = 0 Then 'OK
                If qryResult.dsResults.Tables(0).Rows.Count > 0 Then
                    If _Form.Name = "Frm_410" Then
                        MyForm = DirectCast(_Form, Frm_410)
                        MyForm.pgbVoortgang.Visible = True
                        MyForm.pgbVoortgang.Maximum = qryResult.dsResults.Tables(0).Rows.Count
                        MyForm.pgbVoortgang.Minimum = 0
                        MyForm.pgbVoortgang.Value = 0
                        MyForm.pgbVoortgang.Refresh()
                    End If
                    For Each row As DataRow In qryResult.dsResults.Tables(0).Rows
                        Dim strBoxTitle As String
                        If NZ_str(row("FILM_NAAM"), "").Length > 0 Then
                            Select Case row("FILMTYPE")
                                Case Is = "FILM"
                                    If NZ_str(row("FILM_JAAR"), "").Length > 0 Then
                                        strBoxTitle = row("FILM_NAAM") & ", film, " & row("FILM_JAAR")
                                    Else
                                        strBoxTitle = row("FILM_NAAM") & ", film"
                                    End If
                                Case Is = "TVSERIE"
                                    If NZ_str(row("FILM_JAAR"), "").Length > 0 Then
                                        strBoxTitle = row("FILM_NAAM") & ", TV-serie, " & row("FILM_JAAR")
                                    Else
                                        strBoxTitle = row("FILM_NAAM") & ", TV-serie"
                                    End If
                                Case Is = "MUSICAL"
                                    If NZ_str(row("FILM_JAAR"), "").Length > 0 Then
                                        strBoxTitle = row("FILM_NAAM") & ", musical, " & row("FILM_JAAR")
                                    Else
                                        strBoxTitle = row("FILM_NAAM") & ", musical"
                                    End If
                                Case Is = "OPERA"
                                    If NZ_str(row("FILM_JAAR"), "").Length > 0 Then
                                        strBoxTitle = row("FILM_NAAM") & ", (rock) opera, " & row("FILM_JAAR")
                                    Else
                                        strBoxTitle = row("FILM_NAAM") & ", (rock) opera"
                                    End If
                            End Select
                        Else
                            strBoxTitle = ""
                        End If

                        Dim strMedium As String
                        ' Hard-disk tracks always show "Harddisk". Otherwise, for example, NAME
                        ' "CD", MEDIUMNUMMER 5, two discs, disc 2 and track 7 give "CD 5, disc: 2,
                        ' track: 7", and with a single disc the disc part is left out.
                        If NZ_bl(row("IS_HDA"), False) Then
                            strMedium = "Harddisk"
                        Else
                            Select Case NZ_str(row("MEDIUM_TYPE"), "")
                                Case Is = "Digitaal"
                                    Select Case NZ_int(row("COUNT_OF_DISCS_OR_SIDES"), 1)
                                        Case Is = 1
                                            strMedium = row("NAME") & " " & row("MEDIUMNUMMER") & ", track: " & row("TRACKNUMMER")
                                        Case Is > 1
                                            strMedium = row("NAME") & " " & row("MEDIUMNUMMER") & ", disc: " & NZ_int(row("DISC_OR_SIDE"), 1) & ", track: " & row("TRACKNUMMER")
                                    End Select
                                Case Is = "Analoog"
                                    ' A null count of discs or sides is treated as 1. A count of 0
                                    ' or less for Digitaal or Analoog leaves strMedium as Nothing,
                                    ' which is written as an empty field.
                                    Select Case NZ_int(row("COUNT_OF_DISCS_OR_SIDES"), 1)
                                        Case Is = 1
                                            strMedium = row("NAME") & " " & row("MEDIUMNUMMER") & ", track: " & row("TRACKNUMMER")
                                        Case Is > 1
                                            ' Analog sides are shown as letters, computed as
                                            ' Chr(Asc("A") - 1 + side). For example, side 1 gives
                                            ' "A" and side 2 gives "B", so the result reads like
                                            ' "LP 12, kant: B, track: 3".
                                            strMedium = row("NAME") & " " & row("MEDIUMNUMMER") & ", kant: " & Chr(Asc("A") - 1 + NZ_int(row("DISC_OR_SIDE"), 1)) & ", track: " & row("TRACKNUMMER")
                                    End Select
                                ' Medium types other than Digitaal and Analoog always use the
                                ' single-disc format, without a disc or side part.
                                Case Else
                                    strMedium = row("NAME") & " " & row("MEDIUMNUMMER") & ", track: " & row("TRACKNUMMER")
                            End Select
                        End If

                        Dim strHDopslag As String
                        If NZ_bl(row("IS_HDA"), False) Then
                            ' Location and file name are joined with no separator inserted. For
                            ' example, "D:\Muziek\" and "a.mp3" give "D:\Muziek\a.mp3".
                            strHDopslag = row("HDA_BESTAND_LOCATIE") & row("HDA_BESTAND_NAAM")
                        Else
                            strHDopslag = ""
                        End If

                        ' A null TRACKTIJD is passed to the converter as 0.
                        Dim strTracktijd As String = ConvertTrackDurationFromIntegerToString(NZ_int(row("TRACKTIJD"), 0))

                        Dim strCovertype As String
                        ' A cover takes priority over a new version. Each part is added only if it
                        ' is non-empty, so COVERARTIEST A, COVERTITEL T and COVERJAAR 1970 give
                        ' "Cover: A - T, 1970", and with only a title it gives "Cover - T".
                        If NZ_bl(row("COVER"), False) Then
                            'cover
                            strCovertype = "Cover"
                            If NZ_str(row("COVERARTIEST"), "").Length > 0 Then strCovertype = strCovertype & ": " & row("COVERARTIEST")
                            If NZ_str(row("COVERTITEL"), "").Length > 0 Then strCovertype = strCovertype & " - " & row("COVERTITEL")
                            If NZ_str(row("COVERJAAR"), "").Length > 0 Then strCovertype = strCovertype & ", " & row("COVERJAAR")
                        Else
                            If NZ_bl(row("ORIGINELE_UITVOERING"), False) Then
                                'nieuwe versie
                                strCovertype = "Nieuwe versie"
                                If NZ_str(row("COVERARTIEST"), "").Length > 0 Then strCovertype = strCovertype & ": " & row("COVERARTIEST")
                                If NZ_str(row("COVERTITEL"), "").Length > 0 Then strCovertype = strCovertype & " - " & row("COVERTITEL")
                                If NZ_str(row("COVERJAAR"), "").Length > 0 Then strCovertype = strCovertype & ", " & row("COVERJAAR")
                            Else
                                strCovertype = ""
                            End If
                        End If

                        Dim strAlbum As String
                        ' An album reference is only shown when ALBUM_ID is non-zero, written as
                        ' "album artist - album title".
                        If NZ_int(row("ALBUM_ID"), 0) <> 0 Then
                            strAlbum = row("ALBUMARTIST") & " - " & row("ALBUMTITEL")
                        Else
                            strAlbum = ""
                        End If

                        strHeader = ParseToCSV(row("ARTIEST"), "TEXT") & ";" &
                            ParseToCSV(row("TITEL"), "TEXT") & ";" &
                            ParseToCSV(strAlbum, "TEXT") & ";" &
                            ParseToCSV(NZ_str(row("UITVOERING"), ""), "TEXT") & ";" &
                            ParseToCSV(NZ_str(row("GENRE"), ""), "TEXT") & ";" &
                            ParseToCSV(strMedium, "TEXT") & ";" &
                            ParseToCSV(strTracktijd, "TEXT") & ";" &
                            ParseToCSV(NZ_str(row("TRACKJAAR"), ""), "NUMBER") & ";" &
                            ParseToCSV(NZ_str(row("COMPONIST"), ""), "TEXT") & ";" &
                            ParseToCSV(NZ_bl(row("NUMMER1"), False), "BOOL") & ";" &
                            ParseToCSV(NZ_bl(row("GEREMASTERD"), False), "BOOL") & ";" &
                            ParseToCSV(NZ_bl(row("ONGEMASTERD"), False), "BOOL") & ";" &
                            ParseToCSV(NZ_bl(row("SINGLEVERSIE"), False), "BOOL") & ";" &
                            ParseToCSV(strCovertype, "TEXT") & ";" &
                            ParseToCSV(NZ_str(row("KWALITEIT"), ""), "TEXT") & ";" &
                            ParseToCSV(NZ_str(row("INTRO"), ""), "TEXT") & ";" &
                            ParseToCSV(NZ_str(row("EINDE"), ""), "TEXT") & ";" &
                            ParseToCSV(strHDopslag, "TEXT") & ";" &
                            ParseToCSV(NZ_str(row("TAAL"), ""), "TEXT") & ";" &
                            ParseToCSV(strBoxTitle, "TEXT") & ";" &
                            ParseToCSV(NZ_int(row("WAARDERING"), 0), "NUMBER") & ";" &
                            ParseToCSV(NZ_str(row("MUZIEKUITGEVER"), ""), "TEXT") & ";" &
                            ParseToCSV(NZ_str(row("MOOD"), ""), "TEXT") & ";" &
                            ParseToCSV(NZ_str(row("TREFWOORD"), ""), "TEXT") & ";" &
                            ParseToCSV(NZ_bl(row("INVERZAMELING"), False), "BOOL")

                        'voeg de extra velden toe
                        If blGlobalUseEigenSchijf Then
                            ' The own-disc flag and its date follow the fixed columns, in the same
                            ' position as the header pair.
                            strHeader = strHeader & ";" & ParseToCSV(NZ_bl(row("REMSCHIJF"), False), "BOOL")
                            strHeader = strHeader & ";" & ParseToCSV(NZ_str(row("REMSCHIJFDATUM"), ""), "TEXT")
                        End If
                        ' The check values are appended in the order 1 to 5, matching the extra
                        ' headers.
                        If boolCHECK_1 Then strHeader = strHeader & ";" & ParseToCSV(NZ_bl(row("CHECK_1"), False), "BOOL")
                        If boolCHECK_2 Then strHeader = strHeader & ";" & ParseToCSV(NZ_bl(row("CHECK_2"), False), "BOOL")
                        If boolCHECK_3 Then strHeader = strHeader & ";" & ParseToCSV(NZ_bl(row("CHECK_3"), False), "BOOL")
                        If boolCHECK_4 Then strHeader = strHeader & ";" & ParseToCSV(NZ_bl(row("CHECK_4"), False), "BOOL")
                        If boolCHECK_5 Then strHeader = strHeader & ";" & ParseToCSV(NZ_bl(row("CHECK_5"), False), "BOOL")

                        OutPutFile.WriteLine(strHeader)
                        If Not IsNothing(MyForm) Then
                            MyForm.pgbVoortgang.Value += 1
                            MyForm.pgbVoortgang.Refresh()
                        End If

                        result.RecordsExported += 1
                    Next
                End If
            Else
                result.ErrorNumber = 30098
            End If

            OutPutFile.Close()

            SW.Stop()

            result.EllapsedMillieconds = SW.ElapsedMilliseconds

            WriteToLog("", "_Mod_Export.funcExportTrackData", SW.ElapsedMilliseconds, "Count of tracks exported to CSV: " & result.RecordsExported & ".", False)

        Catch ex As Exception
            _Form.Cursor = System.Windows.Forms.Cursors.Arrow
            Frm_000.Cursor = System.Windows.Forms.Cursors.Arrow
            If ex.HResult = -2147024864 Then
                result.ErrorNumber = 30091
            Else
                result.ErrorNumber = 30098
            End If
            WriteToLog("", "_Mod_Export.funcExportTrackData", SW.ElapsedMilliseconds, "EXCEPTION: Error with creating file; errornumber: " & result.ErrorNumber & ".", False)
        End Try

        Return result

    End Function
    ''' <summary>
    ''' Formats one value for the semicolon-separated files. Boolean and Integer arguments reach
    ''' this function as their string forms through implicit conversion. OLD is the default when no
    ''' type is given, and every call in this module passes TEXT, BOOL or NUMBER instead.
    ''' </summary>
    Public Function ParseToCSV(strInput As String, Optional _Type As String = "OLD") As String
        Dim strReturn As String
        strReturn = strInput
        If _Type = "OLD" Then
            ' InStr returns a position of 1 or more when the character is found, and that non-zero
            ' value counts as True here.
            If InStr(strInput, ";") Then
                Dim intPosition As Int16
                intPosition = InStr(strInput, ";")
                strReturn = Chr(34) & strInput & Chr(34)
            End If

            If InStr(strInput, Chr(34)) Then
                Dim intPosition As Int16
                intPosition = InStr(strInput, Chr(34))
                strReturn = Chr(34) & Mid(strInput, 1, intPosition - 1) & Chr(34) & Chr(34) & Mid(strInput, intPosition, 1) & Chr(34) & Chr(34) & Mid(strInput, intPosition + 1) & Chr(34)
            End If

            ' In OLD mode, the literal values "True" and "False" become Ja and Nee. This replaces
            ' any quoting applied above.
            If strInput = "True" Then strReturn = "Ja"
            If strInput = "False" Then strReturn = "Nee"
        Else
            Select Case _Type
                ' For example, Say "Hi" becomes "Say ""Hi""", and a;b becomes "a;b".
                Case Is = "TEXT"
                    ' TEXT is always quoted, so semicolons inside the value stay in one column; quotes
                    ' inside it are doubled. A Nothing input yields an empty quoted field.
                    strReturn = Chr(34) & Replace(strInput, Chr(34), Chr(34) & Chr(34)) & Chr(34)
                ' Only the exact strings "True" and "False" are translated. Any other input,
                ' including an empty string, is returned unchanged.
                Case Is = "BOOL"
                    If strInput = "True" Then strReturn = "Ja"
                    If strInput = "False" Then strReturn = "Nee"
                Case Is = "NUMBER"
                    ' NUMBER passes the text through without quotes. For example, a WAARDERING of
                    ' 4 arrives as "4" and is written as 4.
                    strReturn = strInput
            End Select
        End If
        ' Any _Type other than OLD, TEXT, BOOL or NUMBER returns the input unchanged, because
        ' strReturn was set to it before the checks.
        Return strReturn
    End Function

End Module
