' Adds primary keys and secondary indexes to the tables of an Access database file that already
' holds its tables and columns. The routine opens the file through an ADODB connection on the ACE
' OLE DB provider, using the module-wide password value shared with the other parts of this
' partial module, and binds an ADOX catalog to that connection. It then walks a fixed sequence of
' tables. For each one it fetches the table from the catalog, configures a fresh ADOX Index
' (uniqueness, primary-key flag, Null rule, one column) and appends it. One last unique index is
' created with a SQL statement over the same connection. The steps run strictly in order with no
' Catch inside the work block, so the first failing step stops the rest, while the Finally always
' detaches the catalog and closes the connection.
Partial Module _Mod_Access2k16

    'Onderstaande is een subroutine om alle index en keys aan te maken op nieuwe lege access2000 database, deze alleen gebruiken
    'bij een opbouw van een eigen lege database vanaf access met alle tabellen en velden.

    Public Sub subCreateKeysAndIndexesNewAccess2k16(ByVal _Filename As String)
        ' Set to True only after both the open and the catalog binding succeed. The index work
        ' below is gated on it, so no index is attempted against a file whose connection never
        ' opened.
        Dim bolDBopen As Boolean
        ' The catalog exposes the file's tables and their Indexes collections as objects. It has
        ' no connection of its own and works only through cn5 once bound by the ActiveConnection
        ' assignment.
        Dim catDB5 As New ADOX.Catalog
        ' One connection serves both the ADOX catalog and the raw SQL statement at the end. Every
        ' change in this routine therefore goes to the same open file and is released by the
        ' single Close in the Finally.
        Dim cn5 As New ADODB.Connection

        ' Opening is kept in its own Try so that a bad path, a wrong password or a missing
        ' provider is reported before any catalog work starts. The Catch only resets the flag and
        ' rethrows, so the caller receives the original exception and the routine ends there.
        Try

            'open DB
            cn5.ConnectionString = "Provider= Microsoft.ACE.OLEDB.12.0;Data Source=" & _Filename &
                                   ";Jet OLEDB:Database Password=" & strGlobalAccess2k16Password & ";User Id=admin;Password=;"
            ' _Filename is inserted into the connection string as-is, so it must be a plain path
            ' to an existing file. The password must match the one set on that file, or Open
            ' raises an error and the Catch below rethrows it.
            cn5.Open()
            ' Binding the catalog here is what lets catDB5.Tables resolve the table names below
            ' against this file, so it must come before any table lookup.
            catDB5.ActiveConnection = cn5
            bolDBopen = True

        Catch ex As Exception
            'foutmelding
            bolDBopen = False
            ' A bare Throw rethrows the same exception object with its original stack trace, so
            ' callers see the provider's own error rather than a wrapped one.
            Throw
        End Try

        ' Runs only when the open succeeded. If the open failed, the error is passed on to the
        ' caller without touching the file.
        If bolDBopen = True Then
            ' This Try has only a Finally, so any error from a table lookup or an append reaches
            ' the caller unchanged while the connection is still closed. Indexes appended before
            ' the failing step stay in the file, because nothing here wraps the work in a
            ' transaction or removes them. A rerun on the same file therefore meets indexes that
            ' already exist.
            Try
            'toevoegen keys en index
            Dim tbl05 As New ADOX.Table

            ' Lookup is by exact table name. A name the catalog does not hold raises an error that
            ' ends the whole routine through the Finally, leaving every later table without its
            ' indexes.
            tbl05 = catDB5.Tables("TBL_017")
            Dim idx05 As New ADOX.Index
            With idx05
                ' Unique and PrimaryKey set together, with Nulls refused, make this the table's
                ' primary key. The same trio is repeated for every primary key below, while the
                ' unique non-key indexes set PrimaryKey to False instead.
                .Unique = True
                .PrimaryKey = True
                ' adIndexNullsDisallow makes the engine refuse any row whose key column is Null,
                ' so an insert into TBL_017 that leaves ID empty is rejected.
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                ' The name index_ID is used again on TBL_029 and TBL_035, each time appended to
                ' that table's own Indexes collection.
                .Name = "index_ID" 'Ingeval je meerdere index wil opstellen
                ' The column named here must already exist in TBL_017, because this routine
                ' creates no columns. Every index column in this routine is declared as
                ' adVarWChar.
                .Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            ' Append writes the index into the database through the bound connection. A table can
            ' hold only one primary key, so running this routine on a file that already has these
            ' keys fails here, at the first table.
            tbl05.Indexes.Append(idx05)
            ' Releases this Index object. The next block builds its own with New rather than
            ' reusing one that has already been appended.
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            ' TBL_024 and TBL_026 each get only a primary key, built the same way as TBL_017's.
            tbl05 = catDB5.Tables("TBL_024")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_024_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("024_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_026")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ROL_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("ROL_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_027")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                ' TBL_027 gets a unique index that is not the primary key. Duplicate
                ' BANDLID_ROLVERZAMELING_ID values are refused, but adIndexNullsAllow on the next
                ' line lets rows leave the column Null, so this index does not demand a value on
                ' every row.
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_BANDLID_ROLVERZAMELING_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("BANDLID_ROLVERZAMELING_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_029")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            ' This is a second index on the same table. SOUND_ID may repeat because Unique is
            ' False, yet Nulls are disallowed, so every TBL_029 row must carry a SOUND_ID. For
            ' example, two rows with SOUND_ID "A" are both accepted, while a row with a Null
            ' SOUND_ID is refused.
            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_SOUND_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("SOUND_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_031")
            idx05 = New ADOX.Index
            With idx05
                ' CREDIT_ID is unique but not the primary key in TBL_031 and TBL_033, while
                ' TBL_032 and TBL_034 make the same column their primary key. Both forms refuse
                ' duplicates and Nulls; the only difference is which index the table reports as
                ' primary.
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_CREDIT_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("CREDIT_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_032")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_CREDIT_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("CREDIT_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_033")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_CREDIT_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("CREDIT_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_034")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_CREDIT_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("CREDIT_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_035")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            ' TBL_035 pairs its ID primary key with a unique DISCOGS_ID that allows Nulls. Rows
            ' without that value are permitted, but no two rows may share one.
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_DISCOGS_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("DISCOGS_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            ' TBL_101 through TBL_108 and TBL_112 share one layout: a primary key on the ID column
            ' plus a non-unique index on the matching text column. That lets the engine search and
            ' sort by the text column without requiring the text values to be distinct.
            tbl05 = catDB5.Tables("TBL_101")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ARTIEST_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                ' IndexNulls is not set on these text-column indexes, so they keep the ADOX
                ' default rule for Nulls instead of the explicit choice made on the key indexes.
                .Name = "index_ARTIEST" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("ARTIEST", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                ' ALIAS_ARTIEST_ID is indexed without uniqueness, so many TBL_101 rows may hold
                ' the same ALIAS_ARTIEST_ID value.
                .Name = "index_ALIAS_ARTIEST_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("ALIAS_ARTIEST_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_102")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_TITEL_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("TITEL_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .Name = "index_TITEL" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("TITEL", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_103")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_COMPONIST_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("COMPONIST_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .Name = "index_COMPONIST" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("COMPONIST", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_104")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_GENRE_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("GENRE_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .Name = "index_GENRE" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("GENRE", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_105")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_LABEL_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("LABEL_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .Name = "index_LABEL" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("LABEL", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_106")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_KWALITEIT_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("KWALITEIT_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .Name = "index_KWALITEIT" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("KWALITEIT", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_107")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_LAND_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("LAND_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .Name = "index_LAND" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("LAND", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_108")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_TAAL_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("TAAL_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .Name = "index_TAAL" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("TAAL", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            ' TBL_109, TBL_110 and TBL_111 get only their primary key; no secondary index is
            ' created for them.
            tbl05 = catDB5.Tables("TBL_109")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_WINKEL_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("WINKEL_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_110")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_PLAATS_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("PLAATS_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_111")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_FILM_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("FILM_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_112")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_MUZIEKUITGEVER_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("MUZIEKUITGEVER_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .Name = "index_MUZIEKUITGEVER" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("MUZIEKUITGEVER", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            ' TBL_501 gets no primary key here. ARTIEST_ID is instead made unique with Nulls
            ' disallowed, which enforces the same rule on its values: each row needs one, and no
            ' two rows may share it.
            tbl05 = catDB5.Tables("TBL_501")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ARTIEST_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            ' BAND_DATA_ID, BANDLID_ID and ROLVERZAMELING_ID are unique yet nullable. A row may
            ' leave them empty, but any given value can appear in at most one row.
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_BAND_DATA_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("BAND_DATA_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_BANDLID_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("BANDLID_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            ' GENRE_ID is the only non-unique TBL_501 index that disallows Nulls, so every row
            ' must name a genre while many rows may share the same one.
            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_GENRE_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("GENRE_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_ROLVERZAMELING_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("ROLVERZAMELING_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            ' The remaining TBL_501 indexes are non-unique and nullable, so they impose no rule on
            ' the data and serve only lookups. Only indexes are created here; no relation between
            ' tables is declared, so an ID column is never checked against another table.
            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_LAND_A_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("LAND_A_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_LAND_B_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("LAND_B_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_PLAATS_A_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("PLAATS_A_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_PLAATS_B_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("PLAATS_B_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_TAAL_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("TAAL_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            tbl05 = catDB5.Tables("TBL_502")
            ' TBL_502 follows the same approach as TBL_501: ALBUM_ID is made unique with Nulls
            ' refused, in place of a primary key.
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ALBUM_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("ALBUM_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            ' ARTIEST_ID, GENRE_ID and TITEL_ID are the non-unique TBL_502 indexes that disallow
            ' Nulls, so a row missing any one of the three is rejected at insert.
            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ARTIEST_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            ' CREDIT_VERZAMELING_ID and, further down, DISCOGS_ID are unique but nullable in
            ' TBL_502. Empty values are accepted, but a filled value may belong to only one row.
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_CREDIT_VERZAMELING_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("CREDIT_VERZAMELING_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_GENRE_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("GENRE_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            ' KWALITEIT_ID, LABEL_ID, MEDIUMTYPE_ID, TAAL_ID, WINKEL_ID and FILM_ID carry
            ' non-unique nullable indexes, so rows may leave them empty or repeat them freely.
            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_KWALITEIT_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("KWALITEIT_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_LABEL_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("LABEL_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_MEDIUMTYPE_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("MEDIUMTYPE_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_TITEL_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("TITEL_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_TAAL_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("TAAL_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_WINKEL_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("WINKEL_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_FILM_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("FILM_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_DISCOGS_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("DISCOGS_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            tbl05 = New ADOX.Table
            ' TBL_503 gets unique nullable indexes on CREDITVERZAMELING_ID and SOUND_ID. TRACK_ID
            ' is non-unique but required, so many rows may share a track while each row must name
            ' one.
            tbl05 = catDB5.Tables("TBL_503")
            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_CREDITVERZAMELING_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("CREDITVERZAMELING_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_TRACK_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("TRACK_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing

            idx05 = New ADOX.Index
            With idx05
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_SOUND_ID" 'Ingeval je meerdere index wil opstellen
                .Columns.Append("SOUND_ID", ADOX.DataTypeEnum.adVarWChar)
            End With
            tbl05.Indexes.Append(idx05)
            idx05 = Nothing
            tbl05 = Nothing

            'ingeval table niet meer nof dan .Close en = nothing

            Dim strsql As String
            ' The last index is made with Jet SQL rather than ADOX objects. The concatenation
            ' yields CREATE UNIQUE INDEX index_IMAGE_COLLECTION_ID ON TBL_502
            ' (IMAGE_COLLECTION_ID). With no WITH clause, the index adds no Null restriction. This
            ' statement runs only if every ADOX append above succeeded.
            strsql = "CREATE UNIQUE INDEX " & "index_IMAGE_COLLECTION_ID" & " ON " & "TBL_502" & " (" & "IMAGE_COLLECTION_ID" & ")"
            ' Execute goes through the catalog's ActiveConnection, which is cn5, so the statement
            ' reaches the same open file. It must run before the Finally clears that property.
            catDB5.ActiveConnection.Execute(strsql)

            Finally
            ' Clearing ActiveConnection detaches the catalog first, and then Close ends the
            ' session. The Finally runs both on success and on any error above, so this routine
            ' does not leave the file open behind it.
            catDB5.ActiveConnection = Nothing
            catDB5 = Nothing
            ' Close is reached only after Open has succeeded, because this Finally belongs to the
            ' block that is entered only once the flag is True.
            cn5.Close()
            End Try

        End If

    End Sub

End Module
