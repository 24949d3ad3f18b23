' Each routine moves the music database up one schema version, from 30 to 34, by running a fixed
' sequence of SQL statements while this form shows progress. Every routine follows the same
' pattern. It shows ProgressBar1, disables btnOK and logs each step to lstStatus. It pauses one
' second before each statement, sends the statement through DoRunSQL or qryRunSQL with
' pub_DB_Server_Type, and advances the bar. Its last SQL step writes the new version into TBL_013.
' The routines depend on each other's results, for example version 31 alters TBL_035, which
' version 30 creates, so they only make sense applied in ascending order.
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

#Region "Routine: DoUpgradeMDBTo30"
    ''' <summary>
    ''' Adds a DISCOGS_ID link between TBL_502 and a new TBL_035 and records version 30; the six
    ''' steps each advance the bar once.
    ''' </summary>
    Sub DoUpgradeMDBTo30()
        'doet updates naar databaseversie 30

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' Maximum must equal the number of Value increments below (six here); adding a step
        ' without raising it makes the extra increment push Value past Maximum, which ProgressBar
        ' rejects with an exception.
        ProgressBar1.Maximum = 6
        ProgressBar1.Value = 0
        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 30.")
        ' Selecting the newest item keeps the list scrolled to the latest status line.
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        ' Refresh repaints the list at once, since the routine keeps running on the UI thread
        ' until it returns.
        lstStatus.Refresh()
        lstStatus.Focus()

        '----- Toevoegen veld TBL_502.DISCOGS_ID -----
        lstStatus.Items.Add("     Toevoegen veld TBL_502.DISCOGS_ID ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        Dim pub_SQLstring As String = "ALTER TABLE TBL_502 ADD COLUMN DISCOGS_ID INTEGER;"
        ' The same one-second pause precedes every statement in these routines, so each status
        ' line stays readable before the next step.
        DoPause(1000)
        ' The column has to exist before the index created in the next step can be built on it.
        MuziekDatabase.Functions.DoRunSQL(pub_SQLstring, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        '----- Toevoegen index TBL_502.DISCOGS_ID -----
        lstStatus.Items.Add("     Toevoegen index TBL_502.DISCOGS_ID ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        pub_SQLstring = "CREATE INDEX index_DISCOGS_ID ON TBL_502(DISCOGS_ID);"
        DoPause(1000)
        MuziekDatabase.Functions.DoRunSQL(pub_SQLstring, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        '----- Toevoegen tabel TBL_035 -----
        lstStatus.Items.Add("     Toevoegen tabel TBL_035 ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        DoPause(1000)

        ' Uses Jet/Access DDL (AUTOINCREMENT, BIT); RELEASE_CODE, FOLDER_ID and INSTANCE_ID are
        ' NOT NULL, so every row inserted later must supply them.
        pub_SQLstring = "CREATE TABLE TBL_035 (ID AUTOINCREMENT PRIMARY KEY, DISCOGS_ID INTEGER, RELEASE_CODE INTEGER NOT NULL, FOLDER_ID INTEGER NOT NULL, INSTANCE_ID INTEGER NOT NULL, IN_COLLECTION BIT, IN_WANTEDLIST BIT);"
        MuziekDatabase.Functions.DoRunSQL(pub_SQLstring, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        '----- Toevoegen index TBL_035.DISCOGS_ID -----
        lstStatus.Items.Add("     Toevoegen index TBL_035.DISCOGS_ID ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        DoPause(1000)
        ' The unique index must exist before the foreign key below can reference
        ' TBL_035.DISCOGS_ID; the index name repeats the one on TBL_502, which works because each
        ' DROP INDEX in later routines names its table.
        pub_SQLstring = "CREATE UNIQUE INDEX index_DISCOGS_ID ON TBL_035(DISCOGS_ID);"
        MuziekDatabase.Functions.DoRunSQL(pub_SQLstring, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        '----- Toevoegen relationship TBL_035.DISCOGS_ID <- TBL_502.DISCOGS_ID -----
        lstStatus.Items.Add("     Toevoegen relatie R061 ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        DoPause(1000)
        ' In this version R061 sits on TBL_502 and points to TBL_035; version 31 reverses that
        ' direction.
        pub_SQLstring = "ALTER TABLE TBL_502 ADD CONSTRAINT R061 FOREIGN KEY  (DISCOGS_ID) REFERENCES TBL_035(DISCOGS_ID);"

        MuziekDatabase.Functions.DoRunSQL(pub_SQLstring, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        '---- Updaten tabel TBL_013 ----
        pub_SQLstring = "UPDATE TBL_013 SET TBL_013.VERSIE = ""30"", TBL_013.RELEASEDATUM = ""01-11-2017"""
        DoPause(1000)
        ' The UPDATE has no WHERE clause, so every row of TBL_013 gets the new version; it runs
        ' only after all schema statements above have been issued.
        MuziekDatabase.Functions.DoRunSQL(pub_SQLstring, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 30 Is klaar!")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        ' btnOK stays disabled for the whole upgrade, so the form cannot be confirmed while
        ' statements are still running.
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.Refresh()

    End Sub
#End Region

#Region "Routine: DoUpgradeMDBTo31"
    ''' <summary>
    ''' Adds artist and title text columns to TBL_035 and rebuilds the DISCOGS_ID indexes so that
    ''' R061 points from TBL_035 to TBL_502; records version 31.
    ''' </summary>
    Sub DoUpgradeMDBTo31()
        'doet updates naar databaseversie 31

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' Four increments match this maximum even though more statements run, because the whole
        ' index and relationship block counts as one step.
        ProgressBar1.Maximum = 4
        ProgressBar1.Value = 0
        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 31.")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()
        lstStatus.Focus()

        '----- Toevoegen veld TBL_035.DISCOGS_ARTIST -----
        lstStatus.Items.Add("     Toevoegen veld TBL_035.DISCOGS_ARTIST ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        Dim pub_SQLstring As String = "ALTER TABLE TBL_035 ADD COLUMN DISCOGS_ARTIST TEXT(255);"
        DoPause(1000)
        MuziekDatabase.Functions.DoRunSQL(pub_SQLstring, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        '----- Toevoegen veld TBL_035.DISCOGS_TITLE -----
        lstStatus.Items.Add("     Toevoegen veld TBL_035.DISCOGS_TITLE ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        pub_SQLstring = "ALTER TABLE TBL_035 ADD COLUMN DISCOGS_TITLE TEXT(255);"
        DoPause(1000)
        MuziekDatabase.Functions.DoRunSQL(pub_SQLstring, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        '----- Veranderen index op TBL_035.DISCOGS_ID -----
        lstStatus.Items.Add("     Veranderen index op TBL_035.DISCOGS_ID ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        ' R061 is dropped before any index is touched, because an index a relationship relies on
        ' cannot be dropped while that relationship exists.
        pub_SQLstring = "ALTER TABLE TBL_502 DROP CONSTRAINT R061;"
        DoPause(1000)
        ' The drop statements here go through qryRunSQL with the label "Not specified" instead of
        ' DoRunSQL.
        qryRunSQL(pub_SQLstring, pub_DB_Server_Type, "Not specified")

        pub_SQLstring = "DROP INDEX index_DISCOGS on TBL_035"
        DoPause(1000)
        qryRunSQL(pub_SQLstring, pub_DB_Server_Type, "Not specified")

        pub_SQLstring = "DROP INDEX index_DISCOGS_ID on TBL_035"
        DoPause(1000)
        qryRunSQL(pub_SQLstring, pub_DB_Server_Type, "Not specified")

        pub_SQLstring = "CREATE UNIQUE INDEX index_DISCOGS_ID ON TBL_035 (DISCOGS_ID)"
        DoPause(1000)
        MuziekDatabase.Functions.DoRunSQL(pub_SQLstring, pub_DB_Server_Type)

        '----- Toevoegen relationship TBL_035.DISCOGS_ID -> TBL_502.DISCOGS_ID -----

        pub_SQLstring = "DROP INDEX index_DISCOGS_ID on TBL_502"
        DoPause(1000)
        qryRunSQL(pub_SQLstring, pub_DB_Server_Type, "Not specified")

        ' TBL_502.DISCOGS_ID becomes the referenced side of R061, so it needs this unique index
        ' first; existing duplicate DISCOGS_ID values in TBL_502 would stop the index from being
        ' created.
        pub_SQLstring = "CREATE UNIQUE INDEX index_DISCOGS_ID ON TBL_502 (DISCOGS_ID)"
        DoPause(1000)
        MuziekDatabase.Functions.DoRunSQL(pub_SQLstring, pub_DB_Server_Type)

        ' R061 now sits on TBL_035 and references TBL_502, the reverse of the direction set in
        ' version 30.
        pub_SQLstring = "ALTER TABLE TBL_035 ADD CONSTRAINT R061 FOREIGN KEY (DISCOGS_ID) REFERENCES TBL_502(DISCOGS_ID);"
        DoPause(1000)
        MuziekDatabase.Functions.DoRunSQL(pub_SQLstring, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        '---- Updaten tabel TBL_013 ----
        pub_SQLstring = "UPDATE TBL_013 SET TBL_013.VERSIE = ""31"", TBL_013.RELEASEDATUM = ""30-12-2017"""
        DoPause(1000)
        MuziekDatabase.Functions.DoRunSQL(pub_SQLstring, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 31 Is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()

    End Sub
#End Region

#Region "Routine: DoUpgradeMDBTo32"
    ''' <summary>
    ''' Removes R061 and rebuilds unique DISCOGS_ID indexes on both TBL_035 and TBL_502, then
    ''' records version 32.
    ''' </summary>
    Sub DoUpgradeMDBTo32()
        'doet updates naar databaseversie 32

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 4
        ProgressBar1.Value = 0
        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 32.")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()
        lstStatus.Focus()

        '----- Veranderen index op TBL_035.DISCOGS_ID -----
        lstStatus.Items.Add("     Veranderen index op TBL_035.DISCOGS_ID ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        ' R061 is dropped from both tables because version 30 placed it on TBL_502 and version 31
        ' on TBL_035; this routine adds no constraint back.
        Dim pub_SQLtring As String = "ALTER TABLE TBL_502 DROP CONSTRAINT R061;"
        DoPause(1000)
        qryRunSQL(pub_SQLtring, pub_DB_Server_Type, "Not specified")

        pub_SQLtring = "ALTER TABLE TBL_035 DROP CONSTRAINT R061;"
        DoPause(1000)
        qryRunSQL(pub_SQLtring, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        pub_SQLtring = "DROP INDEX index_DISCOGS on TBL_035"
        DoPause(1000)
        qryRunSQL(pub_SQLtring, pub_DB_Server_Type, "Not specified")

        pub_SQLtring = "DROP INDEX index_DISCOGS_ID on TBL_035"
        DoPause(1000)
        qryRunSQL(pub_SQLtring, pub_DB_Server_Type, "Not specified")

        pub_SQLtring = "CREATE UNIQUE INDEX index_DISCOGS_ID ON TBL_035 (DISCOGS_ID)"
        DoPause(1000)
        MuziekDatabase.Functions.DoRunSQL(pub_SQLtring, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        '----- Veranderen index op TBL_502.DISCOGS_ID -----

        pub_SQLtring = "DROP INDEX index_DISCOGS_ID on TBL_502"
        DoPause(1000)
        qryRunSQL(pub_SQLtring, pub_DB_Server_Type, "Not specified")

        ' The TBL_502 index is dropped and re-created unique in the same way as the TBL_035 index
        ' just above.
        pub_SQLtring = "CREATE UNIQUE INDEX index_DISCOGS_ID ON TBL_502 (DISCOGS_ID)"
        DoPause(1000)
        MuziekDatabase.Functions.DoRunSQL(pub_SQLtring, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        '---- Updaten tabel TBL_013 ----
        pub_SQLtring = "UPDATE TBL_013 SET TBL_013.VERSIE = ""32"", TBL_013.RELEASEDATUM = ""06-01-2018"""
        DoPause(1000)
        MuziekDatabase.Functions.DoRunSQL(pub_SQLtring, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 32 Is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()

    End Sub
#End Region

#Region "Routine: DoUpgradeMDBTo33"
    ''' <summary>
    ''' Adds a system date column to TBL_502 and replaces the text time TBL_503.TIJD with a numeric
    ''' TRACKTIJD in seconds, then records version 33.
    ''' </summary>
    Sub DoUpgradeMDBTo33()
        'doet updates naar databaseversie 33

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 5
        ProgressBar1.Value = 0
        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 33.")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()
        lstStatus.Focus()

        '----- Toevoegen veld TBL_502.OPNAME_DATUM_SYS -----
        lstStatus.Items.Add("     Toevoegen veld TBL_502.OPNAME_DATUM_SYS ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        ' Existing rows get Null in the new date column; nothing here fills it.
        Dim pub_SQLstring As String = "ALTER TABLE TBL_502 ADD COLUMN OPNAME_DATUM_SYS DATE;"
        DoPause(1000)
        qryRunSQL(pub_SQLstring, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        '----- Toevoegen veld TBL_503.TRACKTIJD -----
        lstStatus.Items.Add("     Toevoegen veld TBL_503.TRACKTIJD ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        ' TRACKTIJD must exist before the conversion updates below can write into it.
        pub_SQLstring = "ALTER TABLE TBL_503 ADD COLUMN TRACKTIJD INTEGER;"
        DoPause(1000)
        qryRunSQL(pub_SQLstring, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        '----- Lezen veld TBL_503.TIJD en zetten waarde in TBL_503.TRACKTIJD -----
        lstStatus.Items.Add("     Converteren TBL_503.TIJD => TBL_503.TRACKTIJD ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)

        ' Handles five-character mm:ss values: "03:45" gives 3*60 + 45 = 225 seconds.
        pub_SQLstring = "UPDATE TBL_503 SET TBL_503.TRACKTIJD = ((LEFT(TBL_503.TIJD,2)*60) + RIGHT(TBL_503.TIJD,2)) WHERE LEN(TBL_503.TIJD) = 5;"
        DoPause(1000)
        MuziekDatabase.Functions.DoRunSQL(pub_SQLstring, pub_DB_Server_Type)

        ' Handles eight-character hh:mm:ss values: "01:02:03" gives 1*3600 + 2*60 + 3 = 3723
        ' seconds; TIJD values of any other length leave TRACKTIJD Null.
        pub_SQLstring = "UPDATE TBL_503 SET TBL_503.TRACKTIJD = ((LEFT(TBL_503.TIJD,2)*60*60) + (MID(TBL_503.TIJD,4,2)*60) + RIGHT(TBL_503.TIJD,2)) WHERE LEN(TBL_503.TIJD) = 8;"
        DoPause(1000)
        MuziekDatabase.Functions.DoRunSQL(pub_SQLstring, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        '----- Verwijderen veld TBL_503.TIJD -----
        lstStatus.Items.Add("     Verwijderen veld TBL_503.TIJD ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)

        ' TIJD is dropped only after both conversions have run, since its values are the sole
        ' source for TRACKTIJD.
        pub_SQLstring = "ALTER TABLE TBL_503 DROP COLUMN TIJD;"

        DoPause(1000)
        MuziekDatabase.Functions.DoRunSQL(pub_SQLstring, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        '---- Updaten tabel TBL_013 ----
        pub_SQLstring = "UPDATE TBL_013 SET TBL_013.VERSIE = ""33"", TBL_013.RELEASEDATUM = ""31-03-2018"""
        DoPause(1000)
        MuziekDatabase.Functions.DoRunSQL(pub_SQLstring, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 33 Is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()

    End Sub
#End Region

#Region "Routine: DoUpgradeMDBTo34"
    ''' <summary>
    ''' Removes the BNI_UseDefaultLocation setting from TBL_018 and drops two date columns from
    ''' TBL_502, then records version 34.
    ''' </summary>
    Sub DoUpgradeMDBTo34()
        'doet updates naar databaseversie 34

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 4
        ProgressBar1.Value = 0
        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 34.")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()
        lstStatus.Focus()

        '----- Verwijderen parameter BNI_UseDefaultLocation -----
        lstStatus.Items.Add("     Verwijderen parameter BNI_UseDefaultLocation ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        ' Uses the Access form DELETE table.* FROM; only rows whose ITEM matches this exact name
        ' are removed.
        Dim pubSQLstring As String = "DELETE TBL_018.* FROM TBL_018 WHERE TBL_018.ITEM = 'BNI_UseDefaultLocation';"
        DoPause(1000)
        qryRunSQL(pubSQLstring, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        '----- Verwijderen veld TBL_502.AANSCHAFDATUM -----
        lstStatus.Items.Add("     Verwijderen veld TBL_502.AANSCHAFDATUM ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)

        ' Dropping the column discards its stored values; this routine copies none of them
        ' elsewhere first.
        pubSQLstring = "ALTER TABLE TBL_502 DROP COLUMN AANSCHAFDATUM"
        DoPause(1000)
        qryRunSQL(pubSQLstring, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        '----- Verwijderen veld TBL_502.ONTVANGSTDATUM -----
        lstStatus.Items.Add("     Verwijderen veld TBL_502.ONTVANGSTDATUM ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)

        pubSQLstring = "ALTER TABLE TBL_502 DROP COLUMN ONTVANGSTDATUM"
        DoPause(1000)
        qryRunSQL(pubSQLstring, pub_DB_Server_Type, "Not specified")


        ProgressBar1.Value = ProgressBar1.Value + 1

        '---- Updaten tabel TBL_013 ----
        pubSQLstring = "UPDATE TBL_013 SET TBL_013.VERSIE = ""34"", TBL_013.RELEASEDATUM = ""31-03-2018"""
        DoPause(1000)
        ' As in the other routines, the version is written last, after the removal steps have been
        ' issued.
        MuziekDatabase.Functions.DoRunSQL(pubSQLstring, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 34 Is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()


    End Sub
#End Region

End Class
