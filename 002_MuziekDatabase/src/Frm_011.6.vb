' Upgrades an Access-format database file one schema version at a time (to 24, 25 and 26), writing
' progress lines to lstStatus as it goes. Each routine opens an ADOX catalog on the file named by
' pub_MDB_DatabaseVerbinding.DataSource for table, index and key work, and sends plain DDL/DML
' strings through DoRunSQL together with pub_DB_Server_Type. Between steps a Stopwatch-driven loop
' pauses for iWait milliseconds while pumping window messages, so the form stays responsive and
' repaints. Each routine ends by writing its version number into TBL_013, and the routines build
' on one another: TBL_013 must already have the columns the earlier upgrades add.
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Disabled while the 25 and 26 upgrades run and re-enabled when they finish; the 24 upgrade
    ''' leaves it untouched.
    ''' </summary>
    Friend WithEvents btnOK As System.Windows.Forms.Button
    ''' <summary>
    ''' Shown only during the 25 and 26 upgrades; its Maximum is set to the number of steps, so it
    ''' reaches Maximum exactly when the last step is done.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

    ''' <summary>
    ''' Widens a text column, creates TBL_112 with a primary key, adds a nullable link column and
    ''' index to TBL_503, ties that column to TBL_112 with cascading key R060, and adds three byte
    ''' limits to TBL_013. The key step must come after both the table and the column exist.
    ''' </summary>
    Public Sub DoUpgradeMDBTo24()
        ' One Stopwatch is reset and restarted for every pause instead of creating a new one each
        ' time.
        Dim swWait As New Stopwatch
        ' DEZE UPGRADE-ROUTINE FIKST EEN TABEL EN CONVERTEERT EEN VELD.
        Dim cat As New ADOX.Catalog
        Dim strSQL As String
        Dim iWait As Integer
        ' Pause length in milliseconds used by every wait loop below.
        iWait = 1000

        '----- ACTIVEREN CATALOGUS-OBJECT -----
        cat.ActiveConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + pub_MDB_DatabaseVerbinding.DataSource + ";Jet OLEDB:Engine Type=4;"

        ' Adding an item and selecting the last index scrolls the list to the newest message;
        ' Refresh repaints it at once because the upgrade runs on the UI thread.
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 24.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("wijzigen veld TBL_501 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Changes the column to a text type of 100 characters.
        strSQL = "ALTER TABLE TBL_501 ALTER COLUMN ORIGINELENAAM TEXT(100);"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        swWait.Reset()
        swWait.Start()
        ' Busy-waits until iWait ms have passed; Application.DoEvents lets the form handle pending
        ' messages, so window events can run during the pause.
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        lstStatus.Items.Add("Toevoegen tabel TBL_108 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        ' New table: an auto-numbered integer key and a nullable publisher text of up to 100
        ' characters.
        Dim tbl As New ADOX.Table
        Dim idx As ADOX.Index
        With tbl
            .Name = "TBL_112"
            .Columns.Append("MUZIEKUITGEVER_ID", ADOX.DataTypeEnum.adInteger)
            ' In ADOX, provider-specific column properties such as Autoincrement can only be
            ' reached once the column is attached to a catalog, so ParentCatalog is set first.
            .Columns.Item("MUZIEKUITGEVER_ID").ParentCatalog = cat
            .Columns.Item("MUZIEKUITGEVER_ID").Properties("Autoincrement").Value = True
            .Columns.Append("MUZIEKUITGEVER", ADOX.DataTypeEnum.adVarWChar, 100)
            .Columns.Item("MUZIEKUITGEVER").Attributes = ADOX.ColumnAttributesEnum.adColNullable
        End With
        With cat
            ' Appending to the catalog's Tables collection creates the table in the database file.
            .Tables.Append(tbl)
        End With
        ' Unique primary-key index that rejects nulls on the auto-numbered column.
        idx = New ADOX.Index
        With idx
            .Unique = True
            .PrimaryKey = True
            .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
            .Name = "index_MUZIEKUITGEVER_ID"
            .Columns.Append("MUZIEKUITGEVER_ID", ADOX.DataTypeEnum.adVarWChar)
        End With
        With tbl
            ' The table is already in the catalog, so appending the index here creates it in the
            ' database straight away.
            .Indexes.Append(idx)
        End With
        idx = Nothing
        tbl = Nothing

        lstStatus.Items.Add("Aanpassen tabel TBL_503 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        ' Fetches the existing TBL_503 from the catalog so that changes to its collections go
        ' straight to the database.
        tbl = cat.Tables("TBL_503")
        ' The new column is nullable, so existing TBL_503 rows can exist without a publisher
        ' value.
        Dim col As New ADOX.Column
        With col
            .Name = "MUZIEKUITGEVER_ID"
            .Type = ADOX.DataTypeEnum.adInteger
            .Attributes = ADOX.ColumnAttributesEnum.adColNullable
        End With
        With tbl
            .Columns.Append(col, ADOX.DataTypeEnum.adVarWChar)
        End With
        ' Non-unique index that allows nulls, since many rows may share a publisher or have none.
        idx = New ADOX.Index
        With idx
            .Unique = False
            .PrimaryKey = False
            .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
            .Name = "index_MUZIEKUITGEVER_ID"
            .Columns.Append("MUZIEKUITGEVER_ID", ADOX.DataTypeEnum.adVarWChar)
        End With
        With tbl
            .Indexes.Append(idx)
        End With
        idx = Nothing
        col = Nothing

        tbl = Nothing

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()


        lstStatus.Items.Add("Toevoegen relatie R060 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        ' Foreign key from TBL_503.MUZIEKUITGEVER_ID to TBL_112.MUZIEKUITGEVER_ID; with cascade
        ' delete, removing a TBL_112 row removes its linked TBL_503 rows, and changing its key
        ' updates them.
        Dim key As New ADOX.Key
        With key
            .Name = "R060"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_112"
            .Columns.Append("MUZIEKUITGEVER_ID", ADOX.DataTypeEnum.adVarWChar)
            .Columns.Item("MUZIEKUITGEVER_ID").RelatedColumn = "MUZIEKUITGEVER_ID"
        End With
        With cat.Tables("TBL_503")
            .Keys.Append(key)
        End With

        key = Nothing

        lstStatus.Items.Add("Aanpassen tabel TBL_013 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        ' Three BYTE columns, so each stored limit fits in 0 to 255.
        strSQL = "ALTER TABLE TBL_013 ADD COLUMN LAST_VIEWED_OR_ADDED_MAX_ARTISTS BYTE;"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        strSQL = "ALTER TABLE TBL_013 ADD COLUMN LAST_VIEWED_OR_ADDED_MAX_ALBUMS BYTE;"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        strSQL = "ALTER TABLE TBL_013 ADD COLUMN LAST_VIEWED_OR_ADDED_MAX_TRACKS BYTE;"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        ' No WHERE clause, so every row in TBL_013 gets version 24, the release date string and a
        ' value of 10 for each of the three new limits.
        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""24"", TBL_013.RELEASEDATUM = ""01-09-2015"", LAST_VIEWED_OR_ADDED_MAX_ARTISTS = 10, LAST_VIEWED_OR_ADDED_MAX_ALBUMS = 10, LAST_VIEWED_OR_ADDED_MAX_TRACKS = 10"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 24 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

        ' Releasing the connection closes the catalog's hold on the database file.
        cat.ActiveConnection = Nothing

    End Sub

    ''' <summary>
    ''' Adds ten columns to TBL_013 one at a time, then sets the version to 25; each step advances
    ''' the progress bar by one.
    ''' </summary>
    Public Sub DoUpgradeMDBTo25()
        Dim swWait As New Stopwatch
        ' DEZE UPGRADE-ROUTINE IS UITGEBREID MET VELDEN VOOR NORMALISATIE VAN GEGEVENS.
        Dim cat As New ADOX.Catalog
        Dim strSQL As String
        Dim iWait As Integer
        iWait = 1000

        '----- ACTIVEREN CATALOGUS-OBJECT -----
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' Ten column additions plus the version update make 11 steps, so the final increment
        ' brings Value to exactly 11.
        ProgressBar1.Maximum = 11
        ProgressBar1.Value = 0

        ' Kept disabled until the routine finishes.
        btnOK.Enabled = False

        cat.ActiveConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + pub_MDB_DatabaseVerbinding.DataSource + ";Jet OLEDB:Engine Type=4;"

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 25.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_ARTIEST_LAND ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        ' Each TXTCONV column is a BYTE, added by its own ALTER statement with its own status line
        ' and pause.
        strSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_ARTIEST_LAND BYTE"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_ARTIEST_PLAATS ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        strSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_ARTIEST_PLAATS BYTE"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_ALBUM_TAAL ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        strSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_ALBUM_TAAL BYTE"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_ALBUM_KWALITEIT ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        strSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_ALBUM_KWALITEIT BYTE"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_ALBUM_WINKEL ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        strSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_ALBUM_WINKEL BYTE"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_TRACK_TREFWOORD ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        strSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_TRACK_TREFWOORD BYTE"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_TRACK_TAAL ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        strSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_TRACK_TAAL BYTE"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_TRACK_KWALITEIT ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        strSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_TRACK_KWALITEIT BYTE"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_TRACK_MUZIEKUITGEVER ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        strSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_TRACK_MUZIEKUITGEVER BYTE"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld AUTO_SIZE_COLUMN ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        ' The only column in this upgrade declared NOT NULL; it is a yes/no type, not a byte.
        strSQL = "ALTER TABLE TBL_013 ADD COLUMN AUTO_SIZE_COLUMN YESNO NOT NULL"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        ' Only the version and release date change here; no values are written to the new columns.
        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""25"", TBL_013.RELEASEDATUM = ""01-04-2016"""
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 25 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Restores the form once all 11 steps are done: the button becomes usable and the progress
        ' bar is hidden.
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.Refresh()

        ' Releases the catalog connection, although this routine changes the schema only through
        ' DoRunSQL.
        cat.ActiveConnection = Nothing

    End Sub

    ''' <summary>
    ''' Adds a generic table TBL_018 of ITEM/ITEM_VALUE text pairs keyed by an auto-numbered ID,
    ''' then sets the version to 26, in two progress steps.
    ''' </summary>
    Public Sub DoUpgradeMDBTo26()
        Dim swWait As New Stopwatch
        ' DEZE UPGRADE-ROUTINE WERKT DE NORMALISATIE VAN GEGEVENS UIT.
        ' hiervoor wordt een tabel toegevoegd.

        Dim cat As New ADOX.Catalog
        Dim strSQL As String
        Dim iWait As Integer
        iWait = 1000

        '----- ACTIVEREN CATALOGUS-OBJECT -----
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' Two steps: creating the table and updating the version.
        ProgressBar1.Maximum = 2
        ProgressBar1.Value = 0

        btnOK.Enabled = False

        cat.ActiveConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + pub_MDB_DatabaseVerbinding.DataSource + ";Jet OLEDB:Engine Type=4;"

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 26.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("Toevoegen tabel TBL_018 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        ' Toevoegen tabel
        Dim tbl As New ADOX.Table
        Dim idx As ADOX.Index
        ' ID is an auto-numbered integer; ITEM and ITEM_VALUE hold up to 255 characters each.
        With tbl
            .Name = "TBL_018"
            .Columns.Append("ID", ADOX.DataTypeEnum.adInteger)
            ' The column must belong to the catalog before its Autoincrement property can be set.
            .Columns.Item("ID").ParentCatalog = cat
            .Columns.Item("ID").Properties("Autoincrement").Value = True
            .Columns.Append("ITEM", ADOX.DataTypeEnum.adVarWChar, 255)
            .Columns.Append("ITEM_VALUE", ADOX.DataTypeEnum.adVarWChar, 255)
        End With
        With cat
            .Tables.Append(tbl)
        End With
        ' Unique primary-key index on ID that rejects nulls, appended after the table is in the
        ' catalog so it is created directly.
        idx = New ADOX.Index
        With idx
            .Unique = True
            .PrimaryKey = True
            .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
            .Name = "index_ID"
            .Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)
        End With
        With tbl
            .Indexes.Append(idx)
        End With
        idx = Nothing
        tbl = Nothing

        ' First of the two steps: table and index are in place.
        ProgressBar1.Value += 1

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        ' No WHERE clause, so every row of TBL_013 gets version 26 and the new release date
        ' string.
        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""26"", TBL_013.RELEASEDATUM = ""11-08-2016"""
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        swWait.Reset()
        swWait.Start()
        While swWait.ElapsedMilliseconds < iWait
            Application.DoEvents()
        End While
        swWait.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 26 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Button and progress bar go back to their idle state only after both steps have run.
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.Refresh()

        cat.ActiveConnection = Nothing

    End Sub

End Class
