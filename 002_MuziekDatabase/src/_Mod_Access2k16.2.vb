' Creates a new Access file through an ADOX Catalog using the ACE OLEDB 12.0 provider, protects it
' with the password held in strGlobalAccess2k16Password, and then fills it with tables. Tables are
' built in two ways that share one catalog. Most are described as ADOX.Table objects and appended
' to Cat.Tables. A few tables and extra columns are made with Jet SQL run through
' Cat.ActiveConnection, the connection that Cat.Create leaves open. Order matters: every SQL step
' needs that connection, and each ALTER TABLE needs its table appended first. The last write
' stores the schema version in TBL_018, after which the connection is dropped and the error list
' is returned.
Imports System.Data.OleDb

Partial Module _Mod_Access2k16

    ''' <summary>
    ''' Builds a new password-protected database at _FileName with every table of the collection and
    ''' writes DB_Version into TBL_018. The returned list holds the error when the file could not be
    ''' created, and is empty otherwise.
    ''' </summary>
    Public Function funcCreateDatabaseAndTablesNewAccess2k16(ByVal _FileName As String) As List(Of String)

        ' Set only from the outcome of Cat.Create. Every table, column and the version row below
        ' are built only when it is True, so a failed Create leaves nothing else attempted.
        Dim result As Boolean
        ' One catalog serves the whole function. Create makes the file and leaves an open
        ' connection in Cat.ActiveConnection, and every Append and Execute afterwards writes
        ' through that same connection into the same file.
        Dim Cat As New ADOX.Catalog
        ' Reassigned to a fresh ADOX.Table before each table is described, so an object already
        ' handed to Cat.Tables.Append is never edited again after it is in the file.
        Dim Tbl As ADOX.Table
        ' Holds each SQL statement sent straight to the connection. It is used where a table or
        ' column is written as CREATE TABLE, ALTER TABLE or INSERT text instead of through ADOX
        ' objects, for example to set DEFAULT values, NOT NULL rules or a UNIQUE constraint.
        Dim strSQL As String
        ' Collects error texts for the caller. Only the Catch around Cat.Create adds to it, so the
        ' list never holds more than one entry.
        Dim lstModules As New List(Of String)

        Try
            ' The connection string joins provider, target path and password into one string.
            ' Create both makes the file at that path and opens it. Any exception it raises is
            ' caught below and does not leave the function.
            Cat.Create("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _FileName & ";Jet OLEDB:Database Password=" & strGlobalAccess2k16Password)
            result = True
        Catch ex As Exception
            result = False
            ' The message names this function and then carries the exception's own text, so the
            ' single entry reads "ERROR with function: funcCreateDatabaseAndTablesNewAccess2k16: "
            ' followed by ex.Message. The If below is then skipped and this one-entry list is
            ' returned.
            lstModules.Add("ERROR with function: funcCreateDatabaseAndTablesNewAccess2k16: " & ex.Message)
        End Try

        ' Everything up to the version insert runs inside this branch, and none of it is inside a
        ' Try. An exception from any later Append or Execute therefore propagates to the caller
        ' instead of being added to lstModules, and the file keeps only the tables made before
        ' that point.
        If result Then
            ''==========================================================
            ''==========================================================
            ''== TABELLEN AANMAKEN
            ''==========================================================
            ''==========================================================
            ''==========================================================
            ''== TABEL: 'TBL_009' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            ' TBL_009 gets an autoincrementing integer key, a long text path and a one-byte
            ' priority.
            With Tbl
                .Name = "TBL_009"
                .Columns.Append("BRONMAP_ID", ADOX.DataTypeEnum.adInteger, 0)
                ' ParentCatalog has to be set before the provider-specific Properties collection
                ' is read. The "Autoincrement" property on the next line exists only once the
                ' column is tied to the catalog, so dropping this line, or moving it after the
                ' next one, makes that lookup fail. Every autoincrement column below follows the
                ' same two-step order.
                .Columns("BRONMAP_ID").ParentCatalog = Cat
                .Columns("BRONMAP_ID").Properties("Autoincrement").Value = True
                ' Makes BRONMAP_ID the primary key under the index name PRIMARY. The same index
                ' name is used for the keys of TBL_011, TBL_501, TBL_502 and TBL_503.
                .Keys.Append("PRIMARY", ADOX.KeyTypeEnum.adKeyPrimary, "BRONMAP_ID")
                .Columns.Append("BRONMAP_PATH", ADOX.DataTypeEnum.adLongVarWChar, 1000)
                ' adUnsignedTinyInt becomes an Access Byte, so BRONMAP_PRIO holds whole numbers
                ' from 0 to 255. A value such as 256 or -1 is refused on write. The column is also
                ' required, since it gets no adColNullable.
                .Columns.Append("BRONMAP_PRIO", ADOX.DataTypeEnum.adUnsignedTinyInt, 0)
            End With
            ' Append writes the described table into the file through the catalog's connection.
            ' From this point the table name is taken in the file, so appending a second table
            ' with the same name raises an error.
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_011' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                ' TBL_011 has an autoincrementing ID as its primary key. Apart from that key,
                ' STATUS is the only column not marked nullable; the text, date and number columns
                ' may all be left Null.
                .Name = "TBL_011"
                .Columns.Append("ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("ID").ParentCatalog = Cat
                .Columns("ID").Properties("Autoincrement").Value = True
                .Keys.Append("PRIMARY", ADOX.KeyTypeEnum.adKeyPrimary, "ID")
                .Columns.Append("ARTIEST", ADOX.DataTypeEnum.adWChar, 50)
                ' Assigning Attributes replaces the column's flag set with adColNullable alone.
                ' Columns in this function that never get this assignment are created as required,
                ' so an insert must supply a value for each of them.
                .Columns("ARTIEST").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("TITEL", ADOX.DataTypeEnum.adWChar, 50)
                .Columns("TITEL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                ' JAAR is four characters wide, so a value such as "1984" fits exactly, while a
                ' longer string is refused by the database on insert.
                .Columns.Append("JAAR", ADOX.DataTypeEnum.adWChar, 4)
                .Columns("JAAR").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                ' adLongVarWChar becomes an Access long text (memo) column, so INFO is not held to
                ' the 255-character limit of the ordinary text columns.
                .Columns.Append("INFO", ADOX.DataTypeEnum.adLongVarWChar, 0)
                .Columns("INFO").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("PRIORITEIT", ADOX.DataTypeEnum.adWChar, 15)
                .Columns("PRIORITEIT").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                ' STATUS is a Boolean, an Access Yes/No column. It stores only True or False,
                ' which matches its being left without adColNullable.
                .Columns.Append("STATUS", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("DATUM_IN_VERLANGLIJST", ADOX.DataTypeEnum.adDate, 0)
                .Columns("DATUM_IN_VERLANGLIJST").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("DATUM_UIT_VERLANGLIJST", ADOX.DataTypeEnum.adDate, 0)
                .Columns("DATUM_UIT_VERLANGLIJST").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                ' PRIORITEIT_INT is a nullable Byte, from 0 to 255, next to the 15-character text
                ' column PRIORITEIT.
                .Columns.Append("PRIORITEIT_INT", ADOX.DataTypeEnum.adUnsignedTinyInt, 0)
                .Columns("PRIORITEIT_INT").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("UITVOERING", ADOX.DataTypeEnum.adWChar, 50)
                .Columns("UITVOERING").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("TIJD", ADOX.DataTypeEnum.adWChar, 5)
                .Columns("TIJD").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_012' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                ' TBL_012 has no key and no ID column. It holds fifteen label/flag pairs in three
                ' groups of five (ARTIEST, ALBUM, TRACK). Each group is numbered 1 to 5, the same
                ' numbering as the CHECK_1 to CHECK_5 Boolean columns of TBL_501, TBL_502 and
                ' TBL_503.
                .Name = "TBL_012"

                ' Each *_LABEL column is nullable text of at most 15 characters. Each matching
                ' *_TOON column is a required Boolean, so a row always holds True or False for
                ' every one of the fifteen flags.
                .Columns.Append("ARTIEST_CHECK_1_LABEL", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns("ARTIEST_CHECK_1_LABEL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("ARTIEST_CHECK_1_TOON", ADOX.DataTypeEnum.adBoolean, 0)

                .Columns.Append("ARTIEST_CHECK_2_LABEL", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns("ARTIEST_CHECK_2_LABEL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("ARTIEST_CHECK_2_TOON", ADOX.DataTypeEnum.adBoolean, 0)

                .Columns.Append("ARTIEST_CHECK_3_LABEL", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns("ARTIEST_CHECK_3_LABEL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("ARTIEST_CHECK_3_TOON", ADOX.DataTypeEnum.adBoolean, 0)

                .Columns.Append("ARTIEST_CHECK_4_LABEL", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns("ARTIEST_CHECK_4_LABEL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("ARTIEST_CHECK_4_TOON", ADOX.DataTypeEnum.adBoolean, 0)

                .Columns.Append("ARTIEST_CHECK_5_LABEL", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns("ARTIEST_CHECK_5_LABEL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("ARTIEST_CHECK_5_TOON", ADOX.DataTypeEnum.adBoolean, 0)

                ' The ALBUM group repeats the ARTIEST pattern exactly: a nullable label of up to
                ' 15 characters, then a Boolean.
                .Columns.Append("ALBUM_CHECK_1_LABEL", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns("ALBUM_CHECK_1_LABEL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("ALBUM_CHECK_1_TOON", ADOX.DataTypeEnum.adBoolean, 0)

                .Columns.Append("ALBUM_CHECK_2_LABEL", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns("ALBUM_CHECK_2_LABEL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("ALBUM_CHECK_2_TOON", ADOX.DataTypeEnum.adBoolean, 0)

                .Columns.Append("ALBUM_CHECK_3_LABEL", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns("ALBUM_CHECK_3_LABEL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("ALBUM_CHECK_3_TOON", ADOX.DataTypeEnum.adBoolean, 0)

                .Columns.Append("ALBUM_CHECK_4_LABEL", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns("ALBUM_CHECK_4_LABEL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("ALBUM_CHECK_4_TOON", ADOX.DataTypeEnum.adBoolean, 0)

                .Columns.Append("ALBUM_CHECK_5_LABEL", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns("ALBUM_CHECK_5_LABEL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("ALBUM_CHECK_5_TOON", ADOX.DataTypeEnum.adBoolean, 0)

                ' The TRACK group is the third repetition of the same five pairs. Adding a sixth
                ' check would mean another pair here plus a CHECK_6 column in each of the three
                ' main tables.
                .Columns.Append("TRACK_CHECK_1_LABEL", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns("TRACK_CHECK_1_LABEL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("TRACK_CHECK_1_TOON", ADOX.DataTypeEnum.adBoolean, 0)

                .Columns.Append("TRACK_CHECK_2_LABEL", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns("TRACK_CHECK_2_LABEL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("TRACK_CHECK_2_TOON", ADOX.DataTypeEnum.adBoolean, 0)

                .Columns.Append("TRACK_CHECK_3_LABEL", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns("TRACK_CHECK_3_LABEL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("TRACK_CHECK_3_TOON", ADOX.DataTypeEnum.adBoolean, 0)

                .Columns.Append("TRACK_CHECK_4_LABEL", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns("TRACK_CHECK_4_LABEL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("TRACK_CHECK_4_TOON", ADOX.DataTypeEnum.adBoolean, 0)

                .Columns.Append("TRACK_CHECK_5_LABEL", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns("TRACK_CHECK_5_LABEL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("TRACK_CHECK_5_TOON", ADOX.DataTypeEnum.adBoolean, 0)

            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_014' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_014"
                ' MEDIUMTYPE_ID is tied to the catalog like the other ID columns, but its
                ' Autoincrement is set False. The code that fills TBL_014 must therefore supply
                ' every ID itself, and a repeated ID is refused because the column is the primary
                ' key.
                .Columns.Append("MEDIUMTYPE_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("MEDIUMTYPE_ID").ParentCatalog = Cat
                .Columns("MEDIUMTYPE_ID").Properties("Autoincrement").Value = False
                ' The primary key index here is named Index_MEDIUMTYPE_ID, not PRIMARY as in the
                ' tables that use an autoincrement key.
                .Keys.Append("Index_MEDIUMTYPE_ID", ADOX.KeyTypeEnum.adKeyPrimary, "MEDIUMTYPE_ID")
                .Columns.Append("NAME", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("MEDIUM_TYPE", ADOX.DataTypeEnum.adVarWChar, 10)
                ' SYS_MEDIUMTYPE is a required Yes/No flag. None of the three columns after the
                ' key carries adColNullable, so NAME and MEDIUM_TYPE must also be given on insert.
                .Columns.Append("SYS_MEDIUMTYPE", ADOX.DataTypeEnum.adBoolean, 0)
            End With
            Cat.Tables.Append(Tbl)

            ' COUNT_OF_DISCS_OR_SIDES is added by SQL only after the table is appended, because
            ' ALTER TABLE needs TBL_014 to exist in the file. With NOT NULL and DEFAULT 0, an
            ' insert that leaves the column out stores 0.
            strSQL = ("ALTER TABLE TBL_014 ADD COLUMN COUNT_OF_DISCS_OR_SIDES BYTE NOT NULL DEFAULT 0")
            ' Execute sends the statement through the catalog's own connection, so the new column
            ' lands in the same file as the ADOX-built tables.
            Cat.ActiveConnection.Execute(strSQL)

            ''==========================================================
            ''== TABEL: 'TBL_016' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                ' TBL_016 has no key, no ID and no nullable column. Each row must fill all seven
                ' values, and nothing in the table stops two rows that share the same FORMNAAM,
                ' HOSTNAME and WIN_USER.
                .Name = "TBL_016"
                .Columns.Append("FORMNAAM", ADOX.DataTypeEnum.adVarWChar, 75)
                ' The position and size columns are adSmallInt, a 16-bit Access Integer, so each
                ' one holds values from -32768 to 32767.
                .Columns.Append("POS_TOP", ADOX.DataTypeEnum.adSmallInt, 0)
                .Columns.Append("POS_LEFT", ADOX.DataTypeEnum.adSmallInt, 0)
                .Columns.Append("WIDTH", ADOX.DataTypeEnum.adSmallInt, 0)
                .Columns.Append("HEIGHT", ADOX.DataTypeEnum.adSmallInt, 0)

                ' HOSTNAME and WIN_USER are required text of up to 45 characters here, unlike the
                ' same two columns in TBL_017.
                .Columns.Append("HOSTNAME", ADOX.DataTypeEnum.adVarWChar, 45)
                .Columns.Append("WIN_USER", ADOX.DataTypeEnum.adVarWChar, 45)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_017' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_017"
                ' The ID in TBL_017 autoincrements but gets no Keys.Append, unlike TBL_011, so the
                ' table has no primary key.
                .Columns.Append("ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("ID").ParentCatalog = Cat
                .Columns("ID").Properties("Autoincrement").Value = True
                ' FORM_NAME allows only 7 characters, far fewer than the 75 of FORMNAAM in
                ' TBL_016. A longer name is refused on insert.
                .Columns.Append("FORM_NAME", ADOX.DataTypeEnum.adVarWChar, 7)
                .Columns.Append("COLUMN_NAME", ADOX.DataTypeEnum.adVarWChar, 45)
                .Columns.Append("COLUMN_FRIENDLY_NAME", ADOX.DataTypeEnum.adVarWChar, 45)
                ' COLUMN_SHOW_INDEX is a Byte, from 0 to 255, and COLUMN_WIDTH is a 16-bit integer
                ' that goes up to 32767.
                .Columns.Append("COLUMN_SHOW_INDEX", ADOX.DataTypeEnum.adUnsignedTinyInt, 0)
                .Columns.Append("COLUMN_WIDTH", ADOX.DataTypeEnum.adSmallInt, 0)
                .Columns.Append("COLUMN_SHOW", ADOX.DataTypeEnum.adBoolean, 0)

                ' Here HOSTNAME and WIN_USER are nullable. LISTVIEW_NAME after them is required,
                ' with up to 100 characters.
                .Columns.Append("HOSTNAME", ADOX.DataTypeEnum.adVarWChar, 45)
                .Columns("HOSTNAME").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("WIN_USER", ADOX.DataTypeEnum.adVarWChar, 45)
                .Columns("WIN_USER").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("LISTVIEW_NAME", ADOX.DataTypeEnum.adVarWChar, 100)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_018' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_018"
                ' TBL_018 is a two-column name/value store. Both columns are text of up to 255
                ' characters and both are required. The only row this function writes into it is
                ' the DB_Version entry at the end.
                .Columns.Append("ITEM", ADOX.DataTypeEnum.adVarWChar, 255)
                .Columns.Append("ITEM_VALUE", ADOX.DataTypeEnum.adVarWChar, 255)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_020' AANMAKEN
            ''==========================================================

            strSQL = "CREATE TABLE TBL_020 (ID INTEGER, TYPE TEXT(6), NAME TEXT(100), DESCRIPTION TEXT(255), XML MEMO);"
            ' In Jet SQL, a column in CREATE TABLE without NOT NULL accepts Null, so all five
            ' TBL_020 columns do. The table has no key or autoincrement, so ID holds whatever the
            ' inserting code writes, repeats included. XML is a MEMO, that is long text.
            Cat.ActiveConnection.Execute(strSQL)

            ''==========================================================
            ''== TABEL: 'TBL_024' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_024"
                ' 024_ID autoincrements without a primary key. It and BANDLID_ID are required,
                ' while the two DATUM columns may be left Null.
                .Columns.Append("024_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("024_ID").ParentCatalog = Cat
                .Columns("024_ID").Properties("Autoincrement").Value = True
                .Columns.Append("BANDLID_ID", ADOX.DataTypeEnum.adInteger, 0)
                ' DATUM_A and DATUM_B take at most four characters: "1975" fits, but "1975-1980"
                ' would be refused.
                .Columns.Append("DATUM_A", ADOX.DataTypeEnum.adVarWChar, 4)
                .Columns("DATUM_A").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("DATUM_B", ADOX.DataTypeEnum.adVarWChar, 4)
                .Columns("DATUM_B").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_025' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_025"
                ' TBL_025 is a pair of required integers with no key, so the same RV_ID and ROL_ID
                ' pair can be stored twice. TBL_028, TBL_031 and TBL_033 are built the same way.
                .Columns.Append("RV_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("ROL_ID", ADOX.DataTypeEnum.adInteger, 0)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_026' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_026"
                ' ROL_ID in TBL_026 is a plain required integer, not autoincrement, so its values
                ' come from the inserting code. ROL is required text of up to 50 characters.
                .Columns.Append("ROL_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("ROL", ADOX.DataTypeEnum.adVarWChar, 50)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_027' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_027"
                ' TBL_027 requires BAND_ID and LID_ID. BANDLID_ROLVERZAMELING_ID and the two
                ' four-character year columns may be left Null.
                .Columns.Append("BAND_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("LID_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("BANDLID_ROLVERZAMELING_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("BANDLID_ROLVERZAMELING_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("JAAR_START", ADOX.DataTypeEnum.adWChar, 4)
                .Columns("JAAR_START").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("JAAR_EINDE", ADOX.DataTypeEnum.adWChar, 4)
                .Columns("JAAR_EINDE").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_028' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_028"
                .Columns.Append("BANDLID_ROLVERZAMELING_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("ROL_ID", ADOX.DataTypeEnum.adInteger, 0)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_029' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_029"
                ' The autoincrementing ID in TBL_029 has no key. SOUND_ID is required, and the two
                ' 255-character text columns are nullable.
                .Columns.Append("ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("ID").ParentCatalog = Cat
                .Columns("ID").Properties("Autoincrement").Value = True
                .Columns.Append("SOUND_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("SOUND_FILE", ADOX.DataTypeEnum.adWChar, 255)
                .Columns("SOUND_FILE").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("SOUND_COMMENT", ADOX.DataTypeEnum.adWChar, 255)
                .Columns("SOUND_COMMENT").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_031' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_031"
                ' TBL_031 and TBL_033 have the same columns, and so do TBL_032 and TBL_034. Each
                ' table is built separately, so a change to one table of a pair does not carry
                ' over to the other.
                .Columns.Append("CREDIT_VERZAMELING_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CREDIT_ID", ADOX.DataTypeEnum.adInteger, 0)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_032' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_032"
                ' TBL_032 holds three required integers and has no key, so one CREDIT_ID may
                ' appear in many rows.
                .Columns.Append("CREDIT_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("ROL_ID", ADOX.DataTypeEnum.adInteger, 0)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_033' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_033"
                .Columns.Append("CREDIT_VERZAMELING_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CREDIT_ID", ADOX.DataTypeEnum.adInteger, 0)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_034' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_034"
                .Columns.Append("CREDIT_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("ROL_ID", ADOX.DataTypeEnum.adInteger, 0)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_035' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_035"
                ' In TBL_035 only ID is autoincrement, and there is no key. DISCOGS_ID may be
                ' Null, but RELEASE_CODE, FOLDER_ID, INSTANCE_ID and both Booleans are required.
                ' Every row must carry those three integers even when DISCOGS_ID is empty.
                .Columns.Append("ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("ID").ParentCatalog = Cat
                .Columns("ID").Properties("Autoincrement").Value = True
                .Columns.Append("DISCOGS_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("DISCOGS_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("RELEASE_CODE", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("FOLDER_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("INSTANCE_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("IN_COLLECTION", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("IN_WANTEDLIST", ADOX.DataTypeEnum.adBoolean, 0)
                ' DISCOGS_ARTIST and DISCOGS_TITLE are nullable variable text of up to 255
                ' characters each.
                .Columns.Append("DISCOGS_ARTIST", ADOX.DataTypeEnum.adVarWChar, 255)
                .Columns("DISCOGS_ARTIST").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("DISCOGS_TITLE", ADOX.DataTypeEnum.adVarWChar, 255)
                .Columns("DISCOGS_TITLE").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_101' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_101"
                ' ARTIEST_ID in TBL_101 autoincrements, but the table gets no primary key.
                .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("ARTIEST_ID").ParentCatalog = Cat
                .Columns("ARTIEST_ID").Properties("Autoincrement").Value = True
                .Columns.Append("ARTIEST", ADOX.DataTypeEnum.adVarWChar, 100)
                .Columns.Append("IS_ALIAS", ADOX.DataTypeEnum.adBoolean, 0)
                ' ALIAS_ARTIEST_ID is required, so every row needs an integer there whatever
                ' IS_ALIAS holds.
                .Columns.Append("ALIAS_ARTIEST_ID", ADOX.DataTypeEnum.adInteger, 0)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_102' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_102"
                ' TBL_102 through TBL_112 follow one pattern: an autoincrementing integer ID tied
                ' to the catalog, no primary key, and then a name column.
                .Columns.Append("TITEL_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("TITEL_ID").ParentCatalog = Cat
                .Columns("TITEL_ID").Properties("Autoincrement").Value = True
                ' TITEL is required text of up to 100 characters.
                .Columns.Append("TITEL", ADOX.DataTypeEnum.adWChar, 100)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_103' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_103"
                .Columns.Append("COMPONIST_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("COMPONIST_ID").ParentCatalog = Cat
                .Columns("COMPONIST_ID").Properties("Autoincrement").Value = True
                .Columns.Append("COMPONIST", ADOX.DataTypeEnum.adWChar, 100)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_104' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_104"
                .Columns.Append("GENRE_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("GENRE_ID").ParentCatalog = Cat
                .Columns("GENRE_ID").Properties("Autoincrement").Value = True
                .Columns.Append("GENRE", ADOX.DataTypeEnum.adWChar, 50)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_105' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_105"
                ' In TBL_105, LABEL is the only column after the ID that is required. Founder,
                ' years, logo, info, country and city may all be Null.
                .Columns.Append("LABEL_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("LABEL_ID").ParentCatalog = Cat
                .Columns("LABEL_ID").Properties("Autoincrement").Value = True
                .Columns.Append("LABEL", ADOX.DataTypeEnum.adWChar, 100)
                .Columns.Append("FOUNDER", ADOX.DataTypeEnum.adWChar, 100)
                .Columns("FOUNDER").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("YEAR_START", ADOX.DataTypeEnum.adWChar, 4)
                .Columns("YEAR_START").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("YEAR_END", ADOX.DataTypeEnum.adWChar, 4)
                .Columns("YEAR_END").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("LOGO", ADOX.DataTypeEnum.adWChar, 4)
                .Columns("LOGO").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                ' INFO is long text here too, as in TBL_011, so it is not held to 255 characters.
                .Columns.Append("INFO", ADOX.DataTypeEnum.adLongVarWChar, 0)
                .Columns("INFO").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("COUNTRY_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("COUNTRY_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("CITY_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("CITY_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_106' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_106"
                .Columns.Append("KWALITEIT_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("KWALITEIT_ID").ParentCatalog = Cat
                .Columns("KWALITEIT_ID").Properties("Autoincrement").Value = True
                ' KWALITEIT is required variable text of up to 40 characters.
                .Columns.Append("KWALITEIT", ADOX.DataTypeEnum.adVarWChar, 40)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_107' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_107"
                .Columns.Append("LAND_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("LAND_ID").ParentCatalog = Cat
                .Columns("LAND_ID").Properties("Autoincrement").Value = True
                .Columns.Append("LAND", ADOX.DataTypeEnum.adVarWChar, 100)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_108' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_108"
                .Columns.Append("TAAL_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("TAAL_ID").ParentCatalog = Cat
                .Columns("TAAL_ID").Properties("Autoincrement").Value = True
                ' TAAL is nullable. In this run of lookup tables, only TAAL and MUZIEKUITGEVER in
                ' TBL_112 allow a Null name; the others require one.
                .Columns.Append("TAAL", ADOX.DataTypeEnum.adWChar, 100)
                .Columns("TAAL").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_109' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_109"
                .Columns.Append("WINKEL_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("WINKEL_ID").ParentCatalog = Cat
                .Columns("WINKEL_ID").Properties("Autoincrement").Value = True
                .Columns.Append("WINKEL", ADOX.DataTypeEnum.adVarWChar, 100)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_110' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_110"
                .Columns.Append("PLAATS_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("PLAATS_ID").ParentCatalog = Cat
                .Columns("PLAATS_ID").Properties("Autoincrement").Value = True
                .Columns.Append("PLAATS", ADOX.DataTypeEnum.adVarWChar, 100)
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_111' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_111"
                .Columns.Append("FILM_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("FILM_ID").ParentCatalog = Cat
                .Columns("FILM_ID").Properties("Autoincrement").Value = True
                ' FILM_NAAM is required, with up to 50 characters. FILM_JAAR (four characters) and
                ' FILMTYPE (15) may be Null.
                .Columns.Append("FILM_NAAM", ADOX.DataTypeEnum.adVarWChar, 50)
                .Columns.Append("FILM_JAAR", ADOX.DataTypeEnum.adVarWChar, 4)
                .Columns("FILM_JAAR").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("FILMTYPE", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns("FILMTYPE").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_112' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_112"
                .Columns.Append("MUZIEKUITGEVER_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("MUZIEKUITGEVER_ID").ParentCatalog = Cat
                .Columns("MUZIEKUITGEVER_ID").Properties("Autoincrement").Value = True
                ' MUZIEKUITGEVER is nullable text of up to 100 characters.
                .Columns.Append("MUZIEKUITGEVER", ADOX.DataTypeEnum.adWChar, 100)
                .Columns("MUZIEKUITGEVER").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            End With
            Cat.Tables.Append(Tbl)

            ' Unlike the ADOX-built lookup tables, this statement gives TBL_113 an
            ' autoincrementing primary key and a UNIQUE index on UITVOERING. Inserting a
            ' UITVOERING text that already exists fails, and so does a Null. TBL_502 and TBL_503
            ' each carry a nullable UITVOERING_ID integer.
            strSQL = "CREATE TABLE TBL_113 (UITVOERING_ID AUTOINCREMENT CONSTRAINT index_UITVOERING_ID PRIMARY KEY, UITVOERING TEXT(100) NOT NULL CONSTRAINT index_Uitvoering UNIQUE);"
            Cat.ActiveConnection.Execute(strSQL)

            ''==========================================================
            ''== TABEL: 'TBL_501' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_501"
                ' The autoincrementing 501_ID is the primary key of TBL_501, named PRIMARY.
                ' ARTIEST_ID, GESLACHT, PERSOON, GENRE_ID and the five CHECK flags are required;
                ' every other column may be Null.
                .Columns.Append("501_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("501_ID").ParentCatalog = Cat
                .Columns("501_ID").Properties("Autoincrement").Value = True
                .Keys.Append("PRIMARY", ADOX.KeyTypeEnum.adKeyPrimary, "501_ID")
                .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adInteger, 0)
                ' DATUMA and DATUMB are text of up to ten characters, enough for a string such as
                ' "31-12-1999". DATUMA_SYS and DATUMB_SYS further down are real Date columns.
                .Columns.Append("DATUMA", ADOX.DataTypeEnum.adWChar, 10)
                .Columns("DATUMA").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("DATUMB", ADOX.DataTypeEnum.adWChar, 10)
                .Columns("DATUMB").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("ORIGINELENAAM", ADOX.DataTypeEnum.adWChar, 100)
                .Columns("ORIGINELENAAM").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("GESLACHT", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("BANDLID_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("BANDLID_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("PERSOON", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("BIO", ADOX.DataTypeEnum.adLongVarWChar, 0)
                .Columns("BIO").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                ' GENRE_ID is required here, as it is in TBL_502 and TBL_503, while most other
                ' foreign-looking ID columns in these three tables are nullable.
                .Columns.Append("GENRE_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("ROLVERZAMELING_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("ROLVERZAMELING_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("BAND_DATA_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("BAND_DATA_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("CHECK_1", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("CHECK_2", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("CHECK_3", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("CHECK_4", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("CHECK_5", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("FOTO", ADOX.DataTypeEnum.adWChar, 255)
                .Columns("FOTO").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                ' STATUS here is nullable text of up to 20 characters, unlike the Boolean STATUS
                ' in TBL_011.
                .Columns.Append("STATUS", ADOX.DataTypeEnum.adWChar, 20)
                .Columns("STATUS").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("LAND_A_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("LAND_A_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("LAND_B_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("LAND_B_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("DATUM_IN", ADOX.DataTypeEnum.adDate, 0)
                .Columns("DATUM_IN").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("DATUM_WIJZIG", ADOX.DataTypeEnum.adDate, 0)
                .Columns("DATUM_WIJZIG").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("PLAATS_A_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("PLAATS_A_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("PLAATS_B_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("PLAATS_B_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                ' The *_SYS columns are adDate, so sorting and comparing them follows date order.
                ' The text DATUMA and DATUMB sort character by character: as text, "02-01-2000"
                ' sorts before "31-12-1999".
                .Columns.Append("DATUMA_SYS", ADOX.DataTypeEnum.adDate, 0)
                .Columns("DATUMA_SYS").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("DATUMB_SYS", ADOX.DataTypeEnum.adDate, 0)
                .Columns("DATUMB_SYS").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("TAAL_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("TAAL_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            End With
            Cat.Tables.Append(Tbl)

            ''==========================================================
            ''== TABEL: 'TBL_502' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_502"
                ' The autoincrementing 502_ID is the primary key of TBL_502. ALBUM_ID is a
                ' separate required integer, along with TITEL_ID, ARTIEST_ID, GENRE_ID and the
                ' Yes/No flags INCOMPLEET, GEREMASTERD, IN_VERZAMELING, ONGEMASTERD, CHECK_1 to
                ' CHECK_5 and IS_HDA. All other columns are nullable.
                .Columns.Append("502_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("502_ID").ParentCatalog = Cat
                .Columns("502_ID").Properties("Autoincrement").Value = True
                .Keys.Append("PRIMARY", ADOX.KeyTypeEnum.adKeyPrimary, "502_ID")
                .Columns.Append("ALBUM_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("TITEL_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adInteger, 0)
                ' MEDIUMTYPE_ID is nullable here, while in TBL_014 the column of that name is the
                ' primary key.
                .Columns.Append("MEDIUMTYPE_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("MEDIUMTYPE_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("MEDIUMNUMMER", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("MEDIUMNUMMER").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("MEDIUMJAAR", ADOX.DataTypeEnum.adWChar, 4)
                .Columns("MEDIUMJAAR").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("GENRE_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("LABEL_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("LABEL_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("DATUM_IN", ADOX.DataTypeEnum.adDate, 0)
                .Columns("DATUM_IN").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("DATUM_WIJZIG", ADOX.DataTypeEnum.adDate, 0)
                .Columns("DATUM_WIJZIG").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                ' adCurrency becomes an Access Currency column, a fixed-point number with four
                ' decimal places, so a price such as 12.99 is stored without binary rounding.
                .Columns.Append("AANSCHAFPRIJS", ADOX.DataTypeEnum.adCurrency, 0)
                .Columns("AANSCHAFPRIJS").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("INCOMPLEET", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("GEREMASTERD", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("BESTELNUMMER", ADOX.DataTypeEnum.adWChar, 50)
                .Columns("BESTELNUMMER").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("KWALITEIT_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("KWALITEIT_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("IN_VERZAMELING", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("CREDIT_VERZAMELING_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("CREDIT_VERZAMELING_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("INFO", ADOX.DataTypeEnum.adLongVarWChar, 0)
                .Columns("INFO").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("ONGEMASTERD", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("CHECK_1", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("CHECK_2", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("CHECK_3", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("CHECK_4", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("CHECK_5", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("LOCATIE", ADOX.DataTypeEnum.adWChar, 100)
                .Columns("LOCATIE").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("IS_HDA", ADOX.DataTypeEnum.adBoolean, 0)
                ' HDA_LOCATIE is long text, so a path longer than 255 characters still fits.
                .Columns.Append("HDA_LOCATIE", ADOX.DataTypeEnum.adLongVarWChar, 1000)
                .Columns("HDA_LOCATIE").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("TAAL_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("TAAL_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("WINKEL_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("WINKEL_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("FILM_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("FILM_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                ' WAARDERING is a nullable Byte, so a rating can range from 0 to 255 or be left
                ' empty.
                .Columns.Append("WAARDERING", ADOX.DataTypeEnum.adUnsignedTinyInt, 0)
                .Columns("WAARDERING").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("AANSCHAFDATUM_SYS", ADOX.DataTypeEnum.adDate, 0)
                .Columns("AANSCHAFDATUM_SYS").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("ONTVANGSTDATUM_SYS", ADOX.DataTypeEnum.adDate, 0)
                .Columns("ONTVANGSTDATUM_SYS").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("DISCOGS_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("DISCOGS_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("OPNAME_DATUM_SYS", ADOX.DataTypeEnum.adDate, 0)
                .Columns("OPNAME_DATUM_SYS").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("UITVOERING_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("UITVOERING_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            End With
            Cat.Tables.Append(Tbl)

            ' IMAGE_COLLECTION_ID is added by SQL only after TBL_502 has been appended, since
            ' ALTER TABLE needs the table in the file. It is nullable here. TBL_041, created
            ' later, holds a required IMAGE_COLLECTION_ID of the same integer type.
            strSQL = ("ALTER TABLE TBL_502 ADD COLUMN IMAGE_COLLECTION_ID INTEGER NULL;")
            Cat.ActiveConnection.Execute(strSQL)


            ''==========================================================
            ''== TABEL: 'TBL_503' AANMAKEN
            ''==========================================================
            Tbl = New ADOX.Table
            With Tbl
                .Name = "TBL_503"
                ' The autoincrementing 503_ID is the primary key of TBL_503. The required columns
                ' are TRACK_ID, TITEL_ID, ARTIEST_ID, GENRE_ID and the Yes/No flags GEREMASTERD,
                ' NUMMER1, COVER, REMSCHIJF, INVERZAMELING, SINGLEVERSIE, ORIGINELE_UITVOERING,
                ' ONGEMASTERD, CHECK_1 to CHECK_5 and IS_HDA. Everything else is nullable.
                .Columns.Append("503_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("503_ID").ParentCatalog = Cat
                .Columns("503_ID").Properties("Autoincrement").Value = True
                .Keys.Append("PRIMARY", ADOX.KeyTypeEnum.adKeyPrimary, "503_ID")
                .Columns.Append("TRACK_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("TITEL_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adInteger, 0)
                ' ALBUM_ID may be Null here, while in TBL_502 it is required.
                .Columns.Append("ALBUM_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("ALBUM_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("MEDIUMTYPE_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("MEDIUMTYPE_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("MEDIUMNUMMER", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("MEDIUMNUMMER").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("TRACKNUMMER", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("TRACKNUMMER").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("TRACKJAAR", ADOX.DataTypeEnum.adWChar, 4)
                .Columns("TRACKJAAR").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("COMPONIST_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("COMPONIST_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("GENRE_ID", ADOX.DataTypeEnum.adInteger, 0)
                ' TRACKTIJD is a nullable integer, whereas TIJD in TBL_011 is text of up to five
                ' characters.
                .Columns.Append("TRACKTIJD", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("TRACKTIJD").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("DATUM_IN", ADOX.DataTypeEnum.adDate, 0)
                .Columns("DATUM_IN").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("DATUM_WIJZIG", ADOX.DataTypeEnum.adDate, 0)
                .Columns("DATUM_WIJZIG").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("TRACKINFO", ADOX.DataTypeEnum.adLongVarWChar, 0)
                .Columns("TRACKINFO").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("GEREMASTERD", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("NUMMER1", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("COVER", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("COVERARTIEST_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("COVERARTIEST_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("COVERTITEL_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("COVERTITEL_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("COVERJAAR", ADOX.DataTypeEnum.adWChar, 4)
                .Columns("COVERJAAR").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("REMSCHIJF", ADOX.DataTypeEnum.adBoolean, 0)
                ' REMSCHIJFDATUM is text of up to ten characters, and REMSCHIJFDATUM_SYS further
                ' down is a Date column. This mirrors the text/Date pairs DATUMA and DATUMA_SYS in
                ' TBL_501.
                .Columns.Append("REMSCHIJFDATUM", ADOX.DataTypeEnum.adWChar, 10)
                .Columns("REMSCHIJFDATUM").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("INVERZAMELING", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("KWALITEIT_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("KWALITEIT_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                ' This column is spelled CREDITVERZAMELING_ID here but CREDIT_VERZAMELING_ID in
                ' TBL_502, TBL_031 and TBL_033. Any query that joins these tables must use each
                ' table's own spelling.
                .Columns.Append("CREDITVERZAMELING_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("CREDITVERZAMELING_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("TREFWOORD", ADOX.DataTypeEnum.adWChar, 100)
                .Columns("TREFWOORD").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("SINGLEVERSIE", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("ORIGINELE_UITVOERING", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("ONGEMASTERD", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("INTRO", ADOX.DataTypeEnum.adWChar, 30)
                .Columns("INTRO").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("EINDE", ADOX.DataTypeEnum.adWChar, 30)
                .Columns("EINDE").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("CHECK_1", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("CHECK_2", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("CHECK_3", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("CHECK_4", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("CHECK_5", ADOX.DataTypeEnum.adBoolean, 0)
                .Columns.Append("IS_HDA", ADOX.DataTypeEnum.adBoolean, 0)
                ' HDA_BESTAND_LOCATIE and HDA_BESTAND_NAAM are nullable long text, like
                ' HDA_LOCATIE in TBL_502, so paths and file names longer than 255 characters fit.
                .Columns.Append("HDA_BESTAND_LOCATIE", ADOX.DataTypeEnum.adLongVarWChar, 1000)
                .Columns("HDA_BESTAND_LOCATIE").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("HDA_BESTAND_NAAM", ADOX.DataTypeEnum.adLongVarWChar, 1000)
                .Columns("HDA_BESTAND_NAAM").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("TAAL_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("TAAL_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("SOUND_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("SOUND_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("FILM_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("FILM_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("WAARDERING", ADOX.DataTypeEnum.adUnsignedTinyInt, 0)
                .Columns("WAARDERING").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("REMSCHIJFDATUM_SYS", ADOX.DataTypeEnum.adDate, 0)
                .Columns("REMSCHIJFDATUM_SYS").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("MUZIEKUITGEVER_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("MUZIEKUITGEVER_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                ' MOOD is nullable text of up to 25 characters.
                .Columns.Append("MOOD", ADOX.DataTypeEnum.adWChar, 25)
                .Columns("MOOD").Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns.Append("UITVOERING_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns("UITVOERING_ID").Attributes = ADOX.ColumnAttributesEnum.adColNullable
            End With
            Cat.Tables.Append(Tbl)

            ' DISC_OR_SIDE is added after TBL_503 is appended, with NOT NULL and DEFAULT 1. A
            ' track inserted without this column gets 1, whereas COUNT_OF_DISCS_OR_SIDES in
            ' TBL_014 defaults to 0.
            strSQL = ("ALTER TABLE TBL_503 ADD COLUMN DISC_OR_SIDE BYTE NOT NULL DEFAULT 1")
            Cat.ActiveConnection.Execute(strSQL)

            ' TBL_041 is created entirely in SQL. IMAGE_ID is an autoincrementing primary key.
            ' IMAGE_COLLECTION_ID is required and has no default, so every insert must supply it.
            ' IMAGE_NAME is required but has a default, so an insert may leave it out.
            ' IS_MAIN_IMAGE is a Yes/No column, and LABEL is nullable text of up to 17 characters.
            strSQL = "CREATE TABLE TBL_041 (IMAGE_ID AUTOINCREMENT PRIMARY KEY, IMAGE_COLLECTION_ID INTEGER NOT NULL, IMAGE_NAME TEXT(255) NOT NULL DEFAULT '', IS_MAIN_IMAGE BIT, LABEL TEXT(17));"
            Cat.ActiveConnection.Execute(strSQL)

            ''==========================================================
            ''== Versie 45
            strSQL = "INSERT INTO TBL_018 ( ITEM, ITEM_VALUE ) VALUES ( 'DB_Version', " & 45 & " );"
            ' The version row is written last, after every table and column above. If any earlier
            ' step throws, this insert never runs, so a file that holds the DB_Version row has the
            ' complete set of tables. The number is joined into the SQL unquoted, and the text
            ' column ITEM_VALUE receives it as 45.
            Cat.ActiveConnection.Execute(strSQL)

            ' Both clearing lines sit inside the success branch; on a failed Create the catalog is
            ' returned from untouched. Clearing ActiveConnection ends the catalog's link to the
            ' new file before Cat itself is released.
            Cat.ActiveConnection = Nothing
            Cat = Nothing

        End If

        ' The caller gets one of three outcomes: an empty list when every step ran, a one-entry
        ' list when Create failed, or an exception when a later Append or Execute failed, in which
        ' case this line is not reached.
        Return lstModules

    End Function

End Module
