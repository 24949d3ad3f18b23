' Upgrades the database schema to versions 27, 28 and 29, with one routine per version. Each
' routine follows the same cycle. It shows ProgressBar1 and disables btnOK. Then, for each step,
' it adds a status line to lstStatus, pauses, runs SQL through DoRunSQL with pub_DB_Server_Type,
' and advances the bar by one. Optional steps are guarded by DoesFieldExist or DoesIndexExist, but
' the bar advances whether or not they run, so each routine ends with Value equal to its Maximum.
' The last SQL step writes the new version into TBL_013, after which btnOK is enabled again and
' the bar is hidden.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the film type from three boolean columns into a single FILMTYPE text column, drops
    ''' several columns from TBL_501, TBL_502 and TBL_503 when they exist, adds an ALBUM_ID index
    ''' when it is missing, and stamps version 27.
    ''' </summary>
    Public Sub DoUpgradeMDBTo27()
        ' Aanpassingen DB versie 27
        Dim swStop As New Stopwatch
        ' Length in milliseconds of every pause loop in this routine.
        Dim intWait As Integer = 1000

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' The routine makes exactly 15 increments: 14 fixed ones plus one from whichever branch of
        ' the index check runs. A new step needs a higher Maximum, because a ProgressBar throws
        ' when Value is set above Maximum.
        ProgressBar1.Maximum = 15
        ProgressBar1.Value = 0

        ' The pause loops call Application.DoEvents, so the form keeps handling input; with btnOK
        ' disabled, OK cannot be clicked until the upgrade has finished.
        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 27.")
        ' Selecting the last item scrolls the list so the newest status line is visible.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("Toevoegen veld TBL_011.FILMTYPE ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        swStop.Reset()
        swStop.Start()
        ' Busy-waits until intWait milliseconds have passed, calling DoEvents on each pass so the
        ' list repaints and the window stays responsive. Reset before Start clears the time
        ' measured by the previous pause.
        Do Until swStop.ElapsedMilliseconds >= intWait
            Application.DoEvents()
        Loop
        swStop.Stop()

        ' The column is added without a default, so rows where none of the three flags is true
        ' keep a Null FILMTYPE. TEXT(15) holds the longest value written below, seven characters.
        Dim strSQl As String = "ALTER TABLE TBL_111 ADD COLUMN FILMTYPE TEXT(15);"
        DoRunSQL(strSQl, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Conversie data ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        swStop.Reset()
        swStop.Start()
        Do Until swStop.ElapsedMilliseconds >= intWait
            Application.DoEvents()
        Loop
        swStop.Stop()

        ' These three updates read the old boolean columns, so they must run before those columns
        ' are dropped further down. They run in the order FILM, TVSERIE, MUSICAL, and the last
        ' match wins: a row with FILM and MUSICAL both true is first set to 'FILM' and then
        ' overwritten with 'MUSICAL'.
        strSQl = "UPDATE TBL_111 SET TBL_111.FILMTYPE = 'FILM' WHERE TBL_111.FILM = TRUE;"
        DoRunSQL(strSQl, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        strSQl = "UPDATE TBL_111 SET TBL_111.FILMTYPE = 'TVSERIE' WHERE TBL_111.TVSERIE = TRUE;"
        DoRunSQL(strSQl, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        strSQl = "UPDATE TBL_111 SET TBL_111.FILMTYPE = 'MUSICAL' WHERE TBL_111.MUSICAL = TRUE;"
        DoRunSQL(strSQl, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Verwijderen veld TBL_111.FILM, TBL_111.TVSERIE en TBL_111.MUSICAL ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        swStop.Reset()
        swStop.Start()
        Do Until swStop.ElapsedMilliseconds >= intWait
            Application.DoEvents()
        Loop
        swStop.Stop()

        ' The old flag columns are removed one at a time, each after its own pause.
        strSQl = "ALTER TABLE TBL_111 DROP COLUMN FILM;"
        DoRunSQL(strSQl, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        swStop.Reset()
        swStop.Start()
        Do Until swStop.ElapsedMilliseconds >= intWait
            Application.DoEvents()
        Loop
        swStop.Stop()

        strSQl = "ALTER TABLE TBL_111 DROP COLUMN TVSERIE;"
        DoRunSQL(strSQl, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        swStop.Reset()
        swStop.Start()
        Do Until swStop.ElapsedMilliseconds >= intWait
            Application.DoEvents()
        Loop
        swStop.Stop()

        strSQl = "ALTER TABLE TBL_111 DROP COLUMN MUSICAL;"
        DoRunSQL(strSQl, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        swStop.Reset()
        swStop.Start()
        Do Until swStop.ElapsedMilliseconds >= intWait
            Application.DoEvents()
        Loop
        swStop.Stop()

        lstStatus.Items.Add("Verwijderen veld TBL_501.PROJECTVERZAMELING_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' When the column is already absent, the whole step is skipped, including its pause. The
        ' progress increment after End If still runs, so the total stays at 15.
        If DoesFieldExist("TBL_501", "PROJECTVERZAMELING_ID", pub_DB_Server_Type) = True Then
            swStop.Reset()
            swStop.Start()
            Do Until swStop.ElapsedMilliseconds >= intWait
                Application.DoEvents()
            Loop
            swStop.Stop()

            ' The index on the column is removed first, because Access will not drop a column that
            ' is still part of an index.
            strSQl = "DROP INDEX index_PROJECTVERZAMELING_ID ON TBL_501;"
            DoRunSQL(strSQl, pub_DB_Server_Type)

            strSQl = "ALTER TABLE TBL_501 DROP COLUMN PROJECTVERZAMELING_ID;"
            DoRunSQL(strSQl, pub_DB_Server_Type)

        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Verwijderen veld TBL_501.GEBOORTEPLAATS ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesFieldExist("TBL_501", "GEBOORTEPLAATS", pub_DB_Server_Type) = True Then
            swStop.Reset()
            swStop.Start()
            Do Until swStop.ElapsedMilliseconds >= intWait
                Application.DoEvents()
            Loop
            swStop.Stop()

            strSQl = "ALTER TABLE TBL_501 DROP COLUMN GEBOORTEPLAATS;"
            DoRunSQL(strSQl, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Verwijderen veld TBL_503.AUDIOLINK ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' TBL_503 loses three columns in separate guarded steps (AUDIOLINK, RELEASEDATUM, TAAL),
        ' and TBL_502 has its own TAAL column dropped as well. Each step checks its own table and
        ' column.
        If DoesFieldExist("TBL_503", "AUDIOLINK", pub_DB_Server_Type) = True Then
            swStop.Reset()
            swStop.Start()
            Do Until swStop.ElapsedMilliseconds >= intWait
                Application.DoEvents()
            Loop
            swStop.Stop()

            strSQl = "ALTER TABLE TBL_503 DROP COLUMN AUDIOLINK;"
            DoRunSQL(strSQl, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Verwijderen veld TBL_502.TAAL ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesFieldExist("TBL_502", "TAAL", pub_DB_Server_Type) = True Then
            swStop.Reset()
            swStop.Start()
            Do Until swStop.ElapsedMilliseconds >= intWait
                Application.DoEvents()
            Loop
            swStop.Stop()

            strSQl = "ALTER TABLE TBL_502 DROP COLUMN TAAL;"
            DoRunSQL(strSQl, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Verwijderen veld TBL_503.RELEASEDATUM ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesFieldExist("TBL_503", "RELEASEDATUM", pub_DB_Server_Type) = True Then
            swStop.Reset()
            swStop.Start()
            Do Until swStop.ElapsedMilliseconds >= intWait
                Application.DoEvents()
            Loop
            swStop.Stop()

            strSQl = "ALTER TABLE TBL_503 DROP COLUMN RELEASEDATUM;"
            DoRunSQL(strSQl, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Verwijderen veld TBL_503.TAAL ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesFieldExist("TBL_503", "TAAL", pub_DB_Server_Type) = True Then
            swStop.Reset()
            swStop.Start()
            Do Until swStop.ElapsedMilliseconds >= intWait
                Application.DoEvents()
            Loop
            swStop.Stop()

            strSQl = "ALTER TABLE TBL_503 DROP COLUMN TAAL;"
            DoRunSQL(strSQl, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        ' The index is only created when DoesIndexExist reports it missing. Both branches log a
        ' line and add one to the bar, so the count matches Maximum either way.
        If DoesIndexExist("TBL_503", "index_ALBUM_ID", pub_DB_Server_Type, "") = False Then
            lstStatus.Items.Add("Toevoegen index aan TBL_503.ALBUM_ID ...")
            lstStatus.SelectedIndex = lstStatus.Items.Count - 1
            swStop.Reset()
            swStop.Start()
            Do Until swStop.ElapsedMilliseconds >= intWait
                Application.DoEvents()
            Loop
            swStop.Stop()

            strSQl = "CREATE INDEX index_ALBUM_ID ON TBL_503(ALBUM_ID);"
            DoRunSQL(strSQl, pub_DB_Server_Type)

            ProgressBar1.Value = ProgressBar1.Value + 1
        Else
            lstStatus.Items.Add("Toevoegen index aan TBL_503.ALBUM_ID niet nodig.")
            lstStatus.SelectedIndex = lstStatus.Items.Count - 1
            ProgressBar1.Value = ProgressBar1.Value + 1
        End If

        ' The version stamp comes after all schema steps. It has no WHERE clause, so every row of
        ' TBL_013 receives it. The doubled quotes put double-quoted string literals into the SQL.
        strSQl = "UPDATE TBL_013 SET TBL_013.VERSIE = ""27"", TBL_013.RELEASEDATUM = ""01-05-2017"""
        DoRunSQL(strSQl, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        swStop.Reset()
        swStop.Start()
        ' One more pause before the completion line is added.
        Do Until swStop.ElapsedMilliseconds >= intWait
            Application.DoEvents()
        Loop
        swStop.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 27 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Restores the form for the user: OK becomes clickable again and the bar is hidden.
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.Refresh()

    End Sub

    ''' <summary>
    ''' Drops TBL_026.ROL_OMSCHRIJVING when present, retypes TBL_026.ROL, trims its values and
    ''' stamps version 28, using the same pause-and-progress pattern as the version 27 routine.
    ''' </summary>
    Public Sub DoUpgradeMDBTo28()
        ' Aanpassingen DB versie 28
        Dim swStop As New Stopwatch
        Dim intWait As Integer = 1000

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' Four increments follow: the guarded drop, the retype, the trim and the version stamp.
        ProgressBar1.Maximum = 4
        ProgressBar1.Value = 0

        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 28.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("     Verwijderen veld TBL_026.ROL_OMSCHRIJVING ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        swStop.Reset()
        swStop.Start()
        Do Until swStop.ElapsedMilliseconds >= intWait
            Application.DoEvents()
        Loop
        swStop.Stop()

        Dim strSQl As String
        ' The pause above runs before this check, so the wait happens even when there is no column
        ' to drop.
        If DoesFieldExist("TBL_026", "ROL_OMSCHRIJVING", pub_DB_Server_Type) = True Then
            strSQl = "ALTER TABLE TBL_026 DROP COLUMN ROL_OMSCHRIJVING;"
            DoRunSQL(strSQl, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Aanpassen TBL_026.ROL ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        swStop.Reset()
        swStop.Start()
        Do Until swStop.ElapsedMilliseconds >= intWait
            Application.DoEvents()
        Loop
        swStop.Stop()

        ' ROL is changed to VARCHAR(50) before it is trimmed; the trim then works on the retyped
        ' column.
        strSQl = "ALTER TABLE TBL_026 ALTER COLUMN ROL VARCHAR(50);"
        DoRunSQL(strSQl, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        ' There is no WHERE clause, so every row is rewritten with leading and trailing spaces
        ' removed; for example, '  Zanger ' becomes 'Zanger'.
        strSQl = "UPDATE TBL_026 SET TBL_026.ROL = TRIM(TBL_026.ROL)"
        DoRunSQL(strSQl, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        strSQl = "UPDATE TBL_013 SET TBL_013.VERSIE = ""28"", TBL_013.RELEASEDATUM = ""02-07-2017"""
        DoRunSQL(strSQl, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        swStop.Reset()
        swStop.Start()
        Do Until swStop.ElapsedMilliseconds >= intWait
            Application.DoEvents()
        Loop
        swStop.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 28 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.Refresh()

    End Sub

    ''' <summary>
    ''' Creates TBL_020 and drops TBL_015. It then carries several TBL_013 settings over through
    ''' ParameterConvert before dropping their columns, reworks TBL_017 and stamps version 29.
    ''' Pauses here go through DoPause instead of a Stopwatch loop.
    ''' </summary>
    Public Sub DoUpgradeMDBTo29()
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' There are exactly 16 increments, one after each step whether or not its guarded SQL
        ' runs.
        ProgressBar1.Maximum = 16
        ProgressBar1.Value = 0

        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 29.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("     Toevoegen tabel TBL_020 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' DoPause is given 1000, the same wait length the other routines keep in intWait.
        DoPause(1000)

        ' The new table has an auto-numbered primary key ID, short TYPE and NAME texts,
        ' DESCRIPTION up to 255 characters, and a MEMO column XML for longer text.
        Dim strSQl As String = "CREATE TABLE TBL_020 (ID AUTOINCREMENT PRIMARY KEY, TYPE TEXT(6), NAME TEXT(100), DESCRIPTION TEXT(255), XML MEMO);"
        DoRunSQL(strSQl, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen tabel TBL_015 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DoPause(1000)

        ' Removes TBL_015 together with all of its rows.
        strSQl = "DROP TABLE TBL_015;"
        DoRunSQL(strSQl, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen veld TBL_013.USE_GROUPING_FRM_103 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' The TBL_013 columns are each removed in their own guarded step; a missing column is
        ' skipped, while the bar still advances.
        If DoesFieldExist("TBL_013", "USE_GROUPING_FRM_103", pub_DB_Server_Type) = True Then
            strSQl = "ALTER TABLE TBL_013 DROP USE_GROUPING_FRM_103;"
            DoPause(1000)
            DoRunSQL(strSQl, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen veld TBL_013.AUDIOPAD ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        If DoesFieldExist("TBL_013", "AUDIOPAD", pub_DB_Server_Type) = True Then
            strSQl = "ALTER TABLE TBL_013 DROP AUDIOPAD;"
            DoPause(1000)
            DoRunSQL(strSQl, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen veld TBL_013.AUDIOPROGRAMMA ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        If DoesFieldExist("TBL_013", "AUDIOPROGRAMMA", pub_DB_Server_Type) = True Then
            strSQl = "ALTER TABLE TBL_013 DROP AUDIOPROGRAMMA;"
            DoPause(1000)
            DoRunSQL(strSQl, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen veld TBL_013.HOESPAD ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        If DoesFieldExist("TBL_013", "HOESPAD", pub_DB_Server_Type) = True Then

            ' ParameterConvert receives the column and table names plus a type tag, and it is
            ' called before the DROP, so it runs while HOESPAD still exists in TBL_013. Reversing
            ' the order would remove the column first.
            ParameterConvert("FolderAlbumCover", strGlobalFolderAlbumCover, "HOESPAD", "TBL_013", "STRING")

            strSQl = "ALTER TABLE TBL_013 DROP HOESPAD;"
            DoPause(1000)
            DoRunSQL(strSQl, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen veld TBL_013.BACKUPPAD ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        If DoesFieldExist("TBL_013", "BACKUPPAD", pub_DB_Server_Type) = True Then

            ' Same order as above: ParameterConvert runs first, and the column is dropped only
            ' afterwards.
            ParameterConvert("BackUp_Location", strGlobalBackUp_Location, "BACKUPPAD", "TBL_013", "STRING")

            strSQl = "ALTER TABLE TBL_013 DROP BACKUPPAD;"
            DoPause(1000)
            DoRunSQL(strSQl, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen veld TBL_013.LAATSTEDATUMBACKUP ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        If DoesFieldExist("TBL_013", "LAATSTEDATUMBACKUP", pub_DB_Server_Type) = True Then

            ParameterConvert("BackUp_LastDate", strGlobalBackUp_LastDate, "LAATSTEDATUMBACKUP", "TBL_013", "STRING")

            strSQl = "ALTER TABLE TBL_013 DROP LAATSTEDATUMBACKUP;"
            DoPause(1000)
            DoRunSQL(strSQl, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen veld TBL_013.BACK_UP_BIJ_AFSLUITEN ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        If DoesFieldExist("TBL_013", "BACK_UP_BIJ_AFSLUITEN", pub_DB_Server_Type) = True Then

            ' The type tag names the kind of value being carried over. It is BOOLEAN here,
            ' matching the bl-prefixed global, just as STRING and INTEGER match the str- and
            ' int-prefixed ones.
            ParameterConvert("BackUp_CreateByExit", blGlobalBackUp_CreateByExit, "BACK_UP_BIJ_AFSLUITEN", "TBL_013", "BOOLEAN")

            strSQl = "ALTER TABLE TBL_013 DROP BACK_UP_BIJ_AFSLUITEN;"
            DoPause(1000)
            DoRunSQL(strSQl, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen veld TBL_013.SCHAKELAAR_BACKUP_AUTOMATISCH_VERWIJDEREN ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        If DoesFieldExist("TBL_013", "SCHAKELAAR_BACKUP_AUTOMATISCH_VERWIJDEREN", pub_DB_Server_Type) = True Then

            ' This call and the next one pass the global through ToString, while the other calls
            ' pass it directly.
            ParameterConvert("BackUp_DeleteByExit", blGlobalBackUp_DeleteByExit.ToString, "SCHAKELAAR_BACKUP_AUTOMATISCH_VERWIJDEREN", "TBL_013", "BOOLEAN")

            strSQl = "ALTER TABLE TBL_013 DROP SCHAKELAAR_BACKUP_AUTOMATISCH_VERWIJDEREN;"
            DoPause(1000)
            DoRunSQL(strSQl, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen veld TBL_013.AANTAL_BACKUP_AUTOMATISCH_VERWIJDEREN ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        If DoesFieldExist("TBL_013", "AANTAL_BACKUP_AUTOMATISCH_VERWIJDEREN", pub_DB_Server_Type) = True Then

            ParameterConvert("BackUp_DeleteIntervalAmount", intGlobalBackUp_DeleteIntervalAmount.ToString, "AANTAL_BACKUP_AUTOMATISCH_VERWIJDEREN", "TBL_013", "INTEGER")

            strSQl = "ALTER TABLE TBL_013 DROP AANTAL_BACKUP_AUTOMATISCH_VERWIJDEREN;"
            DoPause(1000)
            DoRunSQL(strSQl, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen veld TBL_013.TIJD_BACKUP_AUTOMATISCH_VERWIJDEREN ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        If DoesFieldExist("TBL_013", "TIJD_BACKUP_AUTOMATISCH_VERWIJDEREN", pub_DB_Server_Type) = True Then

            ParameterConvert("BackUp_DeleteIntervalDayOrMonth", strGlobalBackUp_DeleteIntervalDayOrMonth, "TIJD_BACKUP_AUTOMATISCH_VERWIJDEREN", "TBL_013", "STRING")

            strSQl = "ALTER TABLE TBL_013 DROP TIJD_BACKUP_AUTOMATISCH_VERWIJDEREN;"
            DoPause(1000)
            DoRunSQL(strSQl, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen veld TBL_017.COLUMN_INDEX ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' This drop uses the DROP COLUMN form, like the other tables, unlike the TBL_013 drops
        ' above.
        If DoesFieldExist("TBL_017", "COLUMN_INDEX", pub_DB_Server_Type) = True Then
            strSQl = "ALTER TABLE TBL_017 DROP COLUMN COLUMN_INDEX;"
            DoPause(1000)
            DoRunSQL(strSQl, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Toevoegen veld TBL_017.LISTVIEW_NAME ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' This add is not guarded by an existence check. It declares the column NOT NULL with a
        ' default, which the engine applies to rows already in the table.
        strSQl = "ALTER TABLE TBL_017 ADD COLUMN LISTVIEW_NAME VARCHAR(100) NOT NULL DEFAULT '';"
        DoPause(1000)
        DoRunSQL(strSQl, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Resetten tabel TBL_017 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' With the new column in place, every row of TBL_017 is deleted, so the table starts empty
        ' under its new layout.
        strSQl = "DELETE TBL_017.* FROM TBL_017"

        DoPause(1000)
        DoRunSQL(strSQl, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        ' The version stamp is written last, after all earlier statements have been issued; the
        ' increment that follows brings the bar to 16.
        strSQl = "UPDATE TBL_013 SET TBL_013.VERSIE = ""29"", TBL_013.RELEASEDATUM = ""01-09-2017"""
        DoPause(1000)
        DoRunSQL(strSQl, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 29 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Restores the form exactly as the other two routines do at their end.
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.Refresh()

    End Sub

End Class
