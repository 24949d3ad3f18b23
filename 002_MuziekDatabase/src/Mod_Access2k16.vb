' Copies rows from the database behind pub_MDB_DatabaseVerbinding into a second Access file, table
' by table, by building one INSERT statement per row. funcMigrateAccessDatabase opens the target
' file and calls funcMigrateAccessDatabaseTable for a fixed list of tables, stopping at the first
' failure. Each table call fills a DataSet from the source and takes the column list once from
' funcGetColumnList. It then takes each row's literal values from funcGetValuesList, and the two
' must skip the same columns so the counts match. TBL_501 drops LANDA and LANDB, TBL_014 writes 0
' for an empty COUNT_OF_DISCS_OR_SIDES, and TBL_016 reads only rows that have a hostname.
Imports ADOX
Imports Microsoft.Win32
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Module _Mod_Access2k16

#Region "Migration"

    ''' <summary>
    ''' Copies every selected source row of _Table into the same-named table on _Connection and
    ''' returns True, or False after the first INSERT that throws. A source table with no rows
    ''' leaves the result True, and exceptions from reading the source are not caught here.
    ''' </summary>
    Public Function funcMigrateAccessDatabaseTable(_Table As String, ByRef _Connection As OleDb.OleDbConnection) As Boolean

        Dim _SQL As String
        Dim _Records_Affected As Integer
        Dim _ColumnList As String
        Dim _ValuesList As String

        Dim ret_val = True

        'Get the data from the source database
        _SQL = "Select " & _Table & ".* FROM " & _Table

        ' For TBL_016 only rows with a non-empty, non-null HOSTNAME are read, so the others never
        ' reach the target.
        If _Table = "TBL_016" Then
            _SQL = "Select TBL_016.* FROM TBL_016 WHERE TBL_016.HOSTNAME <> '' AND TBL_016.HOSTNAME IS NOT NULL;"
        End If

        ' Reads from the module-level source connection, while _Connection is only used for the
        ' inserts.
        Dim _Adp As New OleDb.OleDbDataAdapter(_SQL, pub_MDB_DatabaseVerbinding)

        Dim _DataSet As New DataSet()
        _Adp.Fill(_DataSet, _Table)

        ' Built once per table from the filled schema; every row's value list must follow the same
        ' column order and skips.
        _ColumnList = funcGetColumnList(_DataSet, _Table)

        ' Tables(0) is the table just filled, as the DataSet holds nothing else. Example: a row
        ' with ID 5 and NAME Hello gives INSERT INTO table ( ID, NAME ) VALUES ( 5, "Hello" ).
        For Each _DataRow As DataRow In _DataSet.Tables(0).Rows
            _ValuesList = funcGetValuesList(_DataRow, _Table)

            _SQL = "INSERT INTO " & _Table & " ( " & _ColumnList & " ) VALUES ( " & _ValuesList & " )"

            'voorbeeld:  INSERT INTO mytable (firstcol, secondcol) VALUES (5, 'Hello');

            Dim _Cmd As New OleDb.OleDbCommand(_SQL, _Connection)

            ' The exception is swallowed and the loop stops, so the caller sees False and skips
            ' the remaining tables.
            Try
                _Records_Affected = _Cmd.ExecuteNonQuery()
                ret_val = True
            Catch ex As Exception
                ret_val = False
                Exit For
            End Try
        Next

        _Adp = Nothing
        _DataSet = Nothing

        Return ret_val

    End Function

    ''' <summary>
    ''' Opens the target file named by _Filename with the ACE OLEDB provider and the global
    ''' password, then migrates the listed tables in this fixed order. Open sits outside the Try, so
    ''' a failure to open propagates to the caller.
    ''' </summary>
    Public Function funcMigrateAccessDatabase(_Filename As String) As Boolean

        Dim ret_val As Boolean

        Dim _Connection As New OleDb.OleDbConnection

        _Connection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _Filename & ";Jet OLEDB:Database Password=" & strGlobalAccess2k16Password & ";User Id=admin;Password=;"

        _Connection.Open()

        Try
        ' Each following table runs only while ret_val is still True, so one failing insert skips
        ' every later table.
        ret_val = funcMigrateAccessDatabaseTable("TBL_009", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_011", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_012", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_014", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_016", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_017", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_018", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_020", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_024", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_025", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_026", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_027", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_028", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_029", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_031", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_032", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_033", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_034", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_035", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_101", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_102", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_103", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_104", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_105", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_106", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_107", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_108", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_109", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_110", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_111", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_112", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_501", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_502", _Connection)
        If ret_val Then ret_val = funcMigrateAccessDatabaseTable("TBL_503", _Connection)

        Finally
            ' Runs on success, after a False result, and when an exception from a table copy
            ' propagates.
            _Connection.Close()
        End Try

        Return ret_val

    End Function

    ''' <summary>
    ''' Returns the comma-separated column names of the filled table, leaving out LANDA and LANDB
    ''' for TBL_501 to match funcGetValuesList. Expects at least one remaining column, because
    ''' otherwise the trim length would be negative.
    ''' </summary>
    Public Function funcGetColumnList(_Dataset As DataSet, _Table As String) As String

        Dim _ColumnList As String = ""

        For Each _DataColumn As DataColumn In _Dataset.Tables(0).Columns
            If _Table = "TBL_501" Then
                If _DataColumn.ColumnName <> "LANDA" And _DataColumn.ColumnName <> "LANDB" Then
                    _ColumnList &= _DataColumn.ColumnName & ", "
                End If
            Else
                _ColumnList &= _DataColumn.ColumnName & ", "
            End If
        Next

        ' Removes the trailing ", " after the last name, e.g. "ID, NAME, " becomes "ID, NAME".
        _ColumnList = Left(_ColumnList, _ColumnList.Length - 2)

        Return _ColumnList

    End Function

    ''' <summary>
    ''' Builds the SQL literal list for one row in column order, with the same skips as
    ''' funcGetColumnList.
    ''' </summary>
    Public Function funcGetValuesList(_Datarow As DataRow, _Table As String) As String

        Dim _ValueList As String = ""
        ' Set for each column. True means nothing more is appended, either because the column is
        ' dropped or because its value was already written.
        Dim booDonotAddValue As Boolean

        For Each _DataColumn As DataColumn In _Datarow.Table.Columns

            If _Table = "TBL_501" Then
                ' LANDA and LANDB of TBL_501 are left out entirely, matching the column list.
                If _DataColumn.ColumnName = "LANDA" Or _DataColumn.ColumnName = "LANDB" Then booDonotAddValue = True Else booDonotAddValue = False  '10/02-2014
            ElseIf _Table = "TBL_014" Then
                '13/02-2018: requested for 99.999 discs
                If _DataColumn.ColumnName = "COUNT_OF_DISCS_OR_SIDES" Then
                    ' DBNull, Nothing or empty text is written as 0, so this column always gets a
                    ' number; e.g. DBNull gives "0, ". The separator is added here, which is why
                    ' the generic path is skipped for it.
                    If IsDBNull(_Datarow(_DataColumn)) Then
                        _ValueList &= "0, "
                    ElseIf IsNothing(_Datarow(_DataColumn)) Then
                        _ValueList &= "0, "
                    Else
                        If _Datarow(_DataColumn).ToString.Length = 0 Then
                            _ValueList &= "0, "
                        Else
                            _ValueList &= _Datarow(_DataColumn) & ", "
                        End If
                    End If
                    booDonotAddValue = True
                Else
                    booDonotAddValue = False
                End If
            Else
                booDonotAddValue = False
            End If

            If Not booDonotAddValue Then

                ' The literal format follows the column type: text, dates and decimals go in
                ' double quotes, while bytes and 16- or 32-bit integers are bare. Missing values
                ' become NULL, except Booleans, which become False.
                Select Case _DataColumn.DataType
                    Case Is = Type.GetType("System.String")
                        If IsDBNull(_Datarow(_DataColumn)) Then
                            _ValueList &= "NULL"
                        ElseIf IsNothing(_Datarow(_DataColumn)) Then
                            _ValueList &= "NULL"
                        Else
                            ' Text passes through DoDeleteHaakje before it is put in double
                            ' quotes.
                            _ValueList &= """" & DoDeleteHaakje(_Datarow(_DataColumn)) & """"
                        End If

                    Case Is = Type.GetType("System.Byte")
                        If IsDBNull(_Datarow(_DataColumn)) Then
                            _ValueList &= "NULL"
                        ElseIf IsNothing(_Datarow(_DataColumn)) Then
                            _ValueList &= "NULL"
                        Else
                            _ValueList &= _Datarow(_DataColumn)
                        End If

                    Case Is = Type.GetType("System.Int32"), Type.GetType("System.Int16")
                        If IsDBNull(_Datarow(_DataColumn)) Then
                            _ValueList &= "NULL"
                        ElseIf IsNothing(_Datarow(_DataColumn)) Then
                            _ValueList &= "NULL"
                        Else
                            _ValueList &= _Datarow(_DataColumn)
                        End If

                    Case Is = Type.GetType("System.Boolean")
                        If IsDBNull(_Datarow(_DataColumn)) Then
                            ' A missing Boolean is written as False rather than NULL, so the
                            ' target column always receives a value.
                            _ValueList &= False
                        ElseIf IsNothing(_Datarow(_DataColumn)) Then
                            _ValueList &= False
                        Else
                            _ValueList &= _Datarow(_DataColumn)
                        End If

                    Case Is = Type.GetType("System.DateTime")
                        If IsDBNull(_Datarow(_DataColumn)) Then
                            _ValueList &= "NULL"
                        ElseIf IsNothing(_Datarow(_DataColumn)) Then
                            _ValueList &= "NULL"
                        Else
                            ' VB converts the date to text using the current culture and then
                            ' quotes it, so the literal's format follows the machine's regional
                            ' settings.
                            _ValueList &= """" & _Datarow(_DataColumn) & """"
                        End If

                    Case Is = Type.GetType("System.Decimal")
                        If IsDBNull(_Datarow(_DataColumn)) Then
                            _ValueList &= "NULL"
                        ElseIf IsNothing(_Datarow(_DataColumn)) Then
                            _ValueList &= "NULL"
                        Else
                            ' Uses the same culture-dependent text conversion as dates, so the
                            ' decimal separator depends on regional settings.
                            _ValueList &= """" & _Datarow(_DataColumn) & """"
                        End If

                    Case Else
                        ' An unknown type only raises a message box naming the column; the value
                        ' is still written as quoted text and the migration continues.
                        MessageBox.Show("Datatype not matched: " & _DataColumn.ColumnName)
                        If IsDBNull(_Datarow(_DataColumn)) Then
                            _ValueList &= "NULL"
                        ElseIf IsNothing(_Datarow(_DataColumn)) Then
                            _ValueList &= "NULL"
                        Else
                            _ValueList &= """" & _Datarow(_DataColumn).ToString() & """"
                        End If
                End Select

                ' Adds the separator after each value written by the type switch; the special
                ' TBL_014 column has already added its own.
                _ValueList &= ", "

            End If

        Next

        ' Drops the final ", ", e.g. 5, "Hello", becomes 5, "Hello".
        _ValueList = Left(_ValueList, _ValueList.Length - 2)

        Return _ValueList

    End Function

#End Region

End Module


Public Class class_Albumdata

    Property AlbumID As Integer

End Class


Public Class class_AlbumImageCollection

    ''' <summary>
    ''' The auto-property stays Nothing until a list is assigned.
    ''' </summary>
    Property lstAlbumImages As List(Of class_AlbumImage)
    Property ImageCollectionID As Integer

End Class
