' Upgrades an Access database from the earlier schema to version 11 in one long procedure that
' runs on the UI thread. It opens its own ADODB connection to the file named by
' pub_MDB_DatabaseVerbinding and puts an ADOX catalog on it for the structural changes: two new
' columns on TBL_016, and the new table TBL_017 with its primary-key index. Row changes go through
' DoRunSQL with pub_DB_Server_Type: the TBL_017 seed rows, the Null corrections in TBL_502 and
' TBL_503, and the version in TBL_013. The steps must run in the order shown, because TBL_017 must
' exist before its index and rows, and the version is written only after everything else. Each
' step logs a line to lstStatus and is followed by a timed pause that keeps pumping window
' messages.
Imports System.Data.OleDb
Imports Bass
Imports TagLib
Imports csAudioCDLibrary
Imports MuziekDatabase.MuziekDatabase
Imports MuziekDatabase.MuziekDatabase.Functions


Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no parameters and returns nothing, and reports progress only through lstStatus.
    ''' Nothing here checks TBL_013.VERSIE or whether WIDTH, HEIGHT or TBL_017 already exist, so it
    ''' expects a database still at the earlier schema and a single run. There is no Try block. An
    ''' exception from any step goes to the caller with the earlier steps already applied and the
    ''' connection still open.
    ''' </summary>
    Public Sub DoUpgradeMDBTo11()
        Dim objADOX As New ADOX.Catalog
        Dim objADODBConnection As New ADODB.Connection
        Dim Str_SQL As String
        Dim Voortgang As New Stopwatch
        ' Length of each pause in milliseconds, held in an Integer despite its prefix.
        Dim Dbl_WagenTijd As Integer

        ' One second per pause, and changing it scales every pause. There are eight pauses, one of
        ' them doubled, so with 1000 the method waits 1+1+2+1+1+1+1+1 = 9 seconds in pauses alone.
        Dbl_WagenTijd = 1000

        lstStatus.Items.Add("Start upgrade-routine naar DB-versie 11.")
        ' Selecting the newest item scrolls the list box to it, so the latest status line stays in
        ' view. The same two-line pattern follows every status message.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' The data source is read from pub_MDB_DatabaseVerbinding.DataSource, so this connection
        ' points at the same file the rest of the program uses. ADOX uses it for every catalog
        ' change below, and it is closed at the end through objADOX.ActiveConnection.
        objADODBConnection.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & pub_MDB_DatabaseVerbinding.DataSource & ";Jet OLEDB:Engine Type=4;")
        ' Binding the catalog to the open connection makes objADOX.Tables show the tables
        ' currently in the file. It must happen before any Tables lookup or append.
        objADOX.ActiveConnection = objADODBConnection

        'Aanpassen tabel TBL_016.

        lstStatus.Items.Add("Aanpassen tabel TBL_016 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        Dim objADOXTable13 As ADOX.Table
        Dim objADOXColumn13 As ADOX.Column

        ' Looks up the existing table by name. If TBL_016 is missing, the collection lookup raises
        ' an error and the upgrade stops before any change is made.
        objADOXTable13 = objADOX.Tables("TBL_016")

        ' A new Column object is created for each field rather than reusing the one already
        ' appended. The same variable is reassigned for HEIGHT below.
        objADOXColumn13 = New ADOX.Column
        objADOXColumn13.Name = "WIDTH"
        ' adSmallInt is a 16-bit signed integer, so the stored values range from -32768 to 32767.
        objADOXColumn13.Type = ADOX.DataTypeEnum.adSmallInt
        ' Appending to the Columns collection of a table already in the catalog changes the table
        ' in the file at once. Existing rows have Null in the new column until something writes
        ' it.
        objADOXTable13.Columns.Append(objADOXColumn13, ADOX.DataTypeEnum.adVarWChar)

        'Pauze.

        Voortgang.Reset()
        ' Reset followed by Start makes ElapsedMilliseconds count from zero for this pause.
        ' Without the Reset, the reused Stopwatch would carry over time from earlier pauses and
        ' end the wait early.
        Voortgang.Start()

        ' Busy-wait of Dbl_WagenTijd milliseconds: the loop spins without sleeping and calls
        ' Application.DoEvents so the form repaints and stays responsive. Because DoEvents handles
        ' queued messages, user events on this or other forms can run in the middle of the
        ' upgrade.
        Do Until Voortgang.ElapsedMilliseconds >= Dbl_WagenTijd
            Application.DoEvents()
        Loop

        Voortgang.Stop()

        objADOXColumn13 = New ADOX.Column
        objADOXColumn13.Name = "HEIGHT"
        objADOXColumn13.Type = ADOX.DataTypeEnum.adSmallInt
        ' HEIGHT is added the same way as WIDTH: a 16-bit column appended directly to the stored
        ' TBL_016, with Null in existing rows.
        objADOXTable13.Columns.Append(objADOXColumn13, ADOX.DataTypeEnum.adVarWChar)

        'Pauze.

        Voortgang.Reset()
        Voortgang.Start()

        Do Until Voortgang.ElapsedMilliseconds >= Dbl_WagenTijd
            Application.DoEvents()
        Loop

        Voortgang.Stop()

        'Toevoegen tabel TBL_017.

        lstStatus.Items.Add("Toevoegen tabel TBL_017 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' The variable now holds a new, unattached Table object. Its columns are defined in memory
        ' and are written to the file only when the table is appended to the catalog.
        objADOXTable13 = New ADOX.Table

        Dim objADOXIndex01 As ADOX.Index
        Dim objADODBConnectionClose As ADODB.Connection

        With objADOXTable13
            .Name = "TBL_017"
            .Columns.Append("ID", ADOX.DataTypeEnum.adInteger)
            ' ParentCatalog must be set before provider-specific properties such as Autoincrement
            ' can be read or written. Those properties come from the provider behind the catalog's
            ' connection.
            .Columns("ID").ParentCatalog = objADOX
            ' With Autoincrement on, the engine numbers ID itself. That is why none of the INSERT
            ' statements below lists ID.
            .Columns("ID").Properties("Autoincrement").Value = True
            ' Seven characters exactly fit the form names seeded below; for example, FRM_102 is
            ' seven characters long. A longer form name would not fit this column.
            .Columns.Append("FORM_NAME", ADOX.DataTypeEnum.adVarWChar, 7)
            ' adUnsignedTinyInt holds 0 to 255, which limits COLUMN_INDEX and COLUMN_SHOW_INDEX to
            ' that range. The seeded positions run from 0 to 9.
            .Columns.Append("COLUMN_INDEX", ADOX.DataTypeEnum.adUnsignedTinyInt)
            .Columns.Append("COLUMN_NAME", ADOX.DataTypeEnum.adVarWChar, 45)
            .Columns.Append("COLUMN_FRIENDLY_NAME", ADOX.DataTypeEnum.adVarWChar, 45)
            .Columns.Append("COLUMN_SHOW_INDEX", ADOX.DataTypeEnum.adUnsignedTinyInt)
            ' COLUMN_WIDTH is a 16-bit signed integer like the new WIDTH and HEIGHT fields in
            ' TBL_016. Every seeded row sets it to 100.
            .Columns.Append("COLUMN_WIDTH", ADOX.DataTypeEnum.adSmallInt)
            .Columns.Append("COLUMN_SHOW", ADOX.DataTypeEnum.adBoolean)
        End With

        ' Appending the table to the catalog creates TBL_017 in the file. This must come before
        ' the index is added and before any INSERT, since both need the stored table.
        objADOX.Tables.Append(objADOXTable13)

        ' The index is built after the table exists in the catalog and is attached to that same
        ' Table object.
        objADOXIndex01 = New ADOX.Index
        With objADOXIndex01
            ' Unique, PrimaryKey and disallowed nulls together make ID the primary key, so every
            ' row needs a distinct, non-Null ID. The autoincrement setting supplies one for each
            ' inserted row.
            .Unique = True
            .PrimaryKey = True
            .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
            .Name = "index_ID"
            .Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)
        End With
        objADOXTable13.Indexes.Append(objADOXIndex01)

        ' Clearing these references releases the COM objects for the new index, column and table.
        ' The catalog itself stays in use until the connection is closed.
        objADOXIndex01 = Nothing
        objADOXColumn13 = Nothing
        objADOXTable13 = Nothing

        'Pauze.

        Voortgang.Reset()
        Voortgang.Start()

        ' This pause is twice as long, 2 × 1000 = 2000 ms. It comes right after the new table and
        ' its index are created and before the first row is written to it.
        Do Until Voortgang.ElapsedMilliseconds >= 2 * Dbl_WagenTijd
            Application.DoEvents()
        Loop

        Voortgang.Stop()

        'Instellen tabel TBL_017.

        lstStatus.Items.Add("Instellen tabel TBL_017 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Refresh repaints the list box at once. The INSERTs that follow keep the UI thread busy,
        ' so no normal repaint happens until the next pause pumps messages.
        lstStatus.Refresh()
        lstStatus.Focus()

        ' Each statement inserts one row through INSERT ... SELECT with constant values and no
        ' FROM clause, which Access accepts as a one-row source. Double quotes delimit text
        ' literals in Access SQL and appear doubled inside the VB string. Each row describes one
        ' grid column of a form. COLUMN_INDEX and COLUMN_SHOW_INDEX get the same position, and
        ' COLUMN_SHOW is TRUE only for the leading columns.
        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_102"" AS FORM_NAME, ""ARTIESTNAAM"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 0 AS COLUMN_INDEX, ""Artiestnaam"" AS COLUMN_FRIENDLY_NAME, 0 AS COLUMN_SHOW_INDEX;"

        ' The statement goes through DoRunSQL with pub_DB_Server_Type rather than through
        ' objADODBConnection, so the seed rows use whatever connection that helper uses.
        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        ' The FRM_102 set has seven rows at positions 0 to 6. Only ARTIESTNAAM is shown by
        ' default, and ORIGINELENAAM and every later field start hidden.
        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_102"" AS FORM_NAME, ""ORIGINELENAAM"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 1 AS COLUMN_INDEX, ""Eigen naam"" AS COLUMN_FRIENDLY_NAME, 1 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_102"" AS FORM_NAME, ""GENRE"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 2 AS COLUMN_INDEX, ""Genre"" AS COLUMN_FRIENDLY_NAME, 2 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_102"" AS FORM_NAME, ""DATUMA"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 3 AS COLUMN_INDEX, ""Geboren"" AS COLUMN_FRIENDLY_NAME, 3 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_102"" AS FORM_NAME, ""DATUMB"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 4 AS COLUMN_INDEX, ""Overleden"" AS COLUMN_FRIENDLY_NAME, 4 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_102"" AS FORM_NAME, ""LANDA"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 5 AS COLUMN_INDEX, ""Geb. land"" AS COLUMN_FRIENDLY_NAME, 5 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_102"" AS FORM_NAME, ""LANDB"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 6 AS COLUMN_INDEX, ""Standplaats"" AS COLUMN_FRIENDLY_NAME, 6 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        ' FRM_107 gets the same seven rows as FRM_102, with the same positions, labels and
        ' visibility.
        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_107"" AS FORM_NAME, ""ARTIESTNAAM"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 0 AS COLUMN_INDEX, ""Artiestnaam"" AS COLUMN_FRIENDLY_NAME, 0 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_107"" AS FORM_NAME, ""ORIGINELENAAM"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 1 AS COLUMN_INDEX, ""Eigen naam"" AS COLUMN_FRIENDLY_NAME, 1 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_107"" AS FORM_NAME, ""GENRE"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 2 AS COLUMN_INDEX, ""Genre"" AS COLUMN_FRIENDLY_NAME, 2 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_107"" AS FORM_NAME, ""DATUMA"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 3 AS COLUMN_INDEX, ""Geboren"" AS COLUMN_FRIENDLY_NAME, 3 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_107"" AS FORM_NAME, ""DATUMB"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 4 AS COLUMN_INDEX, ""Overleden"" AS COLUMN_FRIENDLY_NAME, 4 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_107"" AS FORM_NAME, ""LANDA"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 5 AS COLUMN_INDEX, ""Geb. land"" AS COLUMN_FRIENDLY_NAME, 5 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_107"" AS FORM_NAME, ""LANDB"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 6 AS COLUMN_INDEX, ""Standplaats"" AS COLUMN_FRIENDLY_NAME, 6 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        ' FRM_101 gets eight rows at positions 0 to 7. ARTIESTNAAM and TITEL are shown by default
        ' and the other six are hidden.
        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_101"" AS FORM_NAME, ""ARTIESTNAAM"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 0 AS COLUMN_INDEX, ""Artiestnaam"" AS COLUMN_FRIENDLY_NAME, 0 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_101"" AS FORM_NAME, ""TITEL"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 1 AS COLUMN_INDEX, ""Titel"" AS COLUMN_FRIENDLY_NAME, 1 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_101"" AS FORM_NAME, ""UITVOERING"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 2 AS COLUMN_INDEX, ""Uitvoering"" AS COLUMN_FRIENDLY_NAME, 2 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_101"" AS FORM_NAME, ""COMPONIST"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 3 AS COLUMN_INDEX, ""Componist"" AS COLUMN_FRIENDLY_NAME, 3 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_101"" AS FORM_NAME, ""GENRE"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 4 AS COLUMN_INDEX, ""Genre"" AS COLUMN_FRIENDLY_NAME, 4 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_101"" AS FORM_NAME, ""JAAR"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 5 AS COLUMN_INDEX, ""Jaar"" AS COLUMN_FRIENDLY_NAME, 5 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_101"" AS FORM_NAME, ""TAAL"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 6 AS COLUMN_INDEX, ""Taal"" AS COLUMN_FRIENDLY_NAME, 6 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_101"" AS FORM_NAME, ""KWALITEIT"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 7 AS COLUMN_INDEX, ""Kwaliteit"" AS COLUMN_FRIENDLY_NAME, 7 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        ' The value Frm_103 is written in mixed case, unlike FRM_101 and FRM_104, and is stored
        ' exactly as given. Its eight rows mirror the FRM_101 set.
        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_103"" AS FORM_NAME, ""ARTIESTNAAM"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 0 AS COLUMN_INDEX, ""Artiestnaam"" AS COLUMN_FRIENDLY_NAME, 0 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_103"" AS FORM_NAME, ""TITEL"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 1 AS COLUMN_INDEX, ""Titel"" AS COLUMN_FRIENDLY_NAME, 1 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_103"" AS FORM_NAME, ""UITVOERING"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 2 AS COLUMN_INDEX, ""Uitvoering"" AS COLUMN_FRIENDLY_NAME, 2 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_103"" AS FORM_NAME, ""COMPONIST"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 3 AS COLUMN_INDEX, ""Componist"" AS COLUMN_FRIENDLY_NAME, 3 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_103"" AS FORM_NAME, ""GENRE"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 4 AS COLUMN_INDEX, ""Genre"" AS COLUMN_FRIENDLY_NAME, 4 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_103"" AS FORM_NAME, ""JAAR"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 5 AS COLUMN_INDEX, ""Jaar"" AS COLUMN_FRIENDLY_NAME, 5 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_103"" AS FORM_NAME, ""TAAL"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 6 AS COLUMN_INDEX, ""Taal"" AS COLUMN_FRIENDLY_NAME, 6 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_103"" AS FORM_NAME, ""KWALITEIT"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 7 AS COLUMN_INDEX, ""Kwaliteit"" AS COLUMN_FRIENDLY_NAME, 7 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        ' FRM_104 has the longest set, ten rows numbered 0 to 9. DISC_KANT and TRACKNUMMER come
        ' first, and they are shown by default along with ARTIESTNAAM and TITEL. This shift puts
        ' TAAL and KWALITEIT at positions 8 and 9 here, against 6 and 7 in FRM_101 and Frm_103.
        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_104"" AS FORM_NAME, ""DISC_KANT"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 0 AS COLUMN_INDEX, ""Disc / kant"" AS COLUMN_FRIENDLY_NAME, 0 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_104"" AS FORM_NAME, ""TRACKNUMMER"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 1 AS COLUMN_INDEX, ""Track"" AS COLUMN_FRIENDLY_NAME, 1 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_104"" AS FORM_NAME, ""ARTIESTNAAM"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 2 AS COLUMN_INDEX, ""Artiestnaam"" AS COLUMN_FRIENDLY_NAME, 2 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_104"" AS FORM_NAME, ""TITEL"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 3 AS COLUMN_INDEX, ""Titel"" AS COLUMN_FRIENDLY_NAME, 3 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_104"" AS FORM_NAME, ""UITVOERING"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 4 AS COLUMN_INDEX, ""Uitvoering"" AS COLUMN_FRIENDLY_NAME, 4 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_104"" AS FORM_NAME, ""COMPONIST"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 5 AS COLUMN_INDEX, ""Componist"" AS COLUMN_FRIENDLY_NAME, 5 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_104"" AS FORM_NAME, ""GENRE"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 6 AS COLUMN_INDEX, ""Genre"" AS COLUMN_FRIENDLY_NAME, 6 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_104"" AS FORM_NAME, ""JAAR"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 7 AS COLUMN_INDEX, ""Jaar"" AS COLUMN_FRIENDLY_NAME, 7 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_104"" AS FORM_NAME, ""TAAL"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 8 AS COLUMN_INDEX, ""Taal"" AS COLUMN_FRIENDLY_NAME, 8 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""FRM_104"" AS FORM_NAME, ""KWALITEIT"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 9 AS COLUMN_INDEX, ""Kwaliteit"" AS COLUMN_FRIENDLY_NAME, 9 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        ' Frm_105 has eight rows. Compared with FRM_101 it has LABEL at position 4 and no
        ' COMPONIST, and JAAR moves up to position 2.
        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_105"" AS FORM_NAME, ""ARTIESTNAAM"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 0 AS COLUMN_INDEX, ""Artiestnaam"" AS COLUMN_FRIENDLY_NAME, 0 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_105"" AS FORM_NAME, ""TITEL"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 1 AS COLUMN_INDEX, ""Titel"" AS COLUMN_FRIENDLY_NAME, 1 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_105"" AS FORM_NAME, ""JAAR"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 2 AS COLUMN_INDEX, ""Jaar"" AS COLUMN_FRIENDLY_NAME, 2 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_105"" AS FORM_NAME, ""GENRE"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 3 AS COLUMN_INDEX, ""Genre"" AS COLUMN_FRIENDLY_NAME, 3 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_105"" AS FORM_NAME, ""LABEL"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 4 AS COLUMN_INDEX, ""Label"" AS COLUMN_FRIENDLY_NAME, 4 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_105"" AS FORM_NAME, ""UITVOERING"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 5 AS COLUMN_INDEX, ""Uitvoering"" AS COLUMN_FRIENDLY_NAME, 5 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_105"" AS FORM_NAME, ""TAAL"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 6 AS COLUMN_INDEX, ""Taal"" AS COLUMN_FRIENDLY_NAME, 6 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_105"" AS FORM_NAME, ""KWALITEIT"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 7 AS COLUMN_INDEX, ""Kwaliteit"" AS COLUMN_FRIENDLY_NAME, 7 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        ' Frm_106 repeats the Frm_105 set exactly: eight rows with the same positions, labels and
        ' visibility.
        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_106"" AS FORM_NAME, ""ARTIESTNAAM"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 0 AS COLUMN_INDEX, ""Artiestnaam"" AS COLUMN_FRIENDLY_NAME, 0 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_106"" AS FORM_NAME, ""TITEL"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 1 AS COLUMN_INDEX, ""Titel"" AS COLUMN_FRIENDLY_NAME, 1 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_106"" AS FORM_NAME, ""JAAR"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 2 AS COLUMN_INDEX, ""Jaar"" AS COLUMN_FRIENDLY_NAME, 2 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_106"" AS FORM_NAME, ""GENRE"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 3 AS COLUMN_INDEX, ""Genre"" AS COLUMN_FRIENDLY_NAME, 3 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_106"" AS FORM_NAME, ""LABEL"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 4 AS COLUMN_INDEX, ""Label"" AS COLUMN_FRIENDLY_NAME, 4 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_106"" AS FORM_NAME, ""UITVOERING"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 5 AS COLUMN_INDEX, ""Uitvoering"" AS COLUMN_FRIENDLY_NAME, 5 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_106"" AS FORM_NAME, ""TAAL"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 6 AS COLUMN_INDEX, ""Taal"" AS COLUMN_FRIENDLY_NAME, 6 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
                  "SELECT ""Frm_106"" AS FORM_NAME, ""KWALITEIT"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 7 AS COLUMN_INDEX, ""Kwaliteit"" AS COLUMN_FRIENDLY_NAME, 7 AS COLUMN_SHOW_INDEX;"

        ' This is the last of the 56 seed rows, 7 + 7 + 8 + 8 + 10 + 8 + 8 across the seven form
        ' names.
        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        'Pauze.

        Voortgang.Reset()
        Voortgang.Start()

        Do Until Voortgang.ElapsedMilliseconds >= Dbl_WagenTijd
            Application.DoEvents()
        Loop

        Voortgang.Stop()

        'Corrigeren tabel TBL_502.

        lstStatus.Items.Add("Corrigeren tabel TBL_502: velden Film, Musical en TV-serie ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        lstStatus.Refresh()
        lstStatus.Focus()

        ' Null values in the FILM, MUSICAL and TVSERIE Yes/No fields become FALSE, and rows
        ' already TRUE or FALSE are left untouched. Running these UPDATEs again therefore changes
        ' nothing, and the three statements do not depend on each other's order.
        Str_SQL = "UPDATE TBL_502 SET TBL_502.FILM = FALSE WHERE TBL_502.FILM IS NULL;"
        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "UPDATE TBL_502 SET TBL_502.MUSICAL = FALSE WHERE TBL_502.MUSICAL IS NULL;"
        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "UPDATE TBL_502 SET TBL_502.TVSERIE = FALSE WHERE TBL_502.TVSERIE IS NULL;"
        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        'Pauze.

        Voortgang.Reset()
        Voortgang.Start()

        Do Until Voortgang.ElapsedMilliseconds >= Dbl_WagenTijd
            Application.DoEvents()
        Loop

        Voortgang.Stop()

        'Corrigeren tabel TBL_503.

        lstStatus.Items.Add("Corrigeren tabel TBL_503: velden Film, Musical en TV-serie ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        lstStatus.Refresh()
        lstStatus.Focus()

        ' The same Null-to-FALSE correction is applied to the three flags in TBL_503, with the
        ' same idempotent behaviour.
        Str_SQL = "UPDATE TBL_503 SET TBL_503.FILM = FALSE WHERE TBL_503.FILM IS NULL;"
        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "UPDATE TBL_503 SET TBL_503.MUSICAL = FALSE WHERE TBL_503.MUSICAL IS NULL;"
        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        Str_SQL = "UPDATE TBL_503 SET TBL_503.TVSERIE = FALSE WHERE TBL_503.TVSERIE IS NULL;"
        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        'Pauze.

        Voortgang.Reset()
        Voortgang.Start()

        Do Until Voortgang.ElapsedMilliseconds >= Dbl_WagenTijd
            Application.DoEvents()
        Loop

        Voortgang.Stop()

        'Aanpassen DBVERSIE.

        Str_SQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""11"", TBL_013.RELEASEDATUM = ""01-06-2009"""
        ' There is no WHERE clause, so every row of TBL_013 receives version 11 and the new
        ' release text, both stored as quoted text. This runs after all schema and data steps, so
        ' an exception earlier leaves the old version recorded.
        DoRunSQL(Str_SQL, pub_DB_Server_Type)

        'Pauze.

        Voortgang.Reset()
        Voortgang.Start()

        Do Until Voortgang.ElapsedMilliseconds >= Dbl_WagenTijd
            Application.DoEvents()
        Loop

        Voortgang.Stop()

        'Alles wat open is, afsluiten.

        objADODBConnectionClose = objADOX.ActiveConnection
        objADODBConnectionClose.Close()

        ' The catalog is released after its connection is closed and is not used again in this
        ' method.
        objADOX = Nothing

        'Pauze.

        Voortgang.Reset()
        Voortgang.Start()

        ' A last one-second pause runs after the connection is closed and before the completion
        ' message.
        Do Until Voortgang.ElapsedMilliseconds >= Dbl_WagenTijd
            Application.DoEvents()
        Loop

        Voortgang.Stop()

        ' This message is added only when every step above finished without an exception, so its
        ' presence in lstStatus marks a completed upgrade.
        lstStatus.Items.Add("Upgrade-rountine naar DB-versie 11 klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        lstStatus.Refresh()
        lstStatus.Focus()

    End Sub

End Class
