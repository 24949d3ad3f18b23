' Adds primary keys, unique indexes and lookup indexes to the tables of an existing Access
' database file. The file is opened through an ADODB connection, and an ADOX catalog bound to that
' connection supplies its tables. The sub then walks the tables in a fixed order, from TBL_017 to
' TBL_503. For each table it builds fresh ADOX Index objects on named text columns and appends
' them to that table's Indexes collection. The first failing step throws, the Finally block
' detaches the catalog and closes the connection, and indexes appended before that step are kept
' because no transaction wraps them.
Imports ADOX
Imports ADODB

Partial Module _Mod_Access2k16
    ''' <summary>
    ''' Opens the database at _Filename and appends every index listed below, table by table,
    ''' returning nothing. The file must already hold all named tables and columns with their data,
    ''' because the indexes are built over existing rows. The tables must not yet carry indexes with
    ''' these names. Any failure reaches the caller as an exception rather than a return value, so
    ''' the caller must catch it to learn that the run stopped partway.
    ''' </summary>
    Public Sub subCreateKeysAndIndexesMigrateToAccess2k16(_Filename As String)
        ' The catalog is created without a connection; it can only list tables once
        ' ActiveConnection is set after the connection opens.
        Dim catNewTBL As New ADOX.Catalog
        Dim cnnNewTBL As New ADODB.Connection
        ' Records whether the connection and catalog binding succeeded; it gates the index work
        ' that follows.
        Dim bln_OpenNewTBLConnect As Boolean

        'Open connection naar nieuwe lege tabellen 
        Try
            ' Selects the ACE OLEDB 12.0 provider and passes the database password from
            ' strGlobalAccess2k16Password, which this sub reads but never sets. If that value does
            ' not match the file's password, or the path cannot be opened, Open throws and the
            ' Catch below sends the error to the caller.
            cnnNewTBL.ConnectionString = "Provider= Microsoft.ACE.OLEDB.12.0;Data Source=" & _Filename & ";Jet OLEDB:Database Password=" & strGlobalAccess2k16Password & ";User Id=admin;Password=;"
            cnnNewTBL.Open()
            ' Binding the catalog to the open connection makes catNewTBL.Tables describe this
            ' file's schema, so every table lookup and index append below goes to _Filename.
            catNewTBL.ActiveConnection = cnnNewTBL
            bln_OpenNewTBLConnect = True
        Catch ex As Exception
            ' Any failure to open or bind leaves the flag False. The file is then left as it is,
            ' and the error is passed on to the caller.
            bln_OpenNewTBLConnect = False
            Throw
        End Try

        ' All index steps below sit in one Try that has no Catch. The first exception therefore
        ' skips every later table and goes straight to the Finally block, then to the caller.
        If bln_OpenNewTBLConnect Then
          Try
            '//////////////////////////////INDEXEN AANMAKEN NA INVOER VAN DATA/////////////////////////////////////

            'ID Keys en Indexen aanmaken
            'TBL_017--Versierselelementen
            Dim tblNewTBL As New Table
            ' The catalog lookup replaces the Table made with New, so later appends act on the
            ' file's own TBL_017. A table name missing from the file makes this lookup throw
            ' before any index for it is created.
            tblNewTBL = catNewTBL.Tables("TBL_017")
            Dim idxIDIndex As New ADOX.Index
            ' Unique with PrimaryKey and nulls disallowed makes ID the table's primary key.
            ' Because the rows already exist, two rows sharing an ID value, or one row with no ID,
            ' make the Append below fail. Tables TBL_018 onward then receive no indexes.
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ID"
                ' The index refers to the ID field by name, so the spelling must match the table's
                ' column exactly. The type and size arguments are given the same way in every
                ' block of this sub.
                .Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ' Appending is the step that writes the index into the file, so Unique, PrimaryKey,
            ' IndexNulls, Name and the column must all be set before this call.
            tblNewTBL.Indexes.Append(idxIDIndex)
            ' Both references are dropped before the next table, so each definition below starts
            ' from a new Index object and no object is appended twice.
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            tblNewTBL = New Table
            ' TBL_018 gets the same primary key as TBL_017, including the name index_ID. This
            ' works because the name only has to be free within TBL_018's own indexes.
            tblNewTBL = catNewTBL.Tables("TBL_018")
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ID"
                .Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            tblNewTBL = New Table
            ' TBL_024 receives two indexes: a primary key on the column 024_ID and a non-unique
            ' index on BANDLID_ID.
            tblNewTBL = catNewTBL.Tables("TBL_024")
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                ' The index and column names keep the 024 prefix, so they differ from the plain ID
                ' used in TBL_017 and TBL_018.
                .Name = "index_024_ID"
                .Columns.Append("024_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'BANDLID_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            ' Non-unique but nulls disallowed: many rows may share one BANDLID_ID value, yet every
            ' row must have a value. For example, rows with BANDLID_ID values A, A and B are
            ' accepted, while a row left empty fails the Append.
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_BANDLID_ID"
                .Columns.Append("BANDLID_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            ' The second Append on the same table reuses the table reference kept from the primary
            ' key step; the table reference is only cleared once all of TBL_024's indexes are in.
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            tblNewTBL = New Table
            ' TBL_025 gets no primary key here, only two non-unique required indexes, on RV_ID and
            ' ROL_ID. Duplicate pairs of values are therefore not rejected by any index.
            tblNewTBL = catNewTBL.Tables("TBL_025")

            'RV_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_RV_ID"
                .Columns.Append("RV_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'ROL_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ROL_ID"
                .Columns.Append("ROL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            tblNewTBL = New Table
            ' TBL_026 gets a single index that makes ROL_ID its primary key. The index name
            ' index_ROL_ID matches the lookup indexes on ROL_ID in other tables, but here it is
            ' unique and primary.
            tblNewTBL = catNewTBL.Tables("TBL_026")

            'ROL_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ROL_ID"
                .Columns.Append("ROL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            tblNewTBL = New Table
            ' TBL_027 gets three indexes and no primary key: required lookups on BAND_ID and
            ' LID_ID, and a unique but optional index on BANDLID_ROLVERZAMELING_ID.
            tblNewTBL = catNewTBL.Tables("TBL_027")

            'BAND_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_BAND_ID"
                .Columns.Append("BAND_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'BANDLID_ROLVERZAMELING_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            ' Unique with nulls allowed: rows may leave BANDLID_ROLVERZAMELING_ID empty, but two
            ' rows with the same non-null value make this Append fail. For example, values X,
            ' empty and Y are accepted, while X, X is rejected.
            With idxIDIndex
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_BANDLID_ROLVERZAMELING_ID"
                .Columns.Append("BANDLID_ROLVERZAMELING_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'LID_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_LID_ID"
                .Columns.Append("LID_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            tblNewTBL = New Table
            ' TBL_028 gets two required, non-unique indexes and no primary key. Here
            ' BANDLID_ROLVERZAMELING_ID may repeat, while TBL_027 allows each value only once.
            tblNewTBL = catNewTBL.Tables("TBL_028")

            'BANDLID_ROLVERZAMELING_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_BANDLID_ROLVERZAMELING_ID"
                .Columns.Append("BANDLID_ROLVERZAMELING_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'ROL_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ROL_ID"
                .Columns.Append("ROL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            tblNewTBL = New Table
            ' TBL_029 gets a primary key on ID and a required, non-unique index on SOUND_ID. A
            ' SOUND_ID value may therefore appear on many rows here, while TBL_503 below allows
            ' each value only once.
            tblNewTBL = catNewTBL.Tables("TBL_029")

            'ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ID"
                .Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'SOUND_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_SOUND_ID"
                .Columns.Append("SOUND_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            'VERZAMELING TABELLEN/////////////////////////////////////////////////////////////////////////////////////
            tblNewTBL = New Table
            ' TBL_031 gets no primary key. CREDIT_ID is made unique and required, which rejects
            ' duplicates and empty values just as a key would, without being the table's primary
            ' key. CREDIT_VERZAMELING_ID gets a plain required lookup.
            tblNewTBL = catNewTBL.Tables("TBL_031")

            'CREDIT_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_CREDIT_ID"
                .Columns.Append("CREDIT_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'CREDIT_VERZAMELING_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_CREDIT_VERZAMELING_ID"
                .Columns.Append("CREDIT_VERZAMELING_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            tblNewTBL = New Table
            ' TBL_032 gets three indexes: a primary key on CREDIT_ID, plus required non-unique
            ' indexes on ARTIEST_ID and ROL_ID. The primary key is appended second; the order of
            ' appends within a table does not change which index is primary.
            tblNewTBL = catNewTBL.Tables("TBL_032")

            'ARTIEST_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ARTIEST_ID"
                .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'CREDIT_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_CREDIT_ID"
                .Columns.Append("CREDIT_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'ROL_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ROL_ID"
                .Columns.Append("ROL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            tblNewTBL = New Table
            ' TBL_033 repeats the layout of TBL_031: a unique required CREDIT_ID that is not
            ' primary, and a lookup on CREDIT_VERZAMELING_ID.
            tblNewTBL = catNewTBL.Tables("TBL_033")

            'CREDIT_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_CREDIT_ID"
                .Columns.Append("CREDIT_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'CREDIT_VERZAMELING_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_CREDIT_VERZAMELING_ID"
                .Columns.Append("CREDIT_VERZAMELING_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            tblNewTBL = New Table
            ' TBL_034 repeats the layout of TBL_032: a primary key on CREDIT_ID between required
            ' lookups on ARTIEST_ID and ROL_ID.
            tblNewTBL = catNewTBL.Tables("TBL_034")

            'ARTIEST_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ARTIEST_ID"
                .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'CREDIT_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_CREDIT_ID"
                .Columns.Append("CREDIT_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'ROL_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ROL_ID"
                .Columns.Append("ROL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            tblNewTBL = New Table
            ' TBL_035 gets a primary key on ID, and DISCOGS_ID is made unique but optional.
            tblNewTBL = catNewTBL.Tables("TBL_035")

            'ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ID"
                .Columns.Append("ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'DISCOGS_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            ' DISCOGS_ID may be empty on any number of rows, but each filled-in value may occur
            ' only once in TBL_035. For example, one value appearing on two rows makes this Append
            ' fail, and the remaining tables are left unindexed.
            With idxIDIndex
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_DISCOGS_ID"
                .Columns.Append("DISCOGS_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            'TBL_101--Artiest verzamelingen///////////////////////////////////////////////////////////////////////////
            '////////////////////////////////////////////////////////////////////////////////////////////////////////
            tblNewTBL = New Table
            ' TBL_101 gets its primary key on ARTIEST_ID, plus lookups on ARTIEST and
            ' ALIAS_ARTIEST_ID.
            tblNewTBL = catNewTBL.Tables("TBL_101")

            'ARTIEST_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ARTIEST_ID"
                .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'ARTIEST Index aanmaken
            idxIDIndex = New ADOX.Index
            ' IndexNulls is not set for this index or the next one, so these indexes keep ADOX's
            ' default null handling instead of an explicit choice. Unique is False, so repeated
            ' values are accepted.
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .Name = "index_ARTIEST"
                .Columns.Append("ARTIEST", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'ALIAS_ARTIEST_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .Name = "index_ALIAS_ARTIEST_ID"
                .Columns.Append("ALIAS_ARTIEST_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            'TBL_102--Albumtitel verzamelingen////////////////////////////////////////////////////////////////////////
            '////////////////////////////////////////////////////////////////////////////////////////////////////////
            tblNewTBL = New Table
            ' TBL_102 follows the same pattern as TBL_101: a primary key on the ID column
            ' TITEL_ID, then a non-unique index with the default null setting on the text column
            ' TITEL.
            tblNewTBL = catNewTBL.Tables("TBL_102")

            'TITEL_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_TITEL_ID"
                .Columns.Append("TITEL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'TITEL Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .Name = "index_TITEL"
                .Columns.Append("TITEL", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            'TBL_103--Componist verzamelingen////////////////////////////////////////////////////////////////////////
            '////////////////////////////////////////////////////////////////////////////////////////////////////////
            tblNewTBL = New Table
            ' TBL_103 follows the same pattern: COMPONIST_ID is the primary key, and COMPONIST
            ' gets a non-unique index without an explicit IndexNulls setting.
            tblNewTBL = catNewTBL.Tables("TBL_103")

            'COMPONIST_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_COMPONIST_ID"
                .Columns.Append("COMPONIST_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'COMPONIST=VOLLEDIGE NAAM Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .Name = "index_COMPONIST"
                .Columns.Append("COMPONIST", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            'TBL_104--Genre verzamelingen////////////////////////////////////////////////////////////////////////
            '////////////////////////////////////////////////////////////////////////////////////////////////////////
            tblNewTBL = New Table
            ' TBL_104 follows the same pattern: a primary key on GENRE_ID and a non-unique index
            ' on GENRE.
            tblNewTBL = catNewTBL.Tables("TBL_104")

            'GENRE_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_GENRE_ID"
                .Columns.Append("GENRE_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'GENRE Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .Name = "index_GENRE"
                .Columns.Append("GENRE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            'TBL_105--Muziekuitgever/Label verzamelingen/////////////////////////////////////////////////////////////
            '////////////////////////////////////////////////////////////////////////////////////////////////////////
            tblNewTBL = New Table
            ' TBL_105 gets four indexes: a primary key on LABEL_ID, a default-null lookup on
            ' LABEL, and two optional lookups on COUNTRY_ID and CITY_ID.
            tblNewTBL = catNewTBL.Tables("TBL_105")

            'LABEL_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_LABEL_ID"
                .Columns.Append("LABEL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'LABEL Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .Name = "index_LABEL"
                .Columns.Append("LABEL", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'COUNTRY_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_COUNTRY_ID"
                .Columns.Append("COUNTRY_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'CITY_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_CITY_ID"
                .Columns.Append("CITY_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            'TBL_106--Opnametype kwaliteit verzamelingen/////////////////////////////////////////////////////////////
            '////////////////////////////////////////////////////////////////////////////////////////////////////////
            tblNewTBL = New Table
            ' TBL_106 follows the same pattern: a primary key on KWALITEIT_ID and a non-unique
            ' index on KWALITEIT.
            tblNewTBL = catNewTBL.Tables("TBL_106")

            'KWALITEIT_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_KWALITEIT_ID"
                .Columns.Append("KWALITEIT_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'KWALITEIT Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .Name = "index_KWALITEIT"
                .Columns.Append("KWALITEIT", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            'TBL_107--Opnameland verzamelingen///////////////////////////////////////////////////////////////////////
            '////////////////////////////////////////////////////////////////////////////////////////////////////////
            tblNewTBL = New Table
            ' TBL_107 follows the same pattern: a primary key on LAND_ID and a non-unique index on
            ' LAND.
            tblNewTBL = catNewTBL.Tables("TBL_107")

            'LAND_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_LAND_ID"
                .Columns.Append("LAND_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'LAND Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .Name = "index_LAND"
                .Columns.Append("LAND", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            'TBL_108--Taal verzamelingen/////////////////////////////////////////////////////////////////////////////
            '////////////////////////////////////////////////////////////////////////////////////////////////////////
            tblNewTBL = New Table
            ' TBL_108 follows the same pattern: a primary key on TAAL_ID and a non-unique index on
            ' TAAL.
            tblNewTBL = catNewTBL.Tables("TBL_108")

            'TAAL_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_TAAL_ID"
                .Columns.Append("TAAL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'TAAL Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .Name = "index_TAAL"
                .Columns.Append("TAAL", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            'TBL_109--Winkel verzamelingen///////////////////////////////////////////////////////////////////////////
            '////////////////////////////////////////////////////////////////////////////////////////////////////////
            tblNewTBL = New Table
            ' TBL_109, TBL_110 and TBL_111 each get only a primary key on their ID column, with no
            ' second index.
            tblNewTBL = catNewTBL.Tables("TBL_109")

            'WINKEL_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_WINKEL_ID"
                .Columns.Append("WINKEL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            'TBL_110--Plaats verzamelingen///////////////////////////////////////////////////////////////////////////
            '////////////////////////////////////////////////////////////////////////////////////////////////////////
            tblNewTBL = New Table
            tblNewTBL = catNewTBL.Tables("TBL_110")

            'PLAATS_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_PLAATS_ID"
                .Columns.Append("PLAATS_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            'TBL_111--Film verzamelingen/////////////////////////////////////////////////////////////////////////////
            '////////////////////////////////////////////////////////////////////////////////////////////////////////
            tblNewTBL = New Table
            tblNewTBL = catNewTBL.Tables("TBL_111")

            'FILM_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_FILM_ID"
                .Columns.Append("FILM_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            'TBL_112--Muziekuitgever verzamelingen//////////////////////////////////////////////////////////////////
            '////////////////////////////////////////////////////////////////////////////////////////////////////////
            tblNewTBL = New Table
            ' TBL_112 gets a primary key on MUZIEKUITGEVER_ID and a non-unique index on
            ' MUZIEKUITGEVER, which closes the run of TBL_1xx tables.
            tblNewTBL = catNewTBL.Tables("TBL_112")

            'MUZIEKUITGEVER_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = True
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_MUZIEKUITGEVER_ID"
                .Columns.Append("MUZIEKUITGEVER_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'MUZIEKUITGEVER Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .Name = "index_MUZIEKUITGEVER"
                .Columns.Append("MUZIEKUITGEVER", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            '////////////////////////////////////////////////////////////////////////////////////////////////////////
            'Albumfoto/Bandfoto Verzamelingen/////////////////////////////////////////////////////////////////////////
            '////////////////////////////////////////////////////////////////////////////////////////////////////////
            'TBL_501-  Album Fotos Key BandlID en Index ARTIEST_ID aanmaken
            tblNewTBL = New Table
            ' TBL_501 gets nine indexes and no primary key. ARTIEST_ID is unique and required, so
            ' each artist may have at most one row here.
            tblNewTBL = catNewTBL.Tables("TBL_501")

            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ARTIEST_ID"
                .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'BAND_DATA_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            ' BAND_DATA_ID, BANDLID_ID and ROLVERZAMELING_ID are all unique but optional. Each may
            ' be empty on many rows, but a filled-in value may appear on only one row of TBL_501.
            With idxIDIndex
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_BAND_DATA_ID"
                .Columns.Append("BAND_DATA_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'BANDLID_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_BANDLID_ID"
                .Columns.Append("BANDLID_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'GENRE_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            ' GENRE_ID is the only lookup in TBL_501 that is both non-unique and required, so
            ' every row must carry a genre value.
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_GENRE_ID"
                .Columns.Append("GENRE_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'ROLVERZAMELING_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_ROLVERZAMELING_ID"
                .Columns.Append("ROLVERZAMELING_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'LAND_A_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            ' The A and B country and place columns each get their own optional, non-unique index,
            ' four in all, so every one of them may repeat or be empty.
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_LAND_A_ID"
                .Columns.Append("LAND_A_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'LAND_B_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_LAND_B_ID"
                .Columns.Append("LAND_B_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'PLAATS_A_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_PLAATS_A_ID"
                .Columns.Append("PLAATS_A_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'PLAATS_B_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_PLAATS_B_ID"
                .Columns.Append("PLAATS_B_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            'TBL_502-  Album Fotos Key DiscogsID en Index ALBUM_ID aanmaken
            tblNewTBL = New Table
            ' TBL_502 gets twelve indexes and no primary key. ALBUM_ID is unique and required, and
            ' must therefore be filled in and distinct on every row.
            tblNewTBL = catNewTBL.Tables("TBL_502")

            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ALBUM_ID"
                .Columns.Append("ALBUM_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'ARTIEST_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ARTIEST_ID"
                .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'CREDIT_VERZAMELING_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_CREDIT_VERZAMELING_ID"
                .Columns.Append("CREDIT_VERZAMELING_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'GENRE_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_GENRE_ID"
                .Columns.Append("GENRE_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'KWALITEIT_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_KWALITEIT_ID"
                .Columns.Append("KWALITEIT_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'LABEL_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_LABEL_ID"
                .Columns.Append("LABEL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'MEDIUMTYPE_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_MEDIUMTYPE_ID"
                .Columns.Append("MEDIUMTYPE_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'TITEL_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_TITEL_ID"
                .Columns.Append("TITEL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'TAAL_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_TAAL_ID"
                .Columns.Append("TAAL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'WINKEL_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_WINKEL_ID"
                .Columns.Append("WINKEL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'FILM_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_FILM_ID"
                .Columns.Append("FILM_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'DISCOGS_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_DISCOGS_ID"
                .Columns.Append("DISCOGS_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            'TBL_503-  Album Fotos Key ALBUM_ID aanmaken
            tblNewTBL = New Table
            ' TBL_503 gets sixteen indexes, and none of them is a primary key or a unique required
            ' index. Rows are therefore not kept distinct by any single column here.
            tblNewTBL = catNewTBL.Tables("TBL_503")

            'ARTIEST_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_ARTIEST_ID"
                .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'COMPONIST_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_COMPONIST_ID"
                .Columns.Append("COMPONIST_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'COVERARTIEST_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_COVERARTIEST_ID"
                .Columns.Append("COVERARTIEST_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'COVERTITEL_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_COVERTITEL_ID"
                .Columns.Append("COVERTITEL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'CREDITVERZAMELING_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            ' The column name here is CREDITVERZAMELING_ID without the middle underscore, unlike
            ' CREDIT_VERZAMELING_ID in TBL_502 and TBL_031. It must match TBL_503's own field
            ' name, or this Append fails.
            With idxIDIndex
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_CREDITVERZAMELING_ID"
                .Columns.Append("CREDITVERZAMELING_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'GENRE_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            ' The required lookups in TBL_503 are ARTIEST_ID, GENRE_ID, TITEL_ID and TRACK_ID. A
            ' row with any of them empty makes the matching Append fail and stops the run.
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_GENRE_ID"
                .Columns.Append("GENRE_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'KWALITEIT_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_KWALITEIT_ID"
                .Columns.Append("KWALITEIT_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'MEDIUMTYPE_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_MEDIUMTYPE_ID"
                .Columns.Append("MEDIUMTYPE_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'TITEL_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_TITEL_ID"
                .Columns.Append("TITEL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'TRACK_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                .Name = "index_TRACK_ID"
                .Columns.Append("TRACK_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'HDA_BESTAND_LOCATIE Index aanmaken
            idxIDIndex = New ADOX.Index
            ' HDA_BESTAND_LOCATIE and HDA_BESTAND_NAAM are indexed as optional, non-unique text
            ' columns, so many rows may share a location or a file name.
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_HDA_BESTAND_LOCATIE"
                .Columns.Append("HDA_BESTAND_LOCATIE", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'HDA_BESTAND_NAAM Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_HDA_BESTAND_NAAM"
                .Columns.Append("HDA_BESTAND_NAAM", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'TAAL_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_TAAL_ID"
                .Columns.Append("TAAL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'SOUND_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            ' SOUND_ID is unique but optional in TBL_503, while TBL_029 indexes the same column
            ' name as non-unique and required. A SOUND_ID value may therefore appear on only one
            ' row here.
            With idxIDIndex
                .Unique = True
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_SOUND_ID"
                .Columns.Append("SOUND_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'FILM_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_FILM_ID"
                .Columns.Append("FILM_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'MUZIEKUITGEVER_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_MUZIEKUITGEVER_ID"
                .Columns.Append("MUZIEKUITGEVER_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing

            'ALBUM_ID Index aanmaken
            idxIDIndex = New ADOX.Index
            ' ALBUM_ID is optional and non-unique in TBL_503, unlike TBL_502 where it is unique
            ' and required. This is the last index the sub appends.
            With idxIDIndex
                .Unique = False
                .PrimaryKey = False
                .IndexNulls = ADOX.AllowNullsEnum.adIndexNullsAllow
                .Name = "index_ALBUM_ID"
                .Columns.Append("ALBUM_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            End With
            tblNewTBL.Indexes.Append(idxIDIndex)
            idxIDIndex = Nothing
            tblNewTBL = Nothing

            'release de com objecten/////////////////////////////////////////////////////////////////////////////////
            '///////////////////////////////////////////////////////////////////////////////////////////////////////
          Finally
            ' The catalog is detached from the connection before the connection closes, so the
            ' catalog no longer holds a link to it once Close runs. This runs after either the
            ' last Append or the first exception.
            catNewTBL.ActiveConnection = Nothing
            catNewTBL = Nothing
            ' The connection is closed whether or not the index steps succeed. When the flag is
            ' False, this block is never reached.
            cnnNewTBL.Close()
          End Try
        End If
    End Sub
End Module
