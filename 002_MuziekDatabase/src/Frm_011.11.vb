' Brings a MySQL database forward one schema version at a time, from 17 up to 22, with one routine
' per target version. Each routine adds a status line to lstStatus and waits about one second
' while pumping window messages. It then sends fixed SQL strings one by one to
' MuziekDatabase.Functions.DoRunSQL, together with pub_DB_Server_Type. The only things the
' routines share are that list box and the server-type value. Each routine finishes by writing its
' own number into TBL_013.VERSIE, so the stored version shows the last routine that reached its
' closing step. The version-18 routine does most of the work: it moves shop, birthplace and film
' text out of the existing tables into new lookup tables and replaces that text with integer keys.
Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

#Region " DB-upgrade routines "

    ''' <summary>
    ''' Uitvoeren van de database-upgrade van 'versie 17' naar 'versie 18' voor een MySQL :
    ''' </summary>
    Public Sub DoUpgradeMySQLTo18()

        ' Sets the length of every pause in this routine. With 1000 ms and 25 pauses before the
        ' final message, the routine spends about 25 seconds waiting, on top of the time the SQL
        ' itself takes.
        Dim lngWachttijd As Integer
        Dim Strsql As String
        ' One stopwatch is reused for every pause. Each pause calls Reset before Start, so it
        ' measures from zero and not from the total of the earlier pauses.
        Dim stpUpdate As New Stopwatch

        lngWachttijd = 1000                                      'Tijd in ms

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 18.")
        ' Selecting index Count - 1 picks the line just added, which scrolls the list to the
        ' newest message. With one line in the list this is index 0.
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Refresh repaints the list at once, because the UI thread stays busy in this method until
        ' the first pause starts pumping messages.
        lstStatus.Refresh()
        lstStatus.Focus()

        '------------------------------------------------------------------------------------------------------------
        ' Aanpassen tabellen.
        '------------------------------------------------------------------------------------------------------------

        lstStatus.Items.Add("Toevoegen tabel TBL_109 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Each step first shows its message and then waits. Reset, Start and the loop below give
        ' the list box about one second in which its new line is painted before the SQL blocks the
        ' thread.
        stpUpdate.Reset()
        stpUpdate.Start()
        ' This is a busy wait. Application.DoEvents handles queued window messages, such as
        ' paints, on each pass. The loop ends as soon as ElapsedMilliseconds reaches lngWachttijd.
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        'Creëren tabel TBL_109.
        Strsql = "CREATE TABLE TBL_109 (WINKEL_ID INTEGER NOT NULL AUTO_INCREMENT, WINKEL VARCHAR(100) NOT NULL DEFAULT '', PRIMARY KEY(WINKEL_ID)) ENGINE = InnoDB;"
        ' Creates the shop lookup table, with an auto-increment key and a non-null name of at most
        ' 100 characters. InnoDB is the MySQL engine that enforces the foreign key R055 added
        ' further down.
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        lstStatus.Items.Add("Toevoegen tabel TBL_110 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        'Creëren tabel TBL_110.
        Strsql = "CREATE TABLE TBL_110 (PLAATS_ID INTEGER NOT NULL AUTO_INCREMENT, PLAATS VARCHAR(100) NOT NULL DEFAULT '', PRIMARY KEY(PLAATS_ID)) ENGINE = InnoDB;"
        ' Creates the place lookup table with the same layout as the shop table. Both place
        ' columns of TBL_501 will refer to it.
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        lstStatus.Items.Add("Toevoegen tabel TBL_111 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        'Creëren tabel TBL_111.
        Strsql = "CREATE TABLE TBL_111 (FILM_ID INTEGER NOT NULL AUTO_INCREMENT, FILM_NAAM VARCHAR(50) NOT NULL DEFAULT '', FILM_JAAR VARCHAR(4) DEFAULT '', FILM TINYINT(1), TVSERIE TINYINT(1), MUSICAL TINYINT(1), PRIMARY KEY(FILM_ID)) ENGINE = InnoDB;"
        ' Creates the film lookup table. FILM_JAAR and the three TINYINT(1) flags accept NULL, and
        ' the title holds at most 50 characters. The copy step below fills these five columns from
        ' both TBL_502 and TBL_503.
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        'TBL_502: toevoegen velden winkel_id (int) en film_id (int).

        lstStatus.Items.Add("Aanpassen tabel TBL_502 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        ' Adds the new column as a nullable INTEGER, so every existing row starts with NULL. A
        ' NULL foreign key is accepted, which lets R055 be added before any value is filled in.
        Strsql = "ALTER TABLE TBL_502 ADD COLUMN WINKEL_ID INTEGER AFTER ONTVANGSTDATUM;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        ' InnoDB needs an index on a foreign key column. Adding it here gives that index a fixed
        ' name before R055 is created.
        Strsql = "ALTER TABLE TBL_502 ADD INDEX index_WINKEL_ID (WINKEL_ID);"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        ' The position AFTER WINKEL_ID depends on the column added just above, so these two ALTERs
        ' must keep this order.
        Strsql = "ALTER TABLE TBL_502 ADD COLUMN FILM_ID INTEGER AFTER WINKEL_ID;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        Strsql = "ALTER TABLE TBL_502 ADD INDEX index_FILM_ID (FILM_ID);"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        'TBL_503: toevoegen velden winkel_id (int) en film_id (int).

        lstStatus.Items.Add("Aanpassen tabel TBL_503 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        ' TBL_503 gets only a film key, placed after SOUND_ID. It starts as NULL for every
        ' existing row.
        Strsql = "ALTER TABLE TBL_503 ADD COLUMN FILM_ID INTEGER AFTER SOUND_ID;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        Strsql = "ALTER TABLE TBL_503 ADD INDEX index_FILM_ID (FILM_ID);"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        'TBL_501: toevoegen velden plaats_a_id (int) en plaats_b_id (int).

        lstStatus.Items.Add("Aanpassen tabel TBL_501 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        ' PLAATS_A_ID is filled from GEBOORTEPLAATS further down. PLAATS_B_ID, added next, gets no
        ' value anywhere in this routine, so it stays NULL for all existing rows.
        Strsql = "ALTER TABLE TBL_501 ADD COLUMN PLAATS_A_ID INTEGER AFTER DATUM_WIJZIG;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        Strsql = "ALTER TABLE TBL_501 ADD INDEX index_PLAATS_A_ID (PLAATS_A_ID);"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        ' Must come after PLAATS_A_ID has been added, because it is positioned after that column.
        Strsql = "ALTER TABLE TBL_501 ADD COLUMN PLAATS_B_ID INTEGER AFTER PLAATS_A_ID;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        Strsql = "ALTER TABLE TBL_501 ADD INDEX index_PLAATS_B_ID (PLAATS_B_ID);"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen tabel TBL_501: maken tijdelijke index ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        ' This temporary index on the old text column lasts only as long as the place conversion
        ' that joins on GEBOORTEPLAATS. It is dropped again before the column itself is removed.
        Strsql = "ALTER TABLE TBL_501 ADD INDEX index_GEBOORTEPLAATS (GEBOORTEPLAATS);"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        '------------------------------------------------------------------------------------------------------------
        ' Toevoegen indexen & relaties.
        '------------------------------------------------------------------------------------------------------------

        lstStatus.Items.Add("Toevoegen relatie R055 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        ' With RESTRICT on both delete and update, a TBL_109 row cannot be deleted or have its key
        ' changed while a TBL_502 row refers to it. Every WINKEL_ID is still NULL at this point,
        ' so the constraint is accepted on existing data.
        Strsql = "ALTER TABLE TBL_502 ADD CONSTRAINT R055 FOREIGN KEY R055 (WINKEL_ID) REFERENCES TBL_109 (WINKEL_ID) ON DELETE RESTRICT ON UPDATE RESTRICT;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        lstStatus.Items.Add("Toevoegen relatie R056 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        ' Links the first place column to TBL_110. The next constraint links PLAATS_B_ID to the
        ' same key, so both columns can point to the same place row.
        Strsql = "ALTER TABLE TBL_501 ADD CONSTRAINT R056 FOREIGN KEY R056 (PLAATS_A_ID) REFERENCES TBL_110 (PLAATS_ID) ON DELETE RESTRICT ON UPDATE RESTRICT;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        lstStatus.Items.Add("Toevoegen relatie R057 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        Strsql = "ALTER TABLE TBL_501 ADD CONSTRAINT R057 FOREIGN KEY R057 (PLAATS_B_ID) REFERENCES TBL_110 (PLAATS_ID) ON DELETE RESTRICT ON UPDATE RESTRICT;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        lstStatus.Items.Add("Toevoegen relatie R058 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        ' TBL_502 and TBL_503 both point their FILM_ID at the single TBL_111 table, which the copy
        ' step further down fills from the two sources together.
        Strsql = "ALTER TABLE TBL_502 ADD CONSTRAINT R058 FOREIGN KEY R058 (FILM_ID) REFERENCES TBL_111 (FILM_ID) ON DELETE RESTRICT ON UPDATE RESTRICT;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        lstStatus.Items.Add("Toevoegen relatie R059 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        Strsql = "ALTER TABLE TBL_503 ADD CONSTRAINT R059 FOREIGN KEY R059 (FILM_ID) REFERENCES TBL_111 (FILM_ID) ON DELETE RESTRICT ON UPDATE RESTRICT;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        '------------------------------------------------------------------------------------------------------------
        ' Gegevens conversie.
        '------------------------------------------------------------------------------------------------------------

        lstStatus.Items.Add("Kopiëren data van TBL_502 naar TBL_109 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        ' GROUP BY keeps one row per distinct shop name, and HAVING drops empty and NULL names.
        ' For example, the names A, A, B, an empty one and NULL give two rows in TBL_109, A and B.
        ' In a table that has just been created, they get WINKEL_ID 1 and 2.
        Strsql = "INSERT INTO TBL_109 ( WINKEL ) " &
                    "Select TBL_502.AANSCHAFWINKEL FROM TBL_502 " &
                    "GROUP BY TBL_502.AANSCHAFWINKEL " &
                    "HAVING TBL_502.AANSCHAFWINKEL <> """" AND TBL_502.AANSCHAFWINKEL Is Not Null;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        lstStatus.Items.Add("Kopiëren data van TBL_501 naar TBL_110 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()

        ' Builds the place list the same way from GEBOORTEPLAATS: one row per distinct non-empty,
        ' non-NULL name. PLAATS_B_ID has no source column, so only birthplaces end up in TBL_110.
        Strsql = "INSERT INTO TBL_110 ( PLAATS ) " &
                 "SELECT TBL_501.GEBOORTEPLAATS FROM TBL_501 " &
                 "GROUP BY TBL_501.GEBOORTEPLAATS " &
                 "HAVING TBL_501.GEBOORTEPLAATS <> """" AND TBL_501.GEBOORTEPLAATS Is Not Null;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        lstStatus.Items.Add("Kopiëren data van TBL_502 en TBL_503 naar TBL_111 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()

        ' Takes each distinct combination of title, year and the three flags that has at least one
        ' flag true, from both tables. UNION removes combinations found in both, so a film used in
        ' TBL_502 and TBL_503 gets a single TBL_111 row. ORDER BY 1 sorts by title, so a new table
        ' hands out FILM_ID in title order. For example, titles X and A give A the id 1 and X the
        ' id 2.
        Strsql = "INSERT INTO TBL_111 (FILM_NAAM, FILM_JAAR, FILM, TVSERIE, MUSICAL) " &
                 "SELECT TBL_503.FILMTITEL, TBL_503.FILMJAAR, TBL_503.FILM, TBL_503.TVSERIE, TBL_503.MUSICAL " &
                 "FROM TBL_503 " &
                 "GROUP BY TBL_503.FILMTITEL, TBL_503.FILM, TBL_503.FILMJAAR, TBL_503.TVSERIE, TBL_503.MUSICAL " &
                 "HAVING TBL_503.FILM = True OR TBL_503.TVSERIE = True OR TBL_503.MUSICAL = True " &
                 "UNION " &
                 "SELECT TBL_502.FILM_TITEL, TBL_502.FILM_JAAR, TBL_502.FILM, TBL_502.TVSERIE, TBL_502.MUSICAL " &
                 "FROM TBL_502 " &
                 "GROUP BY TBL_502.FILM_TITEL, TBL_502.FILM, TBL_502.FILM_JAAR, TBL_502.TVSERIE, TBL_502.MUSICAL " &
                 "HAVING TBL_502.FILM = True OR TBL_502.TVSERIE = True OR TBL_502.MUSICAL = True " &
                 "ORDER BY 1"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        'Invullen TBL_502:

        lstStatus.Items.Add("Instellen TBL_502: winkel ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()

        ' This multi-table UPDATE gives each row the key of the shop whose name equals
        ' AANSCHAFWINKEL. TBL_109 has one row per distinct name, so each row matches at most one
        ' shop. Rows with an empty or NULL name match nothing and keep WINKEL_ID NULL.
        Strsql = "UPDATE TBL_502 INNER JOIN TBL_109 ON TBL_502.AANSCHAFWINKEL = TBL_109.WINKEL SET TBL_502.WINKEL_ID = TBL_109.WINKEL_ID;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        'Invullen TBL_501:

        lstStatus.Items.Add("Instellen TBL_501: plaats ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()

        ' Fills PLAATS_A_ID by matching GEBOORTEPLAATS to the place name. This join is the one the
        ' temporary index was added for. Rows without a birthplace keep NULL.
        Strsql = "UPDATE TBL_501 INNER JOIN TBL_110 ON TBL_501.GEBOORTEPLAATS = TBL_110.PLAATS SET TBL_501.PLAATS_A_ID = TBL_110.PLAATS_ID;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        'Invullen TBL_502:

        lstStatus.Items.Add("Instellen TBL_502: film ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()

        ' The match uses all five columns; the year with "<=>", so two NULL years match. A row
        ' whose title or flags hold NULL never matches, because NULL = NULL is not true in SQL.
        ' Such rows, and rows with no flag set, keep FILM_ID NULL.
        Strsql = "UPDATE TBL_502 INNER JOIN TBL_111 ON (TBL_502.MUSICAL = TBL_111.MUSICAL) AND (TBL_502.TVSERIE = TBL_111.TVSERIE) AND " &
                 "(TBL_502.FILM_JAAR <=> TBL_111.FILM_JAAR) AND (TBL_502.FILM = TBL_111.FILM) AND (TBL_502.FILM_TITEL = TBL_111.FILM_NAAM) SET TBL_502.FILM_ID = TBL_111.FILM_ID;"

        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        'Invullen TBL_503:

        lstStatus.Items.Add("Instellen TBL_503: film ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()

        ' Uses the same five-column match as for TBL_502, but with this table's FILMTITEL and
        ' FILMJAAR. The join columns are the ones TBL_111 was grouped on, so each row with a flag
        ' set finds the single film row built from its values.
        Strsql = "UPDATE TBL_503 INNER JOIN TBL_111 ON (TBL_503.MUSICAL = TBL_111.MUSICAL) AND (TBL_503.TVSERIE = TBL_111.TVSERIE) AND " &
                 "(TBL_503.FILMJAAR <=> TBL_111.FILM_JAAR) AND (TBL_503.FILM = TBL_111.FILM) AND (TBL_503.FILMTITEL = TBL_111.FILM_NAAM) SET TBL_503.FILM_ID = TBL_111.FILM_ID;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        '------------------------------------------------------------------------------------------------------------
        ' Verwijderen velden.
        '------------------------------------------------------------------------------------------------------------

        lstStatus.Items.Add("Aanpassen TBL_502: verwijderen veld 'winkel' ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        ' The shop name is dropped only now, because until WINKEL_ID was filled it was the only
        ' link between a TBL_502 row and its shop.
        Strsql = "ALTER TABLE TBL_502 DROP COLUMN AANSCHAFWINKEL;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen TBL_501: verwijderen index 'geboorteplaats' ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        ' The temporary index is dropped after the place conversion that used it, and before its
        ' column is removed.
        Strsql = "ALTER TABLE TBL_501 DROP INDEX index_GEBOORTEPLAATS;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)


        lstStatus.Items.Add("Aanpassen TBL_501: verwijderen veld 'geboorteplaats' ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        ' GEBOORTEPLAATS can go now that PLAATS_A_ID holds its value as a key into TBL_110.
        Strsql = "ALTER TABLE TBL_501 DROP COLUMN GEBOORTEPLAATS;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen TBL_502: verwijderen veld 'film' ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        ' This and the next four statements remove the five film columns of TBL_502. They run only
        ' after FILM_ID has been filled from them, since afterwards the film data exists only in
        ' TBL_111.
        Strsql = "ALTER TABLE TBL_502 DROP COLUMN FILM;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        Strsql = "ALTER TABLE TBL_502 DROP COLUMN FILM_TITEL;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        Strsql = "ALTER TABLE TBL_502 DROP COLUMN FILM_JAAR;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        Strsql = "ALTER TABLE TBL_502 DROP COLUMN TVSERIE;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        Strsql = "ALTER TABLE TBL_502 DROP COLUMN MUSICAL;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        lstStatus.Items.Add("Aanpassen TBL_503: verwijderen veld 'film' ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()
        ' These five drops remove the same film columns from TBL_503, after its FILM_ID has been
        ' filled.
        Strsql = "ALTER TABLE TBL_503 DROP COLUMN FILM;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        Strsql = "ALTER TABLE TBL_503 DROP COLUMN FILMTITEL;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        Strsql = "ALTER TABLE TBL_503 DROP COLUMN FILMJAAR;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        Strsql = "ALTER TABLE TBL_503 DROP COLUMN TVSERIE;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        Strsql = "ALTER TABLE TBL_503 DROP COLUMN MUSICAL;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        ' LANDA and LANDB are dropped without their values being copied anywhere in this routine.
        ' They run under the TBL_503 status line and have no pause of their own.
        Strsql = "ALTER TABLE TBL_501 DROP COLUMN LANDA;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        Strsql = "ALTER TABLE TBL_501 DROP COLUMN LANDB;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        '------------------------------------------------------------------------------------------------------------
        ' Wijzigen databaseversie string.
        '------------------------------------------------------------------------------------------------------------

        Strsql = "UPDATE TBL_013 SET TBL_013.VERSIE = ""18"", TBL_013.RELEASEDATUM = ""15-07-2012"""
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        ' A final pause after the version write, before the closing message is shown.
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 18 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Refresh is needed because no DoEvents loop follows that would otherwise paint the
        ' closing message.
        lstStatus.Refresh()

    End Sub

    ''' <summary>
    ''' Uitvoeren van de database-upgrade van 'versie 18' naar 'versie 19' voor een MySQL :
    ''' </summary>
    Public Sub DoUpgradeMySQLTo19()

        ' Same pause and stopwatch setup as in the version-18 routine. This routine pauses twice,
        ' so it waits about two seconds in all.
        Dim lngWachttijd As Integer
        Dim Strsql As String
        Dim stpUpdate As New Stopwatch

        lngWachttijd = 1000                                      'Tijd in ms

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 19.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        '------------------------------------------------------------------------------------------------------------
        ' Aanpassen tabel TBL_013.
        '------------------------------------------------------------------------------------------------------------

        lstStatus.Items.Add("Toevoegen veld TBL_013 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()

        ' Adds a nullable text column of up to 255 characters after SOUND_PAD. Existing rows of
        ' TBL_013 get NULL in it.
        Strsql = "ALTER TABLE TBL_013 ADD COLUMN BUG_LOG VARCHAR(255) AFTER SOUND_PAD;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        '------------------------------------------------------------------------------------------------------------
        ' Wijzigen databaseversie string.
        '------------------------------------------------------------------------------------------------------------

        Strsql = "UPDATE TBL_013 SET TBL_013.VERSIE = ""19"", TBL_013.RELEASEDATUM = ""01-06-2013"""
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 19 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub

    ''' <summary>
    ''' Uitvoeren van de database-upgrade van 'versie 19' naar 'versie 20' voor een MySQL :
    ''' </summary>
    Public Sub DoUpgradeMySQLTo20()

        ' This routine pauses three times, about three seconds with the 1000 ms wait.
        Dim lngWachttijd As Integer
        Dim Strsql As String
        Dim stpUpdate As New Stopwatch

        lngWachttijd = 1000                                      'Tijd in ms

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 20.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        '------------------------------------------------------------------------------------------------------------
        ' Aanpassen tabel TBL_016.
        '------------------------------------------------------------------------------------------------------------

        lstStatus.Items.Add("Toevoegen velden TBL_016 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()

        ' Both columns are added in one statement. The second clause places WIN_USER after the
        ' HOSTNAME column that the first clause adds. Both are NOT NULL without an explicit
        ' DEFAULT.
        Strsql = "ALTER TABLE TBL_016 ADD COLUMN HOSTNAME VARCHAR(45) NOT NULL AFTER HEIGHT, " &
                 "ADD COLUMN WIN_USER VARCHAR(45) NOT NULL AFTER HOSTNAME;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        ' MODIFY COLUMN replaces the whole column definition. Any default or nullability that
        ' FORMNAAM had before and that is not repeated here is gone afterwards.
        Strsql = "ALTER TABLE TBL_016 MODIFY COLUMN FORMNAAM VARCHAR(45) NOT NULL;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        '------------------------------------------------------------------------------------------------------------
        ' Aanpassen tabel TBL_017.
        '------------------------------------------------------------------------------------------------------------

        lstStatus.Items.Add("Toevoegen velden TBL_017 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()

        ' TBL_017 gets the same HOSTNAME and WIN_USER pair as TBL_016, this time after
        ' COLUMN_SHOW.
        Strsql = "ALTER TABLE TBL_017 ADD COLUMN HOSTNAME VARCHAR(45) NOT NULL AFTER COLUMN_SHOW, " &
                 "ADD COLUMN WIN_USER VARCHAR(45) NOT NULL AFTER HOSTNAME;"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        '------------------------------------------------------------------------------------------------------------
        ' Wijzigen databaseversie string.
        '------------------------------------------------------------------------------------------------------------

        Strsql = "UPDATE TBL_013 SET TBL_013.VERSIE = ""20"", TBL_013.RELEASEDATUM = ""01-10-2013"""
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 20 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub

    ''' <summary>
    ''' Uitvoeren van de database-upgrade van 'versie 20' naar 'versie 21' voor een MySQL :
    ''' </summary>
    Public Sub DoUpgradeMySQLTo21()

        ' This routine pauses twice, about two seconds with the 1000 ms wait.
        Dim lngWachttijd As Integer
        Dim Strsql As String
        Dim stpUpdate As New Stopwatch

        lngWachttijd = 1000                                      'Tijd in ms

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 21.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        '------------------------------------------------------------------------------------------------------------
        ' Aanpassen tabel TBL_016.
        '------------------------------------------------------------------------------------------------------------

        lstStatus.Items.Add("Wijzigen veld TBL_016 ...")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()

        ' Widens FORMNAAM from the 45 characters set in the version-20 routine to 75. It stays NOT
        ' NULL and now also has an explicit empty-string default.
        Strsql = "ALTER TABLE TBL_016 MODIFY COLUMN FORMNAAM VARCHAR(75) NOT NULL DEFAULT '';"
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        '------------------------------------------------------------------------------------------------------------
        ' Wijzigen databaseversie string.
        '------------------------------------------------------------------------------------------------------------

        Strsql = "UPDATE TBL_013 SET TBL_013.VERSIE = ""21"", TBL_013.RELEASEDATUM = ""15-03-2013"""
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 21 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()

    End Sub

    ''' <summary>
    ''' Uitvoeren van de database-upgrade van 'versie 21' naar 'versie 22' voor een MySQL :
    ''' </summary>
    Public Sub DoUpgradeMySQLTo22()

        ' This routine changes no schema, so besides the version write it only shows its two
        ' status lines and one pause.
        Dim lngWachttijd As Integer
        Dim Strsql As String
        Dim stpUpdate As New Stopwatch

        lngWachttijd = 1000                                      'Tijd in ms

        lstStatus.Items.Add("Start upgrade-routine voor DB-versie 22.")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        lstStatus.Refresh()
        lstStatus.Focus()

        '------------------------------------------------------------------------------------------------------------
        ' Wijzigen databaseversie string.
        '------------------------------------------------------------------------------------------------------------

        Strsql = "UPDATE TBL_013 SET TBL_013.VERSIE = ""22"", TBL_013.RELEASEDATUM = ""09-04-2014"""
        MuziekDatabase.Functions.DoRunSQL(Strsql, pub_DB_Server_Type)

        stpUpdate.Reset()
        stpUpdate.Start()
        Do While stpUpdate.ElapsedMilliseconds < lngWachttijd
            Application.DoEvents()
        Loop
        stpUpdate.Stop()

        lstStatus.Items.Add("Upgrade-routine voor DB-versie 22 is klaar!")
        lstStatus.SelectedIndex = lstStatus.Items.Count - 1
        ' Repaints the list so the closing message appears at once.
        lstStatus.Refresh()

    End Sub

#End Region

End Class
