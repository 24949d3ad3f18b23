' Reads, checks and writes label rows in TBL_105 through either the MDB (OleDb) or the MySQL
' connection, chosen by pub_DB_Server_Type. Lookups by ID go through qryGetDataSet and its numeric
' return code. The name check and the writes build parameterised commands on the shared
' pub_MDB_DatabaseVerbinding or pub_MySQL_DatabaseVerbinding, which must already be open. Before
' writing, the add and update paths turn empty strings and zero IDs into Nothing, and
' funcLabelValue then turns Nothing into DBNull, so blank fields are stored as NULL.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports MuziekDatabase.MuziekDatabase.Functions

Module _Mod_Label

    ''' <summary>
    ''' Returns True when at least one TBL_502 row carries this LABEL_ID. When qryGetDataSet reports
    ''' code 1 or 2, the result is never assigned, so the function returns the Boolean default
    ''' False. Code 1 also sets blDatabaseConnectionLost for the rest of the program to see.
    ''' </summary>
    Function funcIsLabelUsed(_LabelID As Integer) As Boolean

        Dim rtnDataset As New qryOutputDataSet
        Dim SQL As String

        SQL = "SELECT TBL_502.ALBUM_ID, TBL_502.LABEL_ID FROM TBL_502 " &
                "WHERE TBL_502.LABEL_ID = " & _LabelID

        rtnDataset = qryGetDataSet(SQL, blConnectStatus, pub_DB_Server_Type, "Not specified")
        Select Case rtnDataset.intReturnvalue
            Case 0
                'Query uitgevoerd
                If rtnDataset.dsResults.Tables(0).Rows.Count > 0 Then
                    funcIsLabelUsed = True
                Else
                    funcIsLabelUsed = False
                End If
                rtnDataset.dsResults.Dispose()
            Case 1
                'Connection lost
                blDatabaseConnectionLost = True
            Case 2
                'Dataset not open
                'Do nothing
        End Select
        Exit Function

    End Function


    ''' <summary>
    ''' Returns True if TBL_105 already holds a LABEL equal to _LabelName. When editing, pass the
    ''' label's own ID as _CurrentLabelID so its own row is left out of the match. For a new label,
    ''' pass Nothing so every row counts. A Nothing name is sent as an empty string. If
    ''' pub_DB_Server_Type is neither "MDB" nor "MySQL", no query runs and the result is False.
    ''' </summary>
    Function funcCheckLabel(_LabelName As String, _CurrentLabelID As Integer?) As Boolean

        Dim SQL As String

        If Not IsNothing(_CurrentLabelID) Then
            SQL = "SELECT TBL_105.LABEL FROM TBL_105 " &
                    "WHERE TBL_105.LABEL" & " = @LabelName AND TBL_105.LABEL_ID <> " & _CurrentLabelID
        Else
            SQL = "SELECT TBL_105.LABEL FROM TBL_105 " &
                        "WHERE TBL_105.LABEL" & " = @LabelName"
        End If

        If pub_DB_Server_Type = "MDB" Then
            Dim objcmd As New OleDbCommand(SQL, pub_MDB_DatabaseVerbinding)
            ' OleDb binds parameters by position rather than by name, so the name @LabelName only
            ' matters for MySQL; here there is a single placeholder either way.
            objcmd.Parameters.AddWithValue("@LabelName", If(_LabelName, ""))
            Dim readr As OleDbDataReader = objcmd.ExecuteReader(CommandBehavior.Default)

            If readr.HasRows = True Then
                funcCheckLabel = True
            Else
                funcCheckLabel = False
            End If
            readr.Close()
        ElseIf pub_DB_Server_Type = "MySQL" Then
            SQL = Replace(SQL, "\", "\\")
            Dim objcmd As New MySqlCommand(SQL, pub_MySQL_DatabaseVerbinding)
            objcmd.Parameters.AddWithValue("@LabelName", If(_LabelName, ""))
            Dim readr As MySqlDataReader = objcmd.ExecuteReader(CommandBehavior.Default)
            If readr.HasRows = True Then
                funcCheckLabel = True
            Else
                funcCheckLabel = False
            End If
            readr.Close()
        End If
        Exit Function
    End Function


    ''' <summary>
    ''' Writes all columns except LABEL_ID to the TBL_105 row identified by _Label.LabelID. It first
    ''' changes the passed object itself: an empty Founder, YearStart, YearEnd, Logo or Info becomes
    ''' Nothing, and a CountryID or CityID of 0 becomes Nothing, so the caller sees these values
    ''' afterwards. Label itself is not cleared, so an empty name is stored as an empty string
    ''' rather than NULL. Example: Founder "" and CountryID 0 are both written as NULL.
    ''' </summary>
    Sub subUpdatettribute_Label(_Label As classLabel)

        If Not IsNothing(_Label.Founder) Then
            If _Label.Founder.Length = 0 Then
                _Label.Founder = Nothing
            End If
        End If
        If Not IsNothing(_Label.YearStart) Then
            If _Label.YearStart.Length = 0 Then
                _Label.YearStart = Nothing
            End If
        End If
        If Not IsNothing(_Label.YearEnd) Then
            If _Label.YearEnd.Length = 0 Then
                _Label.YearEnd = Nothing
            End If
        End If
        If Not IsNothing(_Label.Logo) Then
            If _Label.Logo.Length = 0 Then
                _Label.Logo = Nothing
            End If
        End If
        If Not IsNothing(_Label.Info) Then
            If _Label.Info.Length = 0 Then
                _Label.Info = Nothing
            End If
        End If
        ' IsNothing on an Integer? is True when it has no value, so only a present 0 is cleared
        ' and an absent ID stays Nothing.
        If Not IsNothing(_Label.CountryID) Then
            If _Label.CountryID = 0 Then
                _Label.CountryID = Nothing
            End If
        End If
        If Not IsNothing(_Label.CityID) Then
            If _Label.CityID = 0 Then
                _Label.CityID = Nothing
            End If
        End If


        Dim SQL As String
        SQL = "UPDATE TBL_105 SET TBL_105.LABEL = @p0, " &
                "TBL_105.FOUNDER = @p1, " &
                "TBL_105.YEAR_START = @p2, " &
                "TBL_105.YEAR_END = @p3, " &
                "TBL_105.LOGO = @p4, " &
                "TBL_105.INFO = @p5, " &
                "TBL_105.COUNTRY_ID = @p6, " &
                "TBL_105.CITY_ID = @p7 " &
                "WHERE TBL_105.LABEL_ID = @p8"
        ' Element i of the array becomes @p<i>. Because OleDb binds by position, the elements must
        ' follow the placeholders in the order they appear in the SQL: label text as @p0 and
        ' LabelID last as @p8.
        subRunLabelSQL(SQL, New Object() {
            funcLabelValue(_Label.Label),
            funcLabelValue(_Label.Founder),
            funcLabelValue(_Label.YearStart),
            funcLabelValue(_Label.YearEnd),
            funcLabelValue(_Label.Logo),
            funcLabelValue(_Label.Info),
            If(_Label.CountryID.HasValue, CObj(_Label.CountryID.Value), DBNull.Value),
            If(_Label.CityID.HasValue, CObj(_Label.CityID.Value), DBNull.Value),
            _Label.LabelID})
    End Sub

    ''' <summary>
    ''' Maps Nothing to DBNull.Value so the provider sends SQL NULL. An empty string passes through
    ''' unchanged, which is why callers clear empty strings first.
    ''' </summary>
    Private Function funcLabelValue(_Value As String) As Object
        If IsNothing(_Value) Then
            Return DBNull.Value
        End If
        Return _Value
    End Function

    Private Sub subRunLabelSQL(SQL As String, _Values As Object())
        If pub_DB_Server_Type = "MDB" Then
            Using objcmd As New OleDbCommand(SQL, pub_MDB_DatabaseVerbinding)
                For i As Integer = 0 To _Values.Length - 1
                    objcmd.Parameters.AddWithValue("@p" & i, _Values(i))
                Next
                objcmd.ExecuteNonQuery()
            End Using
        ElseIf pub_DB_Server_Type = "MySQL" Then
            Using objcmd As New MySqlCommand(SQL, pub_MySQL_DatabaseVerbinding)
                For i As Integer = 0 To _Values.Length - 1
                    objcmd.Parameters.AddWithValue("@p" & i, _Values(i))
                Next
                objcmd.ExecuteNonQuery()
            End Using
        End If
    End Sub


    ''' <summary>
    ''' Inserts _Label as a new TBL_105 row and returns the same object with its LabelID filled in.
    ''' The fields are cleared in the same way as in subUpdatettribute_Label.
    ''' </summary>
    Function funcAddAttribute_Label(_Label As classLabel) As classLabel

        If Not IsNothing(_Label.Founder) Then
            If _Label.Founder.Length = 0 Then
                _Label.Founder = Nothing
            End If
        End If
        If Not IsNothing(_Label.YearStart) Then
            If _Label.YearStart.Length = 0 Then
                _Label.YearStart = Nothing
            End If
        End If
        If Not IsNothing(_Label.YearEnd) Then
            If _Label.YearEnd.Length = 0 Then
                _Label.YearEnd = Nothing
            End If
        End If
        If Not IsNothing(_Label.Logo) Then
            If _Label.Logo.Length = 0 Then
                _Label.Logo = Nothing
            End If
        End If
        If Not IsNothing(_Label.Info) Then
            If _Label.Info.Length = 0 Then
                _Label.Info = Nothing
            End If
        End If
        If Not IsNothing(_Label.CountryID) Then
            If _Label.CountryID = 0 Then
                _Label.CountryID = Nothing
            End If
        End If
        If Not IsNothing(_Label.CityID) Then
            If _Label.CityID = 0 Then
                _Label.CityID = Nothing
            End If
        End If

        ' The new ID is one above the largest LABEL_ID reported by ns_Functions.GetMax: if the
        ' highest existing ID is 41, the label is stored as 42. It is set before the insert so it
        ' can be sent as @p0 and then returned to the caller.
        _Label.LabelID = ns_Functions.GetMax("LABEL_ID", "TBL_105", "") + 1
        Dim SQL As String
        SQL = "INSERT INTO TBL_105 ( LABEL_ID, LABEL, FOUNDER, YEAR_START, YEAR_END, LOGO, INFO, COUNTRY_ID, CITY_ID )" &
                " VALUES ( @p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8 );"
        subRunLabelSQL(SQL, New Object() {
            _Label.LabelID,
            funcLabelValue(_Label.Label),
            funcLabelValue(_Label.Founder),
            funcLabelValue(_Label.YearStart),
            funcLabelValue(_Label.YearEnd),
            funcLabelValue(_Label.Logo),
            funcLabelValue(_Label.Info),
            If(_Label.CountryID.HasValue, CObj(_Label.CountryID.Value), DBNull.Value),
            If(_Label.CityID.HasValue, CObj(_Label.CityID.Value), DBNull.Value)})
        Return _Label
        Exit Function
    End Function

    ''' <summary>
    ''' Loads one label together with its country and city names. The RIGHT JOINs keep the TBL_105
    ''' row even when COUNTRY_ID or CITY_ID matches nothing in TBL_107 or TBL_110. If no row
    ''' matches, or qryGetDataSet returns 1 or 2, the result is an unfilled classLabel with LabelID
    ''' 0.
    ''' </summary>
    Function funcGetLabelDetails(_LabelID As Integer) As classLabel

        Dim rtnDataset As New qryOutputDataSet
        Dim rtnLabel As New classLabel

        Dim SQL As String = "SELECT TBL_105.LABEL_ID, TBL_105.LABEL, " &
            "TBL_105.FOUNDER, TBL_105.YEAR_START, " &
            "TBL_105.YEAR_END, TBL_105.LOGO, TBL_105.INFO, " &
            "TBL_107.LAND_ID, TBL_110.PLAATS_ID, TBL_107.LAND, " &
            "TBL_110.PLAATS " &
            "FROM TBL_110 RIGHT JOIN (TBL_107 RIGHT JOIN TBL_105 ON TBL_107.LAND_ID = TBL_105.COUNTRY_ID) ON TBL_110.PLAATS_ID = TBL_105.CITY_ID " &
            "WHERE TBL_105.LABEL_ID = " & _LabelID

        rtnDataset = qryGetDataSet(SQL, blConnectStatus, pub_DB_Server_Type, "Not specified")

        Select Case rtnDataset.intReturnvalue
            Case 0
                'Query uitgevoerd
                If rtnDataset.dsResults.Tables(0).Rows.Count > 0 Then
                    ' Each row is written into the same object, so if several rows came back the
                    ' last one wins.
                    For Each TblRow As DataRow In rtnDataset.dsResults.Tables(0).Rows
                        rtnLabel.LabelID = TblRow("LABEL_ID")
                        rtnLabel.Label = TblRow("LABEL")
                        rtnLabel.Founder = ns_Functions.NZ_str(TblRow("FOUNDER"), "")
                        rtnLabel.YearStart = ns_Functions.NZ_str(TblRow("YEAR_START"), "")
                        rtnLabel.YearEnd = ns_Functions.NZ_str(TblRow("YEAR_END"), "")
                        rtnLabel.Logo = ns_Functions.NZ_str(TblRow("LOGO"), "")
                        rtnLabel.Info = ns_Functions.NZ_str(TblRow("INFO"), "")
                        ' The IDs are read from TBL_107 and TBL_110 rather than from TBL_105, so a
                        ' stored ID that points at no existing row comes back as Nothing.
                        If IsDBNull(TblRow("LAND_ID")) Then
                            rtnLabel.CountryID = Nothing
                        Else
                            rtnLabel.CountryID = TblRow("LAND_ID")
                        End If
                        rtnLabel.Country = ns_Functions.NZ_str(TblRow("LAND"), "")
                        If IsDBNull(TblRow("PLAATS_ID")) Then
                            rtnLabel.CityID = Nothing
                        Else
                            rtnLabel.CityID = TblRow("PLAATS_ID")
                        End If
                        rtnLabel.City = ns_Functions.NZ_str(TblRow("PLAATS"), "")
                    Next TblRow
                End If
                rtnDataset.dsResults.Dispose()
            Case 1
                'Connection lost
                blDatabaseConnectionLost = True
            Case 2
                'Dataset not open
                'Do nothing
        End Select
        Return rtnLabel
        Exit Function
    End Function

End Module
