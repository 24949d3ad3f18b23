' Upgrades a MySQL music database schema in place to version 10 and then version 12 by sending a
' fixed sequence of SQL statements through ns_Functions.DoRunSQL, always passing the shared
' pub_DB_Server_Type. Both routines are part of the Frm_011 form and write each step to the
' lstStatus list, then busy-wait about one second with Application.DoEvents so the message is
' painted before the next statement runs. The version 10 routine turns free-text country and
' language columns into foreign keys to new lookup tables, using temporary tables to collect the
' distinct names. The version 12 routine adds settings columns and fills missing dates. Each
' routine writes its version number to TBL_013 as its last statement.
Imports MySql.Data.MySqlClient
Imports nsDatabaseTools.clsDatabaseTools
Imports ADOX
Imports MuziekDatabase.MuziekDatabase.Functions
Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Runs the version 10 steps in an order that matters: it adds the ID columns, creates the lookup
  ''' tables and adds the foreign keys first. It then copies the old text values into the temporary
  ''' tables, builds the lookup rows from them and sets the IDs by joining on the name. Only after
  ''' that does it clear the old text and drop the temporary tables. Moving the clearing before the
  ''' join updates would leave nothing to match, and every new ID would stay NULL.
  ''' </summary>
  Public Sub DoUpgradeMySQLTo10()

    ' One stopwatch serves every pause in this method, so it is reset before each start; without
    ' Reset the elapsed time would keep growing and later pauses would end at once.
    Dim mySW As New System.Diagnostics.Stopwatch
    ' The pause length in milliseconds, compared against ElapsedMilliseconds; 1000 gives about one
    ' second per step.
    Dim sng_Timeout As Integer = 1000
    Dim str_SQL As String

    lstStatus.Items.Add("Start upgrade-routine voor DB-versie 10.")
    ' Selecting the last item scrolls the list so the newest status line stays visible.
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    ' Refresh repaints the list at once, because the method keeps the UI thread busy for its whole
    ' run.
    lstStatus.Refresh()
    lstStatus.Focus()
    lstStatus.Items.Add("Aanpassen tabel TBL_501: toevoegen veld ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    ' Busy-waits until the time is up while DoEvents handles pending messages, so the status line
    ' is drawn and the window keeps responding. This costs about one second per step, and the same
    ' pattern repeats before each group of statements.
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()

    '   Tabel TBL_501 aanpassen
    str_SQL = "ALTER TABLE TBL_501 ADD COLUMN LAND_A_ID INTEGER AFTER FOTO, ADD COLUMN LAND_B_ID INTEGER AFTER LAND_A_ID;"                 ' toevoegen 2 nieuwe velden
    ' Both new columns start as NULL in every existing row; they are filled later by the join
    ' updates against TBL_107.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)
    ' These indexes are in place before R049 and R050 are added, and MySQL can use them for those
    ' foreign keys.
    str_SQL = "ALTER TABLE TBL_501 ADD INDEX index_LAND_A_ID (LAND_A_ID), ADD INDEX index_LAND_B_ID (LAND_B_ID);"                           ' toevoegen indexen
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    lstStatus.Items.Add("Aanpassen tabel TBL_502: toevoegen veld ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()

    '   Tabel TBL_502 aanpassen
    str_SQL = "ALTER TABLE TBL_502 ADD COLUMN TAAL_ID INTEGER AFTER HDA_LOCATIE;"                                                           ' toevoegen nieuw veld
    ' The new TAAL_ID stays NULL until the TBL_108 join update sets it.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)
    str_SQL = "ALTER TABLE TBL_502 ADD INDEX index_TAAL_ID (TAAL_ID);"                                                                      ' toevoegen nieuwe index
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    lstStatus.Items.Add("Aanpassen tabel TBL_503: toevoegen veld ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()

    '   Tabel TBL_503 aanpassen
    str_SQL = "ALTER TABLE TBL_503 ADD COLUMN TAAL_ID INTEGER AFTER HDA_BESTAND_NAAM;"                                                      ' toevoegen nieuw veld
    ' This is the same change as for TBL_502, so both tables will point into the one language
    ' table TBL_108.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)
    str_SQL = "ALTER TABLE TBL_503 ADD INDEX index_TAAL_ID (TAAL_ID);"                                                                      ' toevoegen nieuwe index
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    lstStatus.Items.Add("Toevoegen tabel TBL_TEMP_107 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()

    '   Tijdelijke tabel TBL_TEMP_107, waar de landen uit tabel 501 geïmporteerd worden, toevoegen
    str_SQL = "CREATE TABLE TBL_TEMP_107 (LAND VARCHAR(100) ) ENGINE = InnoDB;"                                                             ' aanmaken tijdelijke tabel TBL_TEMP_107
    ' This holds only raw names, with no key or constraint, so duplicates and empty values can
    ' land here before they are grouped out.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    lstStatus.Items.Add("Toevoegen tabel TBL_TEMP_108 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()

    '   Tijdelijke tabel TBL_TEMP_108, waar alle taalstringen uit tabel 502 en 503 geïmporteerd worden, toevoegen
    str_SQL = "CREATE TABLE TBL_TEMP_108 (TAAL VARCHAR(100) ) ENGINE = InnoDB;"                                                             ' aanmaken tijdelijke tabel TBL_TEMP_108
    ' This collects the language strings of both TBL_502 and TBL_503, so they share a single set
    ' of lookup IDs.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    lstStatus.Items.Add("Toevoegen tabel TBL_107 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()

    '   Tabel TBL_107 toevoegen
    str_SQL = "CREATE TABLE TBL_107 ( " &
              "LAND_ID INTEGER(10) NOT NULL AUTO_INCREMENT, " &
              "LAND VARCHAR(100) NOT NULL DEFAULT '', " &
              "PRIMARY KEY (LAND_ID), " &
              "INDEX index_LAND (LAND) " &
              ") ENGINE = InnoDB;"                                                                                                              ' aanmaken tabel TBL_107
    ' This is the country lookup table. LAND_ID is assigned by AUTO_INCREMENT, and the index on
    ' LAND speeds up the name join used later to fill LAND_A_ID and LAND_B_ID.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    lstStatus.Items.Add("Toevoegen tabel TBL_108 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()

    '   Tabel TBL_108 toevoegen
    str_SQL = "CREATE TABLE TBL_108 ( " &
              "TAAL_ID INTEGER(10) NOT NULL AUTO_INCREMENT, " &
              "TAAL VARCHAR(100) NOT NULL DEFAULT '', " &
              "PRIMARY KEY (TAAL_ID), " &
              "INDEX index_TAAL (TAAL) " &
              ") ENGINE = InnoDB;"                                                                                                              ' aanmaken tabel TBL_108
    ' This is the language lookup table, built the same way as TBL_107. Its TAAL index serves the
    ' joins against TBL_502.TAAL and TBL_503.TAAL.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    lstStatus.Items.Add("Toevoegen relaties R049 en R050 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()

    '   Toegoegen relaties
    str_SQL = "ALTER TABLE TBL_501 " &
              "ADD CONSTRAINT R049 " &
              "FOREIGN KEY R049 ( LAND_A_ID ) " &
              "REFERENCES TBL_107 (LAND_ID) " &
              "ON DELETE RESTRICT ON UPDATE RESTRICT, " &
              "ADD CONSTRAINT R050 " &
              "FOREIGN KEY R050 (LAND_B_ID) " &
              "REFERENCES TBL_107 (LAND_ID) " &
              "ON DELETE RESTRICT ON UPDATE RESTRICT;"                                                                                          ' toevoegen relaties R049 en R050
    ' Both country columns reference the same TBL_107. The constraints can be added while the
    ' lookup table is still empty, because every LAND_A_ID and LAND_B_ID is NULL at this point.
    ' With RESTRICT, a TBL_107 row that is still referenced cannot be deleted, and its LAND_ID
    ' cannot be changed.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)
    lstStatus.Items.Add("Toevoegen relaties R051 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "ALTER TABLE TBL_502 " &
              "ADD CONSTRAINT R051 " &
              "FOREIGN KEY R051 ( TAAL_ID ) " &
              "REFERENCES TBL_108 (TAAL_ID) " &
              "ON DELETE RESTRICT ON UPDATE RESTRICT;"                                                                                          ' toevoegen relatie R051
    ' This must come after TBL_108 is created; the TAAL_ID values are still all NULL, so existing
    ' rows do not break the constraint.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)
    lstStatus.Items.Add("Toevoegen relaties R052 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "ALTER TABLE TBL_503 " &
              "ADD CONSTRAINT R052 " &
              "FOREIGN KEY R052 ( TAAL_ID ) " &
              "REFERENCES TBL_108 (TAAL_ID) " &
              "ON DELETE RESTRICT ON UPDATE RESTRICT;"                                                                                          ' toevoegen relaties R052
    ' Like R051, this points TBL_503.TAAL_ID at the shared TBL_108.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    '   Landen van tabel 501 in TBL_TEMP_107 insert into van alle landen uit de 2 tabellen TBL_501.LANDA en TBL_501.LANDB
    lstStatus.Items.Add("Migreren data naar TBL_TEMP_107 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "INSERT INTO TBL_TEMP_107 ( LAND ) SELECT TBL_501.LANDA FROM TBL_501;"                                                         ' insert into van alle landen uit tabel TBL_501.LANDA
    ' Country names come from both LANDA and LANDB, so the temporary table gets two rows per
    ' TBL_501 row, duplicates included.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)
    str_SQL = "INSERT INTO TBL_TEMP_107 ( LAND ) SELECT TBL_501.LANDB FROM TBL_501;"                                                         ' insert into van alle landen uit tabel TBL_501.LANDB
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    '   Taalstringen van tabel 502 en 503 in TBL_TEMP_108 insert into van alle taalstrings uit TBL_502.TAAL en TBL_503.TAAL
    lstStatus.Items.Add("Migreren data naar TBL_TEMP_108 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "INSERT INTO TBL_TEMP_108 ( TAAL ) SELECT TBL_502.TAAL FROM TBL_502;"                                                          ' insert into van alle taalstrings uit tabel TBL_502.TAAL
    ' Language strings from both tables go into one list; a language used in both tables appears
    ' here more than once.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)
    str_SQL = "INSERT INTO TBL_TEMP_108 ( TAAL ) SELECT TBL_503.TAAL FROM TBL_503;"                                                          ' insert into van alle taalstrings uit tabel TBL_503.TAAL
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    '   Migreren land uit TBL_TEMP_107 naar TBL_107
    lstStatus.Items.Add("Migreren data naar TBL_107 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "INSERT INTO TBL_107 ( LAND ) " &
              "SELECT TBL_TEMP_107.LAND " &
              "FROM TBL_TEMP_107 " &
              "GROUP BY TBL_TEMP_107.LAND " &
              "HAVING TBL_TEMP_107.LAND <> """" AND TBL_TEMP_107.LAND Is Not Null;"                                                            ' insert gegroepeerdr lijst landen uit TBL_TEMP_107
    ' GROUP BY reduces the list to distinct names, and HAVING drops empty strings and NULLs. For
    ' example, LANDA values X, X, Y and LANDB values Y, '' give temporary rows X, X, Y, Y, ''.
    ' TBL_107 then receives only X and Y, each with its own AUTO_INCREMENT ID.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    '   Migreren taalstrings uit TBL_TEMP_108 naar TBL_108
    lstStatus.Items.Add("Migreren data naar TBL_108 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "INSERT INTO TBL_108 ( TAAL ) " &
              "SELECT TBL_TEMP_108.TAAL " &
              "FROM TBL_TEMP_108 " &
              "GROUP BY TBL_TEMP_108.TAAL " &
              "HAVING TBL_TEMP_108.TAAL <> """" AND TBL_TEMP_108.TAAL Is Not Null;"                                                            ' insert gegroepeerdr lijst taalstrings uit TBL_TEMP_108
    ' The same distinct, non-empty filtering applies to the language strings, so each language
    ' name gets exactly one TAAL_ID.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    '   Updaten tabel TBL_501
    lstStatus.Items.Add("Bijwerken tabel TBL_501 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "UPDATE TBL_501 " &
              "INNER JOIN TBL_107 ON TBL_501.LANDA = TBL_107.LAND " &
              "SET TBL_501.LAND_A_ID = TBL_107.LAND_ID;"                                                                                       ' bijwerken van land a_id in TBL_501 bij alle landen uit TBL_501.LANDA
    ' This uses the MySQL multi-table UPDATE: each row whose LANDA equals a TBL_107.LAND takes
    ' that LAND_ID. Rows whose LANDA was empty or NULL have no match and keep LAND_A_ID as NULL.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)
    str_SQL = "UPDATE TBL_501 " &
              "INNER JOIN TBL_107 ON TBL_501.LANDB = TBL_107.LAND " &
              "SET TBL_501.LAND_B_ID = TBL_107.LAND_ID;"                                                                                       ' bijwerken van land b_id in TBL_501 bij alle landen uit TBL_501.LANDB
    ' LANDB is matched separately, so a row can end up with a country in only one of the two ID
    ' columns.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)
    '   Null-en landnamen in tabel 501
    str_SQL = "UPDATE TBL_501 SET TBL_501.LANDA = Null;"
    ' This must run after both join updates, because they read LANDA and LANDB. Every row is
    ' cleared because there is no WHERE clause.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)
    str_SQL = "UPDATE TBL_501 SET TBL_501.LANDB = Null;"
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    '   Updaten tabel TBL_502
    lstStatus.Items.Add("Bijwerken tabel TBL_502 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "UPDATE TBL_502 " &
              "INNER JOIN TBL_108 ON TBL_502.TAAL = TBL_108.TAAL " &
              "SET TBL_502.TAAL_ID = TBL_108.TAAL_ID;"                                                                                         ' bijwerken van taal_id in TBL_502 bij alle taalstrings uit TBL_502.TAAL
    ' This maps each TBL_502 language string to its TBL_108 ID by exact name match; unmatched rows
    ' keep a NULL TAAL_ID.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    '   Null-en taalstringen in tabel 502
    str_SQL = "UPDATE TBL_502 SET TBL_502.TAAL = Null;"
    ' The text is cleared only after the join above has read it.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    '   Updaten tabel TBL_503
    lstStatus.Items.Add("Bijwerken tabel TBL_503 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "UPDATE TBL_503 " &
              "INNER JOIN TBL_108 ON TBL_503.TAAL = TBL_108.TAAL " &
              "SET TBL_503.TAAL_ID = TBL_108.TAAL_ID;"                                                                                         ' bijwerken van taal_id in TBL_503 bij alle taalstrings uit TBL_503.TAAL
    ' This is the same name match for TBL_503, against the shared TBL_108.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    '   Null-en taalstringen in tabel 503
    str_SQL = "UPDATE TBL_503 SET TBL_503.TAAL = Null;"
    ' TBL_503.TAAL is cleared for every row, after its ID has been set.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    lstStatus.Items.Add("Verwijderen tabel TBL_TEMP_107 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()

    '   Verwijderen tijdelijke tabel TBL_TEMP_107
    str_SQL = "DROP TABLE TBL_TEMP_107;"
    ' The temporary tables are needed only while TBL_107 and TBL_108 are filled, so they are
    ' dropped at the end.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    lstStatus.Items.Add("Verwijderen tabel TBL_TEMP_108 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()

    '   Verwijderen tijdelijke tabel TBL_TEMP_108
    str_SQL = "DROP TABLE TBL_TEMP_108;"
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    '   Naar nieuwe versie gaan ************************************************************
    str_SQL = "UPDATE TBL_013 " &
              "SET TBL_013.VERSIE = ""10"", " &
              "TBL_013.RELEASEDATUM = ""17-10-2009"""
    ' This has no WHERE clause, so every TBL_013 row gets version 10. It runs last, so the version
    ' is written only after all earlier statements have been sent.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)
    lstStatus.Items.Add("Upgrade-rountine naar DB-versie 10 klaar!")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Refresh()
    lstStatus.Focus()
  End Sub
  ''' <summary>
  ''' Upgrades to version 12 in this order: add the settings columns to TBL_013 and drop three old
  ''' ones, then add date columns to TBL_501. Next it fills the new settings and fills missing dates
  ''' in TBL_501, TBL_502 and TBL_503. The parameter UPDATE has to follow the ALTER, because it
  ''' writes to the columns that ALTER creates.
  ''' </summary>
  Public Sub DoUpgradeMySQLTo12()

    ' As in the version 10 routine, the stopwatch is reused and reset before each pause.
    Dim mySW As New System.Diagnostics.Stopwatch
    Dim sng_Timeout As Integer = 1000
    Dim str_SQL As String

    lstStatus.Items.Add("Start upgrade-routine naar DB-versie 12.")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Refresh()
    lstStatus.Focus()
    lstStatus.Items.Add("Aanpassen tabel TBL_013: toevoegen velden ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()

    '   Tabel 013 toevoegen velden
    str_SQL = "ALTER TABLE TBL_013 " &
              "ADD COLUMN OPEN_MUZIEKDATABASE_TODAY_AT_STARTUP BOOLEAN NOT NULL DEFAULT 0 AFTER ARTIESTFOTOPAD, " &
              "ADD COLUMN BORN_SORT_SEQUENCE TINYINT UNSIGNED AFTER OPEN_MUZIEKDATABASE_TODAY_AT_STARTUP, " &
              "ADD COLUMN DECEASED_SORT_SEQUENCE TINYINT UNSIGNED AFTER BORN_SORT_SEQUENCE, " &
              "ADD COLUMN LAST_VIEWED_SORT_SEQUENCE TINYINT UNSIGNED AFTER DECEASED_SORT_SEQUENCE, " &
              "ADD COLUMN LAST_ADDED_SORT_SEQUENCE TINYINT UNSIGNED AFTER LAST_VIEWED_SORT_SEQUENCE," &
              "ADD COLUMN LAST_VIEWED_REFRESH BOOLEAN NOT NULL DEFAULT 0 AFTER LAST_ADDED_SORT_SEQUENCE, " &
              "ADD COLUMN LAST_ADDED_REFRESH BOOLEAN NOT NULL DEFAULT 0 AFTER LAST_VIEWED_REFRESH, " &
              "ADD COLUMN ACTIVATE_ARTIST_GALERY BOOLEAN NOT NULL DEFAULT 0 AFTER LAST_ADDED_REFRESH, " &
              "ADD COLUMN ACTIVATE_ALBUM_GALERY BOOLEAN NOT NULL DEFAULT 0 AFTER ACTIVATE_ARTIST_GALERY, " &
              "ADD COLUMN GALERY_REFRESH_INTERVAL TINYINT UNSIGNED AFTER ACTIVATE_ALBUM_GALERY, " &
              "ADD COLUMN GALERY_ARTIST_PICTUREBOX_SIZE TINYINT UNSIGNED AFTER GALERY_REFRESH_INTERVAL, " &
              "ADD COLUMN GALERY_ALBUM_PICTUREBOX_SIZE TINYINT UNSIGNED AFTER GALERY_ARTIST_PICTUREBOX_SIZE, " &
              "ADD COLUMN SPLITTER_VERTICAL_DISTANCE INTEGER AFTER GALERY_ALBUM_PICTUREBOX_SIZE, " &
              "ADD COLUMN SPLITTER_HORIZONTAL_DISTANCE INTEGER AFTER SPLITTER_VERTICAL_DISTANCE, " &
              "ADD COLUMN OUTLOOKBAR_BORN_IS_VISIBLE BOOLEAN NOT NULL DEFAULT 0 AFTER SPLITTER_HORIZONTAL_DISTANCE, " &
              "ADD COLUMN OUTLOOKBAR_BORN_IS_LARGE BOOLEAN NOT NULL DEFAULT 0 AFTER OUTLOOKBAR_BORN_IS_VISIBLE, " &
              "ADD COLUMN OUTLOOKBAR_DECEASED_IS_VISIBLE BOOLEAN NOT NULL DEFAULT 0 AFTER OUTLOOKBAR_BORN_IS_LARGE, " &
              "ADD COLUMN OUTLOOKBAR_DECEASED_IS_LARGE BOOLEAN NOT NULL DEFAULT 0 AFTER OUTLOOKBAR_DECEASED_IS_VISIBLE, " &
              "ADD COLUMN OUTLOOKBAR_LAST_VIEWED_IS_VISIBLE BOOLEAN NOT NULL DEFAULT 0 AFTER OUTLOOKBAR_DECEASED_IS_LARGE, " &
              "ADD COLUMN OUTLOOKBAR_LAST_VIEWED_IS_LARGE BOOLEAN NOT NULL DEFAULT 0 AFTER OUTLOOKBAR_LAST_VIEWED_IS_VISIBLE, " &
              "ADD COLUMN OUTLOOKBAR_LAST_ADDED_IS_VISIBLE BOOLEAN NOT NULL DEFAULT 0 AFTER OUTLOOKBAR_LAST_VIEWED_IS_LARGE, " &
              "ADD COLUMN OUTLOOKBAR_LAST_ADDED_IS_LARGE BOOLEAN NOT NULL DEFAULT 0 AFTER OUTLOOKBAR_LAST_ADDED_IS_VISIBLE, " &
              "ADD COLUMN OUTLOOKBAR_WISHLIST_IS_VISIBLE BOOLEAN NOT NULL DEFAULT 0 AFTER OUTLOOKBAR_LAST_ADDED_IS_LARGE, " &
              "ADD COLUMN OUTLOOKBAR_WISHLIST_IS_LARGE BOOLEAN NOT NULL DEFAULT 0 AFTER OUTLOOKBAR_WISHLIST_IS_VISIBLE;"
    ' Each column is placed AFTER the one added just before it in the same statement, so they
    ' appear as one ordered block after ARTIESTFOTOPAD, which must already exist. The BOOLEAN
    ' columns default to 0. The TINYINT UNSIGNED columns have no default, so they hold NULL until
    ' the UPDATE below sets them. They accept values from 0 to 255.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    '   Tabel 013: velden verwijderen
    lstStatus.Items.Add("Aanpassen tabel TBL_013: verwijderen velden ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "ALTER TABLE TBL_013 " &
              "DROP COLUMN AUDIOPAD, " &
              "DROP COLUMN AUDIOPROGRAMMA, " &
              "DROP COLUMN FRM_SPLASH_WEERGEVEN;"
    ' All three columns are dropped in one ALTER; any other code that still reads them will fail
    ' after this step.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    '   Tabel 501 toevoegen velden
    lstStatus.Items.Add("Aanpassen tabel TBL_501: toevoegen velden ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "ALTER TABLE TBL_501 " &
              "ADD COLUMN DATUM_IN DATETIME AFTER STATUS, " &
              "ADD COLUMN DATUM_WIJZIG DATETIME AFTER DATUM_IN;"
    ' The new date columns are NULL in every existing TBL_501 row, so the date fill below touches
    ' every row in that table.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    '   Tabel 013 instellen parameters
    lstStatus.Items.Add("Aanpassen tabel TBL_013: instellen parameters ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "UPDATE TBL_013 SET TBL_013.OPEN_MUZIEKDATABASE_TODAY_AT_STARTUP = True, " &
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
    ' This has no WHERE clause, so every TBL_013 row gets these values. MySQL stores BOOLEAN as
    ' TINYINT, so TRUE and 1 store the same value; for example, OUTLOOKBAR_BORN_IS_VISIBLE = TRUE
    ' and OUTLOOKBAR_BORN_IS_LARGE = 1 both become 1. The splitter distances of 250 are stored in
    ' INTEGER columns.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    ' This step only adds a status line and pauses; no statement runs here.
    lstStatus.Items.Add("Aanpassen tabel TBL_013 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Refresh()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()

    '   Tabel 501 herstellen velden
    lstStatus.Items.Add("Herstellen tabel TBL_501 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "UPDATE TBL_501 SET TBL_501.DATUM_WIJZIG = ""1980-01-01 00:00:00""" &
              "WHERE TBL_501.DATUM_WIJZIG IS NULL OR TBL_501.DATUM_WIJZIG = """""
    ' This fills a fixed timestamp wherever DATUM_WIJZIG is NULL or empty, so rows have a value
    ' after the upgrade.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "UPDATE TBL_501 SET TBL_501.DATUM_IN = ""1980-01-01 00:00:00""" &
              "WHERE TBL_501.DATUM_IN IS NULL OR TBL_501.DATUM_IN = """""
    ' This is the same fill for DATUM_IN.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    '   Tabel 502 herstellen velden
    lstStatus.Items.Add("Herstellen tabel TBL_502 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "UPDATE TBL_502 SET TBL_502.DATUM_WIJZIG = ""1980-01-01 00:00:00""" &
              "WHERE TBL_502.DATUM_WIJZIG IS NULL OR TBL_502.DATUM_WIJZIG = """""
    ' Unlike TBL_501, no columns are added to TBL_502 here, so these updates rely on DATUM_WIJZIG
    ' and DATUM_IN already existing in it.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "UPDATE TBL_502 SET TBL_502.DATUM_IN = ""1980-01-01 00:00:00""" &
              "WHERE TBL_502.DATUM_IN IS NULL OR TBL_502.DATUM_IN = """""
    ' This fills only missing or empty DATUM_IN values; existing dates in TBL_502 are left as they
    ' are.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    '   Tabel 503 herstellen velden
    lstStatus.Items.Add("Herstellen tabel TBL_503 ...")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    lstStatus.Focus()
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "UPDATE TBL_503 SET TBL_503.DATUM_WIJZIG = ""1980-01-01 00:00:00""" &
              "WHERE TBL_503.DATUM_WIJZIG IS NULL OR TBL_503.DATUM_WIJZIG = """""
    ' This likewise relies on TBL_503 already having DATUM_WIJZIG, since this routine does not add
    ' it.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)
    mySW.Reset()
    mySW.Start()
    While (mySW.ElapsedMilliseconds < sng_Timeout)
      Application.DoEvents()
    End While
    mySW.Stop()
    str_SQL = "UPDATE TBL_503 SET TBL_503.DATUM_IN = ""1980-01-01 00:00:00""" &
              "WHERE TBL_503.DATUM_IN IS NULL OR TBL_503.DATUM_IN = """""
    ' This is the last data fix before the version stamp.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)

    '   Naar nieuwe versie gaan ************************************************************
    str_SQL = "UPDATE TBL_013 " &
              "SET TBL_013.VERSIE = ""12"", " &
              "TBL_013.RELEASEDATUM = ""13-07-2010"""
    ' This sets version 12 on every TBL_013 row, again as the final statement.
    ns_Functions.DoRunSQL(str_SQL, pub_DB_Server_Type)
    lstStatus.Items.Add("Upgrade-routine voor DB-versie 12 is klaar!")
    lstStatus.SelectedIndex = lstStatus.Items.Count - 1
    ' The list is refreshed so the closing message shows before control returns to the caller.
    lstStatus.Refresh()
  End Sub
End Class
