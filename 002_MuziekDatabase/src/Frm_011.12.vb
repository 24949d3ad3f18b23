' Upgrades a MySQL database's schema and data to version 23 in one fixed sequence, reporting
' progress in the form's status list. It first adds rating and DATE columns to TBL_501, TBL_502
' and TBL_503. It then repairs the free-text day-month-year strings in the existing date columns,
' clears impossible dates, and copies the remaining dates into the new DATE columns as
' year-month-day. Every statement goes through DoRunSQL with pub_DB_Server_Type, each stage is
' announced in lstStatus, and a one-second wait that keeps pumping window messages follows most
' stages. The last step sets the version in TBL_013 to 23.
Option Explicit On
Option Strict On
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The steps must run in this order. Columns must exist before they are filled. Text dates must
    ''' be padded to the fixed dd-mm-yyyy layout before the invalid-date checks compare
    ''' two-character pieces by position. Invalid dates must be cleared before their _SYS copy is
    ''' made, so that no impossible day reaches a DATE column.
    ''' </summary>
    Public Sub DoUpgradeMySQLTo23()
        'Upgrade-routine voor DatabaseVersie 23 voor MySQL-backends.

        Dim sw As New System.Diagnostics.Stopwatch
        ' Length of each pause in milliseconds. It is compared with Stopwatch.ElapsedMilliseconds,
        ' a Long, so this Integer widens without loss.
        Dim lngMaxWaitTime As Integer = 1000 '1 Seconde wachten na elke bewerking

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 23.")
        ' Selecting the last item scrolls the list to the newest message, and Refresh repaints it
        ' at once because the long run below keeps the UI thread busy.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        'Een paar velden toevoegen
        lstStatus.Items.Add("Toevoegen veld TBL_502.WAARDERING ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' The AFTER clause needs FILM_ID to exist in TBL_502. The new column is nullable with NULL
        ' as its default, so existing rows start without a rating; TINYINT UNSIGNED holds 0 to
        ' 255.
        Dim strSQL0 As String = "ALTER TABLE TBL_502 ADD COLUMN WAARDERING TINYINT UNSIGNED DEFAULT NULL AFTER FILM_ID"
        DoRunSQL(strSQL0, pub_DB_Server_Type)
        sw.Reset()
        sw.Start()
        ' Busy wait of lngMaxWaitTime that calls DoEvents on every pass, so the form keeps
        ' repainting and answering input while it waits. The same Reset, Start, loop and Stop
        ' block recurs after most stages below.
        Do Until sw.ElapsedMilliseconds >= lngMaxWaitTime
            System.Windows.Forms.Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Toevoegen veld TBL_503.WAARDERING ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        Dim strSQL0a As String = "ALTER TABLE TBL_503 ADD COLUMN WAARDERING TINYINT UNSIGNED DEFAULT NULL AFTER FILM_ID"
        DoRunSQL(strSQL0a, pub_DB_Server_Type)
        sw.Reset()
        sw.Start()
        Do Until sw.ElapsedMilliseconds >= lngMaxWaitTime
            System.Windows.Forms.Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Toevoegen veld TBL_501.DATUMA_SYS, TBL_501.DATUMB_SYS ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Both columns are added in one statement, and DATUMB_SYS is positioned after DATUMA_SYS,
        ' the column added by the first clause of that same statement.
        Dim strSQL0b As String = "ALTER TABLE TBL_501 ADD COLUMN DATUMA_SYS DATE AFTER PLAATS_B_ID, ADD COLUMN DATUMB_SYS DATE AFTER DATUMA_SYS;"
        DoRunSQL(strSQL0b, pub_DB_Server_Type)
        sw.Reset()
        sw.Start()
        Do Until sw.ElapsedMilliseconds >= lngMaxWaitTime
            System.Windows.Forms.Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Toevoegen veld TBL_502.AANSCHAFDATUM_SYS, TBL_502.ONTVANGSTDATUM_SYS ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' The AFTER WAARDERING clause depends on the TBL_502.WAARDERING column added by the first
        ' step of this routine.
        Dim strSQL0c As String = "ALTER TABLE TBL_502 ADD COLUMN AANSCHAFDATUM_SYS DATE AFTER WAARDERING, ADD COLUMN ONTVANGSTDATUM_SYS DATE AFTER AANSCHAFDATUM_SYS;"
        DoRunSQL(strSQL0c, pub_DB_Server_Type)
        sw.Reset()
        sw.Start()
        Do Until sw.ElapsedMilliseconds >= lngMaxWaitTime
            System.Windows.Forms.Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Bijwerken veld TBL_501.DATUMA ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Pads a length-8 date where both day and month have one digit. For example "1-2-2010"
        ' becomes '0' + "1-" + '0' + "2-2010" = "01-02-2010". The result has length 10, so the two
        ' length-9 steps below leave it alone.
        Dim strSQL As String = "UPDATE TBL_501 SET TBL_501.DATUMA = CONCAT('0',MID(TBL_501.DATUMA,1,2),'0',MID(TBL_501.DATUMA,3,7)) WHERE LENGTH(TBL_501.DATUMA)=8"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ' Handles a single-digit day, detected by the first '-' at position 2: "1-02-2010" becomes
        ' '0' + "1-" + "02-2010" = "01-02-2010". The length is tested after TRIM, but INSTR looks
        ' at the untrimmed text.
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMA = CONCAT('0',MID(TBL_501.DATUMA,1,2),MID(TBL_501.DATUMA,3,7)) WHERE LENGTH(TRIM(TBL_501.DATUMA))=9 AND INSTR(TBL_501.DATUMA,'-')=2"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ' Handles a single-digit month, with the first '-' at position 3: "01-2-2010" becomes
        ' "01-" + '0' + "2-2010" = "01-02-2010". Because this runs after the step above, a value
        ' that step already fixed (now length 10) is not changed again.
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMA = CONCAT(MID(TBL_501.DATUMA,1,3),'0',MID(TBL_501.DATUMA,4,6)) WHERE LENGTH(TRIM(TBL_501.DATUMA))=9 AND INSTR(TBL_501.DATUMA,'-')=3"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ' Clears dates whose day or month is "00". LENGTH > 4 leaves year-only values such as "1998"
        ' alone, because position 4 of those is not a month.
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMA = NULL WHERE (MID(TBL_501.DATUMA,4,2) = '00' OR MID(TBL_501.DATUMA,1,2) = '00') AND LENGTH(TBL_501.DATUMA)>4;"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ' These are text comparisons, not numeric ones. They work because the padding above leaves
        ' day and month as two characters, so '13' > '12' holds while '09' > '12' does not.
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMA = NULL WHERE MID(TBL_501.DATUMA,4,2) > '12' AND LENGTH(TBL_501.DATUMA)>4;"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ' Clears days above 31 in the 31-day months, so "32-01-2010" is cleared. Months outside
        ' this list are covered by the 30-day and February check below or by the month check
        ' above.
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMA = NULL WHERE MID(TBL_501.DATUMA,1,2) > '31' AND LENGTH(TBL_501.DATUMA)>4 AND MID(TBL_501.DATUMA,4,2) IN ('01', '03','05','07','08','10','12');"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ' Clears days above 30 in 30-day months and above 29 in February.
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMA = NULL WHERE LENGTH(TBL_501.DATUMA)>4 AND ((MID(TBL_501.DATUMA,1,2) > '30' AND MID(TBL_501.DATUMA,4,2) IN ('04', '06','09','11')) OR (MID(TBL_501.DATUMA,1,2) > '29' AND MID(TBL_501.DATUMA,4,2) = '02'));"
        ' 29 February is kept for every year, leap or not, because only the day text is compared.
        DoRunSQL(strSQL, pub_DB_Server_Type)
        sw.Reset()
        sw.Start()
        Do Until sw.ElapsedMilliseconds >= lngMaxWaitTime
            System.Windows.Forms.Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Bijwerken veld TBL_501.DATUMB ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Applies the same repairs as for DATUMA to DATUMB. Here the length-8 step copies
        ' MID(...,3,6), which for an eight-character value yields the same six characters
        ' MID(...,3,7) would.
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB = CONCAT('0',MID(TBL_501.DATUMB,1,2),'0',MID(TBL_501.DATUMB,3,6)) WHERE LENGTH(TBL_501.DATUMB)=8"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB = CONCAT('0',MID(TBL_501.DATUMB,1,2),MID(TBL_501.DATUMB,3,7)) WHERE LENGTH(TRIM(TBL_501.DATUMB))=9 AND INSTR(TBL_501.DATUMB,'-')=2"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB = CONCAT(MID(TBL_501.DATUMB,1,3),'0',MID(TBL_501.DATUMB,4,6)) WHERE LENGTH(TRIM(TBL_501.DATUMB))=9 AND INSTR(TBL_501.DATUMB,'-')=3"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB = NULL WHERE (MID(TBL_501.DATUMB,4,2) = '00' OR MID(TBL_501.DATUMB,1,2) = '00') AND LENGTH(TBL_501.DATUMB)>4;"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB = NULL WHERE MID(TBL_501.DATUMB,4,2) > '12' AND LENGTH(TBL_501.DATUMB)>4;"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB = NULL WHERE MID(TBL_501.DATUMB,1,2) > '31' AND LENGTH(TBL_501.DATUMB)>4 AND MID(TBL_501.DATUMB,4,2) IN ('01', '03','05','07','08','10','12');"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB = NULL WHERE LENGTH(TBL_501.DATUMB)>4 AND ((MID(TBL_501.DATUMB,1,2) > '30' AND MID(TBL_501.DATUMB,4,2) IN ('04', '06','09','11')) OR (MID(TBL_501.DATUMB,1,2) > '29' AND MID(TBL_501.DATUMB,4,2) = '02'));"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        sw.Reset()
        sw.Start()
        Do Until sw.ElapsedMilliseconds >= lngMaxWaitTime
            System.Windows.Forms.Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Bijwerken veld TBL_501.DATUMA_SYS ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Rebuilds a dd-mm-yyyy string as yyyy-mm-dd for the DATE column, so "05-03-2012" becomes
        ' "2012-03-05". Each part must match ^-?[0-9]+$, meaning digits with an optional leading
        ' minus. The doubled quotes in the VB literal produce double-quoted SQL strings, which
        ' MySQL reads as string literals in its default mode. Rows that match neither this rule
        ' nor the year-only rule are not touched.
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMA_SYS = CONCAT(MID(TBL_501.DATUMA,7,4),""-"",MID(TBL_501.DATUMA,4,2),""-"",MID(TBL_501.DATUMA,1,2)) " & _
                 " WHERE LENGTH(TBL_501.DATUMA) = 10 AND MID(TBL_501.DATUMA,7,4) REGEXP ""^-?[0-9]+$"" AND MID(TBL_501.DATUMA,1,2) REGEXP ""^-?[0-9]+$"" AND MID(TBL_501.DATUMA,4,2) REGEXP ""^-?[0-9]+$"""
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ' Stores a bare four-character year as the first day of that year, so "1998" becomes
        ' "1998-01-01". The clearing steps above skipped such values because they require a length
        ' above four.
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMA_SYS = CONCAT(MID(TBL_501.DATUMA,1,4),""-01-01"") WHERE LENGTH(TBL_501.DATUMA) = 4 AND MID(TBL_501.DATUMA,1,4) REGEXP ""^-?[0-9]+$"""
        DoRunSQL(strSQL, pub_DB_Server_Type)
        sw.Reset()
        sw.Start()
        Do Until sw.ElapsedMilliseconds >= lngMaxWaitTime
            System.Windows.Forms.Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Bijwerken veld TBL_501.DATUMB_SYS ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Same conversion for DATUMB. No pause follows this stage before the TBL_502 work starts.
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB_SYS = CONCAT(MID(TBL_501.DATUMB,7,4),""-"",MID(TBL_501.DATUMB,4,2),""-"",MID(TBL_501.DATUMB,1,2)) " & _
                 " WHERE LENGTH(TBL_501.DATUMB) = 10 AND MID(TBL_501.DATUMB,7,4) REGEXP ""^-?[0-9]+$"" AND MID(TBL_501.DATUMB,1,2) REGEXP ""^-?[0-9]+$"" AND MID(TBL_501.DATUMB,4,2) REGEXP ""^-?[0-9]+$"""
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB_SYS = CONCAT(MID(TBL_501.DATUMB,1,4),""-01-01"") WHERE LENGTH(TBL_501.DATUMB) = 4 AND MID(TBL_501.DATUMB,1,4) REGEXP ""^-?[0-9]+$"""
        DoRunSQL(strSQL, pub_DB_Server_Type)

        lstStatus.Items.Add("Bijwerken veld TBL_502.AANSCHAFDATUM ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' TBL_502.AANSCHAFDATUM gets the same padding and invalid-date clearing as the TBL_501
        ' columns, in the same order and for the same reasons.
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM = CONCAT('0',MID(TBL_502.AANSCHAFDATUM,1,2),'0',MID(TBL_502.AANSCHAFDATUM,3,6)) WHERE LENGTH(TBL_502.AANSCHAFDATUM)=8"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM = CONCAT('0',MID(TBL_502.AANSCHAFDATUM,1,2),MID(TBL_502.AANSCHAFDATUM,3,7)) WHERE LENGTH(TRIM(TBL_502.AANSCHAFDATUM))=9 AND INSTR(TBL_502.AANSCHAFDATUM,'-')=2"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM = CONCAT(MID(TBL_502.AANSCHAFDATUM,1,3),'0',MID(TBL_502.AANSCHAFDATUM,4,6)) WHERE LENGTH(TRIM(TBL_502.AANSCHAFDATUM))=9 AND INSTR(TBL_502.AANSCHAFDATUM,'-')=3"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM = NULL WHERE (MID(TBL_502.AANSCHAFDATUM,4,2) = '00' OR MID(TBL_502.AANSCHAFDATUM,1,2) = '00') AND LENGTH(TBL_502.AANSCHAFDATUM)>4;"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM = NULL WHERE MID(TBL_502.AANSCHAFDATUM,4,2) > '12' AND LENGTH(TBL_502.AANSCHAFDATUM)>4;"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM = NULL WHERE MID(TBL_502.AANSCHAFDATUM,1,2) > '31' AND LENGTH(TBL_502.AANSCHAFDATUM)>4 AND MID(TBL_502.AANSCHAFDATUM,4,2) IN ('01', '03','05','07','08','10','12');"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM = NULL WHERE LENGTH(TBL_502.AANSCHAFDATUM)>4 AND ((MID(TBL_502.AANSCHAFDATUM,1,2) > '30' AND MID(TBL_502.AANSCHAFDATUM,4,2) IN ('04', '06','09','11')) OR (MID(TBL_502.AANSCHAFDATUM,1,2) > '29' AND MID(TBL_502.AANSCHAFDATUM,4,2) = '02'));"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        sw.Reset()
        sw.Start()
        Do Until sw.ElapsedMilliseconds >= lngMaxWaitTime
            System.Windows.Forms.Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("BijwerkEN veld TBL_502.ONTVANGSTDATUM ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' ONTVANGSTDATUM goes through the identical padding-then-clearing sequence, so its _SYS
        ' copy below only sees dd-mm-yyyy or year-only text.
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM = CONCAT('0',MID(TBL_502.ONTVANGSTDATUM,1,2),'0',MID(TBL_502.ONTVANGSTDATUM,3,6)) WHERE LENGTH(TBL_502.ONTVANGSTDATUM)=8"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM = CONCAT('0',MID(TBL_502.ONTVANGSTDATUM,1,2),MID(TBL_502.ONTVANGSTDATUM,3,7)) WHERE LENGTH(TRIM(TBL_502.ONTVANGSTDATUM))=9 AND INSTR(TBL_502.ONTVANGSTDATUM,'-')=2"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM = CONCAT(MID(TBL_502.ONTVANGSTDATUM,1,3),'0',MID(TBL_502.ONTVANGSTDATUM,4,6)) WHERE LENGTH(TRIM(TBL_502.ONTVANGSTDATUM))=9 AND INSTR(TBL_502.ONTVANGSTDATUM,'-')=3"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM = NULL WHERE (MID(TBL_502.ONTVANGSTDATUM,4,2) = '00' OR MID(TBL_502.ONTVANGSTDATUM,1,2) = '00') AND LENGTH(TBL_502.ONTVANGSTDATUM)>4;"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM = NULL WHERE MID(TBL_502.ONTVANGSTDATUM,4,2) > '12' AND LENGTH(TBL_502.ONTVANGSTDATUM)>4;"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM = NULL WHERE MID(TBL_502.ONTVANGSTDATUM,1,2) > '31' AND LENGTH(TBL_502.ONTVANGSTDATUM)>4 AND MID(TBL_502.ONTVANGSTDATUM,4,2) IN ('01', '03','05','07','08','10','12');"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM = NULL WHERE LENGTH(TBL_502.ONTVANGSTDATUM)>4 AND ((MID(TBL_502.ONTVANGSTDATUM,1,2) > '30' AND MID(TBL_502.ONTVANGSTDATUM,4,2) IN ('04', '06','09','11')) OR (MID(TBL_502.ONTVANGSTDATUM,1,2) > '29' AND MID(TBL_502.ONTVANGSTDATUM,4,2) = '02'));"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        sw.Reset()
        sw.Start()
        Do Until sw.ElapsedMilliseconds >= lngMaxWaitTime
            System.Windows.Forms.Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Bijwerken veld TBL_502.AANSCHAFDATUM_SYS ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Fills AANSCHAFDATUM_SYS from the repaired text, using the same dd-mm-yyyy to yyyy-mm-dd
        ' rule and year-only rule as for TBL_501.
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM_SYS = CONCAT(MID(TBL_502.AANSCHAFDATUM,7,4),""-"",MID(TBL_502.AANSCHAFDATUM,4,2),""-"",MID(TBL_502.AANSCHAFDATUM,1,2)) " & _
                 "WHERE LENGTH(TBL_502.AANSCHAFDATUM) = 10 AND MID(TBL_502.AANSCHAFDATUM,7,4) REGEXP ""^-?[0-9]+$"" AND MID(TBL_502.AANSCHAFDATUM,1,2) REGEXP ""^-?[0-9]+$"" AND MID(TBL_502.AANSCHAFDATUM,4,2) REGEXP ""^-?[0-9]+$"""
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM_SYS = CONCAT(MID(TBL_502.AANSCHAFDATUM,1,4),""-01-01"") WHERE LENGTH(TBL_502.AANSCHAFDATUM) = 4 AND MID(TBL_502.AANSCHAFDATUM,1,4) REGEXP ""^-?[0-9]+$"""
        DoRunSQL(strSQL, pub_DB_Server_Type)
        sw.Reset()
        sw.Start()
        Do Until sw.ElapsedMilliseconds >= lngMaxWaitTime
            System.Windows.Forms.Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Bijwerken veld TBL_502.ONTVANGSTDATUM_SYS ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Same pair of rules for ONTVANGSTDATUM_SYS. Values that were cleared to NULL above fail
        ' the LENGTH tests and stay unconverted.
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM_SYS = CONCAT(MID(TBL_502.ONTVANGSTDATUM,7,4),""-"",MID(TBL_502.ONTVANGSTDATUM,4,2),""-"",MID(TBL_502.ONTVANGSTDATUM,1,2)) " & _
                 "WHERE LENGTH(TBL_502.ONTVANGSTDATUM) = 10 AND MID(TBL_502.ONTVANGSTDATUM,7,4) REGEXP ""^-?[0-9]+$"" AND MID(TBL_502.ONTVANGSTDATUM,1,2) REGEXP ""^-?[0-9]+$"" AND MID(TBL_502.ONTVANGSTDATUM,4,2) REGEXP ""^-?[0-9]+$"""
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM_SYS = CONCAT(MID(TBL_502.ONTVANGSTDATUM,1,4),""-01-01"") WHERE LENGTH(TBL_502.ONTVANGSTDATUM) = 4 AND MID(TBL_502.ONTVANGSTDATUM,1,4) REGEXP ""^-?[0-9]+$"""
        DoRunSQL(strSQL, pub_DB_Server_Type)
        sw.Reset()
        sw.Start()
        Do Until sw.ElapsedMilliseconds >= lngMaxWaitTime
            System.Windows.Forms.Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Toevoegen veld TBL_503.EIGENSCHIJFDATUM_SYS ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' The column added here is REMSCHIJFDATUM_SYS, placed after the TBL_503.WAARDERING column
        ' from the second step, so that step must have run first.
        strSQL = "ALTER TABLE TBL_503 ADD COLUMN REMSCHIJFDATUM_SYS DATE AFTER WAARDERING;"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        sw.Reset()
        sw.Start()
        Do Until sw.ElapsedMilliseconds >= lngMaxWaitTime
            System.Windows.Forms.Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Bijwerken veld TBL_503.EIGENSCHIJFDATUM ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' REMSCHIJFDATUM in TBL_503 goes through the same padding and clearing sequence as the
        ' other date columns before it is copied below.
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM = CONCAT('0',MID(TBL_503.REMSCHIJFDATUM,1,2),'0',MID(TBL_503.REMSCHIJFDATUM,3,7)) WHERE LENGTH(TBL_503.REMSCHIJFDATUM)=8"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM = CONCAT('0',MID(TBL_503.REMSCHIJFDATUM,1,2),MID(TBL_503.REMSCHIJFDATUM,3,7)) WHERE LENGTH(TRIM(TBL_503.REMSCHIJFDATUM))=9 AND INSTR(TBL_503.REMSCHIJFDATUM,'-')=2"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM = CONCAT(MID(TBL_503.REMSCHIJFDATUM,1,3),'0',MID(TBL_503.REMSCHIJFDATUM,4,6)) WHERE LENGTH(TRIM(TBL_503.REMSCHIJFDATUM))=9 AND INSTR(TBL_503.REMSCHIJFDATUM,'-')=3"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM = NULL WHERE (MID(TBL_503.REMSCHIJFDATUM,4,2) = '00' OR MID(TBL_503.REMSCHIJFDATUM,1,2) = '00') AND LENGTH(TBL_503.REMSCHIJFDATUM)>4;"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM = NULL WHERE MID(TBL_503.REMSCHIJFDATUM,4,2) > '12' AND LENGTH(TBL_503.REMSCHIJFDATUM)>4;"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM = NULL WHERE MID(TBL_503.REMSCHIJFDATUM,1,2) > '31' AND LENGTH(TBL_503.REMSCHIJFDATUM)>4 AND MID(TBL_503.REMSCHIJFDATUM,4,2) IN ('01', '03','05','07','08','10','12');"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM = NULL WHERE LENGTH(TBL_503.REMSCHIJFDATUM)>4 AND ((MID(TBL_503.REMSCHIJFDATUM,1,2) > '30' AND MID(TBL_503.REMSCHIJFDATUM,4,2) IN ('04', '06','09','11')) OR (MID(TBL_503.REMSCHIJFDATUM,1,2) > '29' AND MID(TBL_503.REMSCHIJFDATUM,4,2) = '02'));"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        sw.Reset()
        sw.Start()
        Do Until sw.ElapsedMilliseconds >= lngMaxWaitTime
            System.Windows.Forms.Application.DoEvents()
        Loop
        sw.Stop()

        lstStatus.Items.Add("Bijwerken veld TBL_503.EIGENSCHIJFDATUM_SYS ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Converts the full dates first. The year-only rule for this column runs after a further
        ' pause.
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM_SYS = CONCAT(MID(TBL_503.REMSCHIJFDATUM,7,4),""-"",MID(TBL_503.REMSCHIJFDATUM,4,2),""-"",MID(TBL_503.REMSCHIJFDATUM,1,2)) " & _
                 " WHERE LENGTH(TBL_503.REMSCHIJFDATUM) = 10 AND MID(TBL_503.REMSCHIJFDATUM,7,4) REGEXP ""^-?[0-9]+$"" AND MID(TBL_503.REMSCHIJFDATUM,1,2) REGEXP ""^-?[0-9]+$"" AND MID(TBL_503.REMSCHIJFDATUM,4,2) REGEXP ""^-?[0-9]+$"""
        DoRunSQL(strSQL, pub_DB_Server_Type)
        sw.Reset()
        sw.Start()
        Do Until sw.ElapsedMilliseconds >= lngMaxWaitTime
            System.Windows.Forms.Application.DoEvents()
        Loop
        sw.Stop()
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM_SYS = CONCAT(MID(TBL_503.REMSCHIJFDATUM,1,4),""-01-01"") WHERE LENGTH(TBL_503.REMSCHIJFDATUM) = 4 AND MID(TBL_503.REMSCHIJFDATUM,1,4) REGEXP ""^-?[0-9]+$"""
        DoRunSQL(strSQL, pub_DB_Server_Type)
        sw.Reset()
        sw.Start()
        Do Until sw.ElapsedMilliseconds >= lngMaxWaitTime
            System.Windows.Forms.Application.DoEvents()
        Loop
        sw.Stop()

        'DB_Versie bijwerken
        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""23"", TBL_013.RELEASEDATUM = ""15-08-2014"""
        DoRunSQL(strSQL, pub_DB_Server_Type)
        sw.Reset()
        sw.Start()
        Do Until sw.ElapsedMilliseconds >= lngMaxWaitTime
            System.Windows.Forms.Application.DoEvents()
        Loop
        sw.Stop()

        ' Final message. Refresh shows it at once because no waiting loop follows to pump
        ' messages.
        lstStatus.Items.Add("Upgrade-routine voor DB-versie 23 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
    End Sub

End Class
