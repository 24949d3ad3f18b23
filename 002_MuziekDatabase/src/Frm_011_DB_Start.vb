' Brings the music database schema forward one version at a time, for versions 20, 21 and 22. Each
' routine sends its SQL through DoRunSQL with pub_DB_Server_Type, writes progress lines to
' lstStatus, and pauses about a second between steps while still pumping window messages. Every
' routine ends by writing its version number and a release date into TBL_013, after all of its
' schema statements. The routines must run in ascending order, because version 21 redefines a
' column that version 20 has just set.
Imports System.Data.OleDb
Imports System.ComponentModel.ComponentResourceManager


Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds HOSTNAME and WIN_USER to TBL_016 as required 45-character text and redefines FORMNAAM
    ''' there. It then adds the same two columns to TBL_017 as optional text and stamps version 20.
    ''' </summary>
    Public Sub DoUpgradeMDBTo20()
        Dim sw As New Stopwatch
        ' Pause length in milliseconds, compared against sw.ElapsedMilliseconds, so 1000 gives
        ' roughly one second per pause.
        Dim temp As Integer = 1000

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 20.")
        ' Selecting the last entry scrolls the newest message into view. Refresh repaints at once,
        ' because the routine runs on the UI thread.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()
        lstStatus.Items.Add("Toevoegen velden TBL_016 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        sw.Reset()
        sw.Start()
        ' Spins instead of sleeping, so that DoEvents can paint the status list during the pause.
        ' DoEvents also processes user input, so other form handlers can run in the middle of this
        ' routine.
        Do While sw.ElapsedMilliseconds < temp
            Application.DoEvents()
        Loop
        sw.Stop()

        Dim strSQL As String

        ' These TBL_016 columns are declared NOT NULL, unlike the matching TBL_017 columns added
        ' below.
        strSQL = "ALTER TABLE TBL_016 ADD COLUMN HOSTNAME TEXT(45) NOT NULL"
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "ALTER TABLE TBL_016 ADD COLUMN WIN_USER TEXT(45) NOT NULL"
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        ' ALTER COLUMN replaces the type and width of FORMNAAM. Version 21 redefines this column
        ' again.
        strSQL = "ALTER TABLE TBL_016 ALTER COLUMN FORMNAAM TEXT(45) NOT NULL"
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        lstStatus.Items.Add("Toevoegen velden TBL_017 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        sw.Reset()
        sw.Start()
        Do While sw.ElapsedMilliseconds < temp
            Application.DoEvents()
        Loop
        sw.Stop()

        ' In TBL_017, HOSTNAME and WIN_USER are added without NOT NULL, so existing rows can keep
        ' empty values.
        strSQL = "ALTER TABLE TBL_017 ADD COLUMN HOSTNAME TEXT(45)"
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "ALTER TABLE TBL_017 ADD COLUMN WIN_USER TEXT(45)"
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)


        ' The values are double-quoted text literals. The version stamp runs only after the schema
        ' statements above have been sent.
        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""20"", TBL_013.RELEASEDATUM = ""01-10-2013"""
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        sw.Reset()
        sw.Start()
        Do While sw.ElapsedMilliseconds < temp
            Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 20 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub

    ''' <summary>
    ''' Widens TBL_016.FORMNAAM from the 45 characters of version 20 to 75 and stamps version 21.
    ''' Running version 20 afterwards would narrow the column back to 45.
    ''' </summary>
    Public Sub DoUpgradeMDBTo21()
        Dim sw As New Stopwatch
        Dim temp As Integer = 1000

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 21.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()
        lstStatus.Items.Add("wijzigen veld TBL_016 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        Dim strSQL As String
        ' This definition leaves out NOT NULL, which the version 20 definition of the same column
        ' had.
        strSQL = "ALTER TABLE TBL_016 ALTER COLUMN FORMNAAM TEXT(75);"
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        sw.Reset()
        sw.Start()
        Do While sw.ElapsedMilliseconds < temp
            Application.DoEvents()
        Loop
        sw.Stop()

        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""21"", TBL_013.RELEASEDATUM = ""15-03-2013"""
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)


        sw.Reset()
        sw.Start()
        Do While sw.ElapsedMilliseconds < temp
            Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 21 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub

    ''' <summary>
    ''' Widens TBL_109.WINKEL, TBL_110.PLAATS and TBL_111.FILM_NAAM, trimming each column right
    ''' after it is widened, then stamps version 22.
    ''' </summary>
    Public Sub DoUpgradeMDBTo22()   ' 9 april 2014
        Dim sw As New Stopwatch
        Dim temp As Integer = 1000

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 22.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()
        lstStatus.Items.Add("Wijzigen veld TBL_109.WINKEL ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        Dim strSQL As String
        ' Sets the column to 100 characters, the same width used for TBL_110.PLAATS.
        strSQL = "ALTER TABLE TBL_109 ALTER COLUMN WINKEL TEXT(100);"
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        sw.Reset()
        sw.Start()
        Do While sw.ElapsedMilliseconds < temp
            Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Bijwerken veld TBL_109.WINKEL ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' Has no WHERE clause, so every row is trimmed of leading and trailing spaces; for example
        ' "  abc  " becomes "abc".
        strSQL = "UPDATE TBL_109 SET TBL_109.WINKEL = TRIM(TBL_109.WINKEL);"
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        sw.Reset()
        sw.Start()
        Do While sw.ElapsedMilliseconds < temp
            Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Wijzigen veld TBL_110.PLAATS ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        strSQL = "ALTER TABLE TBL_110 ALTER COLUMN PLAATS TEXT(100);"
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        sw.Reset()
        sw.Start()
        Do While sw.ElapsedMilliseconds < temp
            Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Bijwerken veld TBL_110.PLAATS ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        strSQL = "UPDATE TBL_110 SET TBL_110.PLAATS = TRIM(TBL_110.PLAATS);"
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        sw.Reset()
        sw.Start()
        Do While sw.ElapsedMilliseconds < temp
            Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Wijzigen veld TBL_111.FILM_NAAM ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        ' This column gets 50 characters, half the width of the other two columns changed in this
        ' version.
        strSQL = "ALTER TABLE TBL_111 ALTER COLUMN FILM_NAAM TEXT(50);"
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        sw.Reset()
        sw.Start()
        Do While sw.ElapsedMilliseconds < temp
            Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Bijwerken veld TBL_111.FILM_NAAM ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        strSQL = "UPDATE TBL_111 SET TBL_111.FILM_NAAM = TRIM(TBL_111.FILM_NAAM);"
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        sw.Reset()
        sw.Start()
        Do While sw.ElapsedMilliseconds < temp
            Application.DoEvents()
        Loop
        sw.Stop()

        ' The final stamp follows the last trim step and its pause.
        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""22"", TBL_013.RELEASEDATUM = ""09-04-2014"""
        Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        sw.Reset()
        sw.Start()
        Do While sw.ElapsedMilliseconds < temp
            Application.DoEvents()
        Loop
        sw.Stop()

        ' This completion message is added only after the stamp and one more one-second pause.
        lstStatus.Items.Add("Upgrade-routine voor DB-versie 22 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub

End Class
