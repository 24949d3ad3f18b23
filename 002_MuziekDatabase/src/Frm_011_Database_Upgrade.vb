' Upgrades the database schema one version step at a time, reporting progress in a progress bar
' and in the lstStatus list. Each routine runs a fixed sequence of SQL statements through DoRunSQL
' or qryRunSQL, passing pub_DB_Server_Type, with a DoPause before each statement. btnOK is
' disabled at the start and enabled again only after the last statement, which writes the new
' number into the DB_VERSION row of TBL_018. Version 44 redefines columns, drops indexes and
' renames foreign keys; version 45 moves the UITVOERING text values into TBL_113, links the rows
' by id and then drops the old columns.
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

#Region "Upgrades"
    Public Sub DoUpgradeMDBTo44()
        Dim strSQL As String
        Dim strCheckRel As String

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' There are eight increments, and the last one comes before the version stamp, so Maximum
        ' 8 leaves the bar full at the end.
        ProgressBar1.Maximum = 8
        ProgressBar1.Value = 0

        btnOK.Enabled = False
        ' Selecting the last item scrolls the list to the newest message. Refresh repaints it
        ' right away, so the message shows before the statements below run.
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 44.") : lstStatus.SelectedIndex = lstStatus.Items.Count - 1 : lstStatus.Refresh() : lstStatus.Focus()

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Aanpassen TBL_105.LABEL ...") : lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        strSQL = "ALTER TABLE TBL_105 ALTER COLUMN LABEL TEXT(100) NOT NULL"
        DoPause(1000)
        MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen index TBL_105.index_COUNTRY_ID ...") : lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Unlike the version-45 routine, this drop runs without first checking that the index
        ' exists.
        strSQL = "DROP INDEX index_COUNTRY_ID on TBL_105;"
        DoPause(1000)
        MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen index TBL_105.index_CITY_ID ...") : lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        strSQL = "DROP INDEX index_CITY_ID on TBL_105;"
        DoPause(1000)
        MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Hernoemen relatie R062 ...") : lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' The result is compared with the wanted name R062. When it already matches, this step
        ' does nothing, so running it a second time leaves the constraint alone. Otherwise the
        ' constraint is dropped under the returned name and recreated as R062.
        strCheckRel = funcGetRelationName("TBL_105", "COUNTRY_ID", "R062")
        If strCheckRel <> "R062" Then
            strSQL = "ALTER TABLE TBL_105 DROP CONSTRAINT " & strCheckRel & ";"
            DoPause(1000)
            MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
            strSQL = "ALTER TABLE TBL_105 ADD CONSTRAINT R062 FOREIGN KEY (COUNTRY_ID) REFERENCES TBL_107(LAND_ID)"
            DoPause(1000)
            MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Hernoemen relatie R063 ...") : lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Same pattern as R062, applied to CITY_ID and rebuilt against TBL_110(PLAATS_ID).
        strCheckRel = funcGetRelationName("TBL_105", "CITY_ID", "R063")
        If strCheckRel <> "R063" Then
            strSQL = "ALTER TABLE TBL_105 DROP CONSTRAINT " & strCheckRel & ";"
            DoPause(1000)
            MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
            strSQL = "ALTER TABLE TBL_105 ADD CONSTRAINT R063 FOREIGN KEY (CITY_ID) REFERENCES TBL_110(PLAATS_ID)"
            DoPause(1000)
            MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Aanpassen TBL_106.KWALITEIT ...") : lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        strSQL = "ALTER TABLE TBL_106 ALTER COLUMN KWALITEIT TEXT(40) NOT NULL"
        DoPause(1000)
        MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Aanpassen TBL_107.LAND ...") : lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        strSQL = "ALTER TABLE TBL_107 ALTER COLUMN LAND TEXT(100) NOT NULL"
        DoPause(1000)
        MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        ' The version stamp is the last statement, so the stored version changes only after every
        ' earlier statement has been issued.
        strSQL = "UPDATE TBL_018 SET TBL_018.ITEM_VALUE = '44' WHERE TBL_018.ITEM = 'DB_VERSION';"
        DoPause(1000)
        MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 44 is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1 : lstStatus.Refresh()
    End Sub

    ''' <summary>
    ''' Maximum 7 counts only the seven increments. The first copy step into TBL_113 runs before any
    ''' increment.
    ''' </summary>
    Public Sub DoUpgradeMDBTo45()
        Dim strSQL As String

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 7
        ProgressBar1.Value = 0

        btnOK.Enabled = False
        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 45.") : lstStatus.SelectedIndex = lstStatus.Items.Count - 1 : lstStatus.Refresh() : lstStatus.Focus()

        lstStatus.Items.Add("     Kopiëren data naar tabel TBL_113 ...") : lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' GROUP BY removes duplicates within each table and UNION removes them across both. The
        ' condition <> '' drops empty strings and also NULLs. For example, 'Live','Live','' in
        ' TBL_502 and 'Live','Studio' in TBL_503 insert only 'Live' and 'Studio'. Only UITVOERING
        ' is supplied, and the updates below read TBL_113.UITVOERING_ID back by matching on the
        ' text.
        strSQL = "INSERT INTO TBL_113 ( UITVOERING ) " & _
                 "SELECT * FROM " & _
                 "(SELECT TBL_502.UITVOERING FROM TBL_502 WHERE TBL_502.UITVOERING <> '' GROUP BY TBL_502.UITVOERING " & _
                 "UNION " & _
                 "SELECT TBL_503.UITVOERING FROM TBL_503 WHERE TBL_503.UITVOERING <> '' GROUP BY TBL_503.UITVOERING ) AS T;"
        DoPause(1000)
        qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Bijwerken tabel TBL_502 ...") : lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Rows with an empty or NULL UITVOERING have no match in TBL_113, so their UITVOERING_ID
        ' is left as it was.
        strSQL = "UPDATE TBL_502 INNER JOIN TBL_113 ON TBL_502.UITVOERING = TBL_113.UITVOERING " & _
                 "SET TBL_502.UITVOERING_ID = TBL_113.UITVOERING_ID"
        DoPause(1000)
        MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Bijwerken tabel TBL_503 ...") : lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        strSQL = "UPDATE TBL_503 INNER JOIN TBL_113 ON TBL_503.UITVOERING = TBL_113.UITVOERING " & _
                 "SET TBL_503.UITVOERING_ID = TBL_113.UITVOERING_ID"
        DoPause(1000)
        MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen index TBL_502.UITVOERING ...") : lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' The drop is issued only when DoesIndexExist reports the index, so a database without it
        ' skips this step. The index is removed before the column it covers is dropped.
        If DoesIndexExist("TBL_502", "index_UITVOERING", pub_DB_Server_Type, CStr(strGlobalAccess2k16Password)) = True Then
            strSQL = "DROP INDEX index_UITVOERING ON TBL_502;"
            DoPause(1000)
            qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen TBL_502.UITVOERING ...") : lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' This must stay after the TBL_502 update above. Dropping the column earlier would discard
        ' the text before it has been turned into UITVOERING_ID values.
        strSQL = "ALTER TABLE TBL_502 DROP COLUMN UITVOERING;"
        DoPause(1000)
        MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen index TBL_503.UITVOERING ...") : lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesIndexExist("TBL_503", "index_UITVOERING", pub_DB_Server_Type, CStr(strGlobalAccess2k16Password)) = True Then
            strSQL = "DROP INDEX index_UITVOERING ON TBL_503;"
            DoPause(1000)
            qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen TBL_503.UITVOERING ...") : lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' As with TBL_502, the column is dropped only after its index and after the TBL_503 update
        ' has copied its values into ids.
        strSQL = "ALTER TABLE TBL_503 DROP COLUMN UITVOERING;"
        DoPause(1000)
        MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        ' Stamps version 45 last, for the same reason as the version-44 stamp.
        strSQL = "UPDATE TBL_018 SET TBL_018.ITEM_VALUE = '45' WHERE TBL_018.ITEM = 'DB_VERSION';"
        DoPause(1000)
        MuziekDatabase.Functions.ns_Functions.DoRunSQL(strSQL, pub_DB_Server_Type)

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 45 is klaar!")
        ' btnOK is enabled again only here, at the end of a completed run.
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1 : lstStatus.Refresh()
    End Sub

#End Region

End Class
