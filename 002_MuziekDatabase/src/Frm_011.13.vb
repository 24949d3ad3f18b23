' Upgrades the database schema to version 24 by running a fixed sequence of SQL statements through
' DoRunSQL, with pub_DB_Server_Type passed along each time. Each step adds a status line to
' lstStatus, waits about one second while pumping the message loop, and then runs its statements.
' The steps depend on their order. TBL_112 and the MUZIEKUITGEVER_ID column on TBL_503 are created
' before the R060 foreign key links them. The version number is stamped last.
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions
Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

    Public Sub DoUpgradeMySQLTo24()
        Dim watch As New Stopwatch()
        ' Pause before each step, in milliseconds.
        Dim intWaitTime As Integer = 1000
        Dim strSQL As String

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 24.")
        ' Selecting the last item scrolls the list so the newest message stays visible.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("Wijzigen veld TBL_501 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        watch.Reset()
        watch.Start()
        ' Calling DoEvents in this loop lets the form repaint and respond during the pause. The
        ' caller stays blocked for the whole second.
        While watch.ElapsedMilliseconds < intWaitTime
            Application.DoEvents()
        End While
        watch.Stop()
        strSQL = "ALTER TABLE TBL_501 MODIFY COLUMN ORIGINELENAAM VARCHAR(100) DEFAULT NULL;"
        Call DoRunSQL(strSQL, pub_DB_Server_Type)

        lstStatus.Items.Add("Toevoegen tabel TBL_112 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        watch.Reset()
        watch.Start()
        While watch.ElapsedMilliseconds < intWaitTime
            Application.DoEvents()
        End While
        watch.Stop()
        ' TBL_112 has to exist before constraint R060 can reference it.
        strSQL = "CREATE TABLE TBL_112 ( " & _
                       "MUZIEKUITGEVER_ID INTEGER(10) NOT NULL AUTO_INCREMENT, " & _
                       "MUZIEKUITGEVER VARCHAR(100) NOT NULL DEFAULT '', " & _
                       "PRIMARY KEY (MUZIEKUITGEVER_ID), " & _
                       "INDEX index_MUZIEKUITGEVER (MUZIEKUITGEVER) " & _
                       ") ENGINE = InnoDB;"
        Call DoRunSQL(strSQL, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen tabel TBL_503 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        watch.Reset()
        watch.Start()
        While watch.ElapsedMilliseconds < intWaitTime
            Application.DoEvents()
        End While
        watch.Stop()
        strSQL = "ALTER TABLE TBL_503 ADD COLUMN MUZIEKUITGEVER_ID INTEGER AFTER REMSCHIJFDATUM_SYS;"
        Call DoRunSQL(strSQL, pub_DB_Server_Type)
        ' Gives the foreign-key column added just above its own index.
        strSQL = "ALTER TABLE TBL_503 ADD INDEX index_MUZIEKUITGEVER_ID (MUZIEKUITGEVER_ID);"
        Call DoRunSQL(strSQL, pub_DB_Server_Type)

        lstStatus.Items.Add("Toevoegen relaties R060 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        watch.Reset()
        watch.Start()
        While watch.ElapsedMilliseconds < intWaitTime
            Application.DoEvents()
        End While
        watch.Stop()
        ' RESTRICT blocks deleting a TBL_112 row, or changing its key, while any TBL_503 row still
        ' refers to it.
        strSQL = "ALTER TABLE TBL_503 ADD CONSTRAINT R060 FOREIGN KEY R060 " & _
                       "( MUZIEKUITGEVER_ID ) REFERENCES TBL_112 " & _
                       "(MUZIEKUITGEVER_ID) ON DELETE RESTRICT ON UPDATE RESTRICT;"
        Call DoRunSQL(strSQL, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen tabel TBL_013 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Focus()
        watch.Reset()
        watch.Start()
        While watch.ElapsedMilliseconds < intWaitTime
            Application.DoEvents()
        End While
        watch.Stop()
        ' Each AFTER clause names the column added just before it, so these three statements must
        ' run in this order.
        strSQL = "ALTER TABLE TBL_013 ADD COLUMN LAST_VIEWED_OR_ADDED_MAX_ARTISTS TINYINT UNSIGNED AFTER BUG_LOG;"
        Call DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "ALTER TABLE TBL_013 ADD COLUMN LAST_VIEWED_OR_ADDED_MAX_ALBUMS TINYINT UNSIGNED AFTER LAST_VIEWED_OR_ADDED_MAX_ARTISTS;"
        Call DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "ALTER TABLE TBL_013 ADD COLUMN LAST_VIEWED_OR_ADDED_MAX_TRACKS TINYINT UNSIGNED AFTER LAST_VIEWED_OR_ADDED_MAX_ALBUMS;"
        Call DoRunSQL(strSQL, pub_DB_Server_Type)
        ' This UPDATE has no WHERE, so it sets every row of TBL_013 to version 24 and each of the
        ' three limits to 10. The doubled quotes put double-quoted literals into the SQL.
        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""24"", TBL_013.RELEASEDATUM = ""01-09-2015"", LAST_VIEWED_OR_ADDED_MAX_ARTISTS = 10, LAST_VIEWED_OR_ADDED_MAX_ALBUMS = 10, LAST_VIEWED_OR_ADDED_MAX_TRACKS = 10"
        Call DoRunSQL(strSQL, pub_DB_Server_Type)

        ' Pauses once more before reporting that the upgrade is finished.
        watch.Reset()
        watch.Start()
        While watch.ElapsedMilliseconds < intWaitTime
            Application.DoEvents()
        End While
        watch.Stop()
        lstStatus.Items.Add("Upgrade-routine voor DB-versie 24 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
    End Sub
End Class
