' Upgrades the program's database to schema version 12 and reports each stage in a status list on
' the form. It opens its own connection and binds an ADOX catalog to it, appends 24 columns to
' TBL_013 and 2 date columns to TBL_501, and drops three old TBL_013 columns through
' ns_Functions.DoRunSQL. Once that connection is closed, it fills the new TBL_013 columns with
' starting values and stamps the new version number. A one-second pause that keeps pumping window
' messages separates the steps, so the status list stays live while the work runs on the UI
' thread.
Option Strict Off
Option Explicit On 
Imports ADOX
Imports MuziekDatabase.MuziekDatabase.Functions
Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Status list the upgrade writes its progress into; each new line is selected right after it
    ''' is added, so the newest message stays in view.
    ''' </summary>
    Friend WithEvents lstStatus As System.Windows.Forms.ListBox

    ''' <summary>
    ''' Runs in a fixed order: add columns, drop columns, close the catalog's connection, set
    ''' values, stamp the version. It never checks whether a column already exists, so it assumes a
    ''' table layout from before version 12. There is no Catch, so any exception leaves after the
    ''' Finally and skips every step after it.
    ''' </summary>
    Public Sub DoUpgradeMDBTo12()
        Dim cat As New ADOX.Catalog
        Dim col As ADOX.Column
        Dim tbl As ADOX.Table
        Dim cnn1 As New ADODB.Connection
        Dim strSQL As String
        ' One Stopwatch is shared by all 31 pauses, and wait is 1000 ms, so the pauses alone make
        ' the routine take at least about 31 seconds.
        Dim Timer As New Stopwatch
        Dim wait As Integer
        Dim cn As ADODB.Connection
        wait = 1000
        lstStatus.Items.Add("Start upgrade-routine naar DB-versie 12.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' The connection is opened before the Try, so if Open itself fails, the Finally below
        ' never runs and there is nothing to close.
        cnn1.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Mod_variabelen.pub_MDB_DatabaseVerbinding.DataSource & ";Jet OLEDB:Engine Type=4;")
        Try
        ' The catalog must be bound to this connection before cat.Tables can be read; every column
        ' append below goes through it.
        cat.ActiveConnection = cnn1
        lstStatus.Items.Add("Aanpassen tabel TBL_013: toevoegen velden ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        Timer.Reset()
        Timer.Start()
        ' Busy-waits until the stopwatch passes wait milliseconds, calling DoEvents on each pass
        ' so the form can repaint and show the message just added. The same Reset/Start/loop/Stop
        ' block recurs between the later steps.
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        ' tbl is fetched once and reused for every append up to the switch to TBL_501, so every
        ' column in this run goes into TBL_013.
        tbl = cat.Tables("TBL_013")
        col = New ADOX.Column
        col.Name = "OPEN_MUZIEKDATABASE_TODAY_AT_STARTUP"
        ' The boolean columns are appended without the nullable attribute, unlike the numeric ones
        ' below.
        col.Type = DataTypeEnum.adBoolean
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "BORN_SORT_SEQUENCE"
        col.Type = DataTypeEnum.adUnsignedTinyInt
        ' Marked nullable so existing rows can hold no value until the UPDATE after the Try fills
        ' the column in.
        col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "DECEASED_SORT_SEQUENCE"
        col.Type = DataTypeEnum.adUnsignedTinyInt
        col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "LAST_VIEWED_SORT_SEQUENCE"
        col.Type = DataTypeEnum.adUnsignedTinyInt
        col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "LAST_ADDED_SORT_SEQUENCE"
        col.Type = DataTypeEnum.adUnsignedTinyInt
        col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "LAST_VIEWED_REFRESH"
        col.Type = DataTypeEnum.adBoolean
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "LAST_ADDED_REFRESH"
        col.Type = DataTypeEnum.adBoolean
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "ACTIVATE_ARTIST_GALERY"
        col.Type = DataTypeEnum.adBoolean
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "ACTIVATE_ALBUM_GALERY"
        col.Type = DataTypeEnum.adBoolean
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "GALERY_REFRESH_INTERVAL"
        col.Type = DataTypeEnum.adUnsignedTinyInt
        col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "GALERY_ALBUM_PICTUREBOX_SIZE"
        col.Type = DataTypeEnum.adUnsignedTinyInt
        col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "GALERY_ARTIST_PICTUREBOX_SIZE"
        col.Type = DataTypeEnum.adUnsignedTinyInt
        col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "SPLITTER_VERTICAL_DISTANCE"
        ' The two splitter columns are long integers rather than unsigned tiny integers, since
        ' their starting value of 250 is set later, and further values may go beyond a byte.
        col.Type = DataTypeEnum.adInteger
        col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "SPLITTER_HORIZONTAL_DISTANCE"
        col.Type = DataTypeEnum.adInteger
        col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "OUTLOOKBAR_BORN_IS_VISIBLE"
        col.Type = DataTypeEnum.adBoolean
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "OUTLOOKBAR_BORN_IS_LARGE"
        col.Type = DataTypeEnum.adBoolean
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "OUTLOOKBAR_DECEASED_IS_VISIBLE"
        col.Type = DataTypeEnum.adBoolean
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "OUTLOOKBAR_DECEASED_IS_LARGE"
        col.Type = DataTypeEnum.adBoolean
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "OUTLOOKBAR_LAST_VIEWED_IS_VISIBLE"
        col.Type = DataTypeEnum.adBoolean
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "OUTLOOKBAR_LAST_VIEWED_IS_LARGE"
        col.Type = DataTypeEnum.adBoolean
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "OUTLOOKBAR_LAST_ADDED_IS_VISIBLE"
        col.Type = DataTypeEnum.adBoolean
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "OUTLOOKBAR_LAST_ADDED_IS_LARGE"
        col.Type = DataTypeEnum.adBoolean
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "OUTLOOKBAR_WISHLIST_IS_VISIBLE"
        col.Type = DataTypeEnum.adBoolean
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        col = New ADOX.Column
        col.Name = "OUTLOOKBAR_WISHLIST_IS_LARGE"
        col.Type = DataTypeEnum.adBoolean
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        lstStatus.Items.Add("Aanpassen tabel TBL_013: verwijderen velden ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        ' The old columns are removed with ALTER TABLE statements passed to ns_Functions.DoRunSQL
        ' with pub_DB_Server_Type, rather than through the catalog used for the appends.
        strSQL = "ALTER TABLE TBL_013 DROP COLUMN AUDIOPAD;"
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "ALTER TABLE TBL_013 DROP COLUMN AUDIOPROGRAMMA;"
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "ALTER TABLE TBL_013 DROP COLUMN FRM_SPLASH_WEERGEVEN;"
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        lstStatus.Items.Add("Aanpassen tabel TBL_501: toevoegen velden ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        ' From here tbl points at TBL_501; its two new date columns are nullable and are not set
        ' by any later statement, so existing rows keep them empty.
        tbl = cat.Tables("TBL_501")
        col = New ADOX.Column
        col.Name = "DATUM_IN"
        col.Type = DataTypeEnum.adDate
        col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
        tbl.Columns.Append(col)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        tbl = cat.Tables("TBL_501")
        col = New ADOX.Column
        col.Name = "DATUM_WIJZIG"
        col.Type = DataTypeEnum.adDate
        col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
        tbl.Columns.Append(col)
        ' References are released and the catalog's connection is closed at the end of the Try,
        ' before the value updates below run through ns_Functions.DoRunSQL.
        col = Nothing
        tbl = Nothing
        cn = cat.ActiveConnection
        cn.Close()
        cat = Nothing
        Finally
            ' Runs whether the column work succeeds or throws; the state check closes cnn1 only if
            ' it is still open, so after the normal path no second Close is issued.
            If cnn1.State <> ADODB.ObjectStateEnum.adStateClosed Then cnn1.Close()
        End Try
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        lstStatus.Items.Add("Aanpassen tabel TBL_013: instellen parameters ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        ' No WHERE clause, so every row of TBL_013 gets these values. It must run after the
        ' appends, because it names all 24 new columns. The booleans get TRUE or 1, the four sort
        ' sequences, the two refresh flags and the three gallery numbers get 0, and each splitter
        ' distance gets 250.
        strSQL = "UPDATE TBL_013 SET " &
                            "TBL_013.OPEN_MUZIEKDATABASE_TODAY_AT_STARTUP = True, " &
                            "TBL_013.BORN_SORT_SEQUENCE = 0, " &
                            "TBL_013.DECEASED_SORT_SEQUENCE = 0, " &
                            "TBL_013.LAST_VIEWED_SORT_SEQUENCE = 0, " &
                            "TBL_013.LAST_ADDED_SORT_SEQUENCE = 0, " &
                            "TBL_013.LAST_VIEWED_REFRESH = 0, " &
                            "TBL_013.LAST_ADDED_REFRESH = 0, " &
                            "TBL_013.ACTIVATE_ARTIST_GALERY = TRUE, " &
                            "TBL_013.ACTIVATE_ALBUM_GALERY = TRUE, " &
                            "TBL_013.GALERY_REFRESH_INTERVAL = 0, " &
                            "TBL_013.GALERY_ARTIST_PICTUREBOX_SIZE = 0, " &
                            "TBL_013.GALERY_ALBUM_PICTUREBOX_SIZE = 0, " &
                            "TBL_013.SPLITTER_VERTICAL_DISTANCE = 250, " &
                            "TBL_013.SPLITTER_HORIZONTAL_DISTANCE = 250, " &
                            "TBL_013.OUTLOOKBAR_BORN_IS_VISIBLE = TRUE, " &
                            "TBL_013.OUTLOOKBAR_BORN_IS_LARGE = 1, " &
                            "TBL_013.OUTLOOKBAR_DECEASED_IS_VISIBLE = TRUE, " &
                            "TBL_013.OUTLOOKBAR_DECEASED_IS_LARGE = 1, " &
                            "TBL_013.OUTLOOKBAR_LAST_VIEWED_IS_VISIBLE = TRUE, " &
                            "TBL_013.OUTLOOKBAR_LAST_VIEWED_IS_LARGE = 1, " &
                            "TBL_013.OUTLOOKBAR_LAST_ADDED_IS_VISIBLE = TRUE, " &
                            "TBL_013.OUTLOOKBAR_LAST_ADDED_IS_LARGE = 1, " &
                            "TBL_013.OUTLOOKBAR_WISHLIST_IS_VISIBLE = TRUE, " &
                            "TBL_013.OUTLOOKBAR_WISHLIST_IS_LARGE = 1;"
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        lstStatus.Items.Add("Aanpassen tabel TBL_013 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' The version and release values are written last, so the table only reports version 12
        ' once every earlier step has run without throwing.
        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""12"", TBL_013.RELEASEDATUM = ""13-07-2010"""
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        Timer.Reset()
        Timer.Start()
        Do While Timer.ElapsedMilliseconds < wait
            Application.DoEvents()
        Loop
        Timer.Stop()
        ' Refresh forces the list to repaint at once, because no pause with DoEvents follows this
        ' final message.
        lstStatus.Items.Add("Upgrade-rountine naar DB-versie 12 klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()
    End Sub

End Class
