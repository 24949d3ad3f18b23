' Upgrades the program's music database schema one version at a time, from 16 through 19, by
' sending a fixed series of Access-style DDL and data statements to
' Functions.ns_Functions.DoRunSQL along with pub_DB_Server_Type. Each routine writes its progress
' into lstStatus and keeps the newest entry selected so it stays in view. Before most steps it
' pauses about a second in a Stopwatch loop that keeps calling Application.DoEvents, so the list
' repaints while the routine runs. Within a routine the statements depend on their order: objects
' are created before they are indexed or referenced, data is copied before its source columns are
' dropped, and the version row in TBL_013 is rewritten last. Version 18 is the largest step: it
' moves store, birthplace and film values out of text columns into new lookup tables and replaces
' them with ID columns.
Imports MuziekDatabase.MuziekDatabase

Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces relation R037 with R053 on TBL_027, adds three yes/no wizard columns to TBL_013 and
    ''' stamps version 16; it pauses four times, so it takes at least about four seconds.
    ''' </summary>
    Public Sub DoUpgradeMDBTo16()
        ' One Stopwatch serves every pause; it is reset before each start, so each wait is
        ' measured from zero and not added onto earlier waits.
        Dim DateTimeStart As Stopwatch = New Stopwatch
        ' Length of each pause in milliseconds; at 1000 a routine with n pauses runs at least n
        ' seconds, e.g. 22 pauses in version 18 give at least 22 seconds.
        Dim Wait_time As Integer = 1000
        Dim SQLquery As String

        'Uitvoeren upgrade-script om MDB-versie 16 te maken

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 16.")
        ' Selecting the last item scrolls the list box to the newest message, and Refresh repaints
        ' it at once because the routine runs on the form's own thread.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("Verwijderen relatie R037 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        ' Busy wait that pumps the message queue: DoEvents handles pending window messages, so the
        ' status line just added gets drawn; queued input to the form is handled during this time
        ' as well.
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' R037 must exist on TBL_027 for this statement to succeed, and it is removed before R053
        ' is added to the same table.
        SQLquery = "ALTER TABLE TBL_027 DROP CONSTRAINT R037;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Toevoegen relatie R053 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' R053 links TBL_027.LID_ID to TBL_101.ARTIEST_ID.
        SQLquery = "ALTER TABLE TBL_027 ADD CONSTRAINT R053 FOREIGN KEY (LID_ID) REFERENCES TBL_101 (ARTIEST_ID)"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen tabel TBL_013: toevoegen velden ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' YESNO is the Access boolean type; each new column needs its own ALTER TABLE statement
        ' here.
        SQLquery = "ALTER TABLE TBL_013 ADD COLUMN WIZARD_ADD_COPY_JAAR YESNO NOT NULL;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)
        SQLquery = "ALTER TABLE TBL_013 ADD COLUMN WIZARD_ADD_COPY_GEREMASTERD YESNO NOT NULL;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)
        SQLquery = "ALTER TABLE TBL_013 ADD COLUMN WIZARD_ADD_COPY_ONGEMASTERD YESNO NOT NULL;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        ' With no WHERE clause every row of TBL_013 gets the new version and release text; the
        ' values are double-quoted string literals built by concatenation. Because this runs last,
        ' the stored version only changes after all schema statements of this routine have been
        ' sent.
        SQLquery = "UPDATE TBL_013 SET TBL_013.VERSIE = """ & "16" & """, TBL_013.RELEASEDATUM = """ & "06-08-2011" & """"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        ' Final pause before the completion message, so the last step's message stays visible for
        ' about a second.
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 16 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
    End Sub

    ''' <summary>
    ''' Adds the sound table TBL_029, links it to TBL_503 through a new SOUND_ID column, adds
    ''' SOUND_PAD to TBL_013 and stamps version 17.
    ''' </summary>
    Public Sub DoUpgradeMDBTo17()
        Dim DateTimeStart As Stopwatch = New Stopwatch
        Dim Wait_time As Integer = 1000
        Dim SQLquery As String

        'Uitvoeren upgrade-script om MDB-versie 17 te maken

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 17.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("Toevoegen tabel TBL_029 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' COUNTER gives an autonumber primary key; SOUND_ID is required, so once R054 exists every
        ' sound row must point to a TBL_503 row.
        SQLquery = "CREATE TABLE TBL_029 (ID COUNTER PRIMARY KEY, SOUND_ID LONG NOT NULL, SOUND_FILE TEXT(255) NOT NULL, SOUND_COMMENT TEXT(255))"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen tabel TBL_503 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        SQLquery = "ALTER TABLE TBL_503 ADD COLUMN SOUND_ID LONG;" 'Database-programma kan UniqueID niet toekennen aan een al bestaande tabel. Eerst toevoegen en daarna aan aanmaken van de creatie als unieke index.
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)
        ' The unique index must exist before R054 is added below, because an Access foreign key
        ' needs a unique or primary index on the referenced column.
        SQLquery = "CREATE UNIQUE INDEX index_SOUND_ID ON TBL_503(SOUND_ID);"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen tabel TBL_029: ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' A plain, non-unique index, since several sound rows may point to the same TBL_503 row;
        ' reusing the index name from TBL_503 works because the name only has to be unique within
        ' its table.
        SQLquery = "CREATE INDEX index_SOUND_ID ON TBL_029(SOUND_ID);"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)
        ' The new TBL_503.SOUND_ID is empty for existing rows, so a sound row can only be added
        ' for a TBL_503 row after its SOUND_ID has been filled.
        SQLquery = "ALTER TABLE TBL_029 ADD CONSTRAINT R054 FOREIGN KEY (SOUND_ID) REFERENCES TBL_503 (SOUND_ID);"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        ' Written without the COLUMN keyword, which Access SQL treats as optional in ALTER TABLE
        ' ... ADD.
        SQLquery = "ALTER TABLE TBL_013 ADD SOUND_PAD TEXT(255)"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "UPDATE TBL_013 SET TBL_013.VERSIE = """ & "17" & """, TBL_013.RELEASEDATUM = """ & "01-11-2011" & """"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 17 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
    End Sub


    ''' <summary>
    ''' Normalises three kinds of repeated text into lookup tables: store names from TBL_502 go to
    ''' TBL_109, birthplaces from TBL_501 go to TBL_110, and film data from TBL_502 and TBL_503 go
    ''' to TBL_111. The steps are: create the tables, add ID columns, indexes and relations
    ''' R055–R058, copy distinct values, fill the IDs by joining on the text, then drop the old
    ''' columns. Finally it drops LANDA and LANDB from TBL_501 and stamps version 18.
    ''' </summary>
    Public Sub DoUpgradeMDBTo18()
        Dim DateTimeStart As Stopwatch = New Stopwatch
        Dim Wait_time As Integer = 1000
        Dim SQLquery As String

        'Uitvoeren upgrade-script om MDB-versie 18 te maken

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 18.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("Toevoegen tabel TBL_109 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' The lookup tables are created first so that the ID columns and foreign keys added later
        ' have something to reference.
        SQLquery = "CREATE TABLE TBL_109 (WINKEL_ID COUNTER PRIMARY KEY, WINKEL TEXT(100) NOT NULL)"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Toevoegen tabel TBL_110 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        SQLquery = "CREATE TABLE TBL_110 (PLAATS_ID COUNTER PRIMARY KEY, PLAATS TEXT(100) NOT NULL)"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Toevoegen tabel TBL_111 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' FILM_JAAR is four-character text with an empty-string default; the three BIT flags
        ' receive the film, TV-series and musical markers copied from the old columns.
        SQLquery = "CREATE TABLE TBL_111 (FILM_ID COUNTER PRIMARY KEY, FILM_NAAM TEXT(50) NOT NULL, FILM_JAAR TEXT(4) DEFAULT '', FILM BIT, TVSERIE BIT, MUSICAL BIT )"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen tabel TBL_502 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' The new ID columns are nullable and start out null for every existing row, which lets
        ' the relations below be added before any ID is filled in.
        SQLquery = "ALTER TABLE TBL_502 ADD COLUMN WINKEL_ID LONG;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "CREATE INDEX index_WINKEL_ID ON TBL_502(WINKEL_ID);"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "ALTER TABLE TBL_502 ADD COLUMN FILM_ID LONG;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "CREATE INDEX index_FILM_ID ON TBL_502(FILM_ID);"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen tabel TBL_503 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        SQLquery = "ALTER TABLE TBL_503 ADD COLUMN FILM_ID LONG;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "CREATE INDEX index_FILM_ID ON TBL_503(FILM_ID);"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)


        lstStatus.Items.Add("Aanpassen tabel TBL_501 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' PLAATS_A_ID is filled from GEBOORTEPLAATS further down; PLAATS_B_ID gets a column, an
        ' index and relation R057, but this routine writes no value into it.
        SQLquery = "ALTER TABLE TBL_501 ADD COLUMN PLAATS_A_ID LONG;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "CREATE INDEX index_PLAATS_A_ID ON TBL_501(PLAATS_A_ID);"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "ALTER TABLE TBL_501 ADD COLUMN PLAATS_B_ID LONG;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "CREATE INDEX index_PLAATS_B_ID ON TBL_501(PLAATS_B_ID);"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Toevoegen relatie R055 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' R055–R058 are added while every new ID column is still null, so no existing row can
        ' violate them; the UPDATEs below only write IDs taken from the referenced tables.
        SQLquery = "ALTER TABLE TBL_502 ADD CONSTRAINT R055 FOREIGN KEY (WINKEL_ID) REFERENCES TBL_109 (WINKEL_ID);"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Toevoegen relatie R056 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        SQLquery = "ALTER TABLE TBL_501 ADD CONSTRAINT R056 FOREIGN KEY (PLAATS_A_ID) REFERENCES TBL_110 (PLAATS_ID);"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Toevoegen relatie R057 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        SQLquery = "ALTER TABLE TBL_501 ADD CONSTRAINT R057 FOREIGN KEY (PLAATS_B_ID) REFERENCES TBL_110 (PLAATS_ID);"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Toevoegen relatie R058 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        SQLquery = "ALTER TABLE TBL_502 ADD CONSTRAINT R058 FOREIGN KEY (FILM_ID) REFERENCES TBL_111 (FILM_ID);"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Kopiëren data van TBL_502 naar TBL_109 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' GROUP BY makes one row per distinct store name, and HAVING skips empty and null names;
        ' TBL_109 assigns each one a new WINKEL_ID. Example: names "A", "A", "" and null produce a
        ' single TBL_109 row "A".
        SQLquery = "INSERT INTO TBL_109 ( WINKEL ) " & _
                     "Select TBL_502.AANSCHAFWINKEL " & _
                     "FROM TBL_502 " & _
                     "GROUP BY TBL_502.AANSCHAFWINKEL " & _
                     "HAVING TBL_502.AANSCHAFWINKEL <> """" AND TBL_502.AANSCHAFWINKEL Is Not Null;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Kopiëren data van TBL_501 naar TBL_110 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' Same pattern for birthplaces: one TBL_110 row per distinct non-empty, non-null
        ' GEBOORTEPLAATS, each with its own PLAATS_ID.
        SQLquery = "INSERT INTO TBL_110 ( PLAATS ) " & _
         "SELECT TBL_501.GEBOORTEPLAATS " & _
         "FROM TBL_501 " & _
         "GROUP BY TBL_501.GEBOORTEPLAATS " & _
         "HAVING TBL_501.GEBOORTEPLAATS <> """" AND TBL_501.GEBOORTEPLAATS Is Not Null;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Kopiëren data van TBL_502 en TBL_503 naar TBL_111 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' Each inner SELECT groups on the five film columns, so a combination appears once per
        ' table, and UNION drops combinations that occur in both tables. HAVING keeps only rows
        ' where at least one flag is true, so a row with all three flags false gets no TBL_111
        ' entry. A title listed with two different years becomes two rows. ORDER BY 1 sorts the
        ' combined rows by title.
        SQLquery = "INSERT INTO TBL_111 (FILM_NAAM, FILM_JAAR, FILM, TVSERIE, MUSICAL) " & _
         "SELECT * FROM " & _
         "(SELECT TBL_503.FILMTITEL AS FILM_NAAM, TBL_503.FILMJAAR AS FILM_JAAR, TBL_503.FILM, TBL_503.TVSERIE, TBL_503.MUSICAL " & _
         "FROM TBL_503 " & _
         "GROUP BY TBL_503.FILMTITEL, TBL_503.FILM, TBL_503.FILMJAAR, TBL_503.TVSERIE, TBL_503.MUSICAL " & _
         "HAVING TBL_503.FILM = True OR TBL_503.TVSERIE = True OR TBL_503.MUSICAL = True " & _
         "UNION " & _
         "SELECT TBL_502.FILM_TITEL AS FILM_NAAM, TBL_502.FILM_JAAR AS FILM_JAAR, TBL_502.FILM, TBL_502.TVSERIE, TBL_502.MUSICAL " & _
         "FROM TBL_502 " & _
         "GROUP BY TBL_502.FILM_TITEL, TBL_502.FILM, TBL_502.FILM_JAAR, TBL_502.TVSERIE, TBL_502.MUSICAL " & _
         "HAVING TBL_502.FILM = True OR TBL_502.TVSERIE = True OR TBL_502.MUSICAL = True " & _
         "ORDER BY 1)"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Instellen TBL_502: winkel ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' The join matches on exact store text, so rows whose name was empty or null find no
        ' TBL_109 row and keep a null WINKEL_ID. Example: if "A" received WINKEL_ID 1, every
        ' TBL_502 row with "A" gets 1.
        SQLquery = "UPDATE TBL_502 INNER JOIN TBL_109 " & _
                   "ON TBL_502.AANSCHAFWINKEL = TBL_109.WINKEL " & _
                   "SET TBL_502.WINKEL_ID = TBL_109.WINKEL_ID;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Instellen TBL_501: plaats ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' Only PLAATS_A_ID is set from the birthplace; rows with an empty or null GEBOORTEPLAATS
        ' keep it null.
        SQLquery = "UPDATE TBL_501 INNER JOIN TBL_110 " & _
                   "ON TBL_501.GEBOORTEPLAATS = TBL_110.PLAATS " & _
                   "SET TBL_501.PLAATS_A_ID = TBL_110.PLAATS_ID;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Instellen TBL_502: film ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' The join uses the same five columns as the insert above. Equality never matches a null,
        ' so the year is compared in the WHERE clause, where two null years also match; a null in
        ' any of the other columns still leaves FILM_ID null.
        SQLquery = "UPDATE TBL_502 INNER JOIN TBL_111 " & _
                   "ON (TBL_502.MUSICAL = TBL_111.MUSICAL) AND (TBL_502.TVSERIE = TBL_111.TVSERIE) AND (TBL_502.FILM = TBL_111.FILM) AND (TBL_502.FILM_TITEL = TBL_111.FILM_NAAM) " & _
                   "SET TBL_502.FILM_ID = TBL_111.FILM_ID " & _
                   "WHERE (TBL_502.FILM_JAAR = TBL_111.FILM_JAAR) OR (TBL_502.FILM_JAAR Is Null AND TBL_111.FILM_JAAR Is Null);"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Instellen TBL_503: film ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' Same matching as the TBL_502 update, using TBL_503's own column names FILMTITEL and
        ' FILMJAAR; rows with all three flags false were never inserted into TBL_111 and so keep a
        ' null FILM_ID.
        SQLquery = "UPDATE TBL_503 INNER JOIN TBL_111 " & _
                   "ON (TBL_503.MUSICAL = TBL_111.MUSICAL) AND (TBL_503.TVSERIE = TBL_111.TVSERIE) AND (TBL_503.FILM = TBL_111.FILM) AND (TBL_503.FILMTITEL = TBL_111.FILM_NAAM) " & _
                   "SET TBL_503.FILM_ID = TBL_111.FILM_ID " & _
                   "WHERE (TBL_503.FILMJAAR = TBL_111.FILM_JAAR) OR (TBL_503.FILMJAAR Is Null AND TBL_111.FILM_JAAR Is Null);"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen TBL_502: verwijderen veld 'winkel' ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' The old columns are dropped only after the UPDATEs above have read them; moving any drop
        ' earlier would lose those values before they are linked.
        SQLquery = "ALTER TABLE TBL_502 DROP COLUMN AANSCHAFWINKEL;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen TBL_501: verwijderen veld 'geboorteplaats' ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        SQLquery = "ALTER TABLE TBL_501 DROP COLUMN GEBOORTEPLAATS;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen TBL_502: verwijderen veld 'film' ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' With FILM_ID now holding the link, the five old film columns are removed from TBL_502
        ' one statement per column.
        SQLquery = "ALTER TABLE TBL_502 DROP COLUMN FILM;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "ALTER TABLE TBL_502 DROP COLUMN FILM_TITEL;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "ALTER TABLE TBL_502 DROP COLUMN FILM_JAAR;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "ALTER TABLE TBL_502 DROP COLUMN TVSERIE;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "ALTER TABLE TBL_502 DROP COLUMN MUSICAL;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen TBL_503: verwijderen veld 'film' ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' Same removal of the five film columns for TBL_503, after its FILM_ID was filled.
        SQLquery = "ALTER TABLE TBL_503 DROP COLUMN FILM;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "ALTER TABLE TBL_503 DROP COLUMN FILMTITEL;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "ALTER TABLE TBL_503 DROP COLUMN FILMJAAR;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "ALTER TABLE TBL_503 DROP COLUMN TVSERIE;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "ALTER TABLE TBL_503 DROP COLUMN MUSICAL;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        ' Each index is dropped before its column, because Access will not delete a field that is
        ' still part of an index.
        SQLquery = "DROP INDEX index_LANDA ON TBL_501;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "DROP INDEX index_LANDB ON TBL_501;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        ' LANDA and LANDB are removed without their values being copied anywhere in this routine.
        SQLquery = "ALTER TABLE TBL_501 DROP COLUMN LANDA;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        SQLquery = "ALTER TABLE TBL_501 DROP COLUMN LANDB;"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        ' The version stamp comes last again, after every other statement of version 18 has been
        ' sent.
        SQLquery = "UPDATE TBL_013 SET TBL_013.VERSIE = """ & "18" & """, TBL_013.RELEASEDATUM = """ & "15-07-2012" & """"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 18 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
    End Sub

    ''' <summary>
    ''' Adds a BUG_LOG text column to TBL_013 and stamps version 19; with only two pauses it is the
    ''' shortest routine.
    ''' </summary>
    Public Sub DoUpgradeMDBTo19()
        Dim DateTimeStart As Stopwatch = New Stopwatch
        Dim Wait_time As Integer = 1000
        Dim SQLquery As String

        'Uitvoeren upgrade-script om MDB-versie 19 te maken

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 19.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        lstStatus.Items.Add("Toevoegen veld TBL_013 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()
        ' TEXT(255) without NOT NULL, so existing TBL_013 rows get a null BUG_LOG.
        SQLquery = "ALTER TABLE TBL_013 ADD COLUMN BUG_LOG TEXT(255)"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        ' As in the other routines, the version text is only rewritten after the column has been
        ' added.
        SQLquery = "UPDATE TBL_013 SET TBL_013.VERSIE = """ & "19" & """, TBL_013.RELEASEDATUM = """ & "01-06-2013" & """"
        Functions.ns_Functions.DoRunSQL(SQLquery, pub_DB_Server_Type)

        DateTimeStart.Reset()
        DateTimeStart.Start()
        Do While DateTimeStart.ElapsedMilliseconds < Wait_time
            Application.DoEvents()
        Loop
        DateTimeStart.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 19 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
    End Sub


End Class
