' Fills the statistics list view with grouped counts and rankings read from the music database. It
' picks one of two parallel branches by the server-type string: "MDB" uses OleDb adapters on
' pub_MDB_DatabaseVerbinding, and "MySQL" uses MySqlDataAdapter on pub_MySQL_DatabaseVerbinding.
' Each branch first adds eleven list-view groups in a fixed order, and every item then points at a
' group by its index, so the order of groups and the indices must stay in step. Plain totals come
' from DoCount, which takes a column, a table, a condition and the server type. Per-medium-type
' figures run DoCount once for each row of TBL_014, and the ranking lists turn each row of a
' grouped SQL query into one item.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports MuziekDatabase.MuziekDatabase.Functions
Partial Public Class Frm_351
    Inherits Form

    ''' <summary>
    ''' Rebuilds the whole statistics list in one pass, with no parameters. A full table count takes
    ''' one DoCount call. The medium-type sections take one query plus one DoCount per medium type,
    ''' and each ranking takes one adapter Fill. For a large medium-type table this costs many round
    ''' trips, all made on the calling thread.
    ''' </summary>
    Sub GetDatabaseStatistieken()

        ' Only items are removed here. If pub_DB_Server_Type is neither "MDB" nor "MySQL", neither
        ' branch runs and the list is left empty.
        lstvStatistieken.Items.Clear()

        ' Access branch: this SQL uses the Jet/ACE dialect (TOP n, parenthesised nested joins),
        ' and every adapter is bound to the shared OleDb connection.
        If pub_DB_Server_Type = "MDB" Then
            ' These Add calls fix the indices used below: 0 entities, 1 attributes, 2 albums per
            ' medium type, 3 tracks per medium type, 4 and 5 top artists by album and by track, 6
            ' labels, 7 repeated tracks, 8 countries, 9 places, 10 other. Inserting or reordering
            ' a group shifts every later Groups(n) reference.
            lstvStatistieken.Groups.Add(New ListViewGroup("Entiteiten", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Attributen", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Albums per mediumtype", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Tracks per mediumtype", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Meest voorkomende artiesten (album)", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Meest voorkomende artiesten (track)", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Meest voorkomende labels", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Meest voorkomende tracks", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Meest voorkomende landen", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Meest voorkomende plaatsen", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Overig", HorizontalAlignment.Left))

            ' Each item follows the same pattern: the label goes in the first column and the
            ' DoCount result is added as the second column. The variable is set to Nothing after
            ' AddRange only so that the next block can reuse it.
            Dim ltvItem As ListViewItem
            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(0)
            ltvItem.Text = "Artiesten"
            ' The third DoCount argument is a condition on the counted table. Whole-table counts
            ' like this one pass no condition text.
            ltvItem.SubItems.Add(DoCount("ARTIEST_ID", "TBL_501", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(0)
            ltvItem.Text = "Albums"
            ltvItem.SubItems.Add(DoCount("ALBUM_ID", "TBL_502", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(0)
            ltvItem.Text = "Tracks"
            ltvItem.SubItems.Add(DoCount("TRACK_ID", "TBL_503", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ' The attribute rows count the lookup tables (names, composers, genres and so on), not
            ' how often each value is used.
            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Artiestnaam"
            ltvItem.SubItems.Add(DoCount("ARTIEST_ID", "TBL_101", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Componist"
            ltvItem.SubItems.Add(DoCount("COMPONIST_ID", "TBL_103", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Filmtitel"
            ltvItem.SubItems.Add(DoCount("FILM_ID", "TBL_111", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Genre"
            ltvItem.SubItems.Add(DoCount("GENRE_ID", "TBL_104", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Kwaliteit"
            ltvItem.SubItems.Add(DoCount("KWALITEIT_ID", "TBL_106", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Label"
            ltvItem.SubItems.Add(DoCount("LABEL_ID", "TBL_105", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Land"
            ' Only the Land and Taal counts go through NZ_int with 0 as the second argument; every
            ' other count is added as DoCount returns it.
            ltvItem.SubItems.Add(NZ_int(DoCount("LAND_ID", "TBL_107", "", pub_DB_Server_Type), 0))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Muziekuitgever"
            ltvItem.SubItems.Add(DoCount("MUZIEKUITGEVER_ID", "TBL_112", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Rol"
            ltvItem.SubItems.Add(DoCount("ROL_ID", "TBL_026", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Titel"
            ltvItem.SubItems.Add(DoCount("TITEL_ID", "TBL_102", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Uitvoering"
            ltvItem.SubItems.Add(DoCount("UITVOERING_ID", "TBL_113", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Taal"
            ltvItem.SubItems.Add(NZ_int(DoCount("TAAL_ID", "TBL_108", "", pub_DB_Server_Type), 0))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ' This denominator counts only albums whose MEDIUMTYPE_ID is nonzero. The percentages
            ' are therefore shares among albums that have a medium type: 40 albums of one type out
            ' of 160 such albums gives 40 / 160 * 100 = 25, shown as "25 %".
            Dim lint_AantalAlbums As Integer
            lint_AantalAlbums = DoCount("ALBUM_ID", "TBL_502", "MEDIUMTYPE_ID <> 0", pub_DB_Server_Type)

            Dim lstr_Sql As String

            ' Lists every medium type in name order. Each row produces one item in group 2, even
            ' when its count is 0.
            lstr_Sql = "SELECT TBL_014.NAME, TBL_014.MEDIUMTYPE_ID FROM TBL_014 ORDER BY TBL_014.NAME"

            Dim ldad_Adapter As OleDb.OleDbDataAdapter
            Dim lds_DataSet As DataSet
            Dim lint_Count As Integer

            ' The DataSet is new, so Tables(0) is the table that this Fill created; the name "001"
            ' only labels it.
            ldad_Adapter = New OleDb.OleDbDataAdapter(lstr_Sql, pub_MDB_DatabaseVerbinding)
            lds_DataSet = New DataSet
            ldad_Adapter.Fill(lds_DataSet, "001")
            If lds_DataSet.Tables(0).Rows.Count > 0 Then
                Dim ldr_Row As DataRow
                For Each ldr_Row In lds_DataSet.Tables(0).Rows

                    ' The condition is built by concatenating the MEDIUMTYPE_ID value read from
                    ' the row, so it relies on that column being numeric for the SQL to parse.
                    lint_Count = DoCount("ALBUM_ID", "TBL_502", "MEDIUMTYPE_ID = " & ldr_Row("MEDIUMTYPE_ID"), pub_DB_Server_Type)

                    ltvItem = New Windows.Forms.ListViewItem
                    ltvItem.Group = lstvStatistieken.Groups(2)
                    ltvItem.Text = ldr_Row("NAME")
                    ltvItem.SubItems.Add(lint_Count)
                    ' In VB, / on two Integers yields a Double, so 0 / 0 would give NaN rather
                    ' than an error. This guard shows "0 %" instead of "NaN %" when no album has a
                    ' medium type.
                    If lint_AantalAlbums = 0 Then
                        ltvItem.SubItems.Add("0 %")
                    Else
                        ' Rounded to two decimals: 1 of 3 gives 33.333…, shown as "33.33 %".
                        ltvItem.SubItems.Add(Math.Round(((lint_Count / lint_AantalAlbums) * 100), 2) & " %")
                    End If
                    lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
                    ltvItem = Nothing
                Next
            End If
            ' The dataset and adapter are disposed before the variables are reassigned for the
            ' next query.
            lds_DataSet.Dispose()
            ldad_Adapter.Dispose()

            Dim lint_AantalTracks As Integer
            ' Same scheme for tracks: the denominator counts only tracks with a nonzero
            ' MEDIUMTYPE_ID, and group 3 receives one item per medium type.
            lint_AantalTracks = DoCount("TRACK_ID", "TBL_503", "MEDIUMTYPE_ID <> 0", pub_DB_Server_Type)

            lstr_Sql = "SELECT TBL_014.NAME, TBL_014.MEDIUMTYPE_ID FROM TBL_014 ORDER BY TBL_014.NAME"

            ldad_Adapter = New OleDb.OleDbDataAdapter(lstr_Sql, pub_MDB_DatabaseVerbinding)
            lds_DataSet = New DataSet
            ' Reruns the same medium-type query. "TBL_002" is only the DataTable name and does not
            ' refer to a database table.
            ldad_Adapter.Fill(lds_DataSet, "TBL_002")
            If lds_DataSet.Tables(0).Rows.Count > 0 Then
                Dim ldr_Row As DataRow
                For Each ldr_Row In lds_DataSet.Tables(0).Rows

                    lint_Count = DoCount("TRACK_ID", "TBL_503", "MEDIUMTYPE_ID = " & ldr_Row("MEDIUMTYPE_ID"), pub_DB_Server_Type)

                    ltvItem = New Windows.Forms.ListViewItem
                    ltvItem.Group = lstvStatistieken.Groups(3)
                    ltvItem.Text = ldr_Row("NAME")
                    ltvItem.SubItems.Add(lint_Count)
                    If lint_AantalTracks = 0 Then
                        ltvItem.SubItems.Add("0 %")
                    Else
                        ltvItem.SubItems.Add(Math.Round(((lint_Count / lint_AantalTracks) * 100), 2) & " %")
                    End If
                    lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
                    ltvItem = Nothing
                Next
            End If
            lds_DataSet.Dispose()
            ldad_Adapter.Dispose()

            ' One row variable is shared by all the ranking loops that follow.
            Dim ldr_tmpRow As DataRow

            ' Top artists by album count. Grouping by both ARTIEST_ID and the name keeps two
            ' artists with the same name apart. The inner join drops albums whose ARTIEST_ID has
            ' no TBL_101 row. Access TOP also returns rows tied at the cut-off, so more than 15
            ' items can appear.
            lstr_Sql = "SELECT TOP 15 TBL_502.ARTIEST_ID, Count(TBL_502.ALBUM_ID) AS AANTAL, TBL_101.ARTIEST FROM TBL_101 INNER JOIN TBL_502 ON TBL_101.ARTIEST_ID = TBL_502.ARTIEST_ID GROUP BY TBL_502.ARTIEST_ID, TBL_101.ARTIEST ORDER BY Count(TBL_502.ALBUM_ID) DESC;"

            ldad_Adapter = New OleDb.OleDbDataAdapter(lstr_Sql, pub_MDB_DatabaseVerbinding)
            lds_DataSet = New DataSet
            ldad_Adapter.Fill(lds_DataSet, "TBL_002")
            If lds_DataSet.Tables(0).Rows.Count > 0 Then
                For Each ldr_tmpRow In lds_DataSet.Tables(0).Rows

                    ltvItem = New Windows.Forms.ListViewItem
                    ltvItem.Group = lstvStatistieken.Groups(4)
                    ltvItem.Text = ldr_tmpRow("ARTIEST")
                    ' AANTAL is the per-artist album count that the query computes. It is shown as
                    ' it comes from the row, without a percentage.
                    ltvItem.SubItems.Add(ldr_tmpRow("AANTAL"))
                    lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
                    ltvItem = Nothing
                Next
            End If
            lds_DataSet.Dispose()
            ldad_Adapter.Dispose()

            ' Same ranking by track count over TBL_503. An artist can rank differently here than
            ' in the album list.
            lstr_Sql = "SELECT TOP 15 TBL_503.ARTIEST_ID, COUNT(TBL_503.TRACK_ID) AS AANTAL, TBL_101.ARTIEST FROM TBL_101 INNER JOIN TBL_503 ON TBL_101.ARTIEST_ID = TBL_503.ARTIEST_ID GROUP BY TBL_503.ARTIEST_ID, TBL_101.ARTIEST ORDER BY COUNT(TBL_503.TRACK_ID) DESC;"

            ldad_Adapter = New OleDb.OleDbDataAdapter(lstr_Sql, pub_MDB_DatabaseVerbinding)
            lds_DataSet = New DataSet
            ldad_Adapter.Fill(lds_DataSet, "TBL_002")
            If lds_DataSet.Tables(0).Rows.Count > 0 Then
                For Each ldr_tmpRow In lds_DataSet.Tables(0).Rows

                    ltvItem = New Windows.Forms.ListViewItem
                    ltvItem.Group = lstvStatistieken.Groups(5)
                    ltvItem.Text = ldr_tmpRow("ARTIEST")
                    ltvItem.SubItems.Add(ldr_tmpRow("AANTAL"))
                    lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
                    ltvItem = Nothing
                Next
            End If
            lds_DataSet.Dispose()
            ldad_Adapter.Dispose()

            ' Top 10 labels by album count. The grouping is on the label name only, so separate
            ' label rows with the same name are merged into one count.
            lstr_Sql = "SELECT TOP 10 TBL_105.LABEL, Count(TBL_502.ALBUM_ID) AS AANTAL FROM TBL_105 INNER JOIN TBL_502 ON TBL_105.LABEL_ID = TBL_502.LABEL_ID GROUP BY TBL_105.LABEL ORDER BY Count(TBL_502.ALBUM_ID) DESC;"

            ldad_Adapter = New OleDb.OleDbDataAdapter(lstr_Sql, pub_MDB_DatabaseVerbinding)
            lds_DataSet = New DataSet
            ldad_Adapter.Fill(lds_DataSet, "TBL_002")
            If lds_DataSet.Tables(0).Rows.Count > 0 Then
                For Each ldr_tmpRow In lds_DataSet.Tables(0).Rows

                    ltvItem = New Windows.Forms.ListViewItem
                    ltvItem.Group = lstvStatistieken.Groups(6)
                    ltvItem.Text = ldr_tmpRow("LABEL")
                    ltvItem.SubItems.Add(ldr_tmpRow("AANTAL"))
                    lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
                    ltvItem = Nothing
                Next
            End If
            lds_DataSet.Dispose()
            ldad_Adapter.Dispose()

            ' Lists title and artist pairs that occur on more than one track; HAVING drops pairs
            ' with a single track. Access needs the parenthesised nested join to combine three
            ' tables. Example: a title by one artist on 3 tracks appears as "Artist - Title" with
            ' 3.
            lstr_Sql = "SELECT TOP 25 TBL_503.TITEL_ID, TBL_503.ARTIEST_ID, Count(TBL_503.TRACK_ID) AS AantalVanTRACK_ID, TBL_101.ARTIEST, TBL_102.TITEL FROM TBL_102 INNER JOIN (TBL_101 INNER JOIN TBL_503 ON TBL_101.ARTIEST_ID = TBL_503.ARTIEST_ID) ON TBL_102.TITEL_ID = TBL_503.TITEL_ID GROUP BY TBL_503.TITEL_ID, TBL_503.ARTIEST_ID, TBL_101.ARTIEST, TBL_102.TITEL HAVING COUNT(TBL_503.TRACK_ID) > 1 ORDER BY Count(TBL_503.TRACK_ID) DESC"

            ldad_Adapter = New OleDb.OleDbDataAdapter(lstr_Sql, pub_MDB_DatabaseVerbinding)
            lds_DataSet = New DataSet
            ldad_Adapter.Fill(lds_DataSet, "TBL_002")
            If lds_DataSet.Tables(0).Rows.Count > 0 Then
                For Each ldr_tmpRow In lds_DataSet.Tables(0).Rows

                    ltvItem = New Windows.Forms.ListViewItem
                    ltvItem.Group = lstvStatistieken.Groups(7)
                    ' The display text joins artist and title with " - ", because the same title
                    ' by different artists forms separate groups.
                    ltvItem.Text = ldr_tmpRow("ARTIEST") & " - " & ldr_tmpRow("TITEL")
                    ltvItem.SubItems.Add(ldr_tmpRow("AantalVanTRACK_ID"))
                    lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
                    ltvItem = Nothing

                Next

            End If

            lds_DataSet.Dispose()
            ldad_Adapter.Dispose()

            ' Each artist can link to a country through LAND_A_ID and through LAND_B_ID. UNION
            ' (not UNION ALL) removes duplicate artist and country pairs. An artist with the same
            ' country in both fields counts once, and an artist with two different countries
            ' counts once for each.
            lstr_Sql = "SELECT TOP 25 TBL_TMP.LAND, COUNT(TBL_TMP.ARTIEST_ID) AS AANTALFROMLAND FROM (SELECT TBL_501.ARTIEST_ID, TBL_107.LAND AS LAND FROM TBL_107 INNER JOIN TBL_501 ON TBL_107.LAND_ID = TBL_501.LAND_A_ID UNION SELECT TBL_501.ARTIEST_ID, TBL_107.LAND AS LAND FROM TBL_107 INNER JOIN TBL_501 ON TBL_107.LAND_ID = TBL_501.LAND_B_ID) AS TBL_TMP GROUP BY TBL_TMP.LAND ORDER BY COUNT(TBL_TMP.ARTIEST_ID) DESC;"

            ldad_Adapter = New OleDb.OleDbDataAdapter(lstr_Sql, pub_MDB_DatabaseVerbinding)
            lds_DataSet = New DataSet
            ldad_Adapter.Fill(lds_DataSet, "TBL_002")
            If lds_DataSet.Tables(0).Rows.Count > 0 Then
                For Each ldr_tmpRow In lds_DataSet.Tables(0).Rows

                    ltvItem = New Windows.Forms.ListViewItem
                    ltvItem.Group = lstvStatistieken.Groups(8)
                    ' LAND and AANTALFROMLAND must match the aliases in this branch's query; the
                    ' MySQL branch uses COUNT_FROM_LAND instead.
                    ltvItem.Text = ldr_tmpRow("LAND")
                    ltvItem.SubItems.Add(ldr_tmpRow("AANTALFROMLAND"))
                    lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
                    ltvItem = Nothing

                Next
            End If
            lds_DataSet.Dispose()
            ldad_Adapter.Dispose()

            ' Same UNION counting for places via PLAATS_A_ID and PLAATS_B_ID, so each artist adds
            ' at most one to a given place.
            lstr_Sql = "SELECT TOP 25 TBL_TMP.PLAATS, COUNT(TBL_TMP.ARTIEST_ID) AS AANTALFROMPLAATS FROM (SELECT TBL_501.ARTIEST_ID, TBL_110.PLAATS AS PLAATS FROM TBL_110 INNER JOIN TBL_501 ON TBL_110.PLAATS_ID = TBL_501.PLAATS_A_ID UNION SELECT TBL_501.ARTIEST_ID, TBL_110.PLAATS AS PLAATS FROM TBL_110 INNER JOIN TBL_501 ON TBL_110.PLAATS_ID = TBL_501.PLAATS_B_ID) AS TBL_TMP GROUP BY TBL_TMP.PLAATS ORDER BY COUNT(TBL_TMP.ARTIEST_ID) DESC;"

            ldad_Adapter = New OleDb.OleDbDataAdapter(lstr_Sql, pub_MDB_DatabaseVerbinding)
            lds_DataSet = New DataSet
            ldad_Adapter.Fill(lds_DataSet, "TBL_002")
            If lds_DataSet.Tables(0).Rows.Count > 0 Then
                For Each ldr_tmpRow In lds_DataSet.Tables(0).Rows

                    ltvItem = New Windows.Forms.ListViewItem
                    ltvItem.Group = lstvStatistieken.Groups(9)
                    ltvItem.Text = ldr_tmpRow("PLAATS")
                    ltvItem.SubItems.Add(ldr_tmpRow("AANTALFROMPLAATS"))
                    lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
                    ltvItem = Nothing

                Next
            End If
            lds_DataSet.Dispose()
            ldad_Adapter.Dispose()

            ' The "Overig" group holds the credit-table totals and the summed purchase amount.
            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(10)
            ltvItem.Text = "Albumcredits"
            ltvItem.SubItems.Add(DoCount("CREDIT_ID", "TBL_032", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(10)
            ltvItem.Text = "Trackcredits"
            ltvItem.SubItems.Add(DoCount("CREDIT_ID", "TBL_034", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(10)
            ltvItem.Text = "Totaalbedrag"
            ' The total from GetTotalPrice for the current server type is passed through
            ' ReturnAanschafPrijs, and that result is the text shown in the cell.
            ltvItem.SubItems.Add(ReturnAanschafPrijs(GetTotalPrice(pub_DB_Server_Type)))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

        ElseIf pub_DB_Server_Type = "MySQL" Then
            ' This group order must stay identical to the Access branch, because the items below
            ' use the same Groups(n) indices.
            lstvStatistieken.Groups.Add(New ListViewGroup("Entiteiten", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Attributen", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Albums per mediumtype", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Tracks per mediumtype", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Meest voorkomende artiesten (album)", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Meest voorkomende artiesten (track)", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Meest voorkomende labels", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Meest voorkomende tracks", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Meest voorkomende landen", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Meest voorkomende plaatsen", HorizontalAlignment.Left))
            lstvStatistieken.Groups.Add(New ListViewGroup("Overig", HorizontalAlignment.Left))

            ' The entity and attribute counts are the same DoCount calls as in the Access branch.
            ' DoCount receives the server type and picks the connection itself.
            Dim ltvItem As ListViewItem
            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(0)
            ltvItem.Text = "Artiesten"
            ltvItem.SubItems.Add(DoCount("ARTIEST_ID", "TBL_501", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(0)
            ltvItem.Text = "Albums"
            ltvItem.SubItems.Add(DoCount("ALBUM_ID", "TBL_502", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(0)
            ltvItem.Text = "Tracks"
            ltvItem.SubItems.Add(DoCount("TRACK_ID", "TBL_503", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Artiestnaam"
            ltvItem.SubItems.Add(DoCount("ARTIEST_ID", "TBL_101", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Componist"
            ltvItem.SubItems.Add(DoCount("COMPONIST_ID", "TBL_103", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Filmtitel"
            ltvItem.SubItems.Add(DoCount("FILM_ID", "TBL_111", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Genre"
            ltvItem.SubItems.Add(DoCount("GENRE_ID", "TBL_104", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Kwaliteit"
            ltvItem.SubItems.Add(DoCount("KWALITEIT_ID", "TBL_106", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Label"
            ltvItem.SubItems.Add(DoCount("LABEL_ID", "TBL_105", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Land"
            ' As in the Access branch, only Land and Taal are passed through NZ_int.
            ltvItem.SubItems.Add(NZ_int(DoCount("LAND_ID", "TBL_107", "", pub_DB_Server_Type), 0))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Muziekuitgever"
            ltvItem.SubItems.Add(DoCount("MUZIEKUITGEVER_ID", "TBL_112", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Rol"
            ltvItem.SubItems.Add(DoCount("ROL_ID", "TBL_026", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Titel"
            ltvItem.SubItems.Add(DoCount("TITEL_ID", "TBL_102", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Uitvoering"
            ltvItem.SubItems.Add(DoCount("UITVOERING_ID", "TBL_113", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(1)
            ltvItem.Text = "Taal"
            ltvItem.SubItems.Add(NZ_int(DoCount("TAAL_ID", "TBL_108", "", pub_DB_Server_Type), 0))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            Dim lint_AantalAlbums As Integer
            ' The denominator again counts only albums with a nonzero medium type. If it is 0, the
            ' percentage column shows "0 %" instead of the result of dividing by zero.
            lint_AantalAlbums = DoCount("ALBUM_ID", "TBL_502", "MEDIUMTYPE_ID <> 0", pub_DB_Server_Type)

            Dim lstr_Sql As String

            lstr_Sql = "SELECT TBL_014.NAME, TBL_014.MEDIUMTYPE_ID FROM TBL_014 ORDER BY TBL_014.NAME"

            Dim ldad_Adapter As MySqlDataAdapter
            Dim lds_DataSet As DataSet
            Dim lint_Count As Integer

            ' This adapter runs on the shared MySQL connection. The new DataSet guarantees that
            ' Tables(0) holds this result.
            ldad_Adapter = New MySqlDataAdapter(lstr_Sql, pub_MySQL_DatabaseVerbinding)
            lds_DataSet = New DataSet
            ldad_Adapter.Fill(lds_DataSet, "001")
            If lds_DataSet.Tables(0).Rows.Count > 0 Then
                Dim ldr_Row As DataRow
                For Each ldr_Row In lds_DataSet.Tables(0).Rows

                    lint_Count = DoCount("ALBUM_ID", "TBL_502", "MEDIUMTYPE_ID = " & ldr_Row("MEDIUMTYPE_ID"), pub_DB_Server_Type)

                    ltvItem = New Windows.Forms.ListViewItem
                    ltvItem.Group = lstvStatistieken.Groups(2)
                    ltvItem.Text = ldr_Row("NAME")
                    ltvItem.SubItems.Add(lint_Count)
                    If lint_AantalAlbums = 0 Then
                        ltvItem.SubItems.Add("0 %")
                    Else
                        ' Same calculation as the Access branch: count / total * 100, rounded to
                        ' two decimals, with " %" appended.
                        ltvItem.SubItems.Add(Math.Round(((lint_Count / lint_AantalAlbums) * 100), 2) & " %")
                    End If
                    lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
                    ltvItem = Nothing
                Next
            End If
            lds_DataSet.Dispose()
            ldad_Adapter.Dispose()

            Dim lint_AantalTracks As Integer
            ' Track denominator for group 3, limited to tracks with a nonzero MEDIUMTYPE_ID.
            lint_AantalTracks = DoCount("TRACK_ID", "TBL_503", "MEDIUMTYPE_ID <> 0", pub_DB_Server_Type)

            lstr_Sql = "SELECT TBL_014.NAME, TBL_014.MEDIUMTYPE_ID FROM TBL_014 ORDER BY TBL_014.NAME"

            ldad_Adapter = New MySqlDataAdapter(lstr_Sql, pub_MySQL_DatabaseVerbinding)
            lds_DataSet = New DataSet
            ' The table name "002" differs from the Access branch but has no effect, since rows
            ' are read through Tables(0).
            ldad_Adapter.Fill(lds_DataSet, "002")
            If lds_DataSet.Tables(0).Rows.Count > 0 Then
                Dim ldr_Row As DataRow
                For Each ldr_Row In lds_DataSet.Tables(0).Rows

                    lint_Count = DoCount("TRACK_ID", "TBL_503", "MEDIUMTYPE_ID = " & ldr_Row("MEDIUMTYPE_ID"), pub_DB_Server_Type)

                    ltvItem = New Windows.Forms.ListViewItem
                    ltvItem.Group = lstvStatistieken.Groups(3)
                    ltvItem.Text = ldr_Row("NAME")
                    ltvItem.SubItems.Add(lint_Count)
                    If lint_AantalTracks = 0 Then
                        ltvItem.SubItems.Add("0 %")
                    Else
                        ltvItem.SubItems.Add(Math.Round(((lint_Count / lint_AantalTracks) * 100), 2) & " %")
                    End If
                    lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
                    ltvItem = Nothing
                Next
            End If
            lds_DataSet.Dispose()
            ldad_Adapter.Dispose()

            Dim ldr_tmpRow As DataRow

            ' LIMIT 0,15 means skip 0 rows and return at most 15. Unlike Access TOP, ties at the
            ' cut-off are not all returned, so which tied artists appear depends on the server's
            ' row order.
            lstr_Sql = "SELECT TBL_502.ARTIEST_ID, Count(TBL_502.ALBUM_ID) AS AANTAL, TBL_101.ARTIEST FROM TBL_101 INNER JOIN TBL_502 ON TBL_101.ARTIEST_ID = TBL_502.ARTIEST_ID GROUP BY TBL_502.ARTIEST_ID, TBL_101.ARTIEST ORDER BY AANTAL DESC LIMIT 0,15;"

            ldad_Adapter = New MySqlDataAdapter(lstr_Sql, pub_MySQL_DatabaseVerbinding)
            lds_DataSet = New DataSet
            ldad_Adapter.Fill(lds_DataSet, "TBL_002")
            If lds_DataSet.Tables(0).Rows.Count > 0 Then
                For Each ldr_tmpRow In lds_DataSet.Tables(0).Rows

                    ltvItem = New Windows.Forms.ListViewItem
                    ltvItem.Group = lstvStatistieken.Groups(4)
                    ltvItem.Text = ldr_tmpRow("ARTIEST")
                    ltvItem.SubItems.Add(ldr_tmpRow("AANTAL"))
                    lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
                    ltvItem = Nothing
                Next
            End If
            lds_DataSet.Dispose()
            ldad_Adapter.Dispose()

            ' Track-count ranking per artist, ordered by the AANTAL alias, with at most 15 rows.
            lstr_Sql = "SELECT TBL_503.ARTIEST_ID, COUNT(TBL_503.TRACK_ID) AS AANTAL, TBL_101.ARTIEST FROM TBL_101 INNER JOIN TBL_503 ON TBL_101.ARTIEST_ID = TBL_503.ARTIEST_ID GROUP BY TBL_503.ARTIEST_ID, TBL_101.ARTIEST ORDER BY AANTAL DESC LIMIT 0,15;"

            ldad_Adapter = New MySqlDataAdapter(lstr_Sql, pub_MySQL_DatabaseVerbinding)
            lds_DataSet = New DataSet
            ldad_Adapter.Fill(lds_DataSet, "TBL_002")
            If lds_DataSet.Tables(0).Rows.Count > 0 Then
                For Each ldr_tmpRow In lds_DataSet.Tables(0).Rows

                    ltvItem = New Windows.Forms.ListViewItem
                    ltvItem.Group = lstvStatistieken.Groups(5)
                    ltvItem.Text = ldr_tmpRow("ARTIEST")
                    ltvItem.SubItems.Add(ldr_tmpRow("AANTAL"))
                    lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
                    ltvItem = Nothing
                Next
            End If
            lds_DataSet.Dispose()
            ldad_Adapter.Dispose()

            ' Top 10 labels, grouped by label name only, exactly as in the Access branch.
            lstr_Sql = "SELECT TBL_105.LABEL, Count(TBL_502.ALBUM_ID) AS AANTAL FROM TBL_105 INNER JOIN TBL_502 ON TBL_105.LABEL_ID = TBL_502.LABEL_ID GROUP BY TBL_105.LABEL ORDER BY Count(TBL_502.ALBUM_ID) DESC LIMIT 0,10;"

            ldad_Adapter = New MySqlDataAdapter(lstr_Sql, pub_MySQL_DatabaseVerbinding)
            lds_DataSet = New DataSet
            ldad_Adapter.Fill(lds_DataSet, "TBL_002")
            If lds_DataSet.Tables(0).Rows.Count > 0 Then
                For Each ldr_tmpRow In lds_DataSet.Tables(0).Rows

                    ltvItem = New Windows.Forms.ListViewItem
                    ltvItem.Group = lstvStatistieken.Groups(6)
                    ltvItem.Text = ldr_tmpRow("LABEL")
                    ltvItem.SubItems.Add(ldr_tmpRow("AANTAL"))
                    lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
                    ltvItem = Nothing
                Next
            End If
            lds_DataSet.Dispose()
            ldad_Adapter.Dispose()

            ' Repeated title and artist pairs, at most 25. The HAVING clause again excludes pairs
            ' that occur on only one track.
            lstr_Sql = "SELECT TBL_503.TITEL_ID, TBL_503.ARTIEST_ID, Count(TBL_503.TRACK_ID) AS AantalVanTRACK_ID, TBL_101.ARTIEST, TBL_102.TITEL FROM TBL_102 INNER JOIN (TBL_101 INNER JOIN TBL_503 ON TBL_101.ARTIEST_ID = TBL_503.ARTIEST_ID) ON TBL_102.TITEL_ID = TBL_503.TITEL_ID GROUP BY TBL_503.TITEL_ID, TBL_503.ARTIEST_ID, TBL_101.ARTIEST, TBL_102.TITEL HAVING COUNT(TBL_503.TRACK_ID) > 1 ORDER BY AantalVanTRACK_ID DESC LIMIT 0,25"

            ldad_Adapter = New MySqlDataAdapter(lstr_Sql, pub_MySQL_DatabaseVerbinding)
            lds_DataSet = New DataSet
            ldad_Adapter.Fill(lds_DataSet, "TBL_002")
            If lds_DataSet.Tables(0).Rows.Count > 0 Then
                For Each ldr_tmpRow In lds_DataSet.Tables(0).Rows

                    ltvItem = New Windows.Forms.ListViewItem
                    ltvItem.Group = lstvStatistieken.Groups(7)
                    ' Same "Artist - Title" display text as the Access branch.
                    ltvItem.Text = ldr_tmpRow("ARTIEST") & " - " & ldr_tmpRow("TITEL")
                    ltvItem.SubItems.Add(ldr_tmpRow("AantalVanTRACK_ID"))
                    lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
                    ltvItem = Nothing
                Next
            End If
            lds_DataSet.Dispose()
            ldad_Adapter.Dispose()

            ' This query uses the alias COUNT_FROM_LAND, and the row read below must use the same
            ' name. UNION deduplicates artist and country pairs across the two country links.
            lstr_Sql = "SELECT TBL_TMP.LAND, COUNT(TBL_TMP.ARTIEST_ID) AS COUNT_FROM_LAND FROM (SELECT TBL_501.ARTIEST_ID, TBL_107.LAND AS LAND FROM TBL_107 INNER JOIN TBL_501 ON TBL_107.LAND_ID = TBL_501.LAND_A_ID UNION SELECT TBL_501.ARTIEST_ID, TBL_107.LAND AS LAND FROM TBL_107 INNER JOIN TBL_501 ON TBL_107.LAND_ID = TBL_501.LAND_B_ID) AS TBL_TMP GROUP BY TBL_TMP.LAND ORDER BY COUNT_FROM_LAND DESC LIMIT 0,25;"

            ldad_Adapter = New MySqlDataAdapter(lstr_Sql, pub_MySQL_DatabaseVerbinding)
            lds_DataSet = New DataSet
            ldad_Adapter.Fill(lds_DataSet, "TBL_002")
            If lds_DataSet.Tables(0).Rows.Count > 0 Then
                For Each ldr_tmpRow In lds_DataSet.Tables(0).Rows

                    ltvItem = New Windows.Forms.ListViewItem
                    ltvItem.Group = lstvStatistieken.Groups(8)
                    ltvItem.Text = ldr_tmpRow("LAND")
                    ltvItem.SubItems.Add(ldr_tmpRow("COUNT_FROM_LAND"))
                    lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
                    ltvItem = Nothing

                Next
            End If
            lds_DataSet.Dispose()
            ldad_Adapter.Dispose()

            ' Place ranking with the alias COUNT_FROM_PLAATS. Each artist counts at most once per
            ' place, even if both place links point to it.
            lstr_Sql = "SELECT TBL_TMP.PLAATS, COUNT(TBL_TMP.ARTIEST_ID) AS COUNT_FROM_PLAATS FROM (SELECT TBL_501.ARTIEST_ID, TBL_110.PLAATS AS PLAATS FROM TBL_110 INNER JOIN TBL_501 ON TBL_110.PLAATS_ID = TBL_501.PLAATS_A_ID UNION SELECT TBL_501.ARTIEST_ID, TBL_110.PLAATS AS PLAATS FROM TBL_110 INNER JOIN TBL_501 ON TBL_110.PLAATS_ID = TBL_501.PLAATS_B_ID) AS TBL_TMP GROUP BY TBL_TMP.PLAATS ORDER BY COUNT_FROM_PLAATS DESC LIMIT 0,25;"

            ldad_Adapter = New MySqlDataAdapter(lstr_Sql, pub_MySQL_DatabaseVerbinding)
            lds_DataSet = New DataSet
            ldad_Adapter.Fill(lds_DataSet, "TBL_002")
            If lds_DataSet.Tables(0).Rows.Count > 0 Then
                For Each ldr_tmpRow In lds_DataSet.Tables(0).Rows

                    ltvItem = New Windows.Forms.ListViewItem
                    ltvItem.Group = lstvStatistieken.Groups(9)
                    ltvItem.Text = ldr_tmpRow("PLAATS")
                    ltvItem.SubItems.Add(ldr_tmpRow("COUNT_FROM_PLAATS"))
                    lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
                    ltvItem = Nothing
                Next
            End If
            lds_DataSet.Dispose()
            ldad_Adapter.Dispose()

            ' The credit counts and the total amount end the list in group 10, matching the Access
            ' branch.
            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(10)
            ltvItem.Text = "Albumcredits"
            ltvItem.SubItems.Add(DoCount("CREDIT_ID", "TBL_032", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(10)
            ltvItem.Text = "Trackcredits"
            ltvItem.SubItems.Add(DoCount("CREDIT_ID", "TBL_034", "", pub_DB_Server_Type))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing

            ltvItem = New Windows.Forms.ListViewItem
            ltvItem.Group = lstvStatistieken.Groups(10)
            ltvItem.Text = "Totaalbedrag"
            ' The purchase total is formatted by ReturnAanschafPrijs before display, just as in
            ' the Access branch.
            ltvItem.SubItems.Add(ReturnAanschafPrijs(GetTotalPrice(pub_DB_Server_Type)))
            lstvStatistieken.Items.AddRange(New ListViewItem() {ltvItem})
            ltvItem = Nothing
        End If
    End Sub
End Class
