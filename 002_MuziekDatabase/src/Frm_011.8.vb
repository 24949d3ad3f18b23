' Upgrades the music database schema in steps from version 35 to 38, with one public method per
' target version. Each method runs a fixed list of SQL statements through qryRunSQL or DoRunSQL
' and reports each step in lstStatus and ProgressBar1. Each method needs the schema the one before
' it leaves behind: 36 alters a column that 35 creates, and 38 updates the TBL_018 version row
' that 37 inserts. The methods must therefore run in ascending order. Inside each method, data is
' copied into new columns before the old columns or tables are dropped.
Imports MuziekDatabase.MuziekDatabase.Functions
Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

    '*****************************************************************************************************************************
    Public Sub DoUpgradeMDBTo35()
        'Verwijderen overbodige velden uit de tabel met aanbiedingsmedia 
        'Toevoegen velden uitvoerende artiest
        'Toevoegen foundation aan orkesten 

        With Me

            ' Maximum equals the number of Value increments below (29), so the bar ends exactly at
            ' Maximum. Adding a step without raising Maximum makes the last Value assignment throw
            ' ArgumentOutOfRangeException.
            .ProgressBar1.Visible = True
            .ProgressBar1.Minimum = 0
            .ProgressBar1.Maximum = 29
            .ProgressBar1.Value = 0
            ' btnOK stays disabled until the closing block. There is no Try/Finally, so an
            ' exception thrown by a step leaves the button disabled and the bar visible.
            .btnOK.Enabled = False

            .lstStatus.Items.Add("Start upgrade-routine voor DB-versie 35.")
            ' Selecting the newest item scrolls the list to it. Refresh repaints at once, because
            ' every step runs on the UI thread inside this one method.
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            .lstStatus.Refresh()
            .lstStatus.Focus()

            'Aanpassen tabel TBL_014 - Name
            .lstStatus.Items.Add("     Toevoegen kolom TBL_014.NAME.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(500)

            ' The three new TBL_014 columns must exist before the UPDATE statements below copy the
            ' old medium data into them.
            Dim strSQlCmd As String = "ALTER TABLE TBL_014 ADD COLUMN NAME TEXT(15);"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            'Aanpassen tabel TBL_014 - Medium_Type
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen kolom TBL_014.MEDIUM_TYPE.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(500)

            strSQlCmd = "ALTER TABLE TBL_014 ADD COLUMN MEDIUM_TYPE TEXT(10);"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            'Aanpassen tabel TBL_014 - Count_Of_Discs_Or_Sides
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen kolom TBL_014.COUNT_OF_DISCS_OR_SIDES.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(500)

            ' A Jet BYTE column holds 0 to 255, which bounds the disc or side count that is copied
            ' in.
            strSQlCmd = "ALTER TABLE TBL_014 ADD COLUMN COUNT_OF_DISCS_OR_SIDES BYTE;"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            'Gegevens overtragen tbl_014
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Gegevens verplaatsen TBL_014 ...")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(500)

            'Naam
            strSQlCmd = "UPDATE TBL_014 SET TBL_014.NAME = TBL_014.MEDIUMTYPEKORT;"
            ' NAME takes MEDIUMTYPEKORT for every row. The text must fit the 15 characters
            ' declared for NAME.
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            'Aantal discs
            strSQlCmd = "UPDATE TBL_014 SET TBL_014.COUNT_OF_DISCS_OR_SIDES = TBL_014.AANTALDISCS WHERE TBL_014.LEESTRACKTIJDEN = TRUE;"
            ' Disc counts are written first. A row with both LEESTRACKTIJDEN and VINYL true ends
            ' with AANTALKANTEN, because the sides update runs after this one and overwrites it.
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            'Aantal kanten
            strSQlCmd = "UPDATE TBL_014 SET TBL_014.COUNT_OF_DISCS_OR_SIDES = TBL_014.AANTALKANTEN WHERE TBL_014.VINYL = TRUE;"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            'Aantal discs of kanten als nul
            strSQlCmd = "UPDATE TBL_014 SET TBL_014.COUNT_OF_DISCS_OR_SIDES=1 WHERE TBL_014.COUNT_OF_DISCS_OR_SIDES = 0"
            ' A count of zero becomes 1; for example, a vinyl row with AANTALKANTEN 0 ends at 1.
            ' Rows with neither flag set keep NULL, because NULL = 0 is not true.
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            'Medium_Type
            strSQlCmd = "UPDATE TBL_014 SET TBL_014.MEDIUM_TYPE = 'Analoog' WHERE TBL_014.VINYL = TRUE;"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            strSQlCmd = "UPDATE TBL_014 SET TBL_014.MEDIUM_TYPE = 'Digitaal' WHERE TBL_014.LEESTRACKTIJDEN = TRUE;"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            ' Harddisk needs both conditions: MEDIUMTYPEKORT must equal 'Harddisk' and
            ' SYS_MEDIUMTYPE must be true. Otherwise the row keeps whatever value the earlier
            ' updates gave it.
            strSQlCmd = "UPDATE TBL_014 SET TBL_014.MEDIUM_TYPE = 'Harddisk' WHERE TBL_014.MEDIUMTYPEKORT = 'Harddisk' AND TBL_014.SYS_MEDIUMTYPE = TRUE;"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            ' This fills every row no flag matched. Each TBL_014 row then holds one of the four
            ' values that the TBL_503 updates test further down.
            strSQlCmd = "UPDATE TBL_014 SET TBL_014.MEDIUM_TYPE = 'Unknown' WHERE TBL_014.MEDIUM_TYPE = '' OR TBL_014.MEDIUM_TYPE IS NULL"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            'Verwijder achterblijvers uit tbl_014
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Verwijderen kolommen TBL_014.MEDIUMTYPEKORT, TBL_014.MEDIUMTYPELANG, TBL_014.AANTALDISCS, TBL_014.LEESTRACKTIJDEN, TBL_014.AANTALKANTEN, TBL_014.VINYL.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(1000)

            ' The old columns are dropped only after all the UPDATE statements above have read
            ' them. Moving this earlier would leave those statements referring to columns that no
            ' longer exist.
            strSQlCmd = "ALTER TABLE TBL_014 DROP COLUMN MEDIUMTYPEKORT, MEDIUMTYPELANG, AANTALDISCS, LEESTRACKTIJDEN, AANTALKANTEN, VINYL;"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            '****************************
            'Aanpassen tabel TBL_503.MOOD
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen kolom TBL_503.MOOD")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(1000)

            ' The new MOOD column starts empty for every existing track. Nothing in this upgrade
            ' fills it.
            strSQlCmd = "ALTER TABLE TBL_503 ADD COLUMN MOOD text(25);"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            '****************************
            'Aanpassen tabel TBL_105
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen kolom TBL_105.FOUNDER.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(500)

            ' These new TBL_105 columns are empty for existing rows. YEAR_START and YEAR_END are
            ' TEXT(4), which leaves room for a four-digit year stored as text.
            strSQlCmd = "ALTER TABLE TBL_105 ADD COLUMN FOUNDER TEXT(100);"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen kolom TBL_105.YEAR_START.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(500)

            strSQlCmd = "ALTER TABLE TBL_105 ADD COLUMN YEAR_START TEXT(4);"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen kolom TBL_105.YEAR_END.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(500)

            strSQlCmd = "ALTER TABLE TBL_105 ADD COLUMN YEAR_END TEXT(4);"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen kolom TBL_105.LOGO.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(500)

            strSQlCmd = "ALTER TABLE TBL_105 ADD COLUMN LOGO TEXT(255);"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen kolom TBL_105.INFO.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(500)

            strSQlCmd = "ALTER TABLE TBL_105 ADD COLUMN INFO MEMO;"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen kolom TBL_105.COUNTRY_ID.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(500)

            strSQlCmd = "ALTER TABLE TBL_105 ADD COLUMN COUNTRY_ID INTEGER;"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen kolom TBL_105.CITY_ID.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(500)

            strSQlCmd = "ALTER TABLE TBL_105 ADD COLUMN CITY_ID INTEGER;"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen index TBL_105.COUNTRY_ID.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(500)

            ' Both indexes are created before the foreign keys on the same columns further down.
            strSQlCmd = "CREATE INDEX index_COUNTRY_ID ON TBL_105 (COUNTRY_ID)"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen index TBL_105.CITY_ID.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(500)

            strSQlCmd = "CREATE INDEX index_CITY_ID ON TBL_105 (CITY_ID)"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen foreign key TBL_105.COUNTRY_ID.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(500)

            ' COUNTRY_ID and CITY_ID were just added and are NULL in every existing row. These
            ' constraints therefore find no values to check against TBL_107.LAND_ID and
            ' TBL_110.PLAATS_ID.
            strSQlCmd = "ALTER TABLE TBL_105 ADD FOREIGN KEY (COUNTRY_ID) REFERENCES TBL_107(LAND_ID)"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen foreign key TBL_105.CITY_ID.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(500)

            strSQlCmd = "ALTER TABLE TBL_105 ADD FOREIGN KEY (CITY_ID) REFERENCES TBL_110(PLAATS_ID)"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            'Verwijderen van tabel TBL_008
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Verwijderen tabel TBL_008.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(1000)

            ' No later statement in these upgrade methods reads TBL_008 or TBL_010, so both are
            ' dropped without moving any data.
            strSQlCmd = "DROP TABLE TBL_008"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            'Verwijderen van tabel TBL_010
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Verwijderen tabel TBL_010.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(1000)

            strSQlCmd = "DROP TABLE TBL_010"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            '****************************************************
            'Vormgeven en opbouwen nieuwe kolom DISC_OR_SIDE in DL_503
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen kolom TBL_503.DISC_OR_SIDE.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(500)

            ' Every track gets a value from one of the updates below, which cover 'Digitaal',
            ' 'Harddisk', 'Analoog' and 'Unknown', and then any track still without one.
            strSQlCmd = "ALTER TABLE TBL_503 ADD COLUMN DISC_OR_SIDE BYTE NOT NULL"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Gegevens verplaatsen TBL_503 ...")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(1000)

            ' Digitaal tracks get 1 when DISC is 0 or NULL; otherwise the next statement copies
            ' DISC, so DISC 2 gives 2. The two WHERE clauses are complementary, so each matched
            ' track is written by exactly one of them.
            strSQlCmd = "UPDATE TBL_503 INNER JOIN TBL_014 ON TBL_503.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID SET TBL_503.DISC_OR_SIDE = 1 WHERE TBL_014.MEDIUM_TYPE = 'Digitaal' AND (TBL_503.DISC = 0 OR TBL_503.DISC IS NULL)"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            strSQlCmd = "UPDATE TBL_503 INNER JOIN TBL_014 ON TBL_503.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID SET TBL_503.DISC_OR_SIDE = TBL_503.DISC WHERE TBL_014.MEDIUM_TYPE = 'Digitaal' AND (TBL_503.DISC <> 0 AND TBL_503.DISC IS NOT NULL)"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            ' Harddisk tracks follow the same two-part rule as Digitaal: 1 for a missing or zero
            ' DISC, otherwise the DISC value itself.
            strSQlCmd = "UPDATE TBL_503 INNER JOIN TBL_014 ON TBL_503.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID SET TBL_503.DISC_OR_SIDE = 1 WHERE TBL_014.MEDIUM_TYPE = 'Harddisk' AND (TBL_503.DISC = 0 OR TBL_503.DISC IS NULL)"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            strSQlCmd = "UPDATE TBL_503 INNER JOIN TBL_014 ON TBL_503.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID SET TBL_503.DISC_OR_SIDE = TBL_503.DISC WHERE TBL_014.MEDIUM_TYPE = 'Harddisk' AND (TBL_503.DISC <> 0 AND TBL_503.DISC IS NOT NULL)"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            ' ASC returns the character code of the side letter, and subtracting 64 turns it into
            ' a position in the alphabet. 'A' (65) gives 1 and 'B' (66) gives 2, so uppercase
            ' letters map onto 1 through 26.
            strSQlCmd = "UPDATE TBL_503 INNER JOIN TBL_014 ON TBL_503.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID SET TBL_503.DISC_OR_SIDE = (ASC(TBL_503.KANT)-64) WHERE TBL_014.MEDIUM_TYPE = 'Analoog' AND TBL_503.KANT <> '' AND TBL_503.KANT IS NOT NULL;"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            ' Analog tracks without a side letter default to side 1, which is the complement of
            ' the previous statement's condition.
            strSQlCmd = "UPDATE TBL_503 INNER JOIN TBL_014 ON TBL_503.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID SET TBL_503.DISC_OR_SIDE = 1 WHERE TBL_014.MEDIUM_TYPE = 'Analoog' AND (TBL_503.KANT IS NULL OR TBL_503.KANT='')"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            ' Tracks on an 'Unknown' medium get 1 whatever their DISC or KANT holds.
            strSQlCmd = "UPDATE TBL_503 INNER JOIN TBL_014 ON TBL_503.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID SET TBL_503.DISC_OR_SIDE = 1 WHERE TBL_014.MEDIUM_TYPE = 'Unknown'"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            ' Tracks with a missing or unmatched MEDIUMTYPE_ID also get 1.
            strSQlCmd = "UPDATE TBL_503 SET TBL_503.DISC_OR_SIDE = 1 WHERE TBL_503.DISC_OR_SIDE IS NULL"
            ' Because it runs after every joined update, this statement only reaches tracks that
            ' none of those updates wrote.
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Verwijderen kolommen TBL_503.DISC, TBL_503.KANT.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(1000)

            ' DISC and KANT are dropped only after every DISC_OR_SIDE update above has read them.
            strSQlCmd = "ALTER TABLE TBL_503 DROP COLUMN DISC, KANT;"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            '****************************
            'Laatste aanpassingen aan gegevens
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            ' In this version the schema version is kept in TBL_013 as text. The doubled quotes
            ' put double-quoted string literals into the SQL.
            strSQlCmd = "UPDATE TBL_013 SET TBL_013.VERSIE = ""35"", TBL_013.RELEASEDATUM = ""01-06-2018"""

            DoPause(1000)
            ' The version is written only after every schema and data step has run, so it is the
            ' last change the upgrade makes.
            DoRunSQL(strSQlCmd, pub_DB_Server_Type)

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            ' The closing block reverses the setup: it re-enables OK, hides the bar and shows the
            ' final status line.
            .lstStatus.Items.Add("Upgrade-routine voor DB-versie 35 Is klaar!")
            .btnOK.Enabled = True
            .ProgressBar1.Visible = False
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            .lstStatus.Refresh()

        End With
    End Sub

    '*****************************************************************************************************************************
    Public Sub DoUpgradeMDBTo36()
        'Veranderingen aan kolom disc_or_side in tabel 503
        'Databaseversie wordt verhoogd

        With Me

            .ProgressBar1.Visible = True
            .ProgressBar1.Minimum = 0
            ' Maximum matches the two Value increments in this method.
            .ProgressBar1.Maximum = 2
            .ProgressBar1.Value = 0
            .btnOK.Enabled = False

            .lstStatus.Items.Add("Start upgrade-routine voor DB-versie 36.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            .lstStatus.Refresh()
            .lstStatus.Focus()

            'Vormgeven kolom DISC_OR_SIDE in DL_503
            .lstStatus.Items.Add("     Wijzigen kolom TBL_503.DISC_OR_SIDE.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            DoPause(500)

            ' Redefining DISC_OR_SIDE with DEFAULT 1 means a new TBL_503 row inserted without a
            ' value gets 1. This is the same value version 35 gave tracks that lacked a disc or
            ' side.
            Dim strSQlCmd As String = "ALTER TABLE TBL_503 ALTER COLUMN DISC_OR_SIDE BYTE NOT NULL DEFAULT 1"
            qryRunSQL(strSQlCmd, pub_DB_Server_Type, "Not specified")

            .ProgressBar1.Value = .ProgressBar1.Value + 1

            '****************************
            'Laatste aanpassingen aan gegevens
            strSQlCmd = "UPDATE TBL_013 SET TBL_013.VERSIE = ""36"", TBL_013.RELEASEDATUM = ""21-06-2018"""
            DoPause(1000)
            ' Version 36 is still recorded in TBL_013. Version 37 moves the version record and
            ' drops that table.
            DoRunSQL(strSQlCmd, pub_DB_Server_Type)

            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("Upgrade-routine voor DB-versie 36 Is klaar!")
            .btnOK.Enabled = True
            .ProgressBar1.Visible = False
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            .lstStatus.Refresh()

        End With
    End Sub
    '*****************************************************************************************************************************
    Public Sub DoUpgradeMDBTo37()
        'Nieuwe tabel in en wijzigingen aan tabellen niet meer in gebruik
        'Databaseversie wordt verhoogd

        With Me

            .ProgressBar1.Visible = True
            .ProgressBar1.Minimum = 0
            ' Maximum matches the three Value increments in this method.
            .ProgressBar1.Maximum = 3
            .ProgressBar1.Value = 0
            .btnOK.Enabled = False

            .lstStatus.Items.Add("Start upgrade-routine voor DB-versie 37.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            .lstStatus.Refresh()
            .lstStatus.Focus()

            'Converteren parameter DB_version
            .lstStatus.Items.Add("     Converteren parameters ...")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            ' ParameterCheckAndConvert runs before the DB_Version row is inserted into TBL_018.
            ParameterCheckAndConvert()
            .ProgressBar1.Value = .ProgressBar1.Value + 1

            'Toevoegen parameter DB_version
            .lstStatus.Items.Add("     Toevoegen parameter DB_Version ...")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            ' From here on, the schema version is an ITEM/ITEM_VALUE row in TBL_018. This inserted
            ' 37 is the only version write in this method, and version 38 updates the same row.
            Dim strSQLcmd As String = "INSERT INTO TBL_018 ( ITEM, ITEM_VALUE ) VALUES ( 'DB_Version', 37 );"
            DoPause(1000)
            DoRunSQL(strSQLcmd, pub_DB_Server_Type)
            .ProgressBar1.Value = .ProgressBar1.Value + 1

            'Verwijderen tabel TBL_013
            .lstStatus.Items.Add("     Verwijderen tabel TBL_013 ...")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            ' TBL_013 is dropped only after the new version row has been inserted into TBL_018.
            strSQLcmd = "DROP TABLE TBL_013"
            DoPause(1000)
            DoRunSQL(strSQLcmd, pub_DB_Server_Type)
            .ProgressBar1.Value = .ProgressBar1.Value + 1

            .lstStatus.Items.Add("Upgrade-routine voor DB-versie 37 is klaar!")
            .btnOK.Enabled = True
            .ProgressBar1.Visible = False
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            .lstStatus.Refresh()
        End With
    End Sub

    '*****************************************************************************************************************************
    Public Sub DoUpgradeMDBTo38()
        'Plaatjesbeheer uitgebreid
        'Taalcode toegevoegd aan tabel 501
        'Databaseversie wordt verhoogd

        With Me

            .ProgressBar1.Visible = True
            .ProgressBar1.Minimum = 0
            ' Maximum matches the fifteen Value increments in this method.
            .ProgressBar1.Maximum = 15
            .ProgressBar1.Value = 0
            .btnOK.Enabled = False

            .lstStatus.Items.Add("Start upgrade-routine voor DB-versie 38.")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            .lstStatus.Refresh()
            .lstStatus.Focus()

            'Toevoegen attribuut aan tabel 502
            .lstStatus.Items.Add("     Aanpassen tabel TBL_502 ...")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            ' IMAGE_COLLECTION_ID allows NULL, because TBL_502 rows without a cover keep no
            ' collection.
            Dim strSQLcmd As String = "ALTER TABLE TBL_502 ADD COLUMN IMAGE_COLLECTION_ID INTEGER NULL;"
            DoPause(1000)
            DoRunSQL(strSQLcmd, pub_DB_Server_Type)
            .ProgressBar1.Value = .ProgressBar1.Value + 1

            ' The unique index lets each collection id belong to at most one TBL_502 row. It is
            ' created before constraint R064 references this column.
            strSQLcmd = "CREATE UNIQUE INDEX index_IMAGE_COLLECTION_ID ON TBL_502 (IMAGE_COLLECTION_ID)"
            DoPause(1000)
            DoRunSQL(strSQLcmd, pub_DB_Server_Type)
            .ProgressBar1.Value = .ProgressBar1.Value + 1

            'Toevoegen tabel 041
            .lstStatus.Items.Add("     Toevoegen tabel TBL_041 ...")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            ' TBL_041 holds one row per image. IMAGE_ID is numbered automatically, IMAGE_NAME
            ' defaults to an empty string and may not be NULL, and IS_MAIN_IMAGE flags the main
            ' image of a collection.
            strSQLcmd = "CREATE TABLE TBL_041 (IMAGE_ID AUTOINCREMENT PRIMARY KEY, IMAGE_COLLECTION_ID INTEGER NOT NULL, IMAGE_NAME TEXT(255) NOT NULL DEFAULT '', IS_MAIN_IMAGE BIT);"
            DoPause(1000)
            DoRunSQL(strSQLcmd, pub_DB_Server_Type)
            .ProgressBar1.Value = .ProgressBar1.Value + 1

            ' This index is not unique, because one collection can hold several images.
            strSQLcmd = "CREATE INDEX index_IMAGE_COLLECTION_ID ON TBL_041 (IMAGE_COLLECTION_ID)"
            DoPause(1000)
            DoRunSQL(strSQLcmd, pub_DB_Server_Type)
            .ProgressBar1.Value = .ProgressBar1.Value + 1

            ' R064 ties each image to a TBL_502 collection. It is added while TBL_041 is still
            ' empty, so no existing rows are checked.
            strSQLcmd = "ALTER TABLE TBL_041 ADD CONSTRAINT R064 FOREIGN KEY (IMAGE_COLLECTION_ID) REFERENCES TBL_502(IMAGE_COLLECTION_ID)"
            DoPause(1000)
            DoRunSQL(strSQLcmd, pub_DB_Server_Type)

            'Gegevens overtragen tbl_502
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Bijwerken tabel TBL_502 ...")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            ' The album's own ALBUM_ID is reused as its collection id, so no separate numbering is
            ' needed. Rows whose HOES is NULL or empty get no collection, because neither passes
            ' <> ''.
            strSQLcmd = "UPDATE TBL_502 SET TBL_502.IMAGE_COLLECTION_ID = TBL_502.ALBUM_ID WHERE TBL_502.HOES <>'';"
            DoPause(1000)
            DoRunSQL(strSQLcmd, pub_DB_Server_Type)

            'Gegevens overtragen tbl_041
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Bijwerken tabel TBL_041 ...")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            ' Copies each existing cover into TBL_041 as the main image of the collection set just
            ' above. Both statements select the same HOES rows and use ALBUM_ID, so each inserted
            ' IMAGE_COLLECTION_ID has a matching TBL_502 value, as R064 requires.
            strSQLcmd = "INSERT INTO TBL_041 ( IMAGE_COLLECTION_ID, IMAGE_NAME, IS_MAIN_IMAGE ) SELECT TBL_502.ALBUM_ID AS IMAGE_COLLECTION_ID, TBL_502.HOES AS IMAGE_NAME, TRUE AS IS_MAIN_IMAGE FROM TBL_502 WHERE TBL_502.HOES <> '';"
            DoPause(1000)
            DoRunSQL(strSQLcmd, pub_DB_Server_Type)


            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Bijwerken tabel TBL_502 ...")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            ' HOES is dropped only after both statements above have read it.
            strSQLcmd = "ALTER TABLE TBL_502 DROP COLUMN HOES;"
            DoPause(1000)
            DoRunSQL(strSQLcmd, pub_DB_Server_Type)

            'Index verwijderen 503.hda_bestand_locatie
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Verwijderen index TBL_503.HDA_BESTAND_LOCATIE ...")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            ' Only the two TBL_503 indexes are removed; the HDA_BESTAND_LOCATIE and
            ' HDA_BESTAND_NAAM columns stay in place.
            strSQLcmd = "DROP INDEX index_HDA_BESTAND_LOCATIE ON TBL_503;"
            DoPause(1000)
            qryRunSQL(strSQLcmd, pub_DB_Server_Type, "Not specified")

            'Index verwijderen 503.hda_bestand_naam
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Verwijderen index TBL_503.HDA_BESTAND_NAAM ...")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            strSQLcmd = "DROP INDEX index_HDA_BESTAND_NAAM ON TBL_503;"
            DoPause(1000)
            qryRunSQL(strSQLcmd, pub_DB_Server_Type, "Not specified")

            'Index toevoegen 503.uitvoering
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen index TBL_503.UITVOERING ...")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            strSQLcmd = "CREATE INDEX index_UITVOERING ON TBL_503 (UITVOERING)"
            DoPause(1000)
            DoRunSQL(strSQLcmd, pub_DB_Server_Type)

            'Toevoegen kolom taalcode
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen kolom TBL_501.TAAL_ID ...")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            ' TAAL_ID is NULL for every existing TBL_501 row. Constraint R065 therefore has no
            ' values to check against TBL_108 when it is added.
            strSQLcmd = "ALTER TABLE TBL_501 ADD COLUMN TAAL_ID INTEGER NULL"
            DoPause(1000)
            DoRunSQL(strSQLcmd, pub_DB_Server_Type)

            'Toevoegen index
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen index TBL_501.TAAL_ID ...")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            ' The index is created before R065 puts a foreign key on the same column.
            strSQLcmd = "CREATE INDEX index_TAAL_ID ON TBL_501 (TAAL_ID)"
            DoPause(1000)
            DoRunSQL(strSQLcmd, pub_DB_Server_Type)

            'Toevoegen foreign key
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("     Toevoegen foreign key TBL_501 ...")
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            strSQLcmd = "ALTER TABLE TBL_501 ADD CONSTRAINT R065 FOREIGN KEY (TAAL_ID) REFERENCES TBL_108(TAAL_ID)"
            DoPause(1000)
            DoRunSQL(strSQLcmd, pub_DB_Server_Type)

            'Databaseversie ophogen
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            ' Updates the TBL_018 version row that version 37 inserted, because TBL_013 no longer
            ' exists at this point.
            strSQLcmd = "UPDATE TBL_018 SET TBL_018.ITEM_VALUE = '38' WHERE TBL_018.ITEM = 'DB_VERSION';"

            DoPause(1000)
            DoRunSQL(strSQLcmd, pub_DB_Server_Type)

            ' The final increment brings the bar to its Maximum of 15 before the closing block
            ' hides it.
            .ProgressBar1.Value = .ProgressBar1.Value + 1
            .lstStatus.Items.Add("Upgrade-routine voor DB-versie 38 is klaar!")
            .btnOK.Enabled = True
            .ProgressBar1.Visible = False
            .lstStatus.SelectedIndex = .lstStatus.Items.Count - 1
            .lstStatus.Refresh()

        End With
    End Sub

End Class
