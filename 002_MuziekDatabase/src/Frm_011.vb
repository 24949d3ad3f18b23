Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

#Region "Code - Migratie naar databaseversie 10"
    ''' <summary>
    ''' Upgrades the database to version 10 in a fixed order. It adds nullable id columns, creates
    ''' the TBL_107 and TBL_108 lookup tables and the R049 to R052 relations, fills the lookups from
    ''' the old text values, sets the ids, clears the texts and finally writes version 10. There is
    ''' no error handling, so any exception stops the routine at that step.
    ''' </summary>
    Public Sub DoUpgradeMDBTo10()
        ' The catalog is used only for schema changes: columns, indexes, tables and relations. All
        ' row data is read and written through DoRunSQL, which gets pub_DB_Server_Type on every
        ' call.
        Dim dbADOX As New ADOX.Catalog
        Dim dbADODB_Local As New ADODB.Connection
        Dim mySQL As String

        ' One stopwatch serves every pause. Each step calls Reset and then Start, so the elapsed
        ' time always counts from the start of the current step.
        Dim mywatch As New Stopwatch
        ' Pause per step in milliseconds. The routine has 21 paused steps, so it takes at least 21
        ' seconds regardless of database size.
        Dim time As Integer = 1000

        ' Declared as Object, so calls such as tbl.Columns.Append are late-bound COM calls. The
        ' same variable holds both existing tables taken from the catalog and new ADOX.Table
        ' objects.
        Dim tbl As Object
        Dim col As ADOX.Column
        Dim idx As ADOX.Index
        Dim relKey As ADOX.Key
        ' Used only at the end, to cast the catalog's ActiveConnection back to a typed
        ' ADODB.Connection so that it can be closed.
        Dim dbADODB_Active As ADODB.Connection

        lstStatus.Items.Add("Start upgrade-routine naar DB-versie 10.")
        ' Selecting the newest entry scrolls the list so the latest step stays visible.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' The ADOX catalog needs an open ADO connection to read and change the schema. This one is
        ' opened on the same data source as pub_MDB_DatabaseVerbinding.
        dbADODB_Local.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & pub_MDB_DatabaseVerbinding.DataSource & ";Jet OLEDB:Engine Type=4;")
        dbADOX.ActiveConnection = dbADODB_Local
        '========================================================================================================================================
        lstStatus.Items.Add("Aanpassen tabel TBL_501: toevoegen veld ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        ' Reset must come before Start. After the previous step's Stop the elapsed time is already
        ' about 1000 ms, so Start alone would end the wait loop at once.
        mywatch.Reset()
        mywatch.Start()
        ' Busy-waits for the pause while pumping messages so the new status line is painted.
        ' DoEvents also processes user input, so other form events can run during this wait.
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()

        ' Taking the table from the catalog gives the existing TBL_501, so Columns.Append changes
        ' the schema at once. The new tables further down exist only after Tables.Append.
        tbl = dbADOX.Tables("TBL_501")
        col = New ADOX.Column
        col.Name = "LAND_A_ID"
        col.Type = ADOX.DataTypeEnum.adInteger
        ' Must be nullable because existing rows have no id yet. Rows whose country text finds no
        ' match in TBL_107 keep Null here.
        col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
        ' TBL_501 must not have a LAND_A_ID column yet. Append raises an error otherwise, and with
        ' no error handling the routine stops at this step.
        tbl.Columns.Append(col)
        '--
        idx = New ADOX.Index
        With idx
            .Unique = False
            .PrimaryKey = False
            ' Nulls must be allowed in the index, since many rows stay Null after migration.
            .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
            .Name = "index_LAND_A_ID"
            .Columns.Append("LAND_A_ID")
        End With
        ' The index is added after the column because its column list names LAND_A_ID, which must
        ' already exist in the table.
        tbl.Indexes.Append(idx)
        '--
        idx = Nothing
        col = Nothing
        tbl = Nothing
        '========================================================================================================================================
        lstStatus.Items.Add("Aanpassen tabel TBL_501: toevoegen veld ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()

        tbl = dbADOX.Tables("TBL_501")
        col = New ADOX.Column
        col.Name = "LAND_B_ID"
        col.Type = ADOX.DataTypeEnum.adInteger
        col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
        ' LAND_B_ID follows the same pattern as LAND_A_ID: a nullable integer with a non-unique
        ' index. Both columns are later filled from the same TBL_107 lookup.
        tbl.Columns.Append(col)
        '--
        idx = New ADOX.Index
        With idx
            .Unique = False
            .PrimaryKey = False
            .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
            .Name = "index_LAND_B_ID"
            .Columns.Append("LAND_B_ID")
        End With
        tbl.Indexes.Append(idx)
        '--
        idx = Nothing
        col = Nothing
        tbl = Nothing
        '========================================================================================================================================
        lstStatus.Items.Add("Aanpassen tabel TBL_502: toevoegen veld ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()

        ' TBL_502 gets a nullable TAAL_ID. It is filled later from TBL_108 by matching on the TAAL
        ' text.
        tbl = dbADOX.Tables("TBL_502")
        col = New ADOX.Column
        col.Name = "TAAL_ID"
        col.Type = ADOX.DataTypeEnum.adInteger
        col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
        tbl.Columns.Append(col)
        '--
        idx = New ADOX.Index
        With idx
            .Unique = False
            .PrimaryKey = False
            .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
            ' The same index name is also used on TBL_503 and TBL_108. This works because index
            ' names only need to be unique within one table.
            .Name = "index_TAAL_ID"
            .Columns.Append("TAAL_ID")
        End With
        tbl.Indexes.Append(idx)
        '--
        idx = Nothing
        col = Nothing
        tbl = Nothing
        '========================================================================================================================================
        lstStatus.Items.Add("Aanpassen tabel TBL_503: toevoegen veld ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        ' TBL_503 gets the same TAAL_ID column as TBL_502, so after migration both tables point
        ' into one shared TBL_108.
        tbl = dbADOX.Tables("TBL_503")
        col = New ADOX.Column
        col.Name = "TAAL_ID"
        col.Type = ADOX.DataTypeEnum.adInteger
        col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
        tbl.Columns.Append(col)
        '--
        idx = New ADOX.Index
        With idx
            .Unique = False
            .PrimaryKey = False
            .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
            .Name = "index_TAAL_ID"
            .Columns.Append("TAAL_ID")
        End With
        tbl.Indexes.Append(idx)
        '--
        idx = Nothing
        col = Nothing
        tbl = Nothing
        '========================================================================================================================================
        lstStatus.Items.Add("Toevoegen tabel TBL_TEMP_107 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        '---------------------------------------------------
        tbl = New ADOX.Table
        With tbl
            .Name = "TBL_TEMP_107"
            .Columns.Append("LAND", ADOX.DataTypeEnum.adWChar, 100)
            .Columns("LAND").Attributes = ADOX.ColumnAttributesEnum.adColNullable
        End With
        ' A new table exists in the database only after this Append, and the column settings made
        ' above are stored with it.
        dbADOX.Tables.Append(tbl)
        col = Nothing
        tbl = Nothing
        '========================================================================================================================================
        lstStatus.Items.Add("Toevoegen tabel TBL_TEMP_108 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        '---------------------------------------------------
        tbl = New ADOX.Table
        With tbl
            .Name = "TBL_TEMP_108"
            .Columns.Append("TAAL", ADOX.DataTypeEnum.adWChar, 100)
            .Columns("TAAL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
        End With
        dbADOX.Tables.Append(tbl)
        col = Nothing
        tbl = Nothing
        '========================================================================================================================================
        lstStatus.Items.Add("Toevoegen tabel TBL_107 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        '---------------------------------------------------
        tbl = New ADOX.Table
        With tbl
            .Name = "TBL_107"
            .Columns.Append("LAND_ID", ADOX.DataTypeEnum.adInteger)
            ' ParentCatalog must be set before reading provider-specific Properties such as
            ' Autoincrement. Without it, the Properties lookup on the next line fails.
            .Columns("LAND_ID").ParentCatalog = dbADOX
            .Columns("LAND_ID").Properties("Autoincrement").Value = True
            .Columns.Append("LAND", ADOX.DataTypeEnum.adWChar, 100)
            .Columns("LAND").Attributes = ADOX.ColumnAttributesEnum.adColNullable
        End With
        dbADOX.Tables.Append(tbl)
        '--
        idx = New ADOX.Index
        With idx
            .Unique = True
            .PrimaryKey = True
            ' A primary key column cannot hold Null, so the autoincrement id is always filled.
            .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
            .Name = "index_LAND_ID"
            .Columns.Append("LAND_ID")
        End With
        ' The primary key index is appended after the table has been added to the catalog, so it
        ' is created on the stored table.
        tbl.Indexes.Append(idx)
        '--
        idx = Nothing
        col = Nothing
        tbl = Nothing
        '========================================================================================================================================
        lstStatus.Items.Add("Toevoegen tabel TBL_108 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        '---------------------------------------------------
        tbl = New ADOX.Table
        With tbl
            .Name = "TBL_108"
            .Columns.Append("TAAL_ID", ADOX.DataTypeEnum.adInteger)
            .Columns("TAAL_ID").ParentCatalog = dbADOX
            .Columns("TAAL_ID").Properties("Autoincrement").Value = True
            .Columns.Append("TAAL", ADOX.DataTypeEnum.adWChar, 100)
            .Columns("TAAL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
        End With
        dbADOX.Tables.Append(tbl)
        '--
        idx = New ADOX.Index
        With idx
            .Unique = True
            .PrimaryKey = True
            .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
            .Name = "index_TAAL_ID"
            .Columns.Append("TAAL_ID")
        End With
        tbl.Indexes.Append(idx)
        '--
        idx = Nothing
        col = Nothing
        tbl = Nothing
        '========================================================================================================================================
        lstStatus.Items.Add("Toevoegen relatie R049 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        '---------------------------------------------------
        relKey = New ADOX.Key
        With relKey
            .Name = "R049"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            ' With cascade delete, removing a TBL_107 row deletes every TBL_501 row whose
            ' LAND_A_ID points to it; it does more than clear the id. With cascade update, a
            ' changed LAND_ID is carried into LAND_A_ID.
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_107"
            ' The key column belongs to TBL_501, and RelatedColumn ties it to TBL_107's primary
            ' key LAND_ID. The key is therefore appended to the referencing table TBL_501, not to
            ' TBL_107.
            .Columns.Append("LAND_A_ID")
            .Columns("LAND_A_ID").RelatedColumn = "LAND_ID"
        End With
        dbADOX.Tables("TBL_501").Keys.Append(relKey)
        relKey = Nothing
        '========================================================================================================================================
        lstStatus.Items.Add("Toevoegen relatie R050 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        '---------------------------------------------------
        relKey = New ADOX.Key
        With relKey
            .Name = "R050"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_107"
            .Columns.Append("LAND_B_ID")
            .Columns("LAND_B_ID").RelatedColumn = "LAND_ID"
        End With
        dbADOX.Tables("TBL_501").Keys.Append(relKey)
        relKey = Nothing
        '========================================================================================================================================
        lstStatus.Items.Add("Toevoegen relatie R051 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        '---------------------------------------------------
        relKey = New ADOX.Key
        With relKey
            .Name = "R051"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_108"
            .Columns.Append("TAAL_ID")
            .Columns("TAAL_ID").RelatedColumn = "TAAL_ID"
        End With
        dbADOX.Tables("TBL_502").Keys.Append(relKey)
        relKey = Nothing
        '========================================================================================================================================
        lstStatus.Items.Add("Toevoegen relatie R052 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        '---------------------------------------------------
        relKey = New ADOX.Key
        With relKey
            .Name = "R052"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_108"
            .Columns.Append("TAAL_ID")
            .Columns("TAAL_ID").RelatedColumn = "TAAL_ID"
        End With
        ' R052 gives TBL_503 the same cascading link to TBL_108 that R051 gives TBL_502.
        dbADOX.Tables("TBL_503").Keys.Append(relKey)
        relKey = Nothing
        '========================================================================================================================================
        lstStatus.Items.Add("Migreren data naar TBL_TEMP_107 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        '-------------------------------------------------------------------
        mySQL = "INSERT INTO TBL_TEMP_107 ( LAND ) SELECT TBL_501.LANDA FROM TBL_501;"
        DoRunSQL(mySQL, pub_DB_Server_Type)
        '------------------------------------------------------------------------
        mySQL = "INSERT INTO TBL_TEMP_107 ( LAND ) SELECT TBL_501.LANDB FROM TBL_501;"
        DoRunSQL(mySQL, pub_DB_Server_Type)

        '========================================================================================================================================
        lstStatus.Items.Add("Migreren data naar TBL_TEMP_108 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        '-------------------------------------------------------------------
        mySQL = "INSERT INTO TBL_TEMP_108 ( TAAL ) SELECT TBL_502.TAAL FROM TBL_502;"
        DoRunSQL(mySQL, pub_DB_Server_Type)
        '------------------------------------------------------------------------
        mySQL = "INSERT INTO TBL_TEMP_108 ( TAAL ) SELECT TBL_503.TAAL FROM TBL_503;"
        DoRunSQL(mySQL, pub_DB_Server_Type)
        '========================================================================================================================================
        lstStatus.Items.Add("Migreren data naar TBL_107 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        '-------------------------------------------------------------------
        mySQL = "INSERT INTO TBL_107 ( LAND ) SELECT TBL_TEMP_107.LAND FROM TBL_TEMP_107 GROUP BY TBL_TEMP_107.LAND HAVING TBL_TEMP_107.LAND <> """" AND TBL_TEMP_107.LAND Is Not Null;"
        DoRunSQL(mySQL, pub_DB_Server_Type)
        '========================================================================================================================================
        lstStatus.Items.Add("Migreren data naar TBL_108 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        '-------------------------------------------------------------------
        mySQL = "INSERT INTO TBL_108 ( TAAL ) SELECT TBL_TEMP_108.TAAL FROM TBL_TEMP_108 GROUP BY TBL_TEMP_108.TAAL HAVING TBL_TEMP_108.TAAL <> """" AND TBL_TEMP_108.TAAL Is Not Null;"
        DoRunSQL(mySQL, pub_DB_Server_Type)
        '========================================================================================================================================
        lstStatus.Items.Add("Bijwerken tabel TBL_501 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        '--------------------------------------------------------
        mySQL = "UPDATE TBL_501 INNER JOIN TBL_107 ON TBL_501.LANDA = TBL_107.LAND SET TBL_501.LAND_A_ID = TBL_107.LAND_ID;"
        DoRunSQL(mySQL, pub_DB_Server_Type)
        '-----------------------------------------------------------------------
        mySQL = "UPDATE TBL_501 INNER JOIN TBL_107 ON TBL_501.LANDB = TBL_107.LAND SET TBL_501.LAND_B_ID = TBL_107.LAND_ID;"
        DoRunSQL(mySQL, pub_DB_Server_Type)
        '-----------------------------------------------------------------------
        mySQL = "UPDATE TBL_501 SET TBL_501.LANDA = Null;"
        DoRunSQL(mySQL, pub_DB_Server_Type)
        '-----------------------------------------------------------------------
        mySQL = "UPDATE TBL_501 SET TBL_501.LANDB = Null;"
        DoRunSQL(mySQL, pub_DB_Server_Type)

        '========================================================================================================================================
        lstStatus.Items.Add("Bijwerken tabel TBL_502 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        '--------------------------------------------------------
        mySQL = "UPDATE TBL_502 INNER JOIN TBL_108 ON TBL_502.TAAL = TBL_108.TAAL SET TBL_502.TAAL_ID = TBL_108.TAAL_ID;"
        DoRunSQL(mySQL, pub_DB_Server_Type)
        '-----------------------------------------------------------------------
        mySQL = "UPDATE TBL_502 SET TBL_502.TAAL = Null;"
        DoRunSQL(mySQL, pub_DB_Server_Type)
        '========================================================================================================================================
        lstStatus.Items.Add("Bijwerken tabel TBL_503 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        '--------------------------------------------------------
        mySQL = "UPDATE TBL_503 INNER JOIN TBL_108 ON TBL_503.TAAL = TBL_108.TAAL SET TBL_503.TAAL_ID = TBL_108.TAAL_ID;"
        DoRunSQL(mySQL, pub_DB_Server_Type)
        '-----------------------------------------------------------------------
        mySQL = "UPDATE TBL_503 SET TBL_503.TAAL = Null;"
        DoRunSQL(mySQL, pub_DB_Server_Type)
        '========================================================================================================================================
        lstStatus.Items.Add("Verwijderen tabel TBL_TEMP_107 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        ' Staging tables are removed only after all SQL that reads them has run.
        dbADOX.Tables.Delete("TBL_TEMP_107")
        '========================================================================================================================================
        lstStatus.Items.Add("Verwijderen tabel TBL_TEMP_108 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        mywatch.Reset()
        mywatch.Start()
        While mywatch.ElapsedMilliseconds < time
            Application.DoEvents()
        End While
        mywatch.Stop()
        ' Deleting the staging tables leaves only TBL_107 and TBL_108 as the lasting result of the
        ' text pooling.
        dbADOX.Tables.Delete("TBL_TEMP_108")
        '-------------------
        col = Nothing
        tbl = Nothing
        ' Closes the connection opened at the start, through the catalog that holds it.
        dbADODB_Active = CType(dbADOX.ActiveConnection, ADODB.Connection)
        dbADODB_Active.Close()
        dbADOX = Nothing
        '--------------------------------------
        mySQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""10"", TBL_013.RELEASEDATUM = ""17-10-2009"""
        DoRunSQL(mySQL, pub_DB_Server_Type)
        '-----------------------------------------------------------------------
        lstStatus.Items.Add("Upgrade-rountine naar DB-versie 10 klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Refresh is needed because no DoEvents pause follows this final line.
        lstStatus.Refresh()
        lstStatus.Focus()
    End Sub

#End Region

End Class
