' Upgrades a MySQL music database schema one version at a time, from version 30 through 34, with
' each routine running a fixed series of SQL statements and then writing the new version number
' and release text into TBL_013. Each routine follows the same pattern. It shows ProgressBar1,
' disables btnOK and logs steps to lstStatus. It waits 1000 ms through DoPause before every
' statement. Each statement runs through DoRunSQL or through qryRunSQL with "Not specified". Each
' routine assumes the schema the previous routine left behind. For example, 31 alters TBL_035
' created by 30, and 32 rebuilds indexes made by 30 and 31, so the routines only make sense in
' ascending order.
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

#Region "SQL-scripts"

    Public Sub DoUpgradeMySQLTo30()

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' The maximum of 4 matches the four increments below: one after each of the three schema
        ' steps and one after the version write, so the bar fills exactly at the end.
        ProgressBar1.Maximum = 4
        ProgressBar1.Value = 0

        ' btnOK stays disabled while the statements run and is enabled again once the version row
        ' is written.
        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 30.")
        ' Selecting the last item scrolls the list to the newest message, and Refresh repaints it
        ' immediately because this method keeps the UI thread busy until it finishes.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("     Toevoegen veld TBL_502.DISCOGS_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' DISCOGS_ID is a nullable unsigned integer with a plain key, so rows without a linked
        ' release simply keep NULL.
        Dim strSQL As String = "ALTER TABLE TBL_502 ADD COLUMN DISCOGS_ID INTEGER UNSIGNED AFTER ONTVANGSTDATUM_SYS, ADD KEY index_DISCOGS_ID (DISCOGS_ID);"
        DoPause(1000)
        DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Toevoegen tabel TBL_035 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' TBL_035 has to exist before R061 below can reference it, and its UNIQUE index on
        ' DISCOGS_ID gives the referenced column the index InnoDB requires for a foreign-key
        ' target.
        strSQL = "CREATE TABLE TBL_035 ( ID INTEGER UNSIGNED NOT NULL AUTO_INCREMENT, DISCOGS_ID INTEGER UNSIGNED, RELEASE_CODE INTEGER UNSIGNED NOT NULL DEFAULT 0, FOLDER_ID INTEGER UNSIGNED Not NULL DEFAULT 0, INSTANCE_ID INTEGER UNSIGNED Not NULL DEFAULT 0, IN_COLLECTION BOOLEAN, IN_WANTEDLIST BOOLEAN, PRIMARY KEY(ID), UNIQUE index_DISCOGS_ID (DISCOGS_ID)  ) ENGINE = InnoDB CHARACTER SET utf8 COLLATE utf8_general_ci;"
        DoPause(1000)
        DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Toevoegen relatie R061 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Links TBL_502.DISCOGS_ID to TBL_035.DISCOGS_ID, so every non-NULL value in TBL_502 must
        ' already exist in TBL_035; NULL values are not checked.
        strSQL = "ALTER TABLE TBL_502 ADD CONSTRAINT R061 FOREIGN KEY R061 (DISCOGS_ID) REFERENCES TBL_035 (DISCOGS_ID);"
        DoPause(1000)
        DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        ' There is no WHERE clause, so every row in TBL_013 receives the version and the
        ' day-month-year release text; this step writes no status line.
        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""30"", TBL_013.RELEASEDATUM = ""01-11-2017"""
        DoPause(1000)
        DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 30 Is klaar!")

        btnOK.Enabled = True
        ProgressBar1.Visible = False

        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub

    ''' <summary>
    ''' Adds artist and title text columns to TBL_035 and turns its DISCOGS_ID index into a
    ''' non-unique one; four steps, four increments.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo31()

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 4
        ProgressBar1.Value = 0

        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 31.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("     Toevoegen veld TBL_035.DISCOGS_ARTIST ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        Dim strSQL As String = "ALTER TABLE TBL_035 ADD COLUMN DISCOGS_ARTIST VARCHAR(255) AFTER IN_WANTEDLIST;"
        DoPause(1000)
        DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Toevoegen veld TBL_035.DISCOGS_TITLE ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' DISCOGS_TITLE is positioned AFTER DISCOGS_ARTIST, so the previous statement must succeed
        ' first.
        strSQL = "ALTER TABLE TBL_035 ADD COLUMN DISCOGS_TITLE VARCHAR(255) AFTER DISCOGS_ARTIST;"
        DoPause(1000)
        DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Veranderen index op TBL_035.DISCOGS_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Drops the UNIQUE index from version 30 and adds a non-unique index with the same name in
        ' one statement, so the column is never left without an index and TBL_035 may now hold
        ' duplicate DISCOGS_ID values.
        strSQL = "ALTER TABLE TBL_035 DROP INDEX index_DISCOGS_ID, ADD INDEX index_DISCOGS_ID (DISCOGS_ID);"
        DoPause(1000)
        DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""31"", TBL_013.RELEASEDATUM = ""30-12-2017"""
        DoPause(1000)
        DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 31 Is klaar!")

        btnOK.Enabled = True
        ProgressBar1.Visible = False

        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub

    ''' <summary>
    ''' Restores uniqueness on DISCOGS_ID in both TBL_035 and TBL_502; all index work counts as one
    ''' progress step and the version write as the second, hence a maximum of 2.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo32()

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 2
        ProgressBar1.Value = 0

        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 32.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        ' This single status line covers all seven statements that follow.
        lstStatus.Items.Add("     Veranderen index op TBL_035.DISCOGS_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        Dim strSQL As String

        ' R061 is dropped before any index on DISCOGS_ID, because InnoDB refuses to drop an index
        ' that a foreign key still depends on.
        strSQL = "ALTER TABLE TBL_502 DROP FOREIGN KEY R061;"
        DoPause(1000)
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        strSQL = "ALTER TABLE TBL_035 DROP FOREIGN KEY R061;"
        DoPause(1000)
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        strSQL = "DROP INDEX index_DISCOGS on TBL_035"
        DoPause(1000)
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        strSQL = "DROP INDEX index_DISCOGS_ID on TBL_035"
        DoPause(1000)
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        ' Re-creating the index as UNIQUE reverses the change made in 31; MySQL rejects this if
        ' TBL_035 already contains duplicate non-NULL DISCOGS_ID values.
        strSQL = "CREATE UNIQUE INDEX index_DISCOGS_ID ON TBL_035 (DISCOGS_ID)"
        DoPause(1000)
        DoRunSQL(strSQL, pub_DB_Server_Type)

        strSQL = "DROP INDEX index_DISCOGS_ID on TBL_502"
        DoPause(1000)
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        ' After this, each non-NULL DISCOGS_ID can appear in only one TBL_502 row, while several
        ' rows may still hold NULL.
        strSQL = "CREATE UNIQUE INDEX index_DISCOGS_ID ON TBL_502 (DISCOGS_ID)"
        DoPause(1000)
        DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""32"", TBL_013.RELEASEDATUM = ""06-01-2018"""
        DoPause(1000)
        DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 32 is klaar!")

        btnOK.Enabled = True
        ProgressBar1.Visible = False

        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub

    ''' <summary>
    ''' Adds a recording date to TBL_502 and replaces the text track time in TBL_503 with a number
    ''' of seconds; five increments match the maximum of 5.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo33()

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 5
        ProgressBar1.Value = 0

        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 33.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("     Toevoegen veld TBL_502.OPNAME_DATUM_SYS ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' The new nullable DATE column is placed after the DISCOGS_ID column that version 30
        ' added.
        Dim strSQL As String = "ALTER TABLE TBL_502 ADD COLUMN OPNAME_DATUM_SYS DATE NULL DEFAULT NULL AFTER DISCOGS_ID;"
        DoPause(1000)
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Toevoegen veld TBL_503.TRACKTIJD ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' TRACKTIJD holds seconds as SMALLINT UNSIGNED, so its range is 0 to 65535 seconds.
        strSQL = "ALTER TABLE TBL_503 ADD COLUMN TRACKTIJD SMALLINT UNSIGNED NULL DEFAULT NULL AFTER MUZIEKUITGEVER_ID;"
        DoPause(1000)
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Converteren TBL_503.TIJD => TBL_503.TRACKTIJD ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Handles "mm:ss" text of length 5, relying on MySQL converting the substrings to numbers;
        ' for example "03:45" gives 3*60 + 45 = 225.
        strSQL = "UPDATE TBL_503 SET TBL_503.TRACKTIJD = ((LEFT(TBL_503.TIJD,2)*60) + RIGHT(TBL_503.TIJD,2)) WHERE LENGTH(TBL_503.TIJD) = 5;"
        DoPause(1000)
        DoRunSQL(strSQL, pub_DB_Server_Type)

        ' Handles "hh:mm:ss" text of length 8; for example "01:02:03" gives 3600 + 120 + 3 = 3723.
        ' TIJD values of any other length leave TRACKTIJD NULL.
        strSQL = "UPDATE TBL_503 SET TBL_503.TRACKTIJD = ((LEFT(TBL_503.TIJD,2)*60*60) + (MID(TBL_503.TIJD,4,2)*60) + RIGHT(TBL_503.TIJD,2)) WHERE LENGTH(TBL_503.TIJD) = 8;"
        DoPause(1000)
        DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen veld TBL_503.TIJD ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' TIJD is dropped only after both conversions, since it is the sole source of the values
        ' written to TRACKTIJD.
        strSQL = "ALTER TABLE TBL_503 DROP COLUMN TIJD;"
        DoPause(1000)
        DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""33"", TBL_013.RELEASEDATUM = ""31-03-2018"""
        DoPause(1000)
        DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 33 is klaar!")

        btnOK.Enabled = True
        ProgressBar1.Visible = False

        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub

    ''' <summary>
    ''' Removes one settings row and two date columns, then restates the collation of several text
    ''' columns; seven increments match the maximum of 7.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo34()

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 7
        ProgressBar1.Value = 0

        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 34.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("     Verwijderen parameter BNI_UseDefaultLocation ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        Dim strSQL As String

        ' MySQL multi-table DELETE syntax; it removes the settings row whose ITEM key matches.
        strSQL = "DELETE TBL_018.* FROM TBL_018 WHERE TBL_018.ITEM = 'BNI_UseDefaultLocation';"
        DoPause(1000)
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen veld TBL_502.AANSCHAFDATUM ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Dropping the column discards its data, and nothing in this routine copies it elsewhere
        ' first.
        strSQL = "ALTER TABLE TBL_502 DROP COLUMN AANSCHAFDATUM"
        DoPause(1000)
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen veld TBL_502.ONTVANGSTDATUM ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        strSQL = "ALTER TABLE TBL_502 DROP COLUMN ONTVANGSTDATUM"
        DoPause(1000)
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Aanpassen karakterset TBL_101.ARTIEST ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' CHANGE COLUMN replaces the whole column definition, so the name, type, NOT NULL, default
        ' and position are all restated along with the new collation.
        strSQL = "ALTER TABLE TBL_101 CHANGE COLUMN ARTIEST ARTIEST VARCHAR(100) NOT NULL DEFAULT '' COLLATE 'utf8_general_ci' AFTER ARTIEST_ID;"
        DoPause(1000)
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Aanpassen karakterset TBL_102.TITEL ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        strSQL = "ALTER TABLE TBL_102 CHANGE COLUMN TITEL TITEL VARCHAR(100) NOT NULL DEFAULT '' COLLATE 'utf8_general_ci' AFTER TITEL_ID;"
        DoPause(1000)
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Aanpassen karakterset TBL_503.HDA_BESTAND_LOCATIE en TBL_503.HDA_BESTAND_NAAM ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Both HDA columns are redefined in one ALTER, and HDA_BESTAND_NAAM is positioned after
        ' HDA_BESTAND_LOCATIE within the same statement.
        strSQL = "ALTER TABLE TBL_503 CHANGE COLUMN HDA_BESTAND_LOCATIE HDA_BESTAND_LOCATIE VARCHAR(1000) NULL DEFAULT NULL COLLATE 'utf8_general_ci' AFTER IS_HDA, CHANGE COLUMN HDA_BESTAND_NAAM HDA_BESTAND_NAAM VARCHAR(1000) NULL DEFAULT NULL COLLATE 'utf8_general_ci' AFTER HDA_BESTAND_LOCATIE;"
        DoPause(1000)
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        ProgressBar1.Value = ProgressBar1.Value + 1

        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""34"", TBL_013.RELEASEDATUM = ""31-03-2018"""
        DoPause(1000)
        DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 34 Is klaar!")

        btnOK.Enabled = True
        ProgressBar1.Visible = False

        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub

#End Region

End Class
