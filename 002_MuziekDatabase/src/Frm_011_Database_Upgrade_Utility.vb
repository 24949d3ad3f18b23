' Upgrades the music database one version at a time, from 35 through 40, with one public routine
' per target version. Each routine follows the same pattern. It shows and resets ProgressBar1,
' disables btnOK, adds a status line to lstStatus for each step, runs SQL through qryRunSQL or
' ns_Functions.DoRunSQL and advances the bar by one. Each routine assumes the database is at the
' previous version, because it reads and drops columns that only that schema has. Up to version 36
' the version number is written to TBL_013; version 37 moves it to the DB_Version row of TBL_018,
' where later routines update it.
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Converts TBL_014 from flag columns to NAME, MEDIUM_TYPE and COUNT_OF_DISCS_OR_SIDES, and
    ''' turns TBL_503's DISC and KANT into DISC_OR_SIDE. It also extends TBL_105 with nullable label
    ''' details and country and city keys, drops TBL_008 and TBL_010, and writes version 35 to
    ''' TBL_013.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo35()
        ' Script naar versie 35.

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' 21 equals the number of increments below, one for each step including the version write.
        ' Setting Value above Maximum throws, so a step added here needs Maximum raised as well.
        ProgressBar1.Maximum = 21
        ProgressBar1.Value = 0
        ' btnOK is disabled for the whole run and is enabled again only after the last statement
        ' has been issued.
        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 35.")
        ' Selecting the last item scrolls the list to the newest message. Refresh repaints it at
        ' once, because the statements run one after another without returning to the message
        ' loop.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("     Toevoegen kolommen TBL_014.NAME, TBL_014.MEDIUM_TYPE, TBL_014.COUNT_OF_DISCS_OR_SIDES.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' The new columns are NOT NULL with the defaults '' and 0, so existing rows are valid at
        ' once. The updates below test for those defaults to find rows that no earlier rule
        ' matched.
        Dim Sql_Stat As String = "ALTER TABLE TBL_014 ADD COLUMN NAME VARCHAR(15) NOT NULL DEFAULT '' AFTER SYS_MEDIUMTYPE, ADD COLUMN MEDIUM_TYPE VARCHAR(10) NOT NULL DEFAULT '' AFTER NAME, ADD COLUMN COUNT_OF_DISCS_OR_SIDES TINYINT UNSIGNED NOT NULL DEFAULT 0 AFTER MEDIUM_TYPE;"
        DoPause(1000)
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Gegevens verplaatsen TBL_014 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' The old columns are still present here and are dropped only after every copy in this
        ' block has read them.
        Sql_Stat = "UPDATE TBL_014 SET TBL_014.NAME = TBL_014.MEDIUMTYPEKORT;"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ' Digital media take their count from AANTALDISCS and vinyl takes it from AANTALKANTEN. If
        ' a row has both flags set, it ends with the vinyl value, because that update runs second.
        Sql_Stat = "UPDATE TBL_014 SET TBL_014.COUNT_OF_DISCS_OR_SIDES = TBL_014.AANTALDISCS WHERE TBL_014.LEESTRACKTIJDEN = TRUE;"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        Sql_Stat = "UPDATE TBL_014 SET TBL_014.COUNT_OF_DISCS_OR_SIDES = TBL_014.AANTALKANTEN WHERE TBL_014.VINYL = TRUE;"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")

        ' Rows that neither flag matched, or where a 0 was copied in, still hold 0 and are raised
        ' to 1. This way every medium counts at least one disc or side.
        Sql_Stat = "UPDATE TBL_014 SET TBL_014.COUNT_OF_DISCS_OR_SIDES=1 WHERE TBL_014.COUNT_OF_DISCS_OR_SIDES = 0"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")

        ' The order of these updates decides conflicts. Digitaal overwrites Analoog, and Harddisk
        ' overwrites either for a system medium named Harddisk. The Unknown update then fills only
        ' rows still at the default ''. Example: a row with VINYL and LEESTRACKTIJDEN both true
        ' ends as Digitaal.
        Sql_Stat = "UPDATE TBL_014 SET TBL_014.MEDIUM_TYPE = 'Analoog' WHERE TBL_014.VINYL = TRUE;"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        Sql_Stat = "UPDATE TBL_014 SET TBL_014.MEDIUM_TYPE = 'Digitaal' WHERE TBL_014.LEESTRACKTIJDEN = TRUE;"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        Sql_Stat = "UPDATE TBL_014 SET TBL_014.MEDIUM_TYPE = 'Harddisk' WHERE TBL_014.MEDIUMTYPEKORT = 'Harddisk' AND TBL_014.SYS_MEDIUMTYPE = TRUE;"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        Sql_Stat = "UPDATE TBL_014 SET TBL_014.MEDIUM_TYPE = 'Unknown' WHERE TBL_014.MEDIUM_TYPE = ''"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        DoPause(1000)

        ' Sql_Stat still holds the Unknown update. After the run above, no row has an empty
        ' MEDIUM_TYPE, so this pass matches no rows.
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen kolommen TBL_014.MEDIUMTYPEKORT, TBL_014.MEDIUMTYPELANG, TBL_014.AANTALDISCS, TBL_014.LEESTRACKTIJDEN, TBL_014.AANTALKANTEN, TBL_014.VINYL.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' The source columns are dropped only after all copies above have read them.
        Sql_Stat = "ALTER TABLE TBL_014 DROP COLUMN MEDIUMTYPEKORT, DROP COLUMN MEDIUMTYPELANG, DROP COLUMN AANTALDISCS, DROP COLUMN LEESTRACKTIJDEN, DROP COLUMN AANTALKANTEN, DROP COLUMN VINYL;"
        DoPause(1000)
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1


        lstStatus.Items.Add("     Toevoegen kolom TBL_503.MOOD")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DoPause(1000)
        ' MOOD is nullable with a NULL default, so existing tracks need no value.
        Sql_Stat = "ALTER TABLE TBL_503 ADD COLUMN MOOD VARCHAR(25) NULL DEFAULT NULL AFTER TRACKTIJD;"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1


        lstStatus.Items.Add("     Toevoegen kolommen TBL_105.FOUNDER, TBL_105.YEAR_START, TBL_105.YEAR_END, TBL_105.LOGO, TBL_105.INFO, TBL_105.COUNTRY_ID, TBL_105.CITY_ID.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DoPause(1000)
        ' All seven columns are nullable, so existing labels stay valid. COUNTRY_ID and CITY_ID
        ' are indexed and tied to TBL_107 and TBL_110 in the steps that follow.
        Sql_Stat = "ALTER TABLE TBL_105 ADD COLUMN FOUNDER VARCHAR(100) NULL DEFAULT NULL AFTER LABEL, ADD COLUMN YEAR_START VARCHAR(4) NULL DEFAULT NULL AFTER FOUNDER, ADD COLUMN YEAR_END VARCHAR(4) NULL DEFAULT NULL AFTER YEAR_START, ADD COLUMN LOGO VARCHAR(255) NULL DEFAULT NULL AFTER YEAR_END, ADD COLUMN INFO TEXT NULL DEFAULT NULL AFTER LOGO, ADD COLUMN COUNTRY_ID INT NULL DEFAULT NULL AFTER INFO, ADD COLUMN CITY_ID INT NULL DEFAULT NULL AFTER COUNTRY_ID;"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Toevoegen index TBL_105.COUNTRY_ID.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DoPause(1000)
        ' The index on the referencing column is created first under a known name, so the foreign
        ' key added below can use it instead of InnoDB creating one of its own.
        Sql_Stat = "CREATE INDEX index_COUNTRY_ID ON TBL_105 (COUNTRY_ID)"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Toevoegen index TBL_105.CITY_ID.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DoPause(1000)
        Sql_Stat = "CREATE INDEX index_CITY_ID ON TBL_105 (CITY_ID)"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Toevoegen foreign key TBL_105.COUNTRY_ID.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DoPause(1000)
        ' R062 links COUNTRY_ID to TBL_107.LAND_ID. The constraint is accepted here because the
        ' column was just added and holds only NULL.
        Sql_Stat = "ALTER TABLE TBL_105 ADD CONSTRAINT R062 FOREIGN KEY (COUNTRY_ID) REFERENCES TBL_107(LAND_ID)"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Toevoegen foreign key TBL_105.CITY_ID.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DoPause(1000)
        ' R063 links CITY_ID to TBL_110.PLAATS_ID in the same way, using index_CITY_ID from the
        ' step before.
        Sql_Stat = "ALTER TABLE TBL_105 ADD CONSTRAINT R063 FOREIGN KEY (CITY_ID) REFERENCES TBL_110(PLAATS_ID)"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen tabel TBL_008.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DoPause(1000)
        Sql_Stat = "DROP TABLE TBL_008"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen tabel TBL_010.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DoPause(1000)
        Sql_Stat = "DROP TABLE TBL_010"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1


        lstStatus.Items.Add("     Toevoegen kolom TBL_503.DISC_OR_SIDE.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DoPause(1000)
        ' With a default of 1, tracks whose medium matches none of the updates below still get
        ' disc or side 1.
        Sql_Stat = "ALTER TABLE TBL_503 ADD COLUMN DISC_OR_SIDE TINYINT UNSIGNED NOT NULL DEFAULT 1 AFTER MOOD;"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Gegevens verplaatsen TBL_503 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DoPause(1000)
        ' The updates from here on join on TBL_014.MEDIUM_TYPE, which was filled earlier in this
        ' routine, so they must stay after the TBL_014 steps. For Digitaal, a missing or zero DISC
        ' becomes 1.
        Sql_Stat = "UPDATE TBL_503 INNER JOIN TBL_014 ON TBL_503.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID SET TBL_503.DISC_OR_SIDE = 1 WHERE TBL_014.MEDIUM_TYPE = 'Digitaal' AND (TBL_503.DISC = 0 OR TBL_503.DISC IS NULL)"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        ' For Digitaal, any DISC other than 0 or NULL is copied unchanged. Together with the
        ' update before, every digital track is covered.
        Sql_Stat = "UPDATE TBL_503 INNER JOIN TBL_014 ON TBL_503.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID SET TBL_503.DISC_OR_SIDE = TBL_503.DISC WHERE TBL_014.MEDIUM_TYPE = 'Digitaal' AND (TBL_503.DISC <> 0 AND TBL_503.DISC IS NOT NULL)"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        ' Harddisk tracks follow the same two rules as Digitaal: a missing or zero DISC becomes 1,
        ' and any other value is copied.
        Sql_Stat = "UPDATE TBL_503 INNER JOIN TBL_014 ON TBL_503.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID SET TBL_503.DISC_OR_SIDE = 1 WHERE TBL_014.MEDIUM_TYPE = 'Harddisk' AND (TBL_503.DISC = 0 OR TBL_503.DISC IS NULL)"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        Sql_Stat = "UPDATE TBL_503 INNER JOIN TBL_014 ON TBL_503.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID SET TBL_503.DISC_OR_SIDE = TBL_503.DISC WHERE TBL_014.MEDIUM_TYPE = 'Harddisk' AND (TBL_503.DISC <> 0 AND TBL_503.DISC IS NOT NULL)"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        ' Vinyl sides are lettered. Subtracting 64 from the ASCII code of the first character of
        ' KANT gives the side number: 'A' (65) becomes 1 and 'B' (66) becomes 2.
        Sql_Stat = "UPDATE TBL_503 INNER JOIN TBL_014 ON TBL_503.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID SET TBL_503.DISC_OR_SIDE = (ASCII(TBL_503.KANT)-64) WHERE TBL_014.MEDIUM_TYPE = 'Analoog' AND TBL_503.KANT <> '' AND TBL_503.KANT IS NOT NULL;"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        ' Empty or NULL KANT is handled apart from the rule above, because ASCII of an empty
        ' string is 0 and would give -64.
        Sql_Stat = "UPDATE TBL_503 INNER JOIN TBL_014 ON TBL_503.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID SET TBL_503.DISC_OR_SIDE = 1 WHERE TBL_014.MEDIUM_TYPE = 'Analoog' AND (TBL_503.KANT IS NULL OR TBL_503.KANT='')"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        ' Unknown media count as side 1 whatever DISC or KANT held.
        Sql_Stat = "UPDATE TBL_503 INNER JOIN TBL_014 ON TBL_503.MEDIUMTYPE_ID = TBL_014.MEDIUMTYPE_ID SET TBL_503.DISC_OR_SIDE = 1 WHERE TBL_014.MEDIUM_TYPE = 'Unknown'"
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen kolommen TBL_503.DISC, TBL_503.KANT.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' DISC and KANT are dropped only after all seven updates above have read them.
        Sql_Stat = "ALTER TABLE TBL_503 DROP COLUMN DISC, DROP COLUMN KANT;"
        DoPause(1000)
        qryRunSQL(Sql_Stat, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1


        ' Update Versienummer en Releasedatum
        Sql_Stat = "UPDATE TBL_013 SET TBL_013.VERSIE = ""35"", TBL_013.RELEASEDATUM = ""01-06-2018"""
        DoPause(1000)
        ' The version is written only after every schema step above has been issued, and it goes
        ' through ns_Functions.DoRunSQL rather than qryRunSQL.
        ns_Functions.DoRunSQL(Sql_Stat, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1 ' 21.
        lstStatus.Items.Add("Upgrade-routine voor DB-versie 35 Is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False

        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
    End Sub

    ''' <summary>
    ''' Writes version 36 to TBL_013 and changes no schema. The two bar steps are the validation
    ''' pause and the version write.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo36()
        ' Script naar versie 36

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 2
        ProgressBar1.Value = 0
        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 36.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("     Valideren ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        Dim Sql_Stat As String = "ALTER TABLE TBL_014 ADD COLUMN NAME VARCHAR(15) NOT NULL DEFAULT '' AFTER SYS_MEDIUMTYPE, ADD COLUMN MEDIUM_TYPE VARCHAR(10) NOT NULL DEFAULT '' AFTER NAME, ADD COLUMN COUNT_OF_DISCS_OR_SIDES TINYINT UNSIGNED NOT NULL DEFAULT 0 AFTER MEDIUM_TYPE;"
        DoPause(1000)
        ProgressBar1.Value = ProgressBar1.Value + 1


        ' Update Versienummer en Releasedatum
        Sql_Stat = "UPDATE TBL_013 SET TBL_013.VERSIE = ""36"", TBL_013.RELEASEDATUM = ""21-06-2018"""
        DoPause(1000)
        ns_Functions.DoRunSQL(Sql_Stat, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("Upgrade-routine voor DB-versie 36 Is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False

        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
    End Sub

    ''' <summary>
    ''' Moves the version record out of TBL_013. First the stored parameters are converted, then a
    ''' DB_Version row is inserted into TBL_018, and only then is TBL_013 dropped, so a version
    ''' record exists at each point.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo37()
        ' Script naar versie 37.

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 3 ' Aantal stappen
        ProgressBar1.Value = 0
        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 37.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("     Converteren parameters ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' ParameterCheckAndConvert does its work inside ns_Functions, before the DB_Version row is
        ' inserted.
        ns_Functions.ParameterCheckAndConvert()
        ProgressBar1.Value = ProgressBar1.Value + 1

        ' Voeg een record toe aan de tabel TBL_018 voor de parameter DB_VERSION.
        lstStatus.Items.Add("     Toevoegen parameter DB_Version ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' This row is inserted once, here. The later routines find it by ITEM and only overwrite
        ' ITEM_VALUE.
        Dim sql_stat As String = "INSERT INTO TBL_018 ( ITEM, ITEM_VALUE ) VALUES ( 'DB_Version', 37 );"
        DoPause(1000)
        ns_Functions.DoRunSQL(sql_stat, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen tabel TBL_013 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' TBL_013 held the version that DoUpgradeMySQLTo35 and DoUpgradeMySQLTo36 wrote. From here
        ' on the version lives only in TBL_018.
        sql_stat = "DROP TABLE TBL_013"
        DoPause(1000)
        ns_Functions.DoRunSQL(sql_stat, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 37 is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False

        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
    End Sub

    ''' <summary>
    ''' Moves album covers from the HOES column of TBL_502 into a new image table TBL_041. It also
    ''' removes two TBL_503 indexes if they exist, adds a language key to TBL_501 and sets
    ''' DB_VERSION to 38.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo38()
        ' Script naar versie 38.
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' Nine schema steps are counted. The closing DB_VERSION update is not, so Value reaches 9
        ' at the last schema step.
        ProgressBar1.Maximum = 9 ' Aantal stappen.
        ProgressBar1.Value = 0
        btnOK.Enabled = False
        Dim sql_stat As String

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 38.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("     Aanpassen tabel TBL_502 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' The unique index is needed before TBL_041 can declare a foreign key that references this
        ' column. The column is nullable, and a unique index allows many NULLs, so albums without
        ' a cover stay unlinked.
        sql_stat = "ALTER TABLE TBL_502 ADD COLUMN IMAGE_COLLECTION_ID INTEGER NULL AFTER OPNAME_DATUM_SYS, ADD UNIQUE INDEX index_IMAGE_COLLECTION_ID (IMAGE_COLLECTION_ID)"
        DoPause(1000)
        ns_Functions.DoRunSQL(sql_stat, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Toevoegen tabel TBL_041 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Each image row points to a collection in TBL_502, and IS_MAIN_IMAGE marks the cover.
        ' R064 makes every IMAGE_COLLECTION_ID refer to a value that already exists in TBL_502.
        sql_stat = "CREATE TABLE TBL_041 ( " & _
                "IMAGE_ID INTEGER NOT NULL AUTO_INCREMENT, " & _
                "IMAGE_COLLECTION_ID INTEGER NOT NULL, " & _
                "IMAGE_NAME VARCHAR(255) NOT NULL DEFAULT '' , " & _
                "IS_MAIN_IMAGE TINYINT(1) NOT NULL DEFAULT 0, " & _
                "PRIMARY KEY (IMAGE_ID), " & _
                "INDEX index_IMAGE_COLLECTION_ID (IMAGE_COLLECTION_ID) USING BTREE, " & _
                "CONSTRAINT R064 FOREIGN KEY (IMAGE_COLLECTION_ID) REFERENCES TBL_502(IMAGE_COLLECTION_ID) " & _
                ")  ENGINE = InnoDB CHARACTER SET utf8 COLLATE utf8_general_ci;"
        DoPause(1000)
        ns_Functions.DoRunSQL(sql_stat, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Bijwerken tabel TBL_502 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Each album with a non-empty HOES gets its own ALBUM_ID as its collection id. Example:
        ' album 12 with a cover gets collection 12.
        sql_stat = "UPDATE TBL_502 SET TBL_502.IMAGE_COLLECTION_ID = TBL_502.ALBUM_ID WHERE TBL_502.HOES <>'';"
        DoPause(1000)
        ns_Functions.DoRunSQL(sql_stat, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Bijwerken tabel TBL_041 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' This insert must follow the update above, because R064 rejects a collection id not yet
        ' present in TBL_502. Each non-empty HOES becomes one main-image row; album 12 yields a
        ' row with collection 12, the old HOES as IMAGE_NAME and IS_MAIN_IMAGE 1.
        sql_stat = "INSERT INTO TBL_041 ( IMAGE_COLLECTION_ID, IMAGE_NAME, IS_MAIN_IMAGE ) SELECT TBL_502.ALBUM_ID AS IMAGE_COLLECTION_ID, TBL_502.HOES AS IMAGE_NAME, TRUE AS IS_MAIN_IMAGE FROM TBL_502 WHERE TBL_502.HOES <> '';"
        DoPause(1000)
        ns_Functions.DoRunSQL(sql_stat, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Bijwerken tabel TBL_502 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' HOES is dropped only after both the update and the insert above have read it.
        sql_stat = "ALTER TABLE TBL_502 DROP COLUMN HOES;"
        DoPause(1000)
        ns_Functions.DoRunSQL(sql_stat, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen index TBL_503.HDA_BESTAND_LOCATIE ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' DoesIndexExist guards each drop, because DROP INDEX fails on a missing index. The bar
        ' advances whether or not the drop ran.
        If DoesIndexExist("TBL_503", "index_HDA_BESTAND_LOCATIE", pub_DB_Server_Type, "") Then
            sql_stat = "DROP INDEX index_HDA_BESTAND_LOCATIE ON TBL_503;"
            DoPause(1000)
            ns_Functions.DoRunSQL(sql_stat, pub_DB_Server_Type)
        End If
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen index TBL_503.HDA_BESTAND_NAAM ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesIndexExist("TBL_503", "index_HDA_BESTAND_NAAM", pub_DB_Server_Type, "") Then
            sql_stat = "DROP INDEX index_HDA_BESTAND_NAAM ON TBL_503;"
            DoPause(1000)
            ns_Functions.DoRunSQL(sql_stat, pub_DB_Server_Type)
        End If
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Toevoegen kolom TBL_501.TAAL_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' The index is created with the column, so the foreign key R065 in the next step can use
        ' it. TAAL_ID is nullable, so existing rows need no language.
        sql_stat = "ALTER TABLE TBL_501 ADD COLUMN TAAL_ID INTEGER NULL AFTER DATUMB_SYS, ADD INDEX index_TAAL_ID (TAAL_ID)"
        DoPause(1000)
        ns_Functions.DoRunSQL(sql_stat, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Toevoegen foreign key TBL_501 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        sql_stat = "ALTER TABLE TBL_501 ADD CONSTRAINT R065 FOREIGN KEY (TAAL_ID) REFERENCES TBL_108(TAAL_ID)"
        DoPause(1000)
        ns_Functions.DoRunSQL(sql_stat, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        ' Verander het DB_Version parameter naar 38.
        sql_stat = "UPDATE TBL_018 SET TBL_018.ITEM_VALUE = '38' WHERE TBL_018.ITEM = 'DB_VERSION';"
        DoPause(1000)
        ns_Functions.DoRunSQL(sql_stat, pub_DB_Server_Type)

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 38 is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False

        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
    End Sub

    ''' <summary>
    ''' Redefines two columns in place and adds no data. CHANGE COLUMN with the same name restates
    ''' the type and moves the column, then the version in TBL_018 is set to 39.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo39()
        ' Script naar versie 39.
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 2
        ProgressBar1.Value = 0
        btnOK.Enabled = False
        Dim sql_stat As String

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 39.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("     Aanpassen TBL_009 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Wijzig de kolom BRONMAP_PRIO in tabel TBL_009 en verwijder de kolom BRONMAP_LAST_SCAN.
        sql_stat = "ALTER TABLE TBL_009 CHANGE COLUMN BRONMAP_PRIO BRONMAP_PRIO TINYINT UNSIGNED NOT NULL DEFAULT 0 AFTER BRONMAP_PATH, DROP COLUMN BRONMAP_LAST_SCAN;"
        DoPause(1000)
        ns_Functions.DoRunSQL(sql_stat, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Aanpassen TBL_014 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Plaats het veld SYS_MEDIUMTYPE na het veld MEDIUMTYPE_ID.
        sql_stat = "ALTER TABLE TBL_014 CHANGE COLUMN SYS_MEDIUMTYPE SYS_MEDIUMTYPE TINYINT(1) NOT NULL AFTER MEDIUMTYPE_ID;"
        DoPause(1000)
        ns_Functions.DoRunSQL(sql_stat, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1


        ' From version 37 onward the version lives in TBL_018, so it is updated there. This write
        ' is not one of the two counted steps.
        sql_stat = "UPDATE TBL_018 SET TBL_018.ITEM_VALUE = '39' WHERE TBL_018.ITEM = 'DB_VERSION';"
        DoPause(1000)
        ns_Functions.DoRunSQL(sql_stat, pub_DB_Server_Type)
        lstStatus.Items.Add("Upgrade-routine voor DB-versie 39 is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False

        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
    End Sub

    ''' <summary>
    ''' Redefines BANDLID_ID in TBL_024 as NOT NULL and places it after 024_ID, then sets the
    ''' version in TBL_018 to 40.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo40()
        ' Script naar versie 40.
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 1
        ProgressBar1.Value = 0
        btnOK.Enabled = False
        Dim sql_stat As String

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 40.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("     Aanpassen TBL_024 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Zet het veld BANDLID_ID van TBL_024 op NOT NULL.
        sql_stat = "ALTER TABLE TBL_024 CHANGE COLUMN BANDLID_ID BANDLID_ID INTEGER NOT NULL AFTER 024_ID;"
        DoPause(1000)
        ns_Functions.DoRunSQL(sql_stat, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        ' Maximum is 1 because only the TBL_024 change is counted. The version write is not
        ' counted.
        sql_stat = "UPDATE TBL_018 SET TBL_018.ITEM_VALUE = '40' WHERE TBL_018.ITEM = 'DB_VERSION';"
        DoPause(1000)
        ns_Functions.DoRunSQL(sql_stat, pub_DB_Server_Type)
        lstStatus.Items.Add("Upgrade-routine voor DB-versie 40 is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False

        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
    End Sub


End Class
