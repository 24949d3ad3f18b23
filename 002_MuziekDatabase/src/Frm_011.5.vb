' Upgrades the music database schema and data to DB version 23, reporting progress in the
' lstStatus list box. DoUpgradeMDBTo23 sends a fixed series of SQL statements through DoRunSQL,
' always passing pub_DB_Server_Type, and adds a status line before each stage. Text date columns
' in TBL_501, TBL_502 and TBL_503 are first padded to dd-mm-yyyy and cleared where the day or
' month is out of range. They are then copied into newly added date-typed _SYS columns. Each stage
' ends with a one-second pause that keeps the form responsive, and the version row in TBL_013 is
' written only after all other stages.
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: each _SYS column is added before it is filled, and every text date is
    ''' padded and checked before conversion, because the conversion steps only accept values of
    ''' exactly ten or exactly four characters. The method takes no arguments and returns nothing.
    ''' It uses the form's lstStatus, and pub_DB_Server_Type and DoRunSQL brought in by the Imports
    ''' line.
    ''' </summary>
    Sub DoUpgradeMDBTo23()

        ' One stopwatch serves every pause; it is reset and restarted each time, so each pause is
        ' measured from its own start rather than from the start of the upgrade.
        Dim objSW As New Stopwatch
        ' Pause length in milliseconds, shared by every stage. There are sixteen pauses, so a full
        ' run spends roughly sixteen seconds waiting, apart from the time the SQL itself takes.
        Dim intInterval As Integer = 1000
        ' Holds one statement at a time; each assignment replaces the previous text before it is
        ' run.
        Dim strSQL As String

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 23.")          '"Start upgrade-routine voor DB-versie 23."
        ' Selecting the newest item scrolls the list so the latest status line stays visible; the
        ' same line follows every status message below.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        ' Refresh repaints the list at once, because the run of statements below gives the form no
        ' other chance to redraw before the first pause.
        lstStatus.Focus()

        '---------------------------------------------------------------------------
        lstStatus.Items.Add("Toevoegen veld TBL_502.WAARDERING ...")       '"Toevoegen veld TBL_502.WAARDERING ..."
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Adds a rating column of type BYTE to TBL_502; TBL_503 gets the same column in the next
        ' stage.
        strSQL = "ALTER TABLE TBL_502 ADD COLUMN WAARDERING BYTE"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        objSW.Reset()
        objSW.Start()
        ' Busy-waits for intInterval milliseconds while Application.DoEvents handles pending
        ' window messages, so the new status line gets painted and the form does not appear frozen
        ' between stages.
        While objSW.ElapsedMilliseconds < intInterval
            Application.DoEvents()
        End While
        objSW.Stop()

        lstStatus.Items.Add("Toevoegen veld TBL_503.WAARDERING ...")       '"Toevoegen veld TBL_503.WAARDERING ..."
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        strSQL = "ALTER TABLE TBL_503 ADD COLUMN WAARDERING BYTE"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        objSW.Reset()
        objSW.Start()
        While objSW.ElapsedMilliseconds < intInterval
            Application.DoEvents()
        End While
        objSW.Stop()

        '---------------------------------------------------------------------------
        lstStatus.Items.Add("Toevoegen veld TBL_501.DATUMA_SYS, TBL_501.DATUMB_SYS ...")       '"Toevoegen veld TBL_501.DATUMA_SYS, TBL_501.DATUMB_SYS ..."
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' TBL_501 gets two DATETIME columns, unlike the DATE columns added to TBL_502 and TBL_503.
        ' They receive the converted copies of DATUMA and DATUMB later in this method.
        strSQL = "ALTER TABLE TBL_501 ADD COLUMN DATUMA_SYS DATETIME"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "ALTER TABLE TBL_501 ADD COLUMN DATUMB_SYS DATETIME"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        objSW.Reset()
        objSW.Start()
        While objSW.ElapsedMilliseconds < intInterval
            Application.DoEvents()
        End While
        objSW.Stop()

        '---------------------------------------------------------------------------
        lstStatus.Items.Add("Toevoegen veld TBL_502.AANSCHAFDATUM_SYS, TBL_502.ONTVANGSTDATUM_SYS ...")       '"Toevoegen veld TBL_502.AANSCHAFDATUM_SYS, TBL_502.ONTVANGSTDATUM_SYS ..."
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' These DATE columns are filled later from the text columns AANSCHAFDATUM and
        ' ONTVANGSTDATUM, once those have been padded and checked.
        strSQL = "ALTER TABLE TBL_502 ADD COLUMN AANSCHAFDATUM_SYS DATE"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "ALTER TABLE TBL_502 ADD COLUMN ONTVANGSTDATUM_SYS DATE"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        objSW.Reset()
        objSW.Start()
        While objSW.ElapsedMilliseconds < intInterval
            Application.DoEvents()
        End While
        objSW.Stop()

        '======================================================================================================================

        '---------------------------------------------------------------------------
        lstStatus.Items.Add("Bijwerken veld TBL_501.DATUMA ...")       '"Bijwerken veld TBL_501.DATUMA ..."
        ' The next statements rewrite DATUMA in place toward a fixed ten-character dd-mm-yyyy
        ' text, then clear values whose day or month cannot be valid. They run in this order so
        ' that each short pattern is lengthened by only one padding step.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        '---------------------------
        'Waarden 1 t/m 9 gevolgd door een "-" (bijv. 3-1990):
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMA = '0' & MID(TBL_501.DATUMA,1,2) & '0' & MID(TBL_501.DATUMA,3,7) WHERE LEN(TBL_501.DATUMA) = 8;"
        ' Length 8 means a one-digit day and a one-digit month. Tracing "3-4-1990": '0' & "3-" &
        ' '0' & "4-1990" gives "03-04-1990". That value is now ten characters long, so the
        ' length-9 steps below no longer match it.
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Waarden 10, 11 en 12 gevolgd door een "-" (bijv. 12-1990):
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMA = '0' & MID(TBL_501.DATUMA,1,2) & MID(TBL_501.DATUMA,3,7) WHERE LEN(TRIM(TBL_501.DATUMA)) = 9 AND INSTR(TBL_501.DATUMA,'-') = 2;"
        ' Length 9 with the dash at position 2 means a one-digit day before a two-digit month.
        ' "3-12-1990" becomes '0' & "3-" & "12-1990", giving "03-12-1990".
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Maand 1 t/m 9 na een tweecijferige dag (bijv. 12-3-1990):
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMA = MID(TBL_501.DATUMA,1,3) & '0' & MID(TBL_501.DATUMA,4,6) WHERE LEN(TRIM(TBL_501.DATUMA)) = 9 AND INSTR(TBL_501.DATUMA,'-') = 3;"
        ' A dash at position 3 means a two-digit day and a one-digit month. "12-3-1990" becomes
        ' "12-" & '0' & "3-1990", giving "12-03-1990". This runs after the dash-at-2 step, which
        ' has already lengthened the other nine-character pattern.
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Foutieve maanden op NULL instellen:
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMA = NULL WHERE (MID(TBL_501.DATUMA,4,2) = '00' OR MID(TBL_501.DATUMA,1,2) = '00') AND LEN(TBL_501.DATUMA)>4;"
        ' From here on the value is read as dd-mm-yyyy: characters 1-2 are the day and 4-5 the
        ' month. A "00" in either place clears the whole value. Values of four characters or
        ' fewer, such as a bare year, are skipped by every clearing statement.
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ' The month is compared as text. With two digits, "13" > "12" orders the same way as the
        ' numbers, so months 13 to 99 are cleared.
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMA = NULL WHERE MID(TBL_501.DATUMA,4,2) > '12' AND LEN(TBL_501.DATUMA)>4;"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Foutieve dagen op NULL instellen:
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMA = NULL WHERE MID(TBL_501.DATUMA,1,2) > '31' AND LEN(TBL_501.DATUMA)>4 AND MID(TBL_501.DATUMA,4,2) IN ('01', '03','05','07','08','10','12');"
        ' Day limits depend on the month: a day above "31" is cleared for 31-day months and above
        ' "30" for 30-day months and above "29" for February. Text comparison works here because
        ' day and month are both two digits after padding.
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ' Under these rules a day of "29" in month "02" is kept whatever the year. "31-04-1990" is
        ' cleared because "31" > "30" and its month is "04".
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMA = NULL WHERE LEN(TBL_501.DATUMA)>4 AND ((MID(TBL_501.DATUMA,1,2) > '30' AND MID(TBL_501.DATUMA,4,2) IN ('04', '06','09','11')) OR (MID(TBL_501.DATUMA,1,2) > '29' AND MID(TBL_501.DATUMA,4,2) = '02'));"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        ' Pause after the DATUMA clean-up, before DATUMB is processed.
        objSW.Reset()
        objSW.Start()
        While objSW.ElapsedMilliseconds < intInterval
            Application.DoEvents()
        End While
        objSW.Stop()

        '---------------------------------------------------------------------------
        lstStatus.Items.Add("Bijwerken veld TBL_501.DATUMB ...")       '"Bijwerken veld TBL_501.DATUMB ..."
        ' DATUMB goes through the same statements as DATUMA, in the same order, so the traced
        ' examples above hold here too.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        '---------------------------
        'Waarden 1 t/m 9 gevolgd door een "-" (bijv. 3-1990):
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB = '0' & MID(TBL_501.DATUMB,1,2) & '0' & MID(TBL_501.DATUMB,3,7) WHERE LEN(TBL_501.DATUMB) = 8;"
        ' Same length-8 padding as for DATUMA: "7-9-2001" becomes "07-09-2001".
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Waarden 10, 11 en 12 gevolgd door een "-" (bijv. 12-1990):
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB = '0' & MID(TBL_501.DATUMB,1,2) & MID(TBL_501.DATUMB,3,7) WHERE LEN(TRIM(TBL_501.DATUMB)) = 9 AND INSTR(TBL_501.DATUMB,'-') = 2;"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Maand 1 t/m 9 na een tweecijferige dag (bijv. 12-3-1990):
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB = MID(TBL_501.DATUMB,1,3) & '0' & MID(TBL_501.DATUMB,4,6) WHERE LEN(TRIM(TBL_501.DATUMB)) = 9 AND INSTR(TBL_501.DATUMB,'-') = 3;"
        ' Runs after the dash-at-2 step, so that no value is lengthened twice.
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Foutieve maanden op NULL instellen:
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB = NULL WHERE (MID(TBL_501.DATUMB,4,2) = '00' OR MID(TBL_501.DATUMB,1,2) = '00') AND LEN(TBL_501.DATUMB)>4;"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ' Months above "12" are cleared only for values longer than four characters, as for
        ' DATUMA.
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB = NULL WHERE MID(TBL_501.DATUMB,4,2) > '12' AND LEN(TBL_501.DATUMB)>4;"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Foutieve dagen op NULL instellen:
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB = NULL WHERE MID(TBL_501.DATUMB,1,2) > '31' AND LEN(TBL_501.DATUMB)>4 AND MID(TBL_501.DATUMB,4,2) IN ('01', '03','05','07','08','10','12');"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        ' Day limits by month, as for DATUMA; values of four characters or fewer are not touched.
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB = NULL WHERE LEN(TBL_501.DATUMB)>4 AND ((MID(TBL_501.DATUMB,1,2) > '30' AND MID(TBL_501.DATUMB,4,2) IN ('04', '06','09','11')) OR (MID(TBL_501.DATUMB,1,2) > '29' AND MID(TBL_501.DATUMB,4,2) = '02'));"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        objSW.Reset()
        objSW.Start()
        While objSW.ElapsedMilliseconds < intInterval
            Application.DoEvents()
        End While
        objSW.Stop()

        '---------------------------------------------------------------------------
        lstStatus.Items.Add("Bijwerken veld TBL_501.DATUMA_SYS ...")       '"Bijwerken veld TBL_501.DATUMA_SYS ..."
        ' DATUMA_SYS is filled only from DATUMA values that are exactly ten or exactly four
        ' characters long after the steps above. This method leaves DATUMA_SYS unset for every
        ' other row, including rows cleared to NULL.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        '---------------------------
        'Datums corrigeren die aangeven "dd-mm-jjjj"
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMA_SYS = MID(TBL_501.DATUMA,7,4) & '-' & MID(TBL_501.DATUMA,4,2) & '-' & MID(TBL_501.DATUMA,1,2) WHERE Len(TBL_501.DATUMA)=10 AND MID(TBL_501.DATUMA,1,1) >= '0' AND MID(TBL_501.DATUMA,2,1) >= '0' AND MID(TBL_501.DATUMA,4,1) >= '0' AND MID(TBL_501.DATUMA,5,1) >= '0' AND MID(TBL_501.DATUMA,7,1) >= '0' AND MID(TBL_501.DATUMA,8,1) >= '0' AND MID(TBL_501.DATUMA,9,1) >= '0' AND MID(TBL_501.DATUMA,10,1) >= '0'"
        ' The text is rebuilt year first: MID 7,4 is the year, 4,2 the month and 1,2 the day. So
        ' "12-03-1990" becomes "1990-03-12", which the database converts when it is assigned to
        ' the DATETIME column. Each of the eight digit positions is compared with '0'; the
        ' separators at positions 3 and 6 are not checked.
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Datums corrigeren die aangeven "jjjj"
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMA_SYS = '01-01-' & TBL_501.DATUMA WHERE LEN(TBL_501.DATUMA) = 4 AND MID(TBL_501.DATUMA,1,1) >= '0' AND MID(TBL_501.DATUMA,2,1) >= '0' AND MID(TBL_501.DATUMA,3,1) >= '0' AND MID(TBL_501.DATUMA,4,1) >= '0'"
        ' A four-character value is taken as a bare year and stored as the first of January:
        ' "1990" becomes "01-01-1990".
        DoRunSQL(strSQL, pub_DB_Server_Type)

        objSW.Reset()
        objSW.Start()
        While objSW.ElapsedMilliseconds < intInterval
            Application.DoEvents()
        End While
        objSW.Stop()

        '---------------------------------------------------------------------------
        lstStatus.Items.Add("Bijwerken veld TBL_501.DATUMB_SYS ...")       '"Bijwerken veld TBL_501.DATUMB_SYS ..."
        ' DATUMB_SYS is derived from DATUMB by the same two rules as DATUMA_SYS.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        '---------------------------
        'Datums corrigeren die aangeven "dd-mm-jjjj"
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB_SYS = MID(TBL_501.DATUMB,7,4) & '-' & MID(TBL_501.DATUMB,4,2) & '-' & MID(TBL_501.DATUMB,1,2) WHERE Len(TBL_501.DATUMB)=10 AND MID(TBL_501.DATUMB,1,1) >= '0' AND MID(TBL_501.DATUMB,2,1) >= '0' AND MID(TBL_501.DATUMB,4,1) >= '0' AND MID(TBL_501.DATUMB,5,1) >= '0' AND MID(TBL_501.DATUMB,7,1) >= '0' AND MID(TBL_501.DATUMB,8,1) >= '0' AND MID(TBL_501.DATUMB,9,1) >= '0' AND MID(TBL_501.DATUMB,10,1) >= '0'"
        ' For example, "07-09-2001" becomes "2001-09-07" before conversion.
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Datums corrigeren die aangeven "jjjj"
        strSQL = "UPDATE TBL_501 SET TBL_501.DATUMB_SYS = '01-01-' & TBL_501.DATUMB WHERE LEN(TBL_501.DATUMB) = 4 AND MID(TBL_501.DATUMB,1,1) >= '0' AND MID(TBL_501.DATUMB,2,1) >= '0' AND MID(TBL_501.DATUMB,3,1) >= '0' AND MID(TBL_501.DATUMB,4,1) >= '0'"
        ' Bare years again map to 1 January, so "2001" becomes "01-01-2001".
        DoRunSQL(strSQL, pub_DB_Server_Type)

        objSW.Reset()
        objSW.Start()
        While objSW.ElapsedMilliseconds < intInterval
            Application.DoEvents()
        End While
        objSW.Stop()

        '---------------------------------------------------------------------------
        lstStatus.Items.Add("Bijwerken veld TBL_502.AANSCHAFDATUM ...")       '"Bijwerken veld TBL_502.AANSCHAFDATUM ..."
        ' AANSCHAFDATUM in TBL_502 receives the same padding and range checks as the TBL_501
        ' columns.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        '---------------------------
        'Waarden 1 t/m 9 gevolgd door een "-" (bijv. 3-1990):
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM = '0' & MID(TBL_502.AANSCHAFDATUM,1,2) & '0' & MID(TBL_502.AANSCHAFDATUM,3,6) WHERE LEN(TBL_502.AANSCHAFDATUM) = 8;"
        ' Here MID starts at 3 and takes 6 characters. On an eight-character value that is the
        ' same tail that 3,7 would return, so "5-6-1999" still becomes "05-06-1999".
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Waarden 10, 11 en 12 gevolgd door een "-" (bijv. 12-1990):
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM = '0' & MID(TBL_502.AANSCHAFDATUM,1,2) & MID(TBL_502.AANSCHAFDATUM,3,7) WHERE LEN(TRIM(TBL_502.AANSCHAFDATUM)) = 9 AND INSTR(TBL_502.AANSCHAFDATUM,'-') = 2;"
        ' Example with a two-digit month: "5-11-1999" becomes "05-11-1999".
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Maand 1 t/m 9 na een tweecijferige dag (bijv. 12-3-1990):
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM = MID(TBL_502.AANSCHAFDATUM,1,3) & '0' & MID(TBL_502.AANSCHAFDATUM,4,6) WHERE LEN(TRIM(TBL_502.AANSCHAFDATUM)) = 9 AND INSTR(TBL_502.AANSCHAFDATUM,'-') = 3;"
        ' Example with a two-digit day: "25-6-1999" becomes "25-06-1999".
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Foutieve maanden op NULL instellen:
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM = NULL WHERE (MID(TBL_502.AANSCHAFDATUM,4,2) = '00' OR MID(TBL_502.AANSCHAFDATUM,1,2) = '00') AND LEN(TBL_502.AANSCHAFDATUM)>4;"
        ' Clearing runs only after all the padding, because the day at positions 1-2 and the month
        ' at 4-5 only line up in the ten-character form.
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM = NULL WHERE MID(TBL_502.AANSCHAFDATUM,4,2) > '12' AND LEN(TBL_502.AANSCHAFDATUM)>4;"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Foutieve dagen op NULL instellen:
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM = NULL WHERE MID(TBL_502.AANSCHAFDATUM,1,2) > '31' AND LEN(TBL_502.AANSCHAFDATUM)>4 AND MID(TBL_502.AANSCHAFDATUM,4,2) IN ('01', '03','05','07','08','10','12');"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM = NULL WHERE LEN(TBL_502.AANSCHAFDATUM)>4 AND ((MID(TBL_502.AANSCHAFDATUM,1,2) > '30' AND MID(TBL_502.AANSCHAFDATUM,4,2) IN ('04', '06','09','11')) OR (MID(TBL_502.AANSCHAFDATUM,1,2) > '29' AND MID(TBL_502.AANSCHAFDATUM,4,2) = '02'));"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        objSW.Reset()
        objSW.Start()
        While objSW.ElapsedMilliseconds < intInterval
            Application.DoEvents()
        End While
        objSW.Stop()

        '---------------------------------------------------------------------------
        lstStatus.Items.Add("Bijwerken veld TBL_502.ONTVANGSTDATUM ...")       '"Bijwerken veld TBL_502.ONTVANGSTDATUM ..."
        ' ONTVANGSTDATUM repeats the AANSCHAFDATUM steps, including the 3,6 slice in the first
        ' padding statement.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        '---------------------------
        'Waarden 1 t/m 9 gevolgd door een "-" (bijv. 3-1990):
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM = '0' & MID(TBL_502.ONTVANGSTDATUM,1,2) & '0' & MID(TBL_502.ONTVANGSTDATUM,3,6) WHERE LEN(TBL_502.ONTVANGSTDATUM) = 8;"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Waarden 10, 11 en 12 gevolgd door een "-" (bijv. 12-1990):
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM = '0' & MID(TBL_502.ONTVANGSTDATUM,1,2) & MID(TBL_502.ONTVANGSTDATUM,3,7) WHERE LEN(TRIM(TBL_502.ONTVANGSTDATUM)) = 9 AND INSTR(TBL_502.ONTVANGSTDATUM,'-') = 2;"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Maand 1 t/m 9 na een tweecijferige dag (bijv. 12-3-1990):
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM = MID(TBL_502.ONTVANGSTDATUM,1,3) & '0' & MID(TBL_502.ONTVANGSTDATUM,4,6) WHERE LEN(TRIM(TBL_502.ONTVANGSTDATUM)) = 9 AND INSTR(TBL_502.ONTVANGSTDATUM,'-') = 3;"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Foutieve maanden op NULL instellen:
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM = NULL WHERE (MID(TBL_502.ONTVANGSTDATUM,4,2) = '00' OR MID(TBL_502.ONTVANGSTDATUM,1,2) = '00') AND LEN(TBL_502.ONTVANGSTDATUM)>4;"
        ' A "00" day or month clears the value, as for the other columns.
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM = NULL WHERE MID(TBL_502.ONTVANGSTDATUM,4,2) > '12' AND LEN(TBL_502.ONTVANGSTDATUM)>4;"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Foutieve dagen op NULL instellen:
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM = NULL WHERE MID(TBL_502.ONTVANGSTDATUM,1,2) > '31' AND LEN(TBL_502.ONTVANGSTDATUM)>4 AND MID(TBL_502.ONTVANGSTDATUM,4,2) IN ('01', '03','05','07','08','10','12');"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM = NULL WHERE LEN(TBL_502.ONTVANGSTDATUM)>4 AND ((MID(TBL_502.ONTVANGSTDATUM,1,2) > '30' AND MID(TBL_502.ONTVANGSTDATUM,4,2) IN ('04', '06','09','11')) OR (MID(TBL_502.ONTVANGSTDATUM,1,2) > '29' AND MID(TBL_502.ONTVANGSTDATUM,4,2) = '02'));"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        objSW.Reset()
        objSW.Start()
        While objSW.ElapsedMilliseconds < intInterval
            Application.DoEvents()
        End While
        objSW.Stop()

        '---------------------------------------------------------------------------
        lstStatus.Items.Add("Bijwerken veld TBL_502.AANSCHAFDATUM_SYS ...")       '"Bijwerken veld TBL_502.AANSCHAFDATUM_SYS ..."
        ' AANSCHAFDATUM_SYS is a DATE column. Only ten-character and four-character texts in
        ' AANSCHAFDATUM are converted into it.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        '---------------------------
        'Datums corrigeren die aangeven "dd-mm-jjjj"
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM_SYS = MID(TBL_502.AANSCHAFDATUM,7,4) & '-' & MID(TBL_502.AANSCHAFDATUM,4,2) & '-' & MID(TBL_502.AANSCHAFDATUM,1,2) WHERE LEN(TBL_502.AANSCHAFDATUM) = 10 AND MID(TBL_502.AANSCHAFDATUM,1,1) >= '0' AND MID(TBL_502.AANSCHAFDATUM,2,1) >= '0' AND MID(TBL_502.AANSCHAFDATUM,4,1) >= '0' AND MID(TBL_502.AANSCHAFDATUM,5,1) >= '0' AND MID(TBL_502.AANSCHAFDATUM,7,1) >= '0' AND MID(TBL_502.AANSCHAFDATUM,8,1) >= '0' AND MID(TBL_502.AANSCHAFDATUM,9,1) >= '0' AND MID(TBL_502.AANSCHAFDATUM,10,1) >= '0'"
        ' The text is rebuilt year first, as for DATUMA_SYS: "12-03-1990" becomes "1990-03-12"
        ' before the database converts it into the DATE column.
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Datums corrigeren die aangeven "jjjj"
        strSQL = "UPDATE TBL_502 SET TBL_502.AANSCHAFDATUM_SYS = '01-01-' & MID(TBL_502.AANSCHAFDATUM,1,4) WHERE LEN(TBL_502.AANSCHAFDATUM) = 4 AND MID(TBL_502.AANSCHAFDATUM,1,1) >= '0' AND MID(TBL_502.AANSCHAFDATUM,2,1) >= '0' AND MID(TBL_502.AANSCHAFDATUM,3,1) >= '0' AND MID(TBL_502.AANSCHAFDATUM,4,1) >= '0'"
        ' MID(...,1,4) on a four-character value returns the whole value, so "1999" becomes
        ' "01-01-1999".
        DoRunSQL(strSQL, pub_DB_Server_Type)

        objSW.Reset()
        objSW.Start()
        While objSW.ElapsedMilliseconds < intInterval
            Application.DoEvents()
        End While
        objSW.Stop()

        '---------------------------------------------------------------------------
        lstStatus.Items.Add("Bijwerken veld TBL_502.ONTVANGSTDATUM_SYS ...")       '"Bijwerken veld TBL_502.ONTVANGSTDATUM_SYS ..."
        ' ONTVANGSTDATUM_SYS mirrors AANSCHAFDATUM_SYS but reads from ONTVANGSTDATUM.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        '---------------------------
        'Datums corrigeren die aangeven "dd-mm-jjjj"
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM_SYS = MID(TBL_502.ONTVANGSTDATUM,7,4) & '-' & MID(TBL_502.ONTVANGSTDATUM,4,2) & '-' & MID(TBL_502.ONTVANGSTDATUM,1,2) WHERE LEN(TBL_502.ONTVANGSTDATUM) = 10 AND MID(TBL_502.ONTVANGSTDATUM,1,1) >= '0' AND MID(TBL_502.ONTVANGSTDATUM,2,1) >= '0' AND MID(TBL_502.ONTVANGSTDATUM,4,1) >= '0' AND MID(TBL_502.ONTVANGSTDATUM,5,1) >= '0' AND MID(TBL_502.ONTVANGSTDATUM,7,1) >= '0' AND MID(TBL_502.ONTVANGSTDATUM,8,1) >= '0' AND MID(TBL_502.ONTVANGSTDATUM,9,1) >= '0' AND MID(TBL_502.ONTVANGSTDATUM,10,1) >= '0'"
        ' For example, "25-06-1999" becomes "1999-06-25".
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Datums corrigeren die aangeven "jjjj"
        strSQL = "UPDATE TBL_502 SET TBL_502.ONTVANGSTDATUM_SYS = '01-01-' & MID(TBL_502.ONTVANGSTDATUM,1,4) WHERE LEN(TBL_502.ONTVANGSTDATUM) = 4 AND MID(TBL_502.ONTVANGSTDATUM,1,1) >= '0' AND MID(TBL_502.ONTVANGSTDATUM,2,1) >= '0' AND MID(TBL_502.ONTVANGSTDATUM,3,1) >= '0' AND MID(TBL_502.ONTVANGSTDATUM,4,1) >= '0'"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        objSW.Reset()
        objSW.Start()
        While objSW.ElapsedMilliseconds < intInterval
            Application.DoEvents()
        End While
        objSW.Stop()

        '---------------------------------------------------------------------------
        lstStatus.Items.Add("Toevoegen veld TBL_503.EIGENSCHIJFDATUM_SYS ...")       '"Toevoegen veld TBL_503.EIGENSCHIJFDATUM_SYS ..."
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Adds the DATE column REMSCHIJFDATUM_SYS. This section and the next two all work on
        ' TBL_503.REMSCHIJFDATUM and its _SYS copy.
        strSQL = "ALTER TABLE TBL_503 ADD COLUMN REMSCHIJFDATUM_SYS DATE"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        objSW.Reset()
        objSW.Start()
        While objSW.ElapsedMilliseconds < intInterval
            Application.DoEvents()
        End While
        objSW.Stop()

        '---------------------------------------------------------------------------
        lstStatus.Items.Add("Bijwerken veld TBL_503.EIGENSCHIJFDATUM ...")       '"Bijwerken veld TBL_503.EIGENSCHIJFDATUM ..."
        ' REMSCHIJFDATUM goes through the same padding and range clearing as the other text dates.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        '---------------------------
        'Waarden 1 t/m 9 gevolgd door een "-" (bijv. 3-1990):
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM = '0' & MID(TBL_503.REMSCHIJFDATUM,1,2) & '0' & MID(TBL_503.REMSCHIJFDATUM,3,7) WHERE LEN(TBL_503.REMSCHIJFDATUM) = 8;"
        ' Example: "1-2-2005" becomes "01-02-2005".
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Waarden 10, 11 en 12 gevolgd door een "-" (bijv. 12-1990):
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM = '0' & MID(TBL_503.REMSCHIJFDATUM,1,2) & MID(TBL_503.REMSCHIJFDATUM,3,7) WHERE LEN(TRIM(TBL_503.REMSCHIJFDATUM)) = 9 AND INSTR(TBL_503.REMSCHIJFDATUM,'-') = 2;"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Maand 1 t/m 9 na een tweecijferige dag (bijv. 12-3-1990):
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM = MID(TBL_503.REMSCHIJFDATUM,1,3) & '0' & MID(TBL_503.REMSCHIJFDATUM,4,6) WHERE LEN(TRIM(TBL_503.REMSCHIJFDATUM)) = 9 AND INSTR(TBL_503.REMSCHIJFDATUM,'-') = 3;"
        ' Example: "10-2-2005" becomes "10-02-2005".
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Foutieve maanden op NULL instellen:
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM = NULL WHERE (MID(TBL_503.REMSCHIJFDATUM,4,2) = '00' OR MID(TBL_503.REMSCHIJFDATUM,1,2) = '00') AND LEN(TBL_503.REMSCHIJFDATUM)>4;"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM = NULL WHERE MID(TBL_503.REMSCHIJFDATUM,4,2) > '12' AND LEN(TBL_503.REMSCHIJFDATUM)>4;"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Foutieve dagen op NULL instellen:
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM = NULL WHERE MID(TBL_503.REMSCHIJFDATUM,1,2) > '31' AND LEN(TBL_503.REMSCHIJFDATUM)>4 AND MID(TBL_503.REMSCHIJFDATUM,4,2) IN ('01', '03','05','07','08','10','12');"
        DoRunSQL(strSQL, pub_DB_Server_Type)
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM = NULL WHERE LEN(TBL_503.REMSCHIJFDATUM)>4 AND ((MID(TBL_503.REMSCHIJFDATUM,1,2) > '30' AND MID(TBL_503.REMSCHIJFDATUM,4,2) IN ('04', '06','09','11')) OR (MID(TBL_503.REMSCHIJFDATUM,1,2) > '29' AND MID(TBL_503.REMSCHIJFDATUM,4,2) = '02'));"
        DoRunSQL(strSQL, pub_DB_Server_Type)

        objSW.Reset()
        objSW.Start()
        While objSW.ElapsedMilliseconds < intInterval
            Application.DoEvents()
        End While
        objSW.Stop()

        '---------------------------------------------------------------------------
        lstStatus.Items.Add("Bijwerken veld TBL_503.EIGENSCHIJFDATUM_SYS ...")       '"Bijwerken veld TBL_503.EIGENSCHIJFDATUM_SYS ..."
        ' Fills REMSCHIJFDATUM_SYS from the cleaned REMSCHIJFDATUM by the same two rules used for
        ' the other _SYS columns.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1

        '---------------------------
        'Datums corrigeren die aangeven "dd-mm-jjjj"
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM_SYS = MID(TBL_503.REMSCHIJFDATUM,7,4) & '-' & MID(TBL_503.REMSCHIJFDATUM,4,2) & '-' & MID(TBL_503.REMSCHIJFDATUM,1,2) WHERE Len(TBL_503.REMSCHIJFDATUM)=10 AND MID(TBL_503.REMSCHIJFDATUM,1,1) >= '0' AND MID(TBL_503.REMSCHIJFDATUM,2,1) >= '0' AND MID(TBL_503.REMSCHIJFDATUM,4,1) >= '0' AND MID(TBL_503.REMSCHIJFDATUM,5,1) >= '0' AND MID(TBL_503.REMSCHIJFDATUM,7,1) >= '0' AND MID(TBL_503.REMSCHIJFDATUM,8,1) >= '0' AND MID(TBL_503.REMSCHIJFDATUM,9,1) >= '0' AND MID(TBL_503.REMSCHIJFDATUM,10,1) >= '0'"
        ' A ten-character "01-02-2005" becomes "2005-02-01" before conversion.
        DoRunSQL(strSQL, pub_DB_Server_Type)

        '---------------------------
        'Datums corrigeren die aangeven "jjjj"
        strSQL = "UPDATE TBL_503 SET TBL_503.REMSCHIJFDATUM_SYS = '01-01-' & TBL_503.REMSCHIJFDATUM WHERE LEN(TBL_503.REMSCHIJFDATUM) = 4 AND MID(TBL_503.REMSCHIJFDATUM,1,1) >= '0' AND MID(TBL_503.REMSCHIJFDATUM,2,1) >= '0' AND MID(TBL_503.REMSCHIJFDATUM,3,1) >= '0' AND MID(TBL_503.REMSCHIJFDATUM,4,1) >= '0'"
        ' A four-character year becomes "01-01-" followed by that year.
        DoRunSQL(strSQL, pub_DB_Server_Type)

        objSW.Reset()
        objSW.Start()
        While objSW.ElapsedMilliseconds < intInterval
            Application.DoEvents()
        End While
        objSW.Stop()

        '---------------------------------------------------------------------------
        'Tenslotte het versienummer (TBL_013.VERSIE) DB-versie updaten:
        strSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""23"", TBL_013.RELEASEDATUM = ""15-08-2014"""
        ' Runs last, so the stored version only reads 23 once every earlier statement has been
        ' sent. Nothing in this method inspects the outcome of DoRunSQL. The doubled quotes put
        ' double-quoted literals into the SQL text.
        DoRunSQL(strSQL, pub_DB_Server_Type)
        objSW.Reset()
        objSW.Start()
        While objSW.ElapsedMilliseconds < intInterval
            Application.DoEvents()
        End While
        objSW.Stop()

        ' Reached after the final pause; the version update above has already been sent by this
        ' point.
        lstStatus.Items.Add("Upgrade-routine voor DB-versie 23 is klaar!")       '"Upgrade-routine voor DB-versie 23 is klaar!"
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub

End Class
