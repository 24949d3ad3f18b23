' Upgrades the music database schema to version 11, running on the form's UI thread and logging
' each step to lstStatus. It adds WIDTH and HEIGHT columns to TBL_016, creates TBL_017 and seeds
' it with column layout rows for seven forms, sets the FILM, MUSICAL and TVSERIE flags in TBL_502
' and TBL_503 to FALSE where they are empty, and finally writes version 11 into TBL_013. Every
' statement goes through DoRunSQL together with the shared pub_DB_Server_Type value. The order is
' fixed: TBL_017 must exist before rows are inserted, and the version stamp comes last. One-second
' pauses between some steps keep the window processing messages.
Imports System.Drawing.Drawing2D
Imports Un4seen.Bass
Imports Un4seen.Bass.AddOn.Tags
Imports Un4seen.Bass.Misc
Imports System.Drawing.Imaging
Imports MuziekDatabase.MuziekDatabase
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

#Region "DoUpgradeMySQLTo11"

    ''' <summary>
    ''' Runs every statement unconditionally, with no check of the current schema. A second run
    ''' would try to add the TBL_016 columns and create TBL_017 again, and would insert every layout
    ''' row a second time. How a failing statement is reported or stopped is left to DoRunSQL.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo11()
        ' One Stopwatch serves all five pauses. Each pause calls Reset before Start, so it counts
        ' from zero instead of adding to the time already measured.
        Dim mySw As New Stopwatch()
        ' Pause length in milliseconds. Each wait loop spins until ElapsedMilliseconds reaches
        ' 1000, so five pauses add at least five seconds to a run.
        Dim myTimeSpan As Integer = 1000

        ' Each status message uses the same four steps: add the text, select the new last item,
        ' repaint, and focus the list.
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 11.")
        ' Selecting index Count - 1 makes the ListBox scroll to the newest message. With 3 items,
        ' for example, index 2 is selected.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Refresh paints the list immediately. While this sub holds the UI thread, the control
        ' would otherwise not repaint until the sub returns.
        lstStatus.Refresh()
        ' Focus keeps the selected line highlighted in the active colour, so the current step
        ' stays visible.
        lstStatus.Focus()

        '1.11.1 FRM_102 - toevoegen kolommen WIDTH en HEIGHT aan tabel TBL_016
        lstStatus.Items.Add("Aanpassen tabel TBL_016: toevoegen velden ...")
        ' Same status pattern as above, announcing the TBL_016 change before the ALTER runs.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        ' A single ALTER adds both columns. HEIGHT is placed AFTER WIDTH, which is allowed because
        ' WIDTH is added earlier in the same statement. NOT NULL DEFAULT 0 fills existing rows
        ' with 0, so no separate UPDATE is needed for them.
        Dim myUpgradeSQLString As String = "ALTER TABLE TBL_016 " & _
                          "ADD COLUMN WIDTH SMALLINT NOT NULL DEFAULT 0 " & _
                          "AFTER POS_LEFT, " & _
                          "ADD COLUMN HEIGHT SMALLINT NOT NULL DEFAULT 0 " & _
                          "AFTER WIDTH;"
        ' pub_DB_Server_Type is passed on every call, so DoRunSQL can run the statement against
        ' the configured server.
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)

        '1.11.2 FRM_102 - aanmaken tabel TBL_017
        mySw.Reset()
        ' The pause starts only after the ALTER call has returned, so it adds time between steps
        ' and does not overlap a statement.
        mySw.Start()
        ' A busy wait rather than a sleep: the loop checks the elapsed time over and over while
        ' the thread stays active.
        Do While mySw.ElapsedMilliseconds < myTimeSpan
            ' DoEvents processes queued window messages on every pass. Repaints, and also user
            ' input such as clicks, are handled during the pause.
            Application.DoEvents()
        Loop
        ' The watch is stopped here but not reset. The next pause calls Reset first, so the
        ' leftover elapsed time has no effect.
        mySw.Stop()

        ' Status line for creating the new table, shown after the pause.
        lstStatus.Items.Add("Maken tabel TBL_017 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        ' FORM_NAME is VARCHAR(7), which exactly fits seven-character names such as FRM_102 (F, R,
        ' M, underscore and three digits). Every other column except ID has a NOT NULL default, so
        ' an insert may leave any of them out. ID is an AUTO_INCREMENT primary key, so rows are
        ' numbered in insertion order. ENGINE = InnoDB is a MySQL-specific clause.
        myUpgradeSQLString = "CREATE TABLE TBL_017 (" & _
                    "ID INTEGER NOT NULL AUTO_INCREMENT, " & _
                    "FORM_NAME VARCHAR(7) NOT NULL DEFAULT '', " & _
                    "COLUMN_INDEX TINYINT UNSIGNED NOT NULL DEFAULT 0, " & _
                    "COLUMN_NAME VARCHAR(45) NOT NULL DEFAULT '', " & _
                    "COLUMN_FRIENDLY_NAME VARCHAR(45) NOT NULL DEFAULT '', " & _
                    "COLUMN_SHOW_INDEX TINYINT UNSIGNED NOT NULL DEFAULT 0, " & _
                    "COLUMN_WIDTH SMALLINT NOT NULL DEFAULT 0, " & _
                    "COLUMN_SHOW TINYINT(0) NOT NULL DEFAULT 0, " & _
                    "PRIMARY KEY(ID) " & _
                    ") " & _
                    "ENGINE = InnoDB;"
        ' This must succeed before the INSERTs below, because they all target TBL_017.
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)

        '1.11.3 FRM_102 - instellen tabel TBL_017
        mySw.Reset()
        ' Second pause, between creating TBL_017 and filling it.
        mySw.Start()
        Do While mySw.ElapsedMilliseconds < myTimeSpan
            Application.DoEvents()
        Loop
        mySw.Stop()

        ' Status line for seeding TBL_017. All following INSERTs run under this single message.
        lstStatus.Items.Add("Instellen tabel TBL_017 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        ' INSERT ... SELECT with only constants and no FROM clause inserts exactly one row. Each
        ' doubled quote in the VB literal becomes one double quote in the SQL, which MySQL reads
        ' as a string literal unless the server runs in ANSI_QUOTES mode. TRUE and FALSE are
        ' stored as 1 and 0.
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_102"" AS FORM_NAME, ""ARTIESTNAAM"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 0 AS COLUMN_INDEX, ""Artiestnaam"" AS COLUMN_FRIENDLY_NAME, 0 AS COLUMN_SHOW_INDEX;"
        ' First FRM_102 row: ARTIESTNAAM with index 0, and the only FRM_102 column marked
        ' COLUMN_SHOW = TRUE.
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        ' In every seeded row COLUMN_INDEX equals COLUMN_SHOW_INDEX, so the stored display order
        ' starts out the same as the column order. Every width starts at 100.
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_102"" AS FORM_NAME, ""ORIGINELENAAM"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 1 AS COLUMN_INDEX, ""Eigen naam"" AS COLUMN_FRIENDLY_NAME, 1 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_102"" AS FORM_NAME, ""GENRE"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 2 AS COLUMN_INDEX, ""Genre"" AS COLUMN_FRIENDLY_NAME, 2 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_102"" AS FORM_NAME, ""DATUMA"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 3 AS COLUMN_INDEX, ""Geboren"" AS COLUMN_FRIENDLY_NAME, 3 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_102"" AS FORM_NAME, ""DATUMB"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 4 AS COLUMN_INDEX, ""Overleden"" AS COLUMN_FRIENDLY_NAME, 4 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_102"" AS FORM_NAME, ""LANDA"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 5 AS COLUMN_INDEX, ""Geb. land"" AS COLUMN_FRIENDLY_NAME, 5 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_102"" AS FORM_NAME, ""LANDB"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 6 AS COLUMN_INDEX, ""Standplaats"" AS COLUMN_FRIENDLY_NAME, 6 AS COLUMN_SHOW_INDEX;"
        ' This ends the FRM_102 set: seven rows with indexes 0 through 6, and only index 0
        ' visible.
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)

        ' FRM_107 gets the same seven columns, friendly names and flags as FRM_102.
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
    "SELECT ""FRM_107"" AS FORM_NAME, ""ARTIESTNAAM"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 0 AS COLUMN_INDEX, ""Artiestnaam"" AS COLUMN_FRIENDLY_NAME, 0 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_107"" AS FORM_NAME, ""ORIGINELENAAM"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 1 AS COLUMN_INDEX, ""Eigen naam"" AS COLUMN_FRIENDLY_NAME, 1 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_107"" AS FORM_NAME, ""GENRE"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 2 AS COLUMN_INDEX, ""Genre"" AS COLUMN_FRIENDLY_NAME, 2 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_107"" AS FORM_NAME, ""DATUMA"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 3 AS COLUMN_INDEX, ""Geboren"" AS COLUMN_FRIENDLY_NAME, 3 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_107"" AS FORM_NAME, ""DATUMB"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 4 AS COLUMN_INDEX, ""Overleden"" AS COLUMN_FRIENDLY_NAME, 4 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_107"" AS FORM_NAME, ""LANDA"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 5 AS COLUMN_INDEX, ""Geb. land"" AS COLUMN_FRIENDLY_NAME, 5 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_107"" AS FORM_NAME, ""LANDB"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 6 AS COLUMN_INDEX, ""Standplaats"" AS COLUMN_FRIENDLY_NAME, 6 AS COLUMN_SHOW_INDEX;"
        ' This ends the FRM_107 set of seven rows, indexes 0 to 6.
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)

        ' FRM_101 gets eight rows, indexes 0 to 7. ARTIESTNAAM and TITEL start visible.
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
    "SELECT ""FRM_101"" AS FORM_NAME, ""ARTIESTNAAM"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 0 AS COLUMN_INDEX, ""Artiestnaam"" AS COLUMN_FRIENDLY_NAME, 0 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        ' TITEL is the second visible column, so FRM_101 starts with indexes 0 and 1 shown and
        ' indexes 2 to 7 hidden.
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_101"" AS FORM_NAME, ""TITEL"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 1 AS COLUMN_INDEX, ""Titel"" AS COLUMN_FRIENDLY_NAME, 1 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_101"" AS FORM_NAME, ""UITVOERING"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 2 AS COLUMN_INDEX, ""Uitvoering"" AS COLUMN_FRIENDLY_NAME, 2 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_101"" AS FORM_NAME, ""COMPONIST"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 3 AS COLUMN_INDEX, ""Componist"" AS COLUMN_FRIENDLY_NAME, 3 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_101"" AS FORM_NAME, ""GENRE"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 4 AS COLUMN_INDEX, ""Genre"" AS COLUMN_FRIENDLY_NAME, 4 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_101"" AS FORM_NAME, ""JAAR"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 5 AS COLUMN_INDEX, ""Jaar"" AS COLUMN_FRIENDLY_NAME, 5 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_101"" AS FORM_NAME, ""TAAL"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 6 AS COLUMN_INDEX, ""Taal"" AS COLUMN_FRIENDLY_NAME, 6 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_101"" AS FORM_NAME, ""KWALITEIT"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 7 AS COLUMN_INDEX, ""Kwaliteit"" AS COLUMN_FRIENDLY_NAME, 7 AS COLUMN_SHOW_INDEX;"
        ' Last FRM_101 row, KWALITEIT at index 7, which closes its eight-row set.
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)

        ' Frm_103 repeats the FRM_101 layout. FORM_NAME is stored with the casing written in each
        ' literal, so a lookup using a different casing depends on the column's collation to
        ' match.
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
    "SELECT ""Frm_103"" AS FORM_NAME, ""ARTIESTNAAM"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 0 AS COLUMN_INDEX, ""Artiestnaam"" AS COLUMN_FRIENDLY_NAME, 0 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_103"" AS FORM_NAME, ""TITEL"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 1 AS COLUMN_INDEX, ""Titel"" AS COLUMN_FRIENDLY_NAME, 1 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_103"" AS FORM_NAME, ""UITVOERING"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 2 AS COLUMN_INDEX, ""Uitvoering"" AS COLUMN_FRIENDLY_NAME, 2 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_103"" AS FORM_NAME, ""COMPONIST"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 3 AS COLUMN_INDEX, ""Componist"" AS COLUMN_FRIENDLY_NAME, 3 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_103"" AS FORM_NAME, ""GENRE"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 4 AS COLUMN_INDEX, ""Genre"" AS COLUMN_FRIENDLY_NAME, 4 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_103"" AS FORM_NAME, ""JAAR"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 5 AS COLUMN_INDEX, ""Jaar"" AS COLUMN_FRIENDLY_NAME, 5 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_103"" AS FORM_NAME, ""TAAL"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 6 AS COLUMN_INDEX, ""Taal"" AS COLUMN_FRIENDLY_NAME, 6 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_103"" AS FORM_NAME, ""KWALITEIT"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 7 AS COLUMN_INDEX, ""Kwaliteit"" AS COLUMN_FRIENDLY_NAME, 7 AS COLUMN_SHOW_INDEX;"
        ' This ends the Frm_103 set: eight rows, with indexes 0 and 1 visible.
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)

        ' FRM_104 has the longest set, ten rows with indexes 0 to 9. It starts with DISC_KANT and
        ' TRACKNUMMER, which push ARTIESTNAAM and TITEL to indexes 2 and 3.
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
    "SELECT ""FRM_104"" AS FORM_NAME, ""DISC_KANT"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 0 AS COLUMN_INDEX, ""Disc / kant"" AS COLUMN_FRIENDLY_NAME, 0 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_104"" AS FORM_NAME, ""TRACKNUMMER"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 1 AS COLUMN_INDEX, ""Track"" AS COLUMN_FRIENDLY_NAME, 1 AS COLUMN_SHOW_INDEX;"
        ' TRACKNUMMER is visible, so four FRM_104 columns start shown: indexes 0, 1, 2 and 3.
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_104"" AS FORM_NAME, ""ARTIESTNAAM"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 2 AS COLUMN_INDEX, ""Artiestnaam"" AS COLUMN_FRIENDLY_NAME, 2 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_104"" AS FORM_NAME, ""TITEL"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 3 AS COLUMN_INDEX, ""Titel"" AS COLUMN_FRIENDLY_NAME, 3 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        ' From UITVOERING at index 4 onward, every FRM_104 column starts hidden.
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_104"" AS FORM_NAME, ""UITVOERING"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 4 AS COLUMN_INDEX, ""Uitvoering"" AS COLUMN_FRIENDLY_NAME, 4 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_104"" AS FORM_NAME, ""COMPONIST"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 5 AS COLUMN_INDEX, ""Componist"" AS COLUMN_FRIENDLY_NAME, 5 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_104"" AS FORM_NAME, ""GENRE"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 6 AS COLUMN_INDEX, ""Genre"" AS COLUMN_FRIENDLY_NAME, 6 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_104"" AS FORM_NAME, ""JAAR"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 7 AS COLUMN_INDEX, ""Jaar"" AS COLUMN_FRIENDLY_NAME, 7 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_104"" AS FORM_NAME, ""TAAL"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 8 AS COLUMN_INDEX, ""Taal"" AS COLUMN_FRIENDLY_NAME, 8 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""FRM_104"" AS FORM_NAME, ""KWALITEIT"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 9 AS COLUMN_INDEX, ""Kwaliteit"" AS COLUMN_FRIENDLY_NAME, 9 AS COLUMN_SHOW_INDEX;"
        ' KWALITEIT at index 9 closes the FRM_104 set of ten rows.
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)

        ' Frm_105 gets eight rows. It includes a LABEL column at index 4 and has no COMPONIST
        ' column; JAAR moves up to index 2.
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
    "SELECT ""Frm_105"" AS FORM_NAME, ""ARTIESTNAAM"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 0 AS COLUMN_INDEX, ""Artiestnaam"" AS COLUMN_FRIENDLY_NAME, 0 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_105"" AS FORM_NAME, ""TITEL"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 1 AS COLUMN_INDEX, ""Titel"" AS COLUMN_FRIENDLY_NAME, 1 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_105"" AS FORM_NAME, ""JAAR"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 2 AS COLUMN_INDEX, ""Jaar"" AS COLUMN_FRIENDLY_NAME, 2 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_105"" AS FORM_NAME, ""GENRE"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 3 AS COLUMN_INDEX, ""Genre"" AS COLUMN_FRIENDLY_NAME, 3 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        ' LABEL appears only in the Frm_105 and Frm_106 sets.
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_105"" AS FORM_NAME, ""LABEL"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 4 AS COLUMN_INDEX, ""Label"" AS COLUMN_FRIENDLY_NAME, 4 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_105"" AS FORM_NAME, ""UITVOERING"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 5 AS COLUMN_INDEX, ""Uitvoering"" AS COLUMN_FRIENDLY_NAME, 5 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_105"" AS FORM_NAME, ""TAAL"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 6 AS COLUMN_INDEX, ""Taal"" AS COLUMN_FRIENDLY_NAME, 6 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_105"" AS FORM_NAME, ""KWALITEIT"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 7 AS COLUMN_INDEX, ""Kwaliteit"" AS COLUMN_FRIENDLY_NAME, 7 AS COLUMN_SHOW_INDEX;"
        ' This ends the Frm_105 set: eight rows, with indexes 0 and 1 visible.
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)

        ' Frm_106 copies the Frm_105 layout row for row.
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
    "SELECT ""Frm_106"" AS FORM_NAME, ""ARTIESTNAAM"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 0 AS COLUMN_INDEX, ""Artiestnaam"" AS COLUMN_FRIENDLY_NAME, 0 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_106"" AS FORM_NAME, ""TITEL"" AS COLUMN_NAME, TRUE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 1 AS COLUMN_INDEX, ""Titel"" AS COLUMN_FRIENDLY_NAME, 1 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_106"" AS FORM_NAME, ""JAAR"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 2 AS COLUMN_INDEX, ""Jaar"" AS COLUMN_FRIENDLY_NAME, 2 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_106"" AS FORM_NAME, ""GENRE"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 3 AS COLUMN_INDEX, ""Genre"" AS COLUMN_FRIENDLY_NAME, 3 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_106"" AS FORM_NAME, ""LABEL"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 4 AS COLUMN_INDEX, ""Label"" AS COLUMN_FRIENDLY_NAME, 4 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_106"" AS FORM_NAME, ""UITVOERING"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 5 AS COLUMN_INDEX, ""Uitvoering"" AS COLUMN_FRIENDLY_NAME, 5 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_106"" AS FORM_NAME, ""TAAL"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 6 AS COLUMN_INDEX, ""Taal"" AS COLUMN_FRIENDLY_NAME, 6 AS COLUMN_SHOW_INDEX;"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "INSERT INTO TBL_017 ( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
         "SELECT ""Frm_106"" AS FORM_NAME, ""KWALITEIT"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 7 AS COLUMN_INDEX, ""Kwaliteit"" AS COLUMN_FRIENDLY_NAME, 7 AS COLUMN_SHOW_INDEX;"
        ' Last seed row. In total 7 + 7 + 8 + 8 + 10 + 8 + 8 = 56 rows are inserted into TBL_017.
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)

        '1.11b
        lstStatus.Items.Add("Corrigeren tabel TBL_502: velden Film, Musical en TV-serie ...")
        ' No pause comes before this step, so this message follows the last insert straight away.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        ' Sets empty flags to FALSE: both NULL and the empty string count as empty. If FILM is a
        ' numeric column, MySQL compares the empty string as 0, so rows already holding 0 also
        ' match and are rewritten with the same value.
        myUpgradeSQLString = "UPDATE TBL_502 SET TBL_502.FILM = FALSE WHERE TBL_502.FILM IS NULL OR TBL_502.FILM = """";"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        ' Same rule applied to MUSICAL.
        myUpgradeSQLString = "UPDATE TBL_502 SET TBL_502.MUSICAL = FALSE WHERE TBL_502.MUSICAL IS NULL OR TBL_502.MUSICAL = """";"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        ' Same rule applied to TVSERIE. These three updates are independent, so their order does
        ' not matter.
        myUpgradeSQLString = "UPDATE TBL_502 SET TBL_502.TVSERIE = FALSE WHERE TBL_502.TVSERIE IS NULL OR TBL_502.TVSERIE = """";"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)

        ' Pause between cleaning TBL_502 and cleaning TBL_503.
        mySw.Reset()
        mySw.Start()
        Do While mySw.ElapsedMilliseconds < myTimeSpan
            Application.DoEvents()
        Loop
        mySw.Stop()
        ' Status line for the TBL_503 cleanup.
        lstStatus.Items.Add("Corrigeren tabel TBL_503: velden Film, Musical en TV-serie ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        ' The three TBL_503 updates mirror those for TBL_502, with the same matching rule for NULL
        ' and empty values.
        myUpgradeSQLString = "UPDATE TBL_503 SET TBL_503.FILM = FALSE WHERE TBL_503.FILM IS NULL OR TBL_503.FILM = """";"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "UPDATE TBL_503 SET TBL_503.MUSICAL = FALSE WHERE TBL_503.MUSICAL IS NULL OR TBL_503.MUSICAL = """";"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)
        myUpgradeSQLString = "UPDATE TBL_503 SET TBL_503.TVSERIE = FALSE WHERE TBL_503.TVSERIE IS NULL OR TBL_503.TVSERIE = """";"
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)


        ' Pause before the version stamp. No status message announces the stamp itself.
        mySw.Reset()
        mySw.Start()
        Do While mySw.ElapsedMilliseconds < myTimeSpan
            Application.DoEvents()
        Loop
        mySw.Stop()

        ' This UPDATE has no WHERE clause, so it sets VERSIE to 11 and a fixed release date on
        ' every row of TBL_013. It runs after all schema work, so a run that stops earlier through
        ' an exception leaves the previous version number in place.
        myUpgradeSQLString = "UPDATE TBL_013 SET TBL_013.VERSIE = ""11"", TBL_013.RELEASEDATUM = ""01-06-2009"""
        ' This is the last database statement in the routine.
        DoRunSQL(myUpgradeSQLString, pub_DB_Server_Type)

        ' Final pause, between the version stamp and the completion message.
        mySw.Reset()
        mySw.Start()
        Do While mySw.ElapsedMilliseconds < myTimeSpan
            Application.DoEvents()
        Loop
        mySw.Stop()

        ' The completion message is added and selected like the others, but the list is not
        ' focused this time.
        lstStatus.Items.Add("Upgrade-routine voor DB-versie 11 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Refresh shows the final line before the sub returns control to its caller.
        lstStatus.Refresh()

    End Sub

#End Region


End Class
