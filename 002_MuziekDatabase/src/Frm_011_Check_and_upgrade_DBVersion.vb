' Brings a music database's schema up to version 45 and, when asked, converts an Access 2000 file
' into a new Access 2016 .accdb file, logging each step in lstStatus and ProgressBar1.
' Frm_011_Shown picks the MDB or MySQL chain by pub_DB_Server_Type; the MySQL chain calls the
' per-version routines in ascending order, and routines 41 to 45 each issue their statements
' through ns_Functions.DoRunSQL and then write the new number into the DB_VERSION row of TBL_018.
' After the upgrade, a requested migration runs subMigrateToAccess2k16, and its outcome lands in
' two flags that FormClosing turns into the DialogResult. All of this runs synchronously on the UI
' thread inside the Shown handler, and blIsUpdatingNow blocks closing meanwhile.
Imports System.Data.OleDb
Imports System.Threading
Imports MuziekDatabase.MuziekDatabase.Functions
Imports System.Math
Imports System.IO
Imports MySql.Data.MySqlClient

Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Schema version the database has when the form is shown; Frm_011_Shown compares it with 45
    ''' and passes it to the upgrade chain, which works on its own copy, so this field is not
    ''' advanced by the upgrade.
    ''' </summary>
    Private intCurrentDBVersion As Integer
    ''' <summary>
    ''' Whether a migration to Access 2016 is requested; subMigrateToAccess2k16 overwrites it with
    ''' the migration outcome, and Frm_011_Shown then restores it to True.
    ''' </summary>
    Private blMigrateToAccess2k16 As Boolean
    ''' <summary>
    ''' Whether the migration succeeded; when it is False while a migration is requested,
    ''' FormClosing returns DialogResult.No.
    ''' </summary>
    Private blMigrationToAccess2k16Done As Boolean

    ''' <summary>
    ''' True for the whole of Frm_011_Shown's work; FormClosing cancels any close while it is set.
    ''' </summary>
    Private blIsUpdatingNow As Boolean

    ''' <summary>
    ''' Adds a nullable LABEL column to TBL_041 after IS_MAIN_IMAGE, then stamps version 41. The bar
    ''' maximum of 2 matches the two statements, each ticking once, and btnOK stays disabled until
    ''' both have been issued.
    ''' </summary>
    Sub DoUpgradeMySQLTo41()
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 2
        ProgressBar1.Value = 0

        btnOK.Enabled = False
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 41.")
        ' Selecting the last item keeps the newest line in view; Refresh repaints the list because
        ' the UI thread is busy with the upgrade and will not paint on its own.
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("     Aanpassen TBL_041 ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        Dim strSQL As String = "ALTER TABLE TBL_041 ADD COLUMN LABEL VARCHAR(17) NULL DEFAULT NULL AFTER IS_MAIN_IMAGE;"

        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        ' The version row is written only after this version's schema statement has been issued,
        ' so the stored number is raised last.
        strSQL = "UPDATE TBL_018 SET TBL_018.ITEM_VALUE = '41' WHERE TBL_018.ITEM = 'DB_VERSION';"

        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        ' Add final line to status-listbox and enable OK-button
        lstStatus.Items.Add("Upgrade-routine voor DB-versie 41 is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()
    End Sub
    ''' <summary>
    ''' Drops the ID column of TBL_018, then stamps version 42; TBL_018 rows are still addressed by
    ''' their ITEM value, as the version update below does.
    ''' </summary>
    Sub DoUpgradeMySQLTo42()
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 2
        ProgressBar1.Value = 0

        btnOK.Enabled = False
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 42.")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("     Verwijderen kolom TBL_018.ID ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        Dim strSQL As String = "ALTER TABLE TBL_018 DROP COLUMN ID;"

        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        strSQL = "UPDATE TBL_018 SET TBL_018.ITEM_VALUE = '42' WHERE TBL_018.ITEM = 'DB_VERSION';"

        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        ' Add final line to status-listbox and enable OK-button
        lstStatus.Items.Add("Upgrade-routine voor DB-versie 42 is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()
    End Sub
    ''' <summary>
    ''' Creates lookup table TBL_113, renames index R060 on TBL_503 if present, and gives TBL_503
    ''' and TBL_502 an indexed UITVOERING_ID column with foreign keys R067 and R066 into TBL_113.
    ''' The bar ticks seven times: once before the table is created, once in either index branch,
    ''' and five times after.
    ''' </summary>
    Sub DoUpgradeMySQLTo43()
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 7
        ProgressBar1.Value = 0

        btnOK.Enabled = False
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 43.")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()
        lstStatus.Focus()

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Toevoegen tabel TBL_113 ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        ' TBL_113 has to exist before R067 and R066 are added, because both constraints reference
        ' its primary key; the InnoDB engine is the MySQL engine that enforces such foreign keys.
        Dim strSQL As String = "CREATE TABLE TBL_113 ( " _
                             & "UITVOERING_ID INTEGER NOT NULL AUTO_INCREMENT, " _
                             & "UITVOERING VARCHAR(100) NOT NULL DEFAULT '', " _
                             & "PRIMARY KEY (UITVOERING_ID), " _
                             & "KEY index_UITVOERING (UITVOERING) " _
                             & ") ENGINE=InnoDB CHARACTER SET utf8 COLLATE utf8_general_ci"

        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        ' Only a database that still has index R060 on TBL_503 gets the rename; both branches tick
        ' the bar once, so the count still reaches the maximum of 7.
        If DoesIndexExist("TBL_503", "R060", pub_DB_Server_Type) Then
            ProgressBar1.Value = ProgressBar1.Value + 1

            lstStatus.Items.Add("     Hernoemen index TBL_503.MUZIEKUITGEVER_ID ...")
            lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)

            ' Dropping R060 and adding the new index in one ALTER statement leaves
            ' MUZIEKUITGEVER_ID indexed after the statement completes.
            strSQL = "ALTER TABLE TBL_503 DROP INDEX R060, ADD INDEX index_MUZIEKUITGEVER_ID (MUZIEKUITGEVER_ID);"

            DoPause(1000)
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        Else
            ProgressBar1.Value = ProgressBar1.Value + 1

            lstStatus.Items.Add("     Hernoemen index TBL_503.MUZIEKUITGEVER_ID niet nodig.")
            lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
            DoPause(1000)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Toevoegen TBL_503.UITVOERING_ID ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        ' The column and its index are added in one statement before the next step's constraint
        ' refers to the column.
        strSQL = "ALTER TABLE TBL_503 ADD COLUMN UITVOERING_ID INTEGER NULL DEFAULT NULL AFTER DISC_OR_SIDE, " _
               & "ADD INDEX index_UITVOERING_ID (UITVOERING_ID);"

        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Toevoegen relatie R067 ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        strSQL = "ALTER TABLE TBL_503 ADD CONSTRAINT R067 FOREIGN KEY (UITVOERING_ID) REFERENCES TBL_113 (UITVOERING_ID);"

        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Toevoegen TBL_502.UITVOERING_ID ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        strSQL = "ALTER TABLE TBL_502 ADD COLUMN UITVOERING_ID INTEGER NULL DEFAULT NULL AFTER IMAGE_COLLECTION_ID, " _
            & "ADD INDEX index_UITVOERING_ID (UITVOERING_ID);"

        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Toevoegen relatie R066 ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        strSQL = "ALTER TABLE TBL_502 ADD CONSTRAINT R066 FOREIGN KEY (UITVOERING_ID) REFERENCES TBL_113 (UITVOERING_ID);"

        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        strSQL = "UPDATE TBL_018 SET TBL_018.ITEM_VALUE = '43' WHERE TBL_018.ITEM = 'DB_VERSION';"

        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        ' Add final line to status-listbox and enable OK-button
        lstStatus.Items.Add("Upgrade-routine voor DB-versie 43 is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()
    End Sub
    ''' <summary>
    ''' Drops TBL_106.OMSCHRIJVING only when DoesFieldExist reports the column; otherwise only a
    ''' status line is logged. Either branch ticks the single progress step, and version 44 is
    ''' stamped in both cases.
    ''' </summary>
    Sub DoUpgradeMySQLTo44()
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 1
        ProgressBar1.Value = 0

        btnOK.Enabled = False
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 44.")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()
        lstStatus.Focus()

        Dim strSQL As String
        If DoesFieldExist("TBL_106", "OMSCHRIJVING", pub_DB_Server_Type) Then
            lstStatus.Items.Add("     Verwijderen TBL_106.OMSCHRIJVING ...")
            lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
            strSQL = "ALTER TABLE TBL_106 DROP COLUMN OMSCHRIJVING;"

            DoPause(1000)
            ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
            ProgressBar1.Value = ProgressBar1.Value + 1
        Else
            lstStatus.Items.Add("     Verwijderen TBL_10 ...")
            lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)

            DoPause(1000)
            ProgressBar1.Value = ProgressBar1.Value + 1
        End If

        strSQL = "UPDATE TBL_018 SET TBL_018.ITEM_VALUE = '44' WHERE TBL_018.ITEM = 'DB_VERSION';"
        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        ' Add final line to status-listbox and enable OK-button
        lstStatus.Items.Add("Upgrade-routine voor DB-versie 44 is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()
    End Sub
    ''' <summary>
    ''' Moves the free-text UITVOERING values of TBL_502 and TBL_503 into TBL_113 and replaces them
    ''' with UITVOERING_ID links, using the table and columns created by the version 43 routine. The
    ''' order copy, link, drop matters: the text columns are read by the two joins and can only be
    ''' dropped after them.
    ''' </summary>
    Sub DoUpgradeMySQLTo45()
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 5
        ProgressBar1.Value = 0

        btnOK.Enabled = False
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 45.")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("     Kopiëren data naar tabel TBL_113 ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        ' UNION removes duplicates, so each distinct non-empty value across both tables becomes
        ' one TBL_113 row; for example 'Live' in both tables plus 'Demo' only in TBL_503 gives two
        ' rows. Empty strings, and NULLs (for which <> '' is not true), are left out, so those
        ' rows keep a NULL UITVOERING_ID.
        Dim strSQL As String = "INSERT INTO TBL_113 ( UITVOERING ) " _
                             & "SELECT * FROM (SELECT TBL_502.UITVOERING FROM TBL_502 WHERE TBL_502.UITVOERING <> '' GROUP BY TBL_502.UITVOERING " _
                             & "UNION SELECT TBL_503.UITVOERING FROM TBL_503 WHERE TBL_503.UITVOERING <> '' GROUP BY TBL_503.UITVOERING) AS T;"
        DoPause(1000)
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Bijwerken tabel TBL_502 ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        ' The join matches on the text itself, so every TBL_502 row whose value was copied gets
        ' the new ID; rows left out of the copy match nothing and stay NULL.
        strSQL = "UPDATE TBL_502 INNER JOIN TBL_113 ON TBL_502.UITVOERING = TBL_113.UITVOERING " _
               & "SET TBL_502.UITVOERING_ID = TBL_113.UITVOERING_ID"
        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Bijwerken tabel TBL_503 ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        strSQL = "UPDATE TBL_503 INNER JOIN TBL_113 ON TBL_503.UITVOERING = TBL_113.UITVOERING " _
               & "SET TBL_503.UITVOERING_ID = TBL_113.UITVOERING_ID"
        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen TBL_502.UITVOERING ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        ' Dropped only after both joins above have run, since they read this column.
        strSQL = "ALTER TABLE TBL_502 DROP COLUMN UITVOERING;"
        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen TBL_503.UITVOERING ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        strSQL = "ALTER TABLE TBL_503 DROP COLUMN UITVOERING;"
        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ProgressBar1.Value = ProgressBar1.Value + 1

        strSQL = "UPDATE TBL_018 SET TBL_018.ITEM_VALUE = '45' WHERE TBL_018.ITEM = 'DB_VERSION';"
        DoPause(1000)
        ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        ' Add final line to status-listbox and enable OK-button
        lstStatus.Items.Add("Upgrade-routine voor DB-versie 45 is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()
    End Sub
    ''' <summary>
    ''' Runs the MySQL upgrade routines in order from the given version up to 45. The parameter
    ''' shares its name with the field, so only this local Short copy is advanced. The Integer field
    ''' passed in is narrowed to Short by an implicit conversion.
    ''' </summary>
    Sub DoUpgradeDatabaseMySQL(intCurrentDBVersion As Short)
        'Set the cursor to a hourglass to tell the user we're busy.
        Frm_000.Cursor = Cursors.WaitCursor
        Cursor = Cursors.WaitCursor

        ' Frm_000's cursor and this form's cursor are both set, so the wait cursor shows over
        ' either window.
        Thread.Sleep(50)    ' Make the thread sleep for 50 mseconds in order to let the cursor change its state

        lstStatus.Items.Add("Verbinden met database ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        ' Repaints the whole form so the status line appears before the first synchronous upgrade
        ' statement runs.
        Refresh()

        ' Each block tests the version left by the block before it and then advances it, so one
        ' call runs every later step in sequence. For example, a start version of 42 runs To43,
        ' To44 and To45 and ends at 45. A start version below 9 or above 44 matches no block, but
        ' the closing message is still logged.
        If intCurrentDBVersion = 9 Then
            DoUpgradeMySQLTo10()
            intCurrentDBVersion = 10
        End If
        If intCurrentDBVersion = 10 Then
            DoUpgradeMySQLTo11()
            intCurrentDBVersion = 11
        End If
        If intCurrentDBVersion = 11 Then
            DoUpgradeMySQLTo12()
            intCurrentDBVersion = 12
        End If
        If intCurrentDBVersion = 12 Then
            DoUpgradeMySQLTo13()
            intCurrentDBVersion = 13
        End If
        If intCurrentDBVersion = 13 Then
            DoUpgradeMySQLTo14()
            intCurrentDBVersion = 14
        End If
        If intCurrentDBVersion = 14 Then
            DoUpgradeMySQLTo15()
            intCurrentDBVersion = 15
        End If
        If intCurrentDBVersion = 15 Then
            DoUpgradeMySQLTo16()
            intCurrentDBVersion = 16
        End If
        If intCurrentDBVersion = 16 Then
            DoUpgradeMySQLTo17()
            intCurrentDBVersion = 17
        End If
        If intCurrentDBVersion = 17 Then
            DoUpgradeMySQLTo18()
            intCurrentDBVersion = 18
        End If
        If intCurrentDBVersion = 18 Then
            DoUpgradeMySQLTo19()
            intCurrentDBVersion = 19
        End If
        If intCurrentDBVersion = 19 Then
            DoUpgradeMySQLTo20()
            intCurrentDBVersion = 20
        End If
        If intCurrentDBVersion = 20 Then
            DoUpgradeMySQLTo21()
            intCurrentDBVersion = 21
        End If
        If intCurrentDBVersion = 21 Then
            DoUpgradeMySQLTo22()
            intCurrentDBVersion = 22
        End If
        If intCurrentDBVersion = 22 Then
            DoUpgradeMySQLTo23()
            intCurrentDBVersion = 23
        End If
        If intCurrentDBVersion = 23 Then
            DoUpgradeMySQLTo24()
            intCurrentDBVersion = 24
        End If
        If intCurrentDBVersion = 24 Then
            DoUpgradeMySQLTo25()
            intCurrentDBVersion = 25
        End If
        If intCurrentDBVersion = 25 Then
            DoUpgradeMySQLTo26()
            intCurrentDBVersion = 26
        End If
        If intCurrentDBVersion = 26 Then
            DoUpgradeMySQLTo27()
            intCurrentDBVersion = 27
        End If
        If intCurrentDBVersion = 27 Then
            DoUpgradeMySQLTo28()
            intCurrentDBVersion = 28
        End If
        If intCurrentDBVersion = 28 Then
            DoUpgradeMySQLTo29()
            intCurrentDBVersion = 29
        End If
        If intCurrentDBVersion = 29 Then
            DoUpgradeMySQLTo30()
            intCurrentDBVersion = 30
        End If
        If intCurrentDBVersion = 30 Then
            DoUpgradeMySQLTo31()
            intCurrentDBVersion = 31
        End If
        If intCurrentDBVersion = 31 Then
            DoUpgradeMySQLTo32()
            intCurrentDBVersion = 32
        End If
        If intCurrentDBVersion = 32 Then
            DoUpgradeMySQLTo33()
            intCurrentDBVersion = 33
        End If
        If intCurrentDBVersion = 33 Then
            DoUpgradeMySQLTo34()
            intCurrentDBVersion = 34
        End If
        If intCurrentDBVersion = 34 Then
            DoUpgradeMySQLTo35()
            intCurrentDBVersion = 35
        End If
        If intCurrentDBVersion = 35 Then
            DoUpgradeMySQLTo36()
            intCurrentDBVersion = 36
        End If
        If intCurrentDBVersion = 36 Then
            DoUpgradeMySQLTo37()
            intCurrentDBVersion = 37
        End If
        If intCurrentDBVersion = 37 Then
            DoUpgradeMySQLTo38()
            intCurrentDBVersion = 38
        End If
        If intCurrentDBVersion = 38 Then
            DoUpgradeMySQLTo39()
            intCurrentDBVersion = 39
        End If
        If intCurrentDBVersion = 39 Then
            DoUpgradeMySQLTo40()
            intCurrentDBVersion = 40
        End If
        If intCurrentDBVersion = 40 Then
            DoUpgradeMySQLTo41()
            intCurrentDBVersion = 41
        End If
        If intCurrentDBVersion = 41 Then
            DoUpgradeMySQLTo42()
            intCurrentDBVersion = 42
        End If
        If intCurrentDBVersion = 42 Then
            DoUpgradeMySQLTo43()
            intCurrentDBVersion = 43
        End If
        If intCurrentDBVersion = 43 Then
            DoUpgradeMySQLTo44()
            intCurrentDBVersion = 44
        End If
        If intCurrentDBVersion = 44 Then
            DoUpgradeMySQLTo45()
            intCurrentDBVersion = 45
        End If

        'Set the cursor back to the default
        Frm_000.Cursor = Cursors.Arrow
        Cursor = Cursors.Arrow

        ' Add final line to status-listbox and enable OK-button
        lstStatus.Items.Add("Database upgrade klaar!")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()

        ' The OK button is shown and enabled here even though each routine also re-enables it, so
        ' it is usable once the whole chain is done.
        btnOK.Visible = True
        btnOK.Enabled = True
        lstStatus.Focus()
    End Sub

    ''' <summary>
    ''' Blocks closing while an upgrade is running. It also derives the DialogResult: a requested
    ''' and completed migration, or no requested migration, gives OK. A requested migration that did
    ''' not complete gives No.
    ''' </summary>
    Private Sub Frm_011_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If blIsUpdatingNow Then
            e.Cancel = True
        End If
        ' At least one branch matches for any combination of the two flags, so DialogResult is
        ' always assigned, even when the close is cancelled.
        If blMigrateToAccess2k16 And blMigrationToAccess2k16Done Then
            DialogResult = DialogResult.OK
        ElseIf blMigrateToAccess2k16 And (Not blMigrationToAccess2k16Done) Then
            DialogResult = DialogResult.No
        ElseIf (Not blMigrateToAccess2k16) Then
            DialogResult = DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Runs once, right after the form is first displayed, so the status list is visible while the
    ''' upgrade and the optional migration run.
    ''' </summary>
    Private Sub Frm_011_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        blIsUpdatingNow = True
        btnOK.Enabled = False

        ' Any server type other than "MDB" or "MySQL" skips the upgrade, but a requested migration
        ' still runs.
        If pub_DB_Server_Type = "MDB" Then
            ' 45 is the version this code upgrades to; any other stored value starts the chain.
            If Not intCurrentDBVersion = 45 Then   ' Bijwerken naar laatste compatibele versie
                DoUpgradeDatabaseMDB(intCurrentDBVersion)
            End If
        ElseIf pub_DB_Server_Type = "MySQL" Then
            If Not intCurrentDBVersion = 45 Then   ' Bijwerken naar laatste compatibele versie
                DoUpgradeDatabaseMySQL(intCurrentDBVersion)
            End If
        End If

        ' The migration is skipped when it was not requested or is already marked done.
        If blMigrateToAccess2k16 And Not blMigrationToAccess2k16Done Then
            subMigrateToAccess2k16()
            ' Done takes the outcome that subMigrateToAccess2k16 records in blMigrateToAccess2k16;
            ' the request flag is then restored, and FormClosing reads both flags.
            blMigrationToAccess2k16Done = blMigrateToAccess2k16
            blMigrateToAccess2k16 = True
        End If

        blIsUpdatingNow = False
    End Sub
    ''' <summary>
    ''' Reports whether _TableName has an index named _IndexName. For MDB it walks the table's
    ''' indexes through an ADOX catalog on the ACE 12.0 OLE DB provider. For MySQL it scans the rows
    ''' of SHOW INDEX. It returns False on no match and on any non-zero query result.
    ''' </summary>
    Function DoesIndexExist(_TableName As String, _IndexName As String, str_db_server_type As String, Optional _Access2k16Password As String = "") As Boolean
        DoesIndexExist = False

        If str_db_server_type = "MDB" Then
            Dim catTables As ADOX.Catalog
            Dim ndxIndex As ADOX.Index
            Dim objACE07Cn As ADODB.Connection = Nothing

            catTables = New ADOX.Catalog

            ' With a password, an explicit ADODB connection carries the database password to the
            ' catalog; without one, the catalog opens its own connection from the connection
            ' string.
            If _Access2k16Password.Length > 0 Then
                objACE07Cn = New ADODB.Connection
                objACE07Cn.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & pub_MDB_DatabaseVerbinding.DataSource & ";Jet OLEDB:Database Password=" & _Access2k16Password)
                catTables.ActiveConnection = objACE07Cn
            Else
                catTables.ActiveConnection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & pub_MDB_DatabaseVerbinding.DataSource & ";"
            End If

            ' Exit For stops at the first index whose name matches exactly.
            For Each ndxIndex In catTables.Tables(_TableName).Indexes
                If ndxIndex.Name = _IndexName Then
                    DoesIndexExist = True
                    Exit For
                End If
            Next ndxIndex
            ' The catalog's connection is released, and the explicit connection, if one was
            ' opened, is closed.
            catTables.ActiveConnection = Nothing
            catTables = Nothing
            If objACE07Cn IsNot Nothing Then
                objACE07Cn.Close()
            End If
        ElseIf str_db_server_type = "MySQL" Then
            Dim dsrResults As New qryOutputDataSet
            Dim strSQL As String

            ' SHOW INDEX returns one row per indexed column, so an index over several columns
            ' appears on several rows with the same Key_name; the loop stops at the first one.
            strSQL = "SHOW INDEX FROM " & _TableName
            dsrResults = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")

            ' Only result 0 reads and disposes of the data set. Result 1 flags the connection as
            ' lost. Result 2 does nothing, and the function returns False in both of these cases.
            Select Case dsrResults.intReturnvalue
                Case 0
                    If (dsrResults.dsResults.Tables(0).Rows.Count > 0) Then
                        For Each drwResult As DataRow In dsrResults.dsResults.Tables(0).Rows
                            If (drwResult("Key_name") = _IndexName) Then
                                DoesIndexExist = True
                                Exit For
                            End If
                        Next drwResult
                    End If
                    dsrResults.dsResults.Dispose()
                Case 1
                    blDatabaseConnectionLost = True
                Case 2
            End Select
        End If
    End Function
    ''' <summary>
    ''' Returns True when some grant line for the user at host '%' mentions both the database name
    ''' and the word INDEX, as plain substrings of the line's text. It runs on the shared
    ''' pub_MySQL_DatabaseVerbinding, which must be open for ExecuteReader to work.
    ''' </summary>
    Function CheckIfMySQLUserHasPrivilegeINDEX(_User As String, _DatabaseName As String) As Boolean
        ' Controleer of huidige MySQL-gebruiker de rechten heeft voor opvragen indices
        Dim strSQL As String
        CheckIfMySQLUserHasPrivilegeINDEX = False

        ' A Nothing user becomes an empty string, and EscapeString escapes quotes so the name
        ' stays inside the quoted literal.
        strSQL = "SHOW GRANTS FOR '" & MySqlHelper.EscapeString(If(_User, "")) & "'@'%';"
        Dim sqlCmd As New MySqlCommand(strSQL, pub_MySQL_DatabaseVerbinding)
        Dim sqlRead As MySqlDataReader = sqlCmd.ExecuteReader(CommandBehavior.Default)

        If (sqlRead.HasRows) Then
            While (sqlRead.Read())
                ' Both tests run on the same grant line. For example, "GRANT SELECT, INDEX ON
                ' `muziek`.* TO ..." with _DatabaseName "muziek" returns True, while INDEX granted
                ' only on another database does not count.
                If (InStr(CStr(sqlRead.Item(0)), _DatabaseName) > 0) Then
                    If InStr(CStr(sqlRead.Item(0)), "INDEX") > 0 Then
                        CheckIfMySQLUserHasPrivilegeINDEX = True
                    End If
                End If
            End While
        End If
        ' The reader is closed before returning, freeing the shared connection for its next
        ' command.
        sqlRead.Close()
    End Function
    ''' <summary>
    ''' Builds a new .accdb beside the current database, then copies the data and creates keys,
    ''' indexes and relations. Each stage runs only while lstError is still empty, so the first
    ''' failure skips the rest. On success it sets blMigrateToAccess2k16 to True; on failure it sets
    ''' it to False and deletes the half-built file.
    ''' </summary>
    Sub subMigrateToAccess2k16()
        Dim strDatabaseName As String
        Dim lstError As New List(Of String)
        'Set the cursor to a hourglass to tell the user we're busy.
        Frm_000.Cursor = Cursors.WaitCursor
        Cursor = Cursors.WaitCursor

        Thread.Sleep(50)    ' Make the thread sleep for 50 mseconds in order to let the cursor change its state
        ' The path is built from the directory and base name of pub_DB_ConnectionString; for
        ' example, C:\Data\muziek.mdb gives C:\Data\muziek.accdb.
        strDatabaseName = Path.GetDirectoryName(pub_DB_ConnectionString) & "\" & Path.GetFileNameWithoutExtension(pub_DB_ConnectionString) & ".accdb"

        ' Any earlier file at the target path is removed first; an exception, such as when there
        ' is no file, is ignored so creation can proceed.
        Try
            My.Computer.FileSystem.DeleteFile(strDatabaseName)
        Catch ex As Exception
        End Try

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' Five ticks on full success: four stages plus the final one in the result branch; after
        ' an early failure, the bar stops short of the maximum.
        ProgressBar1.Maximum = 5
        ProgressBar1.Value = 0

        btnOK.Enabled = False
        lstStatus.Items.Add("Start conversie van Access 2000 naar Access 2016 ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("     Maken van nieuw database-bestand en tabellen ...")
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)

        ' An empty list from the creation step is the signal for every later stage to run.
        lstError = funcCreateDatabaseAndTablesMigrateToAccess2k16(strDatabaseName)

        ProgressBar1.Value = ProgressBar1.Value + 1

        If lstError.Count = 0 Then
            lstStatus.Items.Add("     Kopiëren gegevens naar nieuwe database ...")
            lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)

            Try
                ' A False return and a thrown exception both end up as an entry in lstError, and
                ' either one stops the later stages.
                If Not funcMigrateAccessDatabase(strDatabaseName) Then
                    lstError.Add("ERROR with function: funcMigrateAccessDatabase")
                End If
            Catch ex As Exception
                lstError.Add("ERROR with function: funcMigrateAccessDatabase: " & ex.Message)
            End Try

            ProgressBar1.Value = ProgressBar1.Value + 1
        End If

        If lstError.Count = 0 Then
            lstStatus.Items.Add("     Aanmaken van indices ...")
            lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)

            ' Keys are created before the relations in the next step, because foreign keys need
            ' the referenced keys to exist. A failure of either step is added to lstError.
            Try
                subCreateKeysAndIndexesMigrateToAccess2k16(strDatabaseName)
            Catch ex As Exception
                lstError.Add("ERROR with function: subCreateKeysAndIndexesMigrateToAccess2k16: " & ex.Message)
            End Try

            ProgressBar1.Value = ProgressBar1.Value + 1
        End If

        If lstError.Count = 0 Then
            lstStatus.Items.Add("     Aanmaken van relaties ...")
            lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)

            Try
                subCreateForeignKeysMigrateToAccess2k16(strDatabaseName)
            Catch ex As Exception
                lstError.Add("ERROR with function: subCreateForeignKeysMigrateToAccess2k16: " & ex.Message)
            End Try

            ProgressBar1.Value = ProgressBar1.Value + 1
        End If

        'Set the cursor back to the default
        Frm_000.Cursor = Cursors.Arrow
        Cursor = Cursors.Arrow

        ' This flag is the outcome that Frm_011_Shown copies into blMigrationToAccess2k16Done
        ' before restoring the request flag.
        If lstError.Count = 0 Then
            ProgressBar1.Value = ProgressBar1.Value + 1
            lstStatus.Items.Add("Je database is succesvol gemigreerd naar Access 2016!")
            blMigrateToAccess2k16 = True
        Else
            ProgressBar1.Value = ProgressBar1.Value + 1
            lstStatus.Items.Add("Er is iets mis gegaan met het maken van een nieuwe database; neem contact op met support@helpdesk.example voor ondersteuning.")
            blMigrateToAccess2k16 = False
            ' Removes the partly built database so that no incomplete .accdb is left next to the
            ' original.
            If My.Computer.FileSystem.FileExists(strDatabaseName) Then
                My.Computer.FileSystem.DeleteFile(strDatabaseName)
            End If
        End If

        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()
    End Sub
End Class
