Imports MuziekDatabase.MuziekDatabase.Functions

''' <summary>
''' Reads and writes film records in TBL_111 for the database type in use, either an OleDb MDB
''' connection or a MySQL connection, using SQL strings built with the local funcSqlText escaping.
''' FilmInfoGetByDetails and FilmInfoGetByID return a class_FilmData filled from a lookup.
''' funcFilmInfoSave inserts or updates a record depending on whether its ID is 0.
''' funcFilmEditDialog connects the film combo boxes of a form to Frm_604, translating between the
''' displayed type labels and the stored type codes, then rebuilds the title list for the chosen
''' type.
''' </summary>
Module _Mod_Film

    ''' <summary>
    ''' Escapes a value for a double-quoted SQL literal by doubling each ". On MySQL it also doubles
    ''' backslashes, which MySQL reads as escapes. Nothing becomes "".
    ''' </summary>
    Private Function funcSqlText(ByVal strValue As String, ByVal strServerType As String) As String
        If IsNothing(strValue) Then Return ""
        strValue = strValue.Replace(Chr(34), Chr(34) & Chr(34))
        If strServerType = "MySQL" Then strValue = strValue.Replace("\", "\\")
        Return strValue
    End Function

    ''' <summary>
    ''' Looks up a film by exact name and type code. Each row read overwrites the same object, so
    ''' when several rows match the last one wins. With no match, or with a server type other than
    ''' "MDB" or "MySQL", the object comes back as newly constructed.
    ''' </summary>
    Public Function FilmInfoGetByDetails(ByVal strFilmNaam As String, ByVal strFilmType As String, ByVal str_db_server_type As String) As class_FilmData
        Dim sSQL As String
        Dim FilmData As New class_FilmData

        sSQL = "SELECT TBL_111.*" & " FROM TBL_111" & " WHERE TBL_111.FILM_NAAM = " & Chr(34) & funcSqlText(strFilmNaam, str_db_server_type) & Chr(34) & " AND TBL_111.FILMTYPE = " & Chr(34) & funcSqlText(strFilmType, str_db_server_type) & Chr(34) & ";"

        If str_db_server_type = "MDB" Then
            ' The MDB and MySQL branches are identical apart from the provider classes and the
            ' shared connection each uses. A change to the mapped columns must be made in both
            ' branches.
            Dim _sqlNewCommand = New OleDb.OleDbCommand(sSQL, pub_MDB_DatabaseVerbinding)
            Dim _sqlNewCommand_Reader As OleDb.OleDbDataReader = _sqlNewCommand.ExecuteReader(CommandBehavior.Default)

            If _sqlNewCommand_Reader.HasRows Then
                Do While _sqlNewCommand_Reader.Read()
                    FilmData.intFilmID = _sqlNewCommand_Reader.Item("FILM_ID")
                    FilmData.strFilmName = _sqlNewCommand_Reader.Item("FILM_NAAM")
                    FilmData.strFilmYear = NZ_str(_sqlNewCommand_Reader.Item("FILM_JAAR"), "")
                    FilmData.strFilmType = _sqlNewCommand_Reader.Item("FILMTYPE")
                Loop
            End If
            _sqlNewCommand_Reader.Close()
        ElseIf str_db_server_type = "MySQL" Then
            Dim _sqlNewCommand = New MySql.Data.MySqlClient.MySqlCommand(sSQL, pub_MySQL_DatabaseVerbinding)
            Dim _sqlNewCommand_Reader As MySql.Data.MySqlClient.MySqlDataReader = _sqlNewCommand.ExecuteReader(CommandBehavior.Default)

            If _sqlNewCommand_Reader.HasRows Then
                Do While _sqlNewCommand_Reader.Read()
                    FilmData.intFilmID = _sqlNewCommand_Reader.Item("FILM_ID")
                    FilmData.strFilmName = _sqlNewCommand_Reader.Item("FILM_NAAM")
                    FilmData.strFilmYear = NZ_str(_sqlNewCommand_Reader.Item("FILM_JAAR"), "")
                    FilmData.strFilmType = _sqlNewCommand_Reader.Item("FILMTYPE")
                Loop
            End If
            _sqlNewCommand_Reader.Close()
        End If
        Return FilmData
    End Function

    ''' <summary>
    ''' Looks up a film by its numeric ID. The ID is taken from the parameter rather than from the
    ''' row, and it is set only when a row is read. With no row the object keeps its constructed
    ''' values.
    ''' </summary>
    Public Function FilmInfoGetByID(ByVal intFilmID As Integer, ByVal str_db_server_type As String) As class_FilmData
        Dim sSQL As String
        Dim FilmData As New class_FilmData

        sSQL = "SELECT TBL_111.FILM_NAAM, TBL_111.FILM_JAAR, TBL_111.FILMTYPE" & " FROM TBL_111" & " WHERE TBL_111.FILM_ID = " & intFilmID

        If str_db_server_type = "MDB" Then
            Dim _sqlNewCommand = New OleDb.OleDbCommand(sSQL, pub_MDB_DatabaseVerbinding)
            Dim _sqlNewCommand_Reader As OleDb.OleDbDataReader = _sqlNewCommand.ExecuteReader(CommandBehavior.Default)

            If _sqlNewCommand_Reader.HasRows Then
                Do While _sqlNewCommand_Reader.Read()
                    FilmData.intFilmID = intFilmID
                    FilmData.strFilmName = _sqlNewCommand_Reader.Item("FILM_NAAM")
                    FilmData.strFilmYear = NZ_str(_sqlNewCommand_Reader.Item("FILM_JAAR"), "")
                    FilmData.strFilmType = _sqlNewCommand_Reader.Item("FILMTYPE")
                Loop
            End If
            _sqlNewCommand_Reader.Close()
        ElseIf str_db_server_type = "MySQL" Then
            Dim _sqlNewCommand = New MySql.Data.MySqlClient.MySqlCommand(sSQL, pub_MySQL_DatabaseVerbinding)
            Dim _sqlNewCommand_Reader As MySql.Data.MySqlClient.MySqlDataReader = _sqlNewCommand.ExecuteReader(CommandBehavior.Default)

            If _sqlNewCommand_Reader.HasRows Then
                Do While _sqlNewCommand_Reader.Read()
                    FilmData.intFilmID = intFilmID
                    FilmData.strFilmName = _sqlNewCommand_Reader.Item("FILM_NAAM")
                    FilmData.strFilmYear = NZ_str(_sqlNewCommand_Reader.Item("FILM_JAAR"), "")
                    FilmData.strFilmType = _sqlNewCommand_Reader.Item("FILMTYPE")
                Loop
            End If
            _sqlNewCommand_Reader.Close()
        End If
        Return FilmData
    End Function

    ''' <summary>
    ''' Returns the film ID that was saved or updated. It returns -1 when a new film's name and type
    ''' already exist, and 0 when a new film could not be checked because the connection was lost. A
    ''' new ID is returned but not written back into tmpFilmData, so callers must take it from the
    ''' return value.
    ''' </summary>
    Public Function funcFilmInfoSave(ByRef tmpFilmData As Mod_variabelen.class_FilmData) As Int16
        'Deze functie wordt gebruikt om de informatie van een film op te slaan
        'indien het ID gelijk is aan nul, dan betekend dit dat de film nog niet bestaat in de databank en dan wordt hij
        'aangemaakt. Indien hij wel bestaat, wordt zijn informatie upgedated.
        Dim _ReturnValue As Int16 = 0
        Dim strSQL As String
        Dim intMaxID As Integer

        If tmpFilmData.intFilmID = 0 Then
            'Nieuwe film toevoegen

            Dim _qryResult As New qryOutputDataSet

            strSQL = "SELECT TBL_111.FILM_ID FROM TBL_111 WHERE TBL_111.FILM_NAAM = " & Chr(34) & funcSqlText(tmpFilmData.strFilmName, pub_DB_Server_Type) & Chr(34) & " AND TBL_111.FILMTYPE = " & Chr(34) & funcSqlText(tmpFilmData.strFilmType, pub_DB_Server_Type) & Chr(34) & ";"

            ' The duplicate check runs first. Return code 0 with rows means the film exists, 1
            ' flags a lost connection, and 2 means no rows, which allows the insert.
            _qryResult = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")

            Select Case _qryResult.intReturnvalue
                Case 0
                    If _qryResult.dsResults.Tables(0).Rows.Count > 0 Then
                        _ReturnValue = -1
                    End If
                    _qryResult.dsResults.Dispose()
                Case 1
                    blDatabaseConnectionLost = True
                Case 2
                    ' geen gegevens gevonden in db
                    ' Record bestaat niet
            End Select

            ' The insert is skipped for a duplicate (-1) and for a lost connection (code 1). A
            ' query with code 0 and no rows still inserts.
            If _ReturnValue = 0 AndAlso _qryResult.intReturnvalue <> 1 Then
                ' The new ID is the current maximum plus one. For example, a highest FILM_ID of 41
                ' gives 42.
                intMaxID = GetMax("FILM_ID", "TBL_111", "") + 1
                _ReturnValue = intMaxID

                strSQL = "INSERT INTO TBL_111 (FILM_ID, FILM_NAAM, FILM_JAAR, FILMTYPE)" & " VALUES (" & intMaxID & ", " & Chr(34) & funcSqlText(tmpFilmData.strFilmName, pub_DB_Server_Type) & Chr(34) & ", " & Chr(34) & funcSqlText(tmpFilmData.strFilmYear, pub_DB_Server_Type) & Chr(34) & ", " & Chr(34) & funcSqlText(tmpFilmData.strFilmType, pub_DB_Server_Type) & Chr(34) & ");"
                qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")
            End If

        Else
            'Film bestaat reeds, dns informatie updaten
            _ReturnValue = tmpFilmData.intFilmID
            ' All three text fields are rewritten for the given FILM_ID, and the year is stored as
            ' a quoted string.
            strSQL = "UPDATE TBL_111 SET FILM_NAAM = " & Chr(34) & funcSqlText(tmpFilmData.strFilmName, pub_DB_Server_Type) & Chr(34) & ", FILM_JAAR = " & Chr(34) & funcSqlText(tmpFilmData.strFilmYear, pub_DB_Server_Type) & Chr(34) & ", FILMTYPE = " & Chr(34) & funcSqlText(tmpFilmData.strFilmType, pub_DB_Server_Type) & Chr(34) & " WHERE FILM_ID = " & tmpFilmData.intFilmID & ";"
            qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")
        End If
        Return _ReturnValue
    End Function

    ''' <summary>
    ''' The film button of the track and album forms: opens Frm_604 on the film shown in the three
    ''' boxes; after OK the boxes show the film as saved and intFilmID holds its ID. True after OK.
    ''' </summary>
    Friend Function funcFilmEditDialog(ByVal frmOwner As Form, ByVal cbFilmType As ComboBox, ByVal cbFilmTitel As ComboBox, ByVal txtFilmJaar As TextBox, ByRef intFilmID As Integer) As Boolean

        ' The displayed type labels map to stored codes, and any unrecognised label defaults to
        ' FILM. After OK, the code from the form is mapped back to a label. A code outside the
        ' four handled ones leaves the type box unchanged.
        Dim _frm604 As New Frm_604
        Select Case cbFilmType.Text
            Case "TV-serie" : _frm604.interface_strFilmType = "TVSERIE"
            Case "Musical" : _frm604.interface_strFilmType = "MUSICAL"
            Case "(Rock)opera" : _frm604.interface_strFilmType = "OPERA"
            Case Else : _frm604.interface_strFilmType = "FILM"
        End Select
        _frm604.interface_intFilmID = intFilmID
        _frm604.interface_strFilmNaam = cbFilmTitel.Text
        _frm604.interface_strFilmJaar = txtFilmJaar.Text
        _frm604.interface_FormMode = enumFormMode.Edit
        DoCenterPopupForm(_frm604, frmOwner)
        _frm604.ShowDialog()

        If _frm604.DialogResult <> DialogResult.OK Then Return False
        Dim _intFilmID As Integer = _frm604.interface_intFilmID
        Select Case _frm604.interface_strFilmType
            Case "FILM" : cbFilmType.Text = "Film"
            Case "TVSERIE" : cbFilmType.Text = "TV-serie"
            Case "MUSICAL" : cbFilmType.Text = "Musical"
            Case "OPERA" : cbFilmType.Text = "(Rock)opera"
        End Select
        ' The title list is reloaded with only films of the saved type. An empty first entry is
        ' inserted, and the three boxes are filled only after this rebuild, so they end up showing
        ' the film as saved.
        subPopulateComboBoxAutoCompleteSource(cbFilmTitel, "SELECT TBL_111.FILM_NAAM FROM TBL_111 WHERE TBL_111.FILMTYPE = '" & _frm604.interface_strFilmType & "' ORDER BY TBL_111.FILM_NAAM;")
        cbFilmTitel.Items.Insert(0, "")
        intFilmID = _intFilmID
        cbFilmTitel.Text = _frm604.interface_strFilmNaam
        txtFilmJaar.Text = _frm604.interface_strFilmJaar
        intFilmID = _intFilmID
        Return True

    End Function

End Module
