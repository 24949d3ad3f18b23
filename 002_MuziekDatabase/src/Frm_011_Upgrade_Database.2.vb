' Upgrades the music database's schema one version at a time, from 3.9 through 4.3, each step
' driven from this upgrade form. Every DoUpgradeMDBToNN method follows the same pattern: show
' ProgressBar1, disable btnOK, then for each change log a line to lstStatus, call DoPause and pass
' one SQL statement to DoRunSQL with pub_DB_Server_Type. The methods share these three form
' controls and leave them reset, with the bar hidden and btnOK enabled again. Each method writes
' only its own number into the DB_VERSION row of TBL_018, and does so after all its schema
' statements, so a database at 39 reaches 43 only by running 40, 41, 42 and 43 in turn.
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports MuziekDatabase.MuziekDatabase.Functions
Imports ADOX


Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

#Region "Database upgrades"

#Region "Database upgrades tot 4.1.1"

#Region "Naar DB-versie 3.9"
    ''' <summary>
    ''' Brings the schema to version 39 in five counted steps: four column changes on TBL_009,
    ''' TBL_014 and TBL_101, then the version row. Maximum is 5 because each of those five
    ''' statements adds one to the bar, so Value ends at 5.
    ''' </summary>
    Public Sub DoUpgradeMDBTo39()
        Dim SQLSTATEMENT As String

        ' The bar is reset on every call, because the same ProgressBar1 is reused by each upgrade
        ' method with a different Maximum.
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 5
        ProgressBar1.Value = 0

        ' btnOK stays disabled until the final status line is added, so the dialog cannot be
        ' confirmed while statements are still being issued.
        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 39.")
        ' Selecting the last item scrolls lstStatus to the newest line; each status line added
        ' below repeats this.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Refresh repaints the list at once, so the start line is shown before the first statement
        ' runs.
        lstStatus.Refresh()

        lstStatus.Focus()

        lstStatus.Items.Add("     Verwijderen TBL_009.BRONMAP_LAST_SCAN ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Dropping the column removes its stored values as well; nothing in this method copies
        ' them elsewhere first.
        SQLSTATEMENT = "ALTER TABLE TBL_009 DROP COLUMN BRONMAP_LAST_SCAN;"
        ' DoPause is called with 1000 before every statement, so the total run time grows with the
        ' number of steps in each method.
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Aanpassen datatype TBL_009.BRONMAP_PRIO ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' In Access SQL, BYTE is an unsigned 8-bit type, so existing BRONMAP_PRIO values have to
        ' fit the range 0 to 255.
        SQLSTATEMENT = "ALTER TABLE TBL_009 ALTER COLUMN BRONMAP_PRIO BYTE;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Aanpassen datatype TBL_014.COUNT_OF_DISCS_OR_SIDES ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "ALTER TABLE TBL_014 ALTER COLUMN COUNT_OF_DISCS_OR_SIDES BYTE;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Aanpassen TBL_101.ARTIEST ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' NOT NULL here requires every existing TBL_101 row to already have an ARTIEST value.
        SQLSTATEMENT = "ALTER TABLE TBL_101 ALTER COLUMN ARTIEST TEXT(100) NOT NULL;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        ' The version is stored as the text '39', the region's 3.9 without the dot. It is written
        ' last, after all four schema statements have been issued.
        SQLSTATEMENT = "UPDATE TBL_018 SET TBL_018.ITEM_VALUE = '39' " & _
                       "WHERE TBL_018.ITEM = 'DB_VERSION';"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 39 is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub
#End Region

#Region "Naar DB-versie 4.0"
    ''' <summary>
    ''' Brings the schema to version 40 by dropping three indexes on TBL_024 and TBL_025 and then
    ''' writing the version row, four counted steps in all. Unlike the later methods, each drop here
    ''' first checks that the index exists.
    ''' </summary>
    Public Sub DoUpgradeMDBTo40()
        Dim SQLSTATEMENT As String

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 4
        ProgressBar1.Value = 0

        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 40.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

        lstStatus.Focus()

        lstStatus.Items.Add("     Verwijderen index TBL_024.index_BANDLID_ID  ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' DoesIndexExist is given the table, the index name, the server type and the Access
        ' password. The DROP runs only when it returns True, so a database without this index
        ' skips the statement.
        If DoesIndexExist("TBL_024", "index_BANDLID_ID", pub_DB_Server_Type, strGlobalAccess2k16Password) = True Then
            SQLSTATEMENT = "DROP INDEX index_BANDLID_ID ON TBL_024;" 'BAND bestaat niet meer
            DoPause(1000)
            DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)
        End If

        ' The increment sits outside the If, so the bar still advances when a drop is skipped and
        ' always ends at Maximum 4.
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen index TBL_025.index_ROL_ID  ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' TBL_025 loses two indexes, index_ROL_ID and index_RV_ID, each guarded on its own so one
        ' missing index does not stop the other from being dropped.
        If DoesIndexExist("TBL_025", "index_ROL_ID", pub_DB_Server_Type, strGlobalAccess2k16Password) = True Then
            SQLSTATEMENT = "DROP INDEX index_ROL_ID ON TBL_025;"
            DoPause(1000)
            DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen index TBL_025.index_RV_ID  ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        If DoesIndexExist("TBL_025", "index_RV_ID", pub_DB_Server_Type, strGlobalAccess2k16Password) = True Then
            SQLSTATEMENT = "DROP INDEX index_RV_ID ON TBL_025;"
            DoPause(1000)
            DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)
        End If

        ProgressBar1.Value = ProgressBar1.Value + 1

        SQLSTATEMENT = "UPDATE TBL_018 SET TBL_018.ITEM_VALUE = '40' " & _
                       "WHERE TBL_018.ITEM = 'DB_VERSION';"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 40 is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub
#End Region

#Region "Naar DB-versie 4.1"
    ''' <summary>
    ''' Brings the schema to version 41 in seven counted steps: one new column on TBL_041, five
    ''' index drops on TBL_041, TBL_027 and TBL_028, then the version row. None of these drops is
    ''' guarded by DoesIndexExist.
    ''' </summary>
    Public Sub DoUpgradeMDBTo41()
        Dim SQLSTATEMENT As String

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 7
        ProgressBar1.Value = 0

        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 41.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

        lstStatus.Focus()

        lstStatus.Items.Add("     Toevoegen kolom TBL_041.LABEL ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' The new LABEL column has no NOT NULL, so existing TBL_041 rows simply get no value in
        ' it.
        SQLSTATEMENT = "ALTER TABLE TBL_041 ADD COLUMN LABEL TEXT(17);"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen index TBL_041.index_IMAGE_COLLECTION_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' This DROP INDEX is sent unconditionally, unlike the DoesIndexExist checks in the 4.0
        ' upgrade.
        SQLSTATEMENT = "DROP INDEX index_IMAGE_COLLECTION_ID ON TBL_041;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen index TBL_027.index_BAND_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_BAND_ID ON TBL_027;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen index TBL_027.index_LID_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_LID_ID ON TBL_027;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen index TBL_028.index_BANDLID_ROLVERZAMELING_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_BANDLID_ROLVERZAMELING_ID ON TBL_028;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen index TBL_028.index_ROL_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' An index with the same name, index_ROL_ID, was dropped from TBL_025 in the 4.0 upgrade;
        ' here it is the one on TBL_028, since index names are per table.
        SQLSTATEMENT = "DROP INDEX index_ROL_ID ON TBL_028;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        SQLSTATEMENT = "UPDATE TBL_018 SET TBL_018.ITEM_VALUE = '41' " & _
                       "WHERE TBL_018.ITEM = 'DB_VERSION';"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 41 is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub
#End Region

#Region "Naar DB-versie 4.2"
    ''' <summary>
    ''' Brings the schema to version 42 in nine counted steps: the ID index and ID column of
    ''' TBL_018, six index drops on TBL_031 to TBL_034, then the version row.
    ''' </summary>
    Public Sub DoUpgradeMDBTo42()
        Dim SQLSTATEMENT As String

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 9
        ProgressBar1.Value = 0

        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 42.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

        lstStatus.Focus()

        lstStatus.Items.Add("     Verwijderen index TBL_018.ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' index_ID is dropped before the ID column because Access will not drop a column that an
        ' index still covers; swapping these two steps would make the column drop fail.
        SQLSTATEMENT = "DROP INDEX index_ID ON TBL_018;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen kolom TBL_018.ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' TBL_018 is the same table that holds DB_VERSION. The version update at the end matches
        ' rows only on ITEM, so it does not rely on the ID column removed here.
        SQLSTATEMENT = "ALTER TABLE TBL_018 DROP COLUMN ID;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen index TBL_031.index_CREDIT_VERZAMELING_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_CREDIT_VERZAMELING_ID ON TBL_031;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen index TBL_032.index_ARTIEST_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_ARTIEST_ID ON TBL_032;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen index TBL_032.index_ROL_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_ROL_ID ON TBL_032;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen index TBL_033.index_CREDIT_VERZAMELING_ID  ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_CREDIT_VERZAMELING_ID ON TBL_033;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen index TBL_034.index_ARTIEST_ID   ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' The extra space before ON is only whitespace and does not change the statement.
        SQLSTATEMENT = "DROP INDEX index_ARTIEST_ID  ON TBL_034;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("     Verwijderen index TBL_034.index_ROL_ID  ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_ROL_ID ON TBL_034;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1

        SQLSTATEMENT = "UPDATE TBL_018 SET TBL_018.ITEM_VALUE = '42' " & _
                       "WHERE TBL_018.ITEM = 'DB_VERSION';"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)
        ' This is the ninth increment, so Value reaches Maximum 9 just before the completion line.
        ProgressBar1.Value = ProgressBar1.Value + 1

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 42 is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub
#End Region

#End Region

#Region "Database upgrades vanaf 4.2.0"

    ''' <summary>
    ''' Brings the schema to version 43. It first sets NOT NULL text columns on TBL_101 to TBL_104
    ''' and drops twelve indexes on TBL_503. It then creates TBL_113 and links TBL_502 and TBL_503
    ''' to it. Unlike the older methods, the bar is advanced before each step rather than after it.
    ''' Counting the 21 increments, the last one comes just before the version update, which is why
    ''' Maximum is 21 and nothing is added after the final statement.
    ''' </summary>
    Public Sub DoUpgradeMDBTo43()
        'Toevoegen Uitvoering, bijv. Orkest, Ensemble, Harmonieorkest.
        Dim SQLSTATEMENT As String

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 21
        ProgressBar1.Value = 0

        btnOK.Enabled = False

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 43.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

        lstStatus.Focus()

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Aanpassen TBL_101.ARTIEST ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' This statement is the same ARTIEST change the 3.9 upgrade already made, so on a database
        ' that went through 3.9 it sets TBL_101 to the definition it already has.
        SQLSTATEMENT = "ALTER TABLE TBL_101 ALTER COLUMN ARTIEST TEXT(100) NOT NULL"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Aanpassen TBL_102.TITEL ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "ALTER TABLE TBL_102 ALTER COLUMN TITEL TEXT(100) NOT NULL"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Aanpassen TBL_103.COMPONIST ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "ALTER TABLE TBL_103 ALTER COLUMN COMPONIST TEXT(100) NOT NULL"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Aanpassen TBL_104.GENRE ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' GENRE gets a shorter limit, TEXT(50), than the 100 used for the other three columns, so
        ' existing genre values need to fit in 50 characters.
        SQLSTATEMENT = "ALTER TABLE TBL_104 ALTER COLUMN GENRE TEXT(50) NOT NULL"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen index TBL_503.ARTIEST_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Each of the twelve index drops on TBL_503 is sent without an existence check and has its
        ' own status line and bar step.
        SQLSTATEMENT = "DROP INDEX index_ARTIEST_ID on TBL_503;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen index TBL_503.TITEL_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_TITEL_ID on TBL_503;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen index TBL_503.GENRE_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_GENRE_ID on TBL_503;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen index TBL_503.KWALITEIT_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_KWALITEIT_ID on TBL_503;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen index TBL_503.MEDIUMTYPE_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_MEDIUMTYPE_ID on TBL_503;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen index TBL_503.COMPONIST_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_COMPONIST_ID on TBL_503;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen index TBL_503.COVERARTIEST_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_COVERARTIEST_ID on TBL_503;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen index TBL_503.COVERTITEL_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_COVERTITEL_ID on TBL_503;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen index TBL_503.ALBUM_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_ALBUM_ID on TBL_503;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen index TBL_503.TAAL_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_TAAL_ID on TBL_503;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen index TBL_503.FILM_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_FILM_ID on TBL_503;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Verwijderen index TBL_503.MUZIEKUITGEVER_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        SQLSTATEMENT = "DROP INDEX index_MUZIEKUITGEVER_ID on TBL_503;"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Aanmaken tabel TBL_113 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' TBL_113 gets an autoincrement primary key, and its UITVOERING text is unique and
        ' required, so each performance type can be stored only once.
        SQLSTATEMENT = "CREATE TABLE TBL_113 (UITVOERING_ID AUTOINCREMENT CONSTRAINT index_UITVOERING_ID PRIMARY KEY, UITVOERING TEXT(100) NOT NULL CONSTRAINT index_Uitvoering UNIQUE);"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Toevoegen TBL_502.UITVOERING_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' The foreign key R066 can only be created after TBL_113 exists, so this step has to stay
        ' after the CREATE TABLE. The new column allows nulls, so existing TBL_502 rows can stay
        ' without a link.
        SQLSTATEMENT = "ALTER TABLE TBL_502 ADD COLUMN UITVOERING_ID INTEGER CONSTRAINT R066 REFERENCES TBL_113 (UITVOERING_ID)"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        ' This index step advances the bar but adds no status line of its own. Its name matches
        ' the unique constraint on TBL_113, which is allowed because the index is on TBL_502.
        SQLSTATEMENT = "CREATE INDEX index_Uitvoering ON TBL_502 (UITVOERING_ID);"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        lstStatus.Items.Add("     Toevoegen TBL_503.UITVOERING_ID ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' TBL_503 gets the same nullable link to TBL_113, under its own constraint name R067.
        SQLSTATEMENT = "ALTER TABLE TBL_503 ADD COLUMN UITVOERING_ID INTEGER CONSTRAINT R067 REFERENCES TBL_113 (UITVOERING_ID)"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ProgressBar1.Value = ProgressBar1.Value + 1
        ' The version row is updated only after TBL_113 and both new foreign keys have been
        ' issued, following the same last-step rule as the earlier upgrades.
        SQLSTATEMENT = "UPDATE TBL_018 SET TBL_018.ITEM_VALUE = '43' " &
                       "WHERE TBL_018.ITEM = 'DB_VERSION';"
        DoPause(1000)
        DoRunSQL(SQLSTATEMENT, pub_DB_Server_Type)

        ' No increment follows the version update, because the bar already reached Maximum 21
        ' before it.
        lstStatus.Items.Add("Upgrade-routine voor DB-versie 43 is klaar!")
        btnOK.Enabled = True
        ProgressBar1.Visible = False
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub
#End Region

#End Region

End Class
