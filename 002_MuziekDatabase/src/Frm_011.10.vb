' Upgrades a MySQL database schema one version at a time, from 13 through 17, with one routine per
' target version. Each routine writes progress lines to lstStatus and pauses between steps with a
' one-second wait that keeps pumping window messages. It sends each ALTER, CREATE, INSERT or
' UPDATE statement through DoRunSQL together with pub_DB_Server_Type. It then writes the new
' version number into TBL_013. The routines must run in ascending order, because each new TBL_013
' column is placed AFTER a column that the preceding routine added.
Imports MuziekDatabase.MuziekDatabase.MiscFunctions
Imports MuziekDatabase.MuziekDatabase.Functions
Imports System
Imports System.Data
Imports System.Management

Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Brings the schema to version 13. It adds three text-editor columns to TBL_013 and inserts a
    ''' TIJD column-layout row into TBL_017 for FRM_101 and for FRM_103. Only after these statements
    ''' does it stamp version 13.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo13()
        Dim sSQL As String
        Dim oStopWatch As New Stopwatch
        Dim nWait As Integer

        ' nWait is in milliseconds, so 1000 gives a one-second pause at each wait.
        nWait = 1000
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 13.")
        ' Selecting index Count - 1 highlights the newest status line and scrolls the list to it;
        ' with two items that is index 1.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Refresh repaints the list at once, because the rest of the routine runs on the UI thread
        ' and would otherwise delay the repaint.
        lstStatus.Refresh()
        lstStatus.Focus()
        lstStatus.Items.Add("Aanpassen database ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        ' The loop runs until the stopwatch passes nWait, and Application.DoEvents lets the form
        ' repaint the new status line during the pause.
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        lstStatus.Items.Add("Aanpassen tabel TBL_013: toevoegen velden ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        ' One ALTER statement holds three ADD COLUMN clauses. Each AFTER names the column added
        ' just before it, giving the order OUTLOOKBAR_WISHLIST_IS_LARGE, TEXT_EDITOR_FONT,
        ' TEXT_EDITOR_FONTSIZE, TEXT_EDITOR_FONTCOLOR.
        sSQL = "ALTER TABLE TBL_013 ADD COLUMN TEXT_EDITOR_FONT VARCHAR(100) AFTER OUTLOOKBAR_WISHLIST_IS_LARGE, " &
               "ADD COLUMN TEXT_EDITOR_FONTSIZE VARCHAR(3) AFTER TEXT_EDITOR_FONT, " &
               "ADD COLUMN TEXT_EDITOR_FONTCOLOR VARCHAR(25) AFTER TEXT_EDITOR_FONTSIZE;"

        DoRunSQL(sSQL, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen tabel TBL_017 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        ' INSERT ... SELECT without a FROM clause produces exactly one row of literals. The
        ' doubled quotes in the VB string become plain double quotes in the SQL text. The TIJD
        ' column starts hidden (COLUMN_SHOW FALSE) with width 100, at position 8 for both
        ' COLUMN_INDEX and COLUMN_SHOW_INDEX.
        sSQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
               "SELECT ""FRM_101"" AS FORM_NAME, ""TIJD"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 8 AS COLUMN_INDEX, ""Tijd"" AS COLUMN_FRIENDLY_NAME, 8 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(sSQL, pub_DB_Server_Type)

        ' Same layout row as the previous insert, this time for FRM_103.
        sSQL = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
               "SELECT ""FRM_103"" AS FORM_NAME, ""TIJD"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 8 AS COLUMN_INDEX, ""Tijd"" AS COLUMN_FRIENDLY_NAME, 8 AS COLUMN_SHOW_INDEX;"

        DoRunSQL(sSQL, pub_DB_Server_Type)

        ' The UPDATE has no WHERE clause, so it writes VERSIE and RELEASEDATUM into every TBL_013
        ' row. It comes after all schema statements of this routine have been sent.
        sSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""13"", TBL_013.RELEASEDATUM = ""01-12-2010"""
        DoRunSQL(sSQL, pub_DB_Server_Type)

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 13 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
    End Sub

    ''' <summary>
    ''' Brings the schema to version 14. It adds two grouping flags to TBL_013 and a text column to
    ''' TBL_502, then stamps version 14.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo14()
        Dim sSQL As String
        Dim oStopWatch As New Stopwatch
        Dim nWait As Integer

        nWait = 1000
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 14.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("Aanpassen tabel TBL_013: toevoegen velden ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        ' AFTER TEXT_EDITOR_FONTCOLOR needs the column created by the version-13 routine. NOT NULL
        ' DEFAULT 0 fills existing rows with 0.
        sSQL = "ALTER TABLE TBL_013 ADD COLUMN USE_GROUPING_FRM_101 TINYINT(1) NOT NULL DEFAULT 0 AFTER TEXT_EDITOR_FONTCOLOR, " & _
                                  "ADD COLUMN USE_GROUPING_FRM_103 TINYINT(1) NOT NULL DEFAULT 0 AFTER USE_GROUPING_FRM_101;"
        DoRunSQL(sSQL, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen tabel TBL_502: toevoegen velden ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        ' ONTVANGSTDATUM is a VARCHAR(10), so the column stores whatever text it is given, up to
        ' 10 characters, and applies no date type.
        sSQL = "ALTER TABLE TBL_502 ADD COLUMN ONTVANGSTDATUM VARCHAR(10) AFTER TAAL_ID;"
        DoRunSQL(sSQL, pub_DB_Server_Type)

        sSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""14"", TBL_013.RELEASEDATUM = ""01-04-2011"""
        DoRunSQL(sSQL, pub_DB_Server_Type)

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 14 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
    End Sub

    ''' <summary>
    ''' Brings the schema to version 15. It adds alias columns and an index to TBL_101, then three
    ''' wizard flags to TBL_013, then stamps version 15.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo15()
        Dim sSQL As String
        Dim oStopWatch As New Stopwatch
        Dim nWait As Integer

        nWait = 1000
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 15.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("Aanpassen tabel TBL_101: toevoegen velden ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        ' Both new columns default to 0, so existing rows begin as non-alias with ALIAS_ARTIEST_ID
        ' 0 until the next statement fills it.
        sSQL = "ALTER TABLE TBL_101 ADD COLUMN IS_ALIAS BOOLEAN NOT NULL DEFAULT 0 AFTER ARTIEST, " & _
                                  "ADD COLUMN ALIAS_ARTIEST_ID INT(10) NOT NULL DEFAULT 0 AFTER IS_ALIAS;"
        DoRunSQL(sSQL, pub_DB_Server_Type)

        ' This copy must follow the ALTER that creates the column. With no WHERE clause every row
        ' points to itself; for example, a row with ARTIEST_ID 42 gets ALIAS_ARTIEST_ID 42.
        sSQL = "UPDATE TBL_101 SET TBL_101.ALIAS_ARTIEST_ID = TBL_101.ARTIEST_ID"
        DoRunSQL(sSQL, pub_DB_Server_Type)

        ' The index is added after the bulk copy, so it is built over the already filled values.
        sSQL = "ALTER TABLE TBL_101 ADD INDEX Index_ALIAS_ARTIEST_ID(ALIAS_ARTIEST_ID);"
        DoRunSQL(sSQL, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen tabel TBL_013: toevoegen velden ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        ' AFTER USE_GROUPING_FRM_103 needs the column added by the version-14 routine.
        sSQL = "ALTER TABLE TBL_013 ADD COLUMN WIZARD_ADD_COPY_KWALITEIT TINYINT(1) NOT NULL DEFAULT 0 AFTER USE_GROUPING_FRM_103, " & _
                                  "ADD COLUMN WIZARD_ADD_COPY_TAAL TINYINT(1) NOT NULL DEFAULT 0 AFTER WIZARD_ADD_COPY_KWALITEIT, " & _
                                  "ADD COLUMN WIZARD_ADD_COPY_GENRE TINYINT(1) NOT NULL DEFAULT 0 AFTER WIZARD_ADD_COPY_TAAL"
        DoRunSQL(sSQL, pub_DB_Server_Type)

        sSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""15"", TBL_013.RELEASEDATUM = ""01-08-2011"""
        DoRunSQL(sSQL, pub_DB_Server_Type)

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 15 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
    End Sub

    ''' <summary>
    ''' Brings the schema to version 16. It swaps foreign key R037 on TBL_027 for R053, adds three
    ''' more wizard flags to TBL_013, then stamps version 16.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo16()
        Dim sSQL As String
        Dim oStopWatch As New Stopwatch
        Dim nWait As Integer

        nWait = 1000
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 16.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("Verwijderen relatie R037 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        ' R037 is dropped before R053 is added on TBL_027.
        sSQL = "ALTER TABLE TBL_027 DROP FOREIGN KEY R037;"
        DoRunSQL(sSQL, pub_DB_Server_Type)

        lstStatus.Items.Add("Toevoegen relatie R053 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        ' R053 is the constraint name and R53 the index name. Adding the key requires every
        ' existing non-null LID_ID to match a TBL_101 ARTIEST_ID. RESTRICT then blocks deleting or
        ' changing an ARTIEST_ID that a TBL_027 row still refers to.
        sSQL = "ALTER TABLE TBL_027 ADD CONSTRAINT R053 FOREIGN KEY R53 (LID_ID) REFERENCES TBL_101(ARTIEST_ID) ON DELETE RESTRICT ON UPDATE RESTRICT;"
        DoRunSQL(sSQL, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen tabel TBL_013: toevoegen velden ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        ' AFTER WIZARD_ADD_COPY_GENRE needs the column added by the version-15 routine.
        sSQL = "ALTER TABLE TBL_013 ADD COLUMN WIZARD_ADD_COPY_JAAR TINYINT(1) NOT NULL DEFAULT 0 AFTER WIZARD_ADD_COPY_GENRE, " & _
                                  "ADD COLUMN WIZARD_ADD_COPY_GEREMASTERD TINYINT(1) NOT NULL DEFAULT 0 AFTER WIZARD_ADD_COPY_JAAR, " & _
                                  "ADD COLUMN WIZARD_ADD_COPY_ONGEMASTERD TINYINT(1) NOT NULL DEFAULT 0 AFTER WIZARD_ADD_COPY_GEREMASTERD"
        DoRunSQL(sSQL, pub_DB_Server_Type)

        sSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""16"", TBL_013.RELEASEDATUM = ""06-08-2011"""
        DoRunSQL(sSQL, pub_DB_Server_Type)

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 16 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
    End Sub

    ''' <summary>
    ''' Brings the schema to version 17. It creates TBL_029, adds an indexed SOUND_ID to TBL_503,
    ''' links the two with foreign key R054, adds SOUND_PAD to TBL_013, then stamps version 17.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo17()
        Dim sSQL As String
        Dim oStopWatch As New Stopwatch
        Dim nWait As Integer

        nWait = 1000
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 17.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("Toevoegen tabel TBL_029 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        ' InnoDB is the MySQL engine that enforces foreign keys, and R054 below depends on it. ID
        ' is filled automatically on insert.
        sSQL = "CREATE TABLE TBL_029 (" & _
               "ID INTEGER UNSIGNED NOT NULL AUTO_INCREMENT, " & _
               "SOUND_ID INTEGER NOT NULL DEFAULT 0, " & _
               "SOUND_FILE VARCHAR(255) NOT NULL DEFAULT '', " & _
               "SOUND_COMMENT VARCHAR(255) DEFAULT '', " & _
               "PRIMARY KEY(ID)" & _
               ") ENGINE = InnoDB;"
        DoRunSQL(sSQL, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen tabel TBL_503 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        ' SOUND_ID in TBL_503 is nullable and has no default, so existing rows get NULL.
        sSQL = "ALTER TABLE TBL_503 ADD COLUMN SOUND_ID INTEGER AFTER TAAL_ID;"
        DoRunSQL(sSQL, pub_DB_Server_Type)

        ' MySQL needs an index on the referenced column before a foreign key can point to it, so
        ' this index must exist before R054 is added.
        sSQL = "ALTER TABLE TBL_503 ADD INDEX index_SOUND_ID (SOUND_ID);"
        DoRunSQL(sSQL, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen tabel TBL_029: ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        ' R054 makes TBL_029.SOUND_ID refer to TBL_503.SOUND_ID. It needs both the table created
        ' above and the index just added, which fixes the order of the steps.
        sSQL = "ALTER TABLE TBL_029 ADD CONSTRAINT R054 FOREIGN KEY R054 (SOUND_ID) REFERENCES TBL_503 (SOUND_ID) ON DELETE RESTRICT ON UPDATE RESTRICT;"
        DoRunSQL(sSQL, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen tabel TBL_013: ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        ' AFTER WIZARD_ADD_COPY_ONGEMASTERD needs the column added by the version-16 routine.
        ' Existing rows get an empty SOUND_PAD.
        sSQL = "ALTER TABLE TBL_013 ADD COLUMN SOUND_PAD VARCHAR(255) NOT NULL DEFAULT '' AFTER WIZARD_ADD_COPY_ONGEMASTERD;"
        DoRunSQL(sSQL, pub_DB_Server_Type)

        sSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""17"", TBL_013.RELEASEDATUM = ""01-11-2011"""
        DoRunSQL(sSQL, pub_DB_Server_Type)

        ' Wacht X seconden (X*1000 ms)
        oStopWatch.Reset()
        oStopWatch.Start()
        While oStopWatch.ElapsedMilliseconds < nWait
            Application.DoEvents()
        End While
        oStopWatch.Stop()

        ' The final message follows the version stamp and the last pause.
        lstStatus.Items.Add("Upgrade-routine voor DB-versie 17 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
    End Sub

End Class
