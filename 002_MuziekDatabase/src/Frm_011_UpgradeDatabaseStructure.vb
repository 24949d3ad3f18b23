' Upgrades a MySQL database schema step by step, one routine per target version (26, 27, 28, 29),
' and reports progress on the form while it runs. Each routine follows the same order: it sets up
' ProgressBar1, disables btnOK, logs a start line in lstStatus, then for each step logs a line,
' pauses, runs one or more SQL statements through ns_Functions.DoRunSQL and advances the bar. Each
' routine ends by writing its version number and date into TBL_013, then re-enables btnOK and
' hides the bar. Most column drops are guarded by DoesFieldExist, so those steps are skipped when
' the column is already gone. Every statement is sent together with pub_DB_Server_Type.
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates TBL_018 and then sets the version in TBL_013 to 26, which is two bar steps, so
    ''' Maximum is 2.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo26()

        Dim mystopwatch As New Stopwatch
        ' Pause length in milliseconds for the stopwatch loops below: 1000 gives roughly one
        ' second before each SQL step.
        Dim intMystopwatchpauze As Integer = 1000

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' Maximum has to be at least the number of "ProgressBar1.Value += 1" lines that run,
        ' because setting Value above Maximum throws ArgumentOutOfRangeException. Here there are
        ' exactly two.
        ProgressBar1.Maximum = 2
        ProgressBar1.Value = 0

        ' btnOK stays disabled until the routine finishes. If an exception leaves the routine
        ' early, the line that re-enables it is never reached.
        btnOK.Enabled = False
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 26.")
        ' Selecting the last item scrolls lstStatus so the newest status line is visible. The same
        ' pair of lines follows every Items.Add in this class.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Refresh repaints the list right away, because this routine runs on the UI thread and
        ' would otherwise block painting until it returns.
        lstStatus.Refresh()
        lstStatus.Focus()

        '~~> TABEL TBL_018
        lstStatus.Items.Add("Toevoegen tabel TBL_018 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        mystopwatch.Reset()
        mystopwatch.Start()
        ' Busy-waits until the stopwatch passes intMystopwatchpauze, calling Application.DoEvents
        ' so that queued paint and input messages are handled. The status line just added is
        ' therefore drawn before the blocking SQL call.
        Do While mystopwatch.ElapsedMilliseconds < intMystopwatchpauze
            Application.DoEvents()
        Loop
        mystopwatch.Stop()

        ' TBL_018 holds ID/ITEM/ITEM_VALUE rows. Both text columns are NOT NULL with default '',
        ' so an insert that omits them stores empty strings rather than NULL.
        Dim strSQL As String = "CREATE TABLE TBL_018 (ID INTEGER UNSIGNED NOT NULL AUTO_INCREMENT, ITEM VARCHAR(255) NOT NULL DEFAULT '', ITEM_VALUE VARCHAR(255) NOT NULL DEFAULT '', PRIMARY KEY(ID)) CHARACTER SET utf8 COLLATE utf8_general_ci, ENGINE = InnoDB;"
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        ' The bar advances after the statement returns, so a step counts as done only once
        ' DoRunSQL has come back.
        ProgressBar1.Value += 1

        '~~> UPDATE DB-VERSIENUMMER EN DATUM IN TBL_013
        mystopwatch.Reset()
        mystopwatch.Start()
        Do While mystopwatch.ElapsedMilliseconds < intMystopwatchpauze
            Application.DoEvents()
        Loop
        mystopwatch.Stop()
        ' No WHERE clause, so every row of TBL_013 gets VERSIE and RELEASEDATUM. The doubled
        ' quotes in the VB literal become double quotes in the SQL, which MySQL reads as string
        ' literals in its default mode.
        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""26"", TBL_013.RELEASEDATUM = ""11-08-2016"""
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value += 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 26 is klaar!")
        btnOK.Enabled = True

        ' The bar is hidden again, so the next routine to run starts from its own freshly set
        ' Minimum, Maximum and Value.
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub

    ''' <summary>
    ''' Replaces the three boolean flags FILM, TVSERIE and MUSICAL in TBL_111 with one FILMTYPE text
    ''' column, then removes several columns from TBL_501, TBL_502 and TBL_503 and sets the version
    ''' to 27. Order matters: the new column must exist before it is filled, and the flags must
    ''' still exist while they are read.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo27()

        Dim mystopwatch As New Stopwatch
        Dim intMystopwatchpauze As Integer = 1000

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' 13 equals the number of bar increments when the INDEX privilege check succeeds. When it
        ' fails, the TBL_501 increment is skipped and the bar reaches 12 before it is hidden.
        ProgressBar1.Maximum = 13
        ProgressBar1.Value = 0

        btnOK.Enabled = False
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 27.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        '~~> VELD TBL_111.FILMTYPE
        lstStatus.Items.Add("Toevoegen veld TBL_011.FILMTYPE ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        mystopwatch.Reset()
        mystopwatch.Start()
        Do While mystopwatch.ElapsedMilliseconds < intMystopwatchpauze
            Application.DoEvents()
        Loop
        mystopwatch.Stop()

        ' FILMTYPE is nullable and has no default, so existing rows start as NULL. AFTER MUSICAL
        ' places it next to the flag columns that the following UPDATEs read.
        Dim strSQL As String = "ALTER TABLE TBL_111 ADD COLUMN FILMTYPE VARCHAR(15) NULL AFTER MUSICAL;"
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value += 1

        '~~> DATA-CONVERSIE TBL_111
        lstStatus.Items.Add("Conversie data ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        mystopwatch.Reset()
        mystopwatch.Start()
        Do While mystopwatch.ElapsedMilliseconds < intMystopwatchpauze
            Application.DoEvents()
        Loop
        mystopwatch.Stop()

        ' The three UPDATEs run in order FILM, TVSERIE, MUSICAL, so a row with several flags TRUE
        ' keeps the last match. For example, FILM=TRUE and MUSICAL=TRUE ends as 'MUSICAL'. A row
        ' with no flag set keeps FILMTYPE NULL.
        strSQL = "UPDATE TBL_111 SET TBL_111.FILMTYPE = 'FILM' WHERE TBL_111.FILM = TRUE;"
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        strSQL = "UPDATE TBL_111 SET TBL_111.FILMTYPE = 'TVSERIE' WHERE TBL_111.TVSERIE = TRUE;"
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        strSQL = "UPDATE TBL_111 SET TBL_111.FILMTYPE = 'MUSICAL' WHERE TBL_111.MUSICAL = TRUE;"
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        '~~> VERWIJDEREN VELD TBL_111.FILM, TBL_111.TVSERIE EN TBL_111.MUSICAL
        lstStatus.Items.Add("Verwijderen veld TBL_011.FILM, TBL_011.TVSERIE en TBL_011.MUSICAL ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        mystopwatch.Reset()
        mystopwatch.Start()
        Do While mystopwatch.ElapsedMilliseconds < intMystopwatchpauze
            Application.DoEvents()
        Loop
        mystopwatch.Stop()

        ' Drops all three flag columns in one ALTER. This has to come after the three UPDATEs
        ' above, which read these columns.
        strSQL = "ALTER TABLE TBL_111 DROP COLUMN FILM, DROP COLUMN TVSERIE, DROP COLUMN MUSICAL;"
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value += 1

        ' Extra pause with no new status line, placed between the TBL_111 drop and the privilege
        ' check that follows.
        mystopwatch.Reset()
        mystopwatch.Start()
        Do While mystopwatch.ElapsedMilliseconds < intMystopwatchpauze
            Application.DoEvents()
        Loop
        mystopwatch.Stop()

        '~~> VERWIJDEREN VELD TBL_501.PROJECTVERZAMELING_ID -> INDEX EEST VERWIJDEREN!!

        Dim blnCheck As Boolean = CheckIfMySQLUserHasPrivilegeINDEX(pub_DB_User, pub_DB_DatabaseName)

        ' The TBL_501 drop runs only when CheckIfMySQLUserHasPrivilegeINDEX returned True for
        ' pub_DB_User on pub_DB_DatabaseName.
        If blnCheck = True Then
            lstStatus.Items.Add("Verwijderen veld TBL_501.PROJECTVERZAMELING_ID ...")
            lstStatus.SelectedIndex = lstStatus.Items.Count - 1
            ' When PROJECTVERZAMELING_ID is already absent, neither the index nor the column
            ' statement is sent, but the bar still advances.
            If DoesFieldExist("TBL_501", "PROJECTVERZAMELING_ID", pub_DB_Server_Type) = True Then
                mystopwatch.Reset()
                mystopwatch.Start()
                Do While mystopwatch.ElapsedMilliseconds < intMystopwatchpauze
                    Application.DoEvents()
                Loop
                mystopwatch.Stop()

                ' The index on PROJECTVERZAMELING_ID is dropped before the column itself, the
                ' order the section header demands. Dropping the column first would change which
                ' statement meets the index.
                strSQL = "DROP INDEX index_PROJECTVERZAMELING_ID ON TBL_501;"
                ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

                strSQL = "ALTER TABLE TBL_501 DROP COLUMN PROJECTVERZAMELING_ID;"
                ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
            End If
            ' This increment sits inside the privileged branch, so the Else path below adds
            ' messages but no bar step.
            ProgressBar1.Value += 1
        Else
            ' When rights are missing, two lines are logged and the upgrade carries on with the
            ' next section instead of stopping.
            lstStatus.Items.Add("Kan veld TBL_501.PROJECTVERZAMELING_ID niet verwijderen; onvoldoende rechten.")
            lstStatus.SelectedIndex = lstStatus.Items.Count - 1
            lstStatus.Items.Add("Dit heeft geen gevolgen voor een correcte werking van het programma.")
            lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        End If

        '~~> VERWIJDEREN VELD TBL_503.AUDIOLINK
        lstStatus.Items.Add("Verwijderen veld TBL_503.AUDIOLINK ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Each single-column drop from here on follows the same pattern: log, check
        ' DoesFieldExist, pause and drop only if present, then advance the bar in either case.
        ' Re-running these steps on a schema where the columns are already gone sends no DROP.
        If DoesFieldExist("TBL_503", "AUDIOLINK", pub_DB_Server_Type) = True Then
            mystopwatch.Reset()
            mystopwatch.Start()
            Do While mystopwatch.ElapsedMilliseconds < intMystopwatchpauze
                Application.DoEvents()
            Loop
            mystopwatch.Stop()

            strSQL = "ALTER TABLE TBL_503 DROP COLUMN AUDIOLINK;"
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ProgressBar1.Value += 1

        '~~> VERWIJDEREN VELD TBL_502.TAAL
        lstStatus.Items.Add("Verwijderen veld TBL_502.TAAL ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesFieldExist("TBL_502", "TAAL", pub_DB_Server_Type) = True Then
            mystopwatch.Reset()
            mystopwatch.Start()
            Do While mystopwatch.ElapsedMilliseconds < intMystopwatchpauze
                Application.DoEvents()
            Loop
            mystopwatch.Stop()

            strSQL = "ALTER TABLE TBL_502 DROP COLUMN TAAL;"
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ProgressBar1.Value += 1

        '~~> VERWIJDEREN VELD TBL_503.RELEASEDATUM
        lstStatus.Items.Add("Verwijderen veld TBL_503.RELEASEDATUM ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesFieldExist("TBL_503", "RELEASEDATUM", pub_DB_Server_Type) = True Then
            mystopwatch.Reset()
            mystopwatch.Start()
            Do While mystopwatch.ElapsedMilliseconds < intMystopwatchpauze
                Application.DoEvents()
            Loop
            mystopwatch.Stop()

            strSQL = "ALTER TABLE TBL_503 DROP COLUMN RELEASEDATUM;"
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ProgressBar1.Value += 1

        '~~> VERWIJDEREN VELD TBL_503.TAAL
        lstStatus.Items.Add("Verwijderen veld TBL_503.TAAL ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesFieldExist("TBL_503", "TAAL", pub_DB_Server_Type) = True Then
            mystopwatch.Reset()
            mystopwatch.Start()
            Do While mystopwatch.ElapsedMilliseconds < intMystopwatchpauze
                Application.DoEvents()
            Loop
            mystopwatch.Stop()


            strSQL = "ALTER TABLE TBL_503 DROP COLUMN TAAL;"
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ProgressBar1.Value += 1

        '~~> VERWIJDEREN VELD TBL_503.TAAL
        lstStatus.Items.Add("Verwijderen veld TBL_503.TAAL ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Guarded by the same DoesFieldExist test as the block above, so a DROP is sent here only
        ' if that check still reports TBL_503.TAAL present. The bar step counts toward the 13
        ' either way.
        If DoesFieldExist("TBL_503", "TAAL", pub_DB_Server_Type) = True Then
            mystopwatch.Reset()
            mystopwatch.Start()
            Do While mystopwatch.ElapsedMilliseconds < intMystopwatchpauze
                Application.DoEvents()
            Loop
            mystopwatch.Stop()

            strSQL = "ALTER TABLE TBL_503 DROP COLUMN TAAL;"
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ProgressBar1.Value += 1


        '~~> VERWIJDEREN VELDEN TBL_502.FILM, TBL_502.TVSERIE TBL_502.MUSICAL, TBL_502.FILM_TITEL EN TBL_502.FILM_JAAR
        lstStatus.Items.Add("Verwijderen velden TBL_502.FILM, TBL_502.TVSERIE, TBL_502.MUSICAL, TBL_502.FILM_TITEL, TBL_502.FILM_JAAR ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Five independent checks with no pause: any subset of the five TBL_502 columns that still
        ' exists is dropped, each in its own ALTER statement.
        If DoesFieldExist("TBL_502", "FILM", pub_DB_Server_Type) = True Then
            strSQL = "ALTER TABLE TBL_502 DROP COLUMN FILM;"
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        If DoesFieldExist("TBL_502", "TVSERIE", pub_DB_Server_Type) = True Then
            strSQL = "ALTER TABLE TBL_502 DROP COLUMN TVSERIE;"
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        If DoesFieldExist("TBL_502", "MUSICAL", pub_DB_Server_Type) = True Then
            strSQL = "ALTER TABLE TBL_502 DROP COLUMN MUSICAL;"
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        If DoesFieldExist("TBL_502", "FILM_TITEL", pub_DB_Server_Type) = True Then
            strSQL = "ALTER TABLE TBL_502 DROP COLUMN FILM_TITEL;"
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        If DoesFieldExist("TBL_502", "FILM_JAAR", pub_DB_Server_Type) = True Then
            strSQL = "ALTER TABLE TBL_502 DROP COLUMN FILM_JAAR;"
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ' A single bar step covers all five TBL_502 drops together.
        ProgressBar1.Value += 1


        '~~> UPDATE DB-VERSIENUMMER EN DATUM IN TBL_013
        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""27"", TBL_013.RELEASEDATUM = ""01-05-2017"""
        ' Version 27 is written without a pause loop before it. Like the other version updates, it
        ' has no WHERE clause.
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 27 is klaar!")
        btnOK.Enabled = True

        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub

    ''' <summary>
    ''' Drops TBL_026.ROL_OMSCHRIJVING if it is present, then sets the version to 28, which gives
    ''' the two bar steps counted in Maximum.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo28()

        Dim mystopwatch As New Stopwatch
        Dim intMystopwatchpauze As Integer = 1000

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 2
        ProgressBar1.Value = 0

        btnOK.Enabled = False
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 28.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        '~~> VERWIJDEREN VELD TBL_026.ROL_OMSCHRIJVING
        lstStatus.Items.Add("     Verwijderen veld TBL_026. ROL_OMSCHRIJVING ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' If the column is already gone, both the pause and the DROP are skipped, but the bar
        ' still advances at the next step.
        If DoesFieldExist("TBL_026", "ROL_OMSCHRIJVING", pub_DB_Server_Type) = True Then
            mystopwatch.Reset()
            mystopwatch.Start()
            Do While mystopwatch.ElapsedMilliseconds < intMystopwatchpauze
                Application.DoEvents()
            Loop
            mystopwatch.Stop()

            Dim strSQL As String = "ALTER TABLE TBL_026 DROP COLUMN ROL_OMSCHRIJVING;"
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ProgressBar1.Value += 1

        ' A second variable is needed here because strSQL was declared inside the If block above
        ' and is out of scope at this point.
        Dim strSQLnew As String
        '~~> UPDATE DB-VERSIENUMMER EN DATUM IN TBL_013
        strSQLnew = "UPDATE TBL_013 SET TBL_013.VERSIE = ""28"", TBL_013.RELEASEDATUM = ""02-07-2017"""
        mystopwatch.Reset()
        mystopwatch.Start()
        Do While mystopwatch.ElapsedMilliseconds < intMystopwatchpauze
            Application.DoEvents()
        Loop
        mystopwatch.Stop()
        ' The version update is sent only after its pause loop. The statement text is built before
        ' the wait, but nothing runs until DoRunSQL.
        ns_Functions.DoRunSQL(strSQLnew, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 28 is klaar!")
        btnOK.Enabled = True

        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub

    ''' <summary>
    ''' Replaces TBL_015 with a new TBL_020, moves several TBL_013 setting columns out through
    ''' ParameterConvert before dropping them, reshapes and empties TBL_017, and sets the version to
    ''' 29. There are 16 bar steps, one per section, matching Maximum.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo29()

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 16
        ProgressBar1.Value = 0

        btnOK.Enabled = False
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 29.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        '~~> TABEL TBL_020: TBL_015 WORDT TBL_020
        lstStatus.Items.Add("     Toevoegen tabel TBL_020 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' TBL_020 has five NOT NULL columns, none with a default, so every insert has to supply
        ' TYPE, NAME, DESCRIPTION and XML. TYPE allows at most 6 characters.
        Dim strSQL As String = "CREATE TABLE TBL_020 (ID INT(10) NOT NULL AUTO_INCREMENT, TYPE VARCHAR(6) NOT NULL, NAME VARCHAR(100) NOT NULL, DESCRIPTION VARCHAR(255) NOT NULL, XML TEXT NOT NULL, PRIMARY KEY (ID) ) ENGINE = InnoDB CHARACTER SET utf8 COLLATE utf8_general_ci"
        ' From here on, DoPause(1000) is called before each statement, in the places where the
        ' earlier routines use the stopwatch loop with the same 1000 value.
        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        '~~> VERWIJDEREN TABEL TBL_015
        lstStatus.Items.Add("     Verwijderen tabel TBL_015 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Not guarded by any existence check, unlike the column drops. This routine copies no rows
        ' from TBL_015 into TBL_020 before the drop.
        strSQL = "DROP TABLE TBL_015;"
        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        '~~> VELDEN IN TBL_013 AANPASSEN
        '~~> VELD TBL_013.USE_GROUPING_FRM_103 WEGHALEN
        lstStatus.Items.Add("     Verwijderen veld TBL_013.USE_GROUPING_FRM_103 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesFieldExist("TBL_013", "USE_GROUPING_FRM_103", pub_DB_Server_Type) = True Then
            ' MySQL treats the COLUMN keyword as optional, so "DROP USE_GROUPING_FRM_103" drops
            ' that column.
            strSQL = "ALTER TABLE TBL_013 DROP USE_GROUPING_FRM_103;"
            DoPause(1000)
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ProgressBar1.Value += 1

        '~~> VELD TBL_013.AUDIOPAD WEGHALEN
        lstStatus.Items.Add("     Verwijderen veld TBL_013.AUDIOPAD ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesFieldExist("TBL_013", "AUDIOPAD", pub_DB_Server_Type) = True Then
            strSQL = "ALTER TABLE TBL_013 DROP AUDIOPAD;"
            DoPause(1000)
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ProgressBar1.Value += 1

        '~~> VELD TBL_013.AUDIOPROGRAMMA WEGHALEN
        lstStatus.Items.Add("     Verwijderen veld TBL_013.AUDIOPROGRAMMA ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesFieldExist("TBL_013", "AUDIOPROGRAMMA", pub_DB_Server_Type) = True Then
            strSQL = "ALTER TABLE TBL_013 DROP AUDIOPROGRAMMA;"
            DoPause(1000)
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ProgressBar1.Value += 1

        '~~> VELD TBL_013.HOESPAD WEGHALEN
        lstStatus.Items.Add("     Verwijderen veld TBL_013.HOESPAD ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesFieldExist("TBL_013", "HOESPAD", pub_DB_Server_Type) = True Then
            ' ParameterConvert is given the setting name, a global value, the old column and table
            ' names, and a type tag. It is called inside the existence check and before the DROP,
            ' so it runs only while HOESPAD is still present in TBL_013.
            ns_Functions.ParameterConvert("FolderAlbumCover", strGlobalFolderAlbumCover, "HOESPAD", "TBL_013", "STRING")
            strSQL = "ALTER TABLE TBL_013 DROP HOESPAD;"
            DoPause(1000)
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ProgressBar1.Value += 1

        '~~> VELD TBL_013.BACKUPPAD WEGHALEN
        lstStatus.Items.Add("     Verwijderen veld TBL_013.BACKUPPAD ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesFieldExist("TBL_013", "BACKUPPAD", pub_DB_Server_Type) = True Then
            ' Same pattern for BACKUPPAD: convert first while the column exists, then drop. The
            ' "STRING" tag is the type passed for this setting.
            ns_Functions.ParameterConvert("BackUp_Location", strGlobalBackUp_Location, "BACKUPPAD", "TBL_013", "STRING")
            strSQL = "ALTER TABLE TBL_013 DROP BACKUPPAD;"
            DoPause(1000)
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ProgressBar1.Value += 1

        '~~> VELD TBL_013.LAATSTEDATUMBACKUP WEGHALEN
        lstStatus.Items.Add("     Verwijderen veld TBL_013.LAATSTEDATUMBACKUP ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesFieldExist("TBL_013", "LAATSTEDATUMBACKUP", pub_DB_Server_Type) = True Then
            ' Same convert-then-drop order for the last backup date column, passed with the
            ' "STRING" tag.
            ns_Functions.ParameterConvert("BackUp_LastDate", strGlobalBackUp_LastDate, "LAATSTEDATUMBACKUP", "TBL_013", "STRING")
            strSQL = "ALTER TABLE TBL_013 DROP LAATSTEDATUMBACKUP;"
            DoPause(1000)
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ProgressBar1.Value += 1

        '~~> VELD TBL_013.BACK_UP_BIJ_AFSLUITEN WEGHALEN
        lstStatus.Items.Add("     Verwijderen veld TBL_013.BACK_UP_BIJ_AFSLUITEN ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesFieldExist("TBL_013", "BACK_UP_BIJ_AFSLUITEN", pub_DB_Server_Type) = True Then
            ' Here the type tag is "BOOLEAN", and the Boolean global is passed without ToString.
            ' The next call, for SCHAKELAAR_BACKUP_AUTOMATISCH_VERWIJDEREN, passes its Boolean
            ' through ToString.
            ns_Functions.ParameterConvert("BackUp_CreateByExit", blGlobalBackUp_CreateByExit, "BACK_UP_BIJ_AFSLUITEN", "TBL_013", "BOOLEAN")
            strSQL = "ALTER TABLE TBL_013 DROP BACK_UP_BIJ_AFSLUITEN;"
            DoPause(1000)
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ProgressBar1.Value += 1

        '~~> VELD TBL_013.SCHAKELAAR_BACKUP_AUTOMATISCH_VERWIJDEREN WEGHALEN
        lstStatus.Items.Add("     Verwijderen veld TBL_013.SCHAKELAAR_BACKUP_AUTOMATISCH_VERWIJDEREN ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesFieldExist("TBL_013", "SCHAKELAAR_BACKUP_AUTOMATISCH_VERWIJDEREN", pub_DB_Server_Type) = True Then
            ns_Functions.ParameterConvert("BackUp_DeleteByExit", blGlobalBackUp_DeleteByExit.ToString, "SCHAKELAAR_BACKUP_AUTOMATISCH_VERWIJDEREN", "TBL_013", "BOOLEAN")
            strSQL = "ALTER TABLE TBL_013 DROP SCHAKELAAR_BACKUP_AUTOMATISCH_VERWIJDEREN;"
            DoPause(1000)
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ProgressBar1.Value += 1

        '~~> VELD TBL_013.AANTAL_BACKUP_AUTOMATISCH_VERWIJDEREN WEGHALEN
        lstStatus.Items.Add("     Verwijderen veld TBL_013.AANTAL_BACKUP_AUTOMATISCH_VERWIJDEREN ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesFieldExist("TBL_013", "AANTAL_BACKUP_AUTOMATISCH_VERWIJDEREN", pub_DB_Server_Type) = True Then
            ' The integer global is passed as text via ToString, together with the "INTEGER" type
            ' tag.
            ns_Functions.ParameterConvert("BackUp_DeleteIntervalAmount", intGlobalBackUp_DeleteIntervalAmount.ToString, "AANTAL_BACKUP_AUTOMATISCH_VERWIJDEREN", "TBL_013", "INTEGER")
            strSQL = "ALTER TABLE TBL_013 DROP AANTAL_BACKUP_AUTOMATISCH_VERWIJDEREN;"
            DoPause(1000)
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ProgressBar1.Value += 1


        '~~> VELD TBL_013.TIJD_BACKUP_AUTOMATISCH_VERWIJDEREN WEGHALEN
        lstStatus.Items.Add("     Verwijderen veld TBL_013.TIJD_BACKUP_AUTOMATISCH_VERWIJDEREN ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesFieldExist("TBL_013", "TIJD_BACKUP_AUTOMATISCH_VERWIJDEREN", pub_DB_Server_Type) = True Then
            ' This is the last TBL_013 setting that is converted and dropped. All nine TBL_013
            ' steps advance the bar even when their column is missing.
            ns_Functions.ParameterConvert("BackUp_DeleteIntervalDayOrMonth", strGlobalBackUp_DeleteIntervalDayOrMonth, "TIJD_BACKUP_AUTOMATISCH_VERWIJDEREN", "TBL_013", "STRING")
            strSQL = "ALTER TABLE TBL_013 DROP TIJD_BACKUP_AUTOMATISCH_VERWIJDEREN;"
            DoPause(1000)
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ProgressBar1.Value += 1

        '~~> VELDEN IN TBL_017 AANPASSEN
        '~~> VELD TBL_017.COLUMN_INDEX WEGHALEN
        lstStatus.Items.Add("     Verwijderen veld TBL_017.COLUMN_INDEX ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' COLUMN_INDEX must be dropped before the LISTVIEW_NAME step below; each is a separate bar
        ' step.
        If DoesFieldExist("TBL_017", "COLUMN_INDEX", pub_DB_Server_Type) = True Then
            strSQL = "ALTER TABLE TBL_017 DROP COLUMN COLUMN_INDEX;"
            DoPause(1000)
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If
        ProgressBar1.Value += 1

        '~~> VELD TBL_017.LISTVIEW_NAME TOEVOEGEN
        lstStatus.Items.Add("     Toevoegen veld TBL_017.LISTVIEW_NAME ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' NOT NULL DEFAULT '' lets the ALTER succeed on a table that already has rows, which
        ' receive ''. Those rows are removed in the next step.
        strSQL = "ALTER TABLE TBL_017 ADD COLUMN LISTVIEW_NAME VARCHAR(100) NOT NULL DEFAULT '';"
        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        '~~> TABEL RESETTEN
        lstStatus.Items.Add("     Resetten tabel TBL_017 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Uses MySQL's multi-table DELETE form with TBL_017.* and no WHERE clause, so every row in
        ' TBL_017 is removed and the table is left empty with the new column layout.
        strSQL = "DELETE TBL_017.* FROM TBL_017"
        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        '~~> UPDATE DB-VERSIENUMMER EN DATUM IN TBL_013
        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""29"", TBL_013.RELEASEDATUM = ""01-09-2017"""
        ' The version is written last, after all schema steps, so TBL_013 reports 29 only once
        ' every earlier statement has been sent.
        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value += 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 29 is klaar!")
        ' btnOK is enabled again only here, after the final bar step, so the user cannot confirm
        ' while steps are still running.
        btnOK.Enabled = True

        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub

End Class
