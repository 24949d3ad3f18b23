' Upgrades a MySQL database to schema version 25 from this form, as one long sequential routine
' with 46 steps. The first 35 steps convert a fixed list of tables to the utf8 character set, and
' the next 10 add columns to TBL_013. The last step writes the new version number into TBL_013.
' Each step follows the same pattern: write a status line to lstStatus, pump UI messages for one
' second, run the SQL through ns_Functions.DoRunSQL, then advance ProgressBar1 by one. The OK
' button is disabled for the whole run and re-enabled only after the final step.
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

#Region "Upgrade-routines"
    ''' <summary>
    ''' Runs on the UI thread, because it touches form controls directly and relies on
    ''' Application.DoEvents to keep the window painting between steps. It returns nothing and never
    ''' checks what DoRunSQL did. There is no Try block, so an exception from any step leaves the
    ''' method before the end. In that case btnOK stays disabled and the progress bar stays visible.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo25()
        ' A single Stopwatch is reused for every one-second pause. It is reset before each use, so
        ' each pause measures only its own time.
        Dim SW As New Stopwatch
        ' Length of the pause before each SQL step. With 46 pauses, a full run waits at least
        ' about 46 seconds on top of the time the statements themselves take.
        Dim intInterval_MS As Integer = 1000
        ' Holds only the current statement; each step overwrites it before calling DoRunSQL.
        Dim sSQL As String

        Me.ProgressBar1.Visible = True
        Me.ProgressBar1.Minimum = 0
        ' 46 equals the number of increments below: 35 table conversions, 10 column additions and
        ' 1 version update. A step added without raising this Maximum would push Value past it,
        ' and WinForms throws ArgumentOutOfRangeException when Value goes above Maximum.
        Me.ProgressBar1.Maximum = 46
        Me.ProgressBar1.Value = 0

        ' Re-enabled only at the very end, so the OK button cannot be used while steps are still
        ' running.
        Me.btnOK.Enabled = False
        Me.lstStatus.Items.Add("Start upgrade-routine voor DB-versie 25.")
        ' Selecting the last entry scrolls the list so the newest status line stays visible. Every
        ' step repeats this after adding its message.
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        ' Forces an immediate repaint, because no message pumping has happened yet at this point.
        Me.lstStatus.Refresh()
        ' Moves input focus to the status list while the OK button is disabled.
        Me.lstStatus.Focus()

        Me.lstStatus.Items.Add("Wijzigen TBL_008 ...")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        ' Reset is required before Start, because a Stopwatch accumulates elapsed time across
        ' Start/Stop pairs. Without it, the second pause would already read over 1000 ms and skip
        ' its wait, and so would every pause after it.
        SW.Reset()
        SW.Start()
        ' Busy-waits for intInterval_MS while calling DoEvents, so the form can paint the status
        ' line just added before the blocking SQL call runs. During DoRunSQL itself no messages
        ' are pumped, so the window only updates again at the next pause.
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        ' CONVERT TO CHARACTER SET changes the table's default character set and converts every
        ' existing character column to utf8 with utf8_general_ci collation. Running it again on an
        ' already converted table does not raise an error, so these conversion steps can be
        ' repeated.
        sSQL = "ALTER TABLE TBL_008 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ' The server type is passed with every statement. This method uses neither a return value
        ' nor an error from the call; the next step starts regardless.
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        ' One tick per completed step; after this line Value is 1 of 46.
        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_009: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        ' Same conversion pattern as above, applied to the next table in the fixed list; the
        ' status text is display-only and does not affect the statement.
        sSQL = "ALTER TABLE TBL_009 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_010: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_010 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        ' After the TBL_010 conversion the bar reaches 3 of 46.
        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_011: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_011 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_012: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_012 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_013: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        ' TBL_013 is converted here, before the later steps add columns to it and write its
        ' version fields. Those later steps therefore operate on the already converted table.
        sSQL = "ALTER TABLE TBL_013 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_014: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_014 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_015: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_015 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_016: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_016 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_017: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_017 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        ' After the TBL_017 conversion, Value is 10.
        Me.ProgressBar1.Value += 1

        ' Only the tables written into these statements are converted; the numbering jumps here
        ' from 017 to 024, and any table not listed keeps its current character set.
        Me.lstStatus.Items.Add("Wijzigen TBL_024: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_024 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_025: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_025 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_026: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_026 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_027: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_027 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_028: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_028 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_029: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_029 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        ' The list skips from 029 to 031; the step pattern is unchanged.
        Me.lstStatus.Items.Add("Wijzigen TBL_031: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_031 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_032: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_032 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_033: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_033 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_034: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_034 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        ' After the TBL_034 conversion, Value is 20.
        Me.ProgressBar1.Value += 1

        ' The 100-series tables (101 through 112) follow, each converted in its own step with its
        ' own pause.
        Me.lstStatus.Items.Add("Wijzigen TBL_101: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_101 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_102: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_102 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_103: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_103 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_104: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_104 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_105: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_105 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_106: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_106 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        ' After the TBL_106 conversion, Value is 26.
        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_107: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_107 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_108: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_108 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_109: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_109 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_110: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_110 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_111: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_111 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_112: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_112 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        ' After the TBL_112 conversion, Value is 32.
        Me.ProgressBar1.Value += 1

        ' The last three conversions cover the 500-series tables.
        Me.lstStatus.Items.Add("Wijzigen TBL_501: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_501 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_502: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_502 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_503: SET CHARACTER SET utf8")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_503 CONVERT TO CHARACTER SET utf8 COLLATE utf8_general_ci;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        ' After TBL_503, Value is 35 and every table conversion has been issued; the column
        ' additions to TBL_013 start next.
        Me.ProgressBar1.Value += 1

        ' The ten column additions form a chain. Each AFTER clause names the column added by the
        ' previous step, so the steps must run in this exact order. The first one anchors on
        ' LAST_VIEWED_OR_ADDED_MAX_TRACKS, which must already exist in TBL_013.
        Me.lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_ARTIEST_LAND ...")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        ' A nullable TINYINT(4) with no DEFAULT, so existing TBL_013 rows get NULL in the new
        ' column. ADD COLUMN is not repeatable: running it on a table that already has the column
        ' makes MySQL reject it as a duplicate column.
        sSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_ARTIEST_LAND TINYINT(4) AFTER LAST_VIEWED_OR_ADDED_MAX_TRACKS;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_ARTIEST_PLAATS ...")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        ' Depends on the previous step: if TXTCONV_ARTIEST_LAND was not created, this AFTER clause
        ' refers to a missing column and MySQL rejects the statement. The same holds for each
        ' later link in the chain.
        sSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_ARTIEST_PLAATS TINYINT(4) AFTER TXTCONV_ARTIEST_LAND;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_ALBUM_TAAL ...")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        ' Continues the chain after TXTCONV_ARTIEST_PLAATS; like its neighbours, it is a nullable
        ' TINYINT(4).
        sSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_ALBUM_TAAL TINYINT(4) AFTER TXTCONV_ARTIEST_PLAATS;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_ALBUM_KWALITEIT ...")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_ALBUM_KWALITEIT TINYINT(4) AFTER TXTCONV_ALBUM_TAAL;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        ' After the TXTCONV_ALBUM_KWALITEIT addition, Value is 39.
        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_ALBUM_WINKEL ...")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_ALBUM_WINKEL TINYINT(4) AFTER TXTCONV_ALBUM_KWALITEIT;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_TRACK_TREFWOORD ...")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        ' Starts the track-related columns, placed after the last album column
        ' TXTCONV_ALBUM_WINKEL.
        sSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_TRACK_TREFWOORD TINYINT(4) AFTER TXTCONV_ALBUM_WINKEL;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_TRACK_TAAL ...")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_TRACK_TAAL TINYINT(4) AFTER TXTCONV_TRACK_TREFWOORD;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_TRACK_KWALITEIT ...")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        sSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_TRACK_KWALITEIT TINYINT(4) AFTER TXTCONV_TRACK_TAAL;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        ' After the TXTCONV_TRACK_KWALITEIT addition, Value is 43.
        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld TXTCONV_TRACK_MUZIEKUITGEVER ...")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        ' Last TXTCONV_ column; AUTO_SIZE_COLUMN is anchored on it in the next step.
        sSQL = "ALTER TABLE TBL_013 ADD COLUMN TXTCONV_TRACK_MUZIEKUITGEVER TINYINT(4) AFTER TXTCONV_TRACK_KWALITEIT;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Wijzigen TBL_013: toevoegen veld AUTO_SIZE_COLUMN ...")
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        ' Unlike the TINYINT(4) columns, this one is TINYINT(1) and NOT NULL without a DEFAULT.
        ' MySQL therefore fills existing rows with the type's implicit default, 0, rather than
        ' NULL.
        sSQL = "ALTER TABLE TBL_013 ADD COLUMN AUTO_SIZE_COLUMN TINYINT(1) NOT NULL AFTER TXTCONV_TRACK_MUZIEKUITGEVER;"
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        ' After the tenth column addition, Value is 45.
        Me.ProgressBar1.Value += 1

        ' Final pause before the version update. No status line is added for this step, so the
        ' AUTO_SIZE_COLUMN message stays last in the list until the completion message.
        SW.Reset()
        SW.Start()
        While SW.ElapsedMilliseconds < intInterval_MS
            Application.DoEvents()
        End While
        SW.Stop()
        ' Has no WHERE clause, so every row of TBL_013 gets VERSIE set to the text 25 and
        ' RELEASEDATUM set to the fixed date string. Chr(34) wraps each value in double quotes,
        ' which MySQL reads as string literals unless the ANSI_QUOTES SQL mode is active. This
        ' runs last, so the version is only written after all earlier statements have been issued.
        sSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = " & Chr(34) & "25" & Chr(34) & ", TBL_013.RELEASEDATUM = " & Chr(34) & "01-04-2016" & Chr(34)
        ns_Functions.DoRunSQL(sSQL, pub_DB_Server_Type)

        ' Brings Value to 46, exactly the Maximum set at the start.
        Me.ProgressBar1.Value += 1

        Me.lstStatus.Items.Add("Upgrade-routine voor DB-versie 25 is klaar!")
        ' Restores the OK button only after the full run has completed.
        Me.btnOK.Enabled = True
        ' Hides the bar again; its Value stays at 46 until code elsewhere resets it.
        Me.ProgressBar1.Visible = False

        ' No DoEvents pause follows the completion message, so the selection and the explicit
        ' Refresh are what make it appear at once.
        Me.lstStatus.SelectedIndex = Me.lstStatus.Items.Count - 1
        Me.lstStatus.Refresh()
    End Sub
#End Region
End Class
