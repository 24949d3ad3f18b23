' Creates a new password-protected Access database file through the ACE OLEDB provider and builds
' the music database schema in it, 34 tables in all. One ADOX catalog is created first, and its
' open connection then serves every later step. Most tables are built as ADOX Table objects:
' columns are appended, the catalog is attached where an autonumber or key needs it, and the
' finished table is appended to the catalog. One table and two extra columns are made with SQL run
' on the same connection, and each ALTER runs only after its table has been appended. A failed
' file creation is reported in the returned list; later errors propagate to the caller.
Imports System.Windows

Partial Module _Mod_Access2k16
    ''' <summary>
    ''' Builds a new password-protected ACE database at _FileName and appends every table the music
    ''' database needs. If the file cannot be created, no table is built and the returned list holds
    ''' the error. Errors raised after creation are not caught here and reach the caller.
    ''' </summary>
    Public Function funcCreateDatabaseAndTablesMigrateToAccess2k16(_FileName As String) As List(Of String)
        ' create database and tables as needed for music database 9. migration from Access 2k3 format

        Dim blnDatabaseCreated As Boolean
        ' The one catalog object carries all state for the function. Create both writes the file
        ' and opens ActiveConnection, and every table append and SQL statement below goes through
        ' that connection.
        Dim objADOXCatalog As New ADOX.Catalog
        ' Reassigned with New before each table block, so each block fills a fresh Table. The
        ' previous table has already been appended to the catalog by then, so the reassignment
        ' does not alter what the file holds.
        Dim objADOXTable As ADOX.Table

        ' Only a failed creation of the file adds to this list.
        Dim lStr As List(Of String) = New List(Of String)

        '20151121 dataformat changed to Access 2k16
        '20151025 filetype changed to Access 2k3 format
        ' filetype changed to Access 2k16 format
        ' create database 
        Try
            ' The provider string names ACE 12.0, puts _FileName in as the data source and gives
            ' the database password at creation time. Any later connection to this file must
            ' supply the same module-level password value.
            objADOXCatalog.Create("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _FileName & ";Jet OLEDB:Database Password=" & strGlobalAccess2k16Password)
            ' The flag is set only after Create has returned. A throw inside Create jumps past
            ' this line, so the flag keeps its default of False.
            blnDatabaseCreated = True
        Catch ex As Exception
            ' Any exception lands here, for example a missing provider or a path that cannot be
            ' written. The flag then skips the whole schema block and the error goes into the list.
            blnDatabaseCreated = False
            lStr.Add("ERROR with function: funcCreateDatabaseAndTablesMigrateToAccess2k16: " & ex.Message)
        End Try


        'https://msdn.microsoft.com/en-us/library/bb238502(v=vs.100).aspx

        If blnDatabaseCreated = True Then

            'BANDLID_ID, BANDLID_NAAM, LAND_ID, LAND_..,GENRE_ID, FOTO(path-filename), STATUS

            '==================================================

            objADOXTable = New ADOX.Table

            ' Columns.Append takes a name, an ADOX data type code and an optional size. The codes
            ' used throughout are 3 Integer, 2 SmallInt, 6 Currency, 7 Date, 11 Boolean, 17
            ' UnsignedTinyInt (Byte), 130 WChar, 202 VarWChar and 203 LongVarWChar, which Access
            ' stores as long text.
            With objADOXTable
                .Name = "TBL_009"
                .Columns.Append("BRONMAP_ID", 3)
                ' The Autoincrement property is provider-specific, and ADOX only exposes it once
                ' the column is tied to a catalog through ParentCatalog. The property lookup on
                ' the next line depends on this assignment coming first.
                .Columns("BRONMAP_ID").ParentCatalog = objADOXCatalog
                .Columns("BRONMAP_ID").Properties("Autoincrement").Value = True
                ' Key type 1 is the primary-key kind. This makes BRONMAP_ID unique and indexed.
                ' The key name PRIMARY is reused for other tables further down.
                objADOXTable.Keys.Append("PRIMARY", 1, "BRONMAP_ID")
                ' BRONMAP_PATH is a long-text column, and the 1000 given as size is passed along
                ' with it. Without the nullable attribute it must be given a value on every
                ' insert, as must BRONMAP_PRIO.
                .Columns.Append("BRONMAP_PATH", 203, 1000)
                .Columns.Append("BRONMAP_PRIO", 3)
                .Columns.Append("BRONMAP_LAST_SCAN", 130, 19)
                ' Attributes value 2 marks a column nullable. Columns appended without it are
                ' created as required, so inserts that leave them out fail. Here only
                ' BRONMAP_LAST_SCAN, a text column of up to 19 characters, may stay empty.
                .Columns("BRONMAP_LAST_SCAN").Attributes = 2
            End With

            ' Appending writes the table definition into the file through the open connection. A
            ' second table with the same name in the catalog would make this call raise.
            objADOXCatalog.Tables.Append(objADOXTable)

            '==================================================


            objADOXTable = New ADOX.Table

            ' TBL_011 has an autonumber primary key on ID. Every other column except the Boolean
            ' STATUS is nullable, so a row can be inserted with nothing but a STATUS value.
            With objADOXTable
                .Name = "TBL_011"
                .Columns.Append("ID", 3)
                .Columns("ID").ParentCatalog = objADOXCatalog
                .Columns("ID").Properties("Autoincrement").Value = True
                objADOXTable.Keys.Append("PRIMARY", 1, "ID")
                .Columns.Append("ARTIEST", 130, 50)
                .Columns("ARTIEST").Attributes = 2
                .Columns.Append("TITEL", 130, 50)
                .Columns("TITEL").Attributes = 2
                ' JAAR is text limited to 4 characters. A value such as "1985" fits, while a
                ' five-character string is rejected on insert.
                .Columns.Append("JAAR", 130, 4)
                .Columns("JAAR").Attributes = 2
                .Columns.Append("INFO", 203)
                .Columns("INFO").Attributes = 2
                .Columns.Append("PRIORITEIT", 130, 15)
                .Columns("PRIORITEIT").Attributes = 2
                ' STATUS is Boolean (11). Access Yes/No columns hold only True or False, so this
                ' column never holds a null.
                .Columns.Append("STATUS", 11)
                .Columns.Append("DATUM_IN_VERLANGLIJST", 7)
                .Columns("DATUM_IN_VERLANGLIJST").Attributes = 2
                .Columns.Append("DATUM_UIT_VERLANGLIJST", 7)
                .Columns("DATUM_UIT_VERLANGLIJST").Attributes = 2
                ' Type 17 is an unsigned byte, so PRIORITEIT_INT accepts 0 to 255. Writing 256 or
                ' -1 fails, while a null is allowed.
                .Columns.Append("PRIORITEIT_INT", 17)
                .Columns("PRIORITEIT_INT").Attributes = 2
                .Columns.Append("UITVOERING", 130, 50)
                .Columns("UITVOERING").Attributes = 2
                ' TIJD holds at most 5 characters of text. The code places no further format check
                ' on it.
                .Columns.Append("TIJD", 130, 5)
                .Columns("TIJD").Attributes = 2
            End With

            objADOXCatalog.Tables.Append(objADOXTable)


            '==================================================


            objADOXTable = New ADOX.Table

            ' TBL_012 has no ID column and no key. It holds three groups, ARTIEST, ALBUM and
            ' TRACK, each with five pairs of a 15-character nullable label and a required Boolean,
            ' giving 30 columns in all.
            With objADOXTable
                .Name = "TBL_012"
                .Columns.Append("ARTIEST_CHECK_1_LABEL", 202, 15)
                .Columns("ARTIEST_CHECK_1_LABEL").Attributes = 2
                .Columns.Append("ARTIEST_CHECK_1_TOON", 11)
                .Columns.Append("ARTIEST_CHECK_2_LABEL", 202, 15)
                .Columns("ARTIEST_CHECK_2_LABEL").Attributes = 2
                .Columns.Append("ARTIEST_CHECK_2_TOON", 11)
                .Columns.Append("ARTIEST_CHECK_3_LABEL", 202, 15)
                .Columns("ARTIEST_CHECK_3_LABEL").Attributes = 2
                .Columns.Append("ARTIEST_CHECK_3_TOON", 11)
                .Columns.Append("ARTIEST_CHECK_4_LABEL", 202, 15)
                .Columns("ARTIEST_CHECK_4_LABEL").Attributes = 2
                .Columns.Append("ARTIEST_CHECK_4_TOON", 11)
                .Columns.Append("ARTIEST_CHECK_5_LABEL", 202, 15)
                .Columns("ARTIEST_CHECK_5_LABEL").Attributes = 2
                .Columns.Append("ARTIEST_CHECK_5_TOON", 11)

                ' The ALBUM group repeats the ARTIEST layout exactly: a nullable 15-character
                ' variable text label, then a Boolean for each of the numbers 1 to 5.
                .Columns.Append("ALBUM_CHECK_1_LABEL", 202, 15)
                .Columns("ALBUM_CHECK_1_LABEL").Attributes = 2
                .Columns.Append("ALBUM_CHECK_1_TOON", 11)
                .Columns.Append("ALBUM_CHECK_2_LABEL", 202, 15)
                .Columns("ALBUM_CHECK_2_LABEL").Attributes = 2
                .Columns.Append("ALBUM_CHECK_2_TOON", 11)
                .Columns.Append("ALBUM_CHECK_3_LABEL", 202, 15)
                .Columns("ALBUM_CHECK_3_LABEL").Attributes = 2
                .Columns.Append("ALBUM_CHECK_3_TOON", 11)
                .Columns.Append("ALBUM_CHECK_4_LABEL", 202, 15)
                .Columns("ALBUM_CHECK_4_LABEL").Attributes = 2
                .Columns.Append("ALBUM_CHECK_4_TOON", 11)
                .Columns.Append("ALBUM_CHECK_5_LABEL", 202, 15)
                .Columns("ALBUM_CHECK_5_LABEL").Attributes = 2
                .Columns.Append("ALBUM_CHECK_5_TOON", 11)

                ' The TRACK group closes the table with the same five label and Boolean pairs.
                ' Adding a sixth pair would mean appending both columns here in the same pattern.
                .Columns.Append("TRACK_CHECK_1_LABEL", 202, 15)
                .Columns("TRACK_CHECK_1_LABEL").Attributes = 2
                .Columns.Append("TRACK_CHECK_1_TOON", 11)
                .Columns.Append("TRACK_CHECK_2_LABEL", 202, 15)
                .Columns("TRACK_CHECK_2_LABEL").Attributes = 2
                .Columns.Append("TRACK_CHECK_2_TOON", 11)
                .Columns.Append("TRACK_CHECK_3_LABEL", 202, 15)
                .Columns("TRACK_CHECK_3_LABEL").Attributes = 2
                .Columns.Append("TRACK_CHECK_3_TOON", 11)
                .Columns.Append("TRACK_CHECK_4_LABEL", 202, 15)
                .Columns("TRACK_CHECK_4_LABEL").Attributes = 2
                .Columns.Append("TRACK_CHECK_4_TOON", 11)
                .Columns.Append("TRACK_CHECK_5_LABEL", 202, 15)
                .Columns("TRACK_CHECK_5_LABEL").Attributes = 2
                .Columns.Append("TRACK_CHECK_5_TOON", 11)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)


            '==================================================


            objADOXTable = New ADOX.Table

            ' MEDIUMTYPE_ID is explicitly not an autonumber, so the inserting code must supply
            ' each ID. The primary key, named Index_MEDIUMTYPE_ID, rejects a duplicate value.
            ' NAME, MEDIUM_TYPE and SYS_MEDIUMTYPE carry no nullable flag and are required.
            With objADOXTable
                .Name = "TBL_014"
                .Columns.Append("MEDIUMTYPE_ID", 3)
                .Columns("MEDIUMTYPE_ID").ParentCatalog = objADOXCatalog
                .Columns("MEDIUMTYPE_ID").Properties("Autoincrement").Value = False
                objADOXTable.Keys.Append("Index_MEDIUMTYPE_ID", 1, "MEDIUMTYPE_ID")
                .Columns.Append("NAME", 202, 15)
                .Columns.Append("MEDIUM_TYPE", 202, 10) ' CD, DVD, Vinyl
                .Columns.Append("SYS_MEDIUMTYPE", 11)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)

            ' strSQL is reused below for the CREATE TABLE statement and for the second ALTER.
            Dim strSQL As String
            ' A BYTE column accepts 0 to 255, and NOT NULL with DEFAULT 0 means inserts that omit
            ' COUNT_OF_DISCS_OR_SIDES store 0.
            strSQL = "ALTER TABLE TBL_014 ADD COLUMN COUNT_OF_DISCS_OR_SIDES BYTE NOT NULL DEFAULT 0"

            ' The ALTER can only succeed because TBL_014 was appended just above. If it throws,
            ' the tables created so far stay in the file and the exception passes to the caller.
            objADOXCatalog.ActiveConnection.Execute(strSQL)

            '==================================================


            objADOXTable = New ADOX.Table

            ' TBL_016 has no key, so several rows with the same FORMNAAM, HOSTNAME and WIN_USER
            ' are accepted. Its four size and position columns are SmallInt (2), with a range of
            ' -32768 to 32767, and all seven columns are required.
            With objADOXTable
                .Name = "TBL_016"
                .Columns.Append("FORMNAAM", 202, 75)
                .Columns.Append("POS_TOP", 2)
                .Columns.Append("POS_LEFT", 2)
                .Columns.Append("WIDTH", 2)
                .Columns.Append("HEIGHT", 2)
                .Columns.Append("HOSTNAME", 202, 45)
                .Columns.Append("WIN_USER", 202, 45)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)


            '==================================================


            objADOXTable = New ADOX.Table

            ' ID is an autonumber, but no key is appended, so no index is built on it. HOSTNAME
            ' and WIN_USER are the only nullable columns here, unlike in TBL_016 where both are
            ' required.
            With objADOXTable
                .Name = "TBL_017"
                .Columns.Append("ID", 3)
                .Columns("ID").ParentCatalog = objADOXCatalog
                .Columns("ID").Properties("Autoincrement").Value = True
                ' FORM_NAME holds at most 7 characters, so a value such as "frmMain1", which has 8
                ' characters, would be rejected.
                .Columns.Append("FORM_NAME", 202, 7)
                .Columns.Append("COLUMN_NAME", 202, 45)
                .Columns.Append("COLUMN_FRIENDLY_NAME", 202, 45)
                ' COLUMN_SHOW_INDEX is an unsigned byte from 0 to 255, while COLUMN_WIDTH is a
                ' SmallInt and can hold negative values.
                .Columns.Append("COLUMN_SHOW_INDEX", 17)
                .Columns.Append("COLUMN_WIDTH", 2)
                .Columns.Append("COLUMN_SHOW", 11)
                .Columns.Append("HOSTNAME", 202, 45)
                .Columns("HOSTNAME").Attributes = 2
                .Columns.Append("WIN_USER", 202, 45)
                .Columns("WIN_USER").Attributes = 2
                .Columns.Append("LISTVIEW_NAME", 202, 100)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)


            '==================================================


            objADOXTable = New ADOX.Table

            ' TBL_018 pairs an autonumber ID with two required text columns of up to 255
            ' characters each, ITEM and ITEM_VALUE. No key is set, so an ITEM value may appear
            ' more than once.
            With objADOXTable
                .Name = "TBL_018"
                .Columns.Append("ID", 3)
                .Columns("ID").ParentCatalog = objADOXCatalog
                .Columns("ID").Properties("Autoincrement").Value = True
                .Columns.Append("ITEM", 202, 255)
                .Columns.Append("ITEM_VALUE", 202, 255)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)


            '==================================================

            strSQL = "CREATE TABLE TBL_020 (ID INTEGER, TYPE TEXT(6), NAME TEXT(100), DESCRIPTION TEXT(255), XML MEMO);"
            ' TBL_020 is created by SQL DDL on the catalog's connection. TEXT(n) gives variable
            ' text of length n and MEMO gives long text. Columns created this way without NOT NULL
            ' accept nulls, and ID is a plain INTEGER with no autonumber and no key.
            objADOXCatalog.ActiveConnection.Execute(strSQL)

            '==================================================


            objADOXTable = New ADOX.Table

            ' The column name 024_ID begins with a digit. In Jet SQL such a name has to be written
            ' in square brackets, as [024_ID], when it is queried. The same applies to 501_ID,
            ' 502_ID and 503_ID below.
            With objADOXTable
                .Name = "TBL_024"
                .Columns.Append("024_ID", 3)
                .Columns("024_ID").ParentCatalog = objADOXCatalog
                .Columns("024_ID").Properties("Autoincrement").Value = True
                .Columns.Append("BANDLID_ID", 3)
                ' DATUM_A and DATUM_B are nullable text of up to 4 characters, not Date columns,
                ' so values such as "1979" are stored as strings.
                .Columns.Append("DATUM_A", 130, 4)
                .Columns("DATUM_A").Attributes = 2
                .Columns.Append("DATUM_B", 130, 4)
                .Columns("DATUM_B").Attributes = 2
            End With

            objADOXCatalog.Tables.Append(objADOXTable)

            '==================================================


            objADOXTable = New ADOX.Table

            ' TBL_025 is two required Integer columns with no key, so the same RV_ID and ROL_ID
            ' pair can be stored more than once.
            With objADOXTable
                .Name = "TBL_025"
                .Columns.Append("RV_ID", 3)
                .Columns.Append("ROL_ID", 3)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)


            '==================================================


            objADOXTable = New ADOX.Table

            ' ROL_ID here is a plain required Integer, not an autonumber, so the inserting code
            ' chooses the IDs. The ROL text is limited to 50 characters.
            With objADOXTable
                .Name = "TBL_026"
                .Columns.Append("ROL_ID", 3)
                .Columns.Append("ROL", 202, 50)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)


            '==================================================


            objADOXTable = New ADOX.Table

            ' BAND_ID and LID_ID are required, while the role collection ID and the two
            ' 4-character year texts may be null.
            With objADOXTable
                .Name = "TBL_027"
                .Columns.Append("BAND_ID", 3)
                .Columns.Append("LID_ID", 3)
                .Columns.Append("BANDLID_ROLVERZAMELING_ID", 3)
                .Columns("BANDLID_ROLVERZAMELING_ID").Attributes = 2
                .Columns.Append("JAAR_START", 130, 4)
                .Columns("JAAR_START").Attributes = 2
                .Columns.Append("JAAR_EINDE", 130, 4)
                .Columns("JAAR_EINDE").Attributes = 2
            End With

            objADOXCatalog.Tables.Append(objADOXTable)

            '==================================================


            objADOXTable = New ADOX.Table

            ' TBL_028 has the same two-integer, no-key shape as TBL_025, linking
            ' BANDLID_ROLVERZAMELING_ID values to ROL_ID values.
            With objADOXTable
                .Name = "TBL_028"
                .Columns.Append("BANDLID_ROLVERZAMELING_ID", 3)
                .Columns.Append("ROL_ID", 3)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)


            '==================================================


            objADOXTable = New ADOX.Table

            ' SOUND_ID is a required Integer. The two text columns, each up to 255 characters, are
            ' nullable.
            With objADOXTable
                .Name = "TBL_029"
                .Columns.Append("ID", 3)
                .Columns("ID").ParentCatalog = objADOXCatalog
                .Columns("ID").Properties("Autoincrement").Value = True
                .Columns.Append("SOUND_ID", 3)
                .Columns.Append("SOUND_FILE", 130, 255)
                .Columns("SOUND_FILE").Attributes = 2
                .Columns.Append("SOUND_COMMENT", 130, 255)
                .Columns("SOUND_COMMENT").Attributes = 2
            End With

            objADOXCatalog.Tables.Append(objADOXTable)


            '==================================================


            objADOXTable = New ADOX.Table

            ' TBL_031 and TBL_033 are created with identical column layouts, and so are TBL_032
            ' and TBL_034. None of the four has a key.
            With objADOXTable
                .Name = "TBL_031"
                .Columns.Append("CREDIT_VERZAMELING_ID", 3)
                .Columns.Append("CREDIT_ID", 3)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)


            '==================================================


            objADOXTable = New ADOX.Table

            ' All three Integer columns are required, so a row must name a CREDIT_ID, an
            ' ARTIEST_ID and a ROL_ID.
            With objADOXTable
                .Name = "TBL_032"
                .Columns.Append("CREDIT_ID", 3)
                .Columns.Append("ARTIEST_ID", 3)
                .Columns.Append("ROL_ID", 3)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)


            '==================================================


            objADOXTable = New ADOX.Table

            With objADOXTable
                .Name = "TBL_033"
                .Columns.Append("CREDIT_VERZAMELING_ID", 3)
                .Columns.Append("CREDIT_ID", 3)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)


            '==================================================


            objADOXTable = New ADOX.Table

            With objADOXTable
                .Name = "TBL_034"
                .Columns.Append("CREDIT_ID", 3)
                .Columns.Append("ARTIEST_ID", 3)
                .Columns.Append("ROL_ID", 3)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)


            '==================================================


            objADOXTable = New ADOX.Table

            ' Only DISCOGS_ID, DISCOGS_ARTIST and DISCOGS_TITLE are nullable here. RELEASE_CODE,
            ' FOLDER_ID, INSTANCE_ID and the two Boolean flags need values on insert.
            With objADOXTable
                .Name = "TBL_035"
                .Columns.Append("ID", 3)
                .Columns("ID").ParentCatalog = objADOXCatalog
                .Columns("ID").Properties("Autoincrement").Value = True
                .Columns.Append("DISCOGS_ID", 3)
                .Columns("DISCOGS_ID").Attributes = 2
                .Columns.Append("RELEASE_CODE", 3)
                .Columns.Append("FOLDER_ID", 3)
                .Columns.Append("INSTANCE_ID", 3)
                .Columns.Append("IN_COLLECTION", 11)
                .Columns.Append("IN_WANTEDLIST", 11)
                .Columns.Append("DISCOGS_ARTIST", 202, 255)
                .Columns("DISCOGS_ARTIST").Attributes = 2
                .Columns.Append("DISCOGS_TITLE", 202, 255)
                .Columns("DISCOGS_TITLE").Attributes = 2
            End With

            objADOXCatalog.Tables.Append(objADOXTable)


            '==================================================

            ' Making of the MASTER TABLES

            ' The Artist Master Table
            objADOXTable = New ADOX.Table

            ' All four columns are required, so a row that is not an alias still has to supply
            ' some ALIAS_ARTIEST_ID value. ARTIEST is text of up to 100 characters.
            With objADOXTable
                .Name = "TBL_101"
                .Columns.Append("ARTIEST_ID", 3)
                .Columns("ARTIEST_ID").ParentCatalog = objADOXCatalog
                .Columns("ARTIEST_ID").Properties("Autoincrement").Value = True
                .Columns.Append("ARTIEST", 130, 100)
                .Columns.Append("IS_ALIAS", 11)
                .Columns.Append("ALIAS_ARTIEST_ID", 3)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)

            '==================================================


            ' The Titel Master Table
            objADOXTable = New ADOX.Table

            ' The master tables from TBL_102 to TBL_112 follow one pattern: an autonumber ID
            ' attached to the catalog, with no key appended, plus name columns. The name column is
            ' required in TBL_102, TBL_103, TBL_104, TBL_109 and TBL_110, and nullable in the
            ' others.
            With objADOXTable
                .Name = "TBL_102"
                .Columns.Append("TITEL_ID", 3)
                .Columns("TITEL_ID").ParentCatalog = objADOXCatalog
                .Columns("TITEL_ID").Properties("Autoincrement").Value = True
                .Columns.Append("TITEL", 130, 100)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)

            '==================================================

            ' The Componist Master Table
            objADOXTable = New ADOX.Table

            With objADOXTable
                .Name = "TBL_103"
                .Columns.Append("COMPONIST_ID", 3)
                .Columns("COMPONIST_ID").ParentCatalog = objADOXCatalog
                .Columns("COMPONIST_ID").Properties("Autoincrement").Value = True
                .Columns.Append("COMPONIST", 130, 100)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)

            '==================================================


            ' The Genre Master Table
            objADOXTable = New ADOX.Table

            With objADOXTable
                .Name = "TBL_104"
                .Columns.Append("GENRE_ID", 3)
                .Columns("GENRE_ID").ParentCatalog = objADOXCatalog
                .Columns("GENRE_ID").Properties("Autoincrement").Value = True
                .Columns.Append("GENRE", 130, 50)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)

            '==================================================


            ' The Labels Master Table
            objADOXTable = New ADOX.Table

            ' Apart from the autonumber LABEL_ID, every column in TBL_105 is nullable. LOGO is
            ' text limited to 4 characters, like YEAR_START and YEAR_END.
            With objADOXTable
                .Name = "TBL_105"
                .Columns.Append("LABEL_ID", 3)
                .Columns("LABEL_ID").ParentCatalog = objADOXCatalog
                .Columns("LABEL_ID").Properties("Autoincrement").Value = True
                .Columns.Append("LABEL", 130, 100)
                .Columns("LABEL").Attributes = 2
                .Columns.Append("FOUNDER", 130, 100)
                .Columns("FOUNDER").Attributes = 2
                .Columns.Append("YEAR_START", 130, 4)
                .Columns("YEAR_START").Attributes = 2
                .Columns.Append("YEAR_END", 130, 4)
                .Columns("YEAR_END").Attributes = 2
                .Columns.Append("LOGO", 130, 4)
                .Columns("LOGO").Attributes = 2
                .Columns.Append("INFO", 203)
                .Columns("INFO").Attributes = 2
                .Columns.Append("COUNTRY_ID", 3)
                .Columns("COUNTRY_ID").Attributes = 2
                .Columns.Append("CITY_ID", 3)
                .Columns("CITY_ID").Attributes = 2
            End With

            objADOXCatalog.Tables.Append(objADOXTable)

            '==================================================


            ' The kwaliteit Master Table
            objADOXTable = New ADOX.Table

            With objADOXTable
                .Name = "TBL_106"
                .Columns.Append("KWALITEIT_ID", 3)
                .Columns("KWALITEIT_ID").ParentCatalog = objADOXCatalog
                .Columns("KWALITEIT_ID").Properties("Autoincrement").Value = True
                .Columns.Append("KWALITEIT", 130, 40)
                .Columns("KWALITEIT").Attributes = 2
            End With

            objADOXCatalog.Tables.Append(objADOXTable)

            '==================================================


            ' The Land Master Table
            objADOXTable = New ADOX.Table

            With objADOXTable
                .Name = "TBL_107"
                .Columns.Append("LAND_ID", 3)
                .Columns("LAND_ID").ParentCatalog = objADOXCatalog
                .Columns("LAND_ID").Properties("Autoincrement").Value = True
                .Columns.Append("LAND", 130, 100)
                .Columns("LAND").Attributes = 2
            End With

            objADOXCatalog.Tables.Append(objADOXTable)

            '==================================================


            ' The Taal Master Table
            objADOXTable = New ADOX.Table

            With objADOXTable
                .Name = "TBL_108"
                .Columns.Append("TAAL_ID", 3)
                .Columns("TAAL_ID").ParentCatalog = objADOXCatalog
                .Columns("TAAL_ID").Properties("Autoincrement").Value = True
                .Columns.Append("TAAL", 130, 100)
                .Columns("TAAL").Attributes = 2
            End With

            objADOXCatalog.Tables.Append(objADOXTable)

            '==================================================


            ' The Winkel Master Table
            objADOXTable = New ADOX.Table

            ' WINKEL and PLAATS in the next table use the variable text type 202, while most other
            ' master names use 130. Both are Unicode text of up to 100 characters.
            With objADOXTable
                .Name = "TBL_109"
                .Columns.Append("WINKEL_ID", 3)
                .Columns("WINKEL_ID").ParentCatalog = objADOXCatalog
                .Columns("WINKEL_ID").Properties("Autoincrement").Value = True
                .Columns.Append("WINKEL", 202, 100)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)

            '==================================================


            ' The Plaats Master Table
            objADOXTable = New ADOX.Table

            With objADOXTable
                .Name = "TBL_110"
                .Columns.Append("PLAATS_ID", 3)
                .Columns("PLAATS_ID").ParentCatalog = objADOXCatalog
                .Columns("PLAATS_ID").Properties("Autoincrement").Value = True
                .Columns.Append("PLAATS", 202, 100)
            End With

            objADOXCatalog.Tables.Append(objADOXTable)

            '==================================================

            'ADD TABLE - Film
            objADOXTable = New ADOX.Table

            ' FILM_NAAM is required and limited to 50 characters. FILM_JAAR is 4-character
            ' nullable text.
            With objADOXTable
                .Name = "TBL_111"
                .Columns.Append("FILM_ID", 3)
                .Columns("FILM_ID").ParentCatalog = objADOXCatalog
                .Columns("FILM_ID").Properties("Autoincrement").Value = True
                .Columns.Append("FILM_NAAM", 202, 50)
                .Columns.Append("FILM_JAAR", 202, 4)
                .Columns("FILM_JAAR").Attributes = 2
                .Columns.Append("FILMTYPE", 202, 15)
                ' FILMTYPE gets the nullable attribute, so it may be left out on insert.
                .Columns("FILMTYPE").Attributes = 2
            End With

            objADOXCatalog.Tables.Append(objADOXTable)

            '==================================================


            ' The Muziekuitgever Master Table
            objADOXTable = New ADOX.Table

            With objADOXTable
                .Name = "TBL_112"
                .Columns.Append("MUZIEKUITGEVER_ID", 3)
                .Columns("MUZIEKUITGEVER_ID").ParentCatalog = objADOXCatalog
                .Columns("MUZIEKUITGEVER_ID").Properties("Autoincrement").Value = True
                .Columns.Append("MUZIEKUITGEVER", 130, 100)
                .Columns("MUZIEKUITGEVER").Attributes = 2
            End With

            objADOXCatalog.Tables.Append(objADOXTable)

            '==================================================
            '==================================================

            ' Part 2 of making of the MASTER TABLES


            ' The Band and Lid Master Table
            objADOXTable = New ADOX.Table

            ' TBL_501 has a primary key on its autonumber 501_ID. ARTIEST_ID, GENRE_ID, GESLACHT,
            ' PERSOON and CHECK_1 to CHECK_5 are required, and every other column is nullable.
            With objADOXTable
                .Name = "TBL_501"
                .Columns.Append("501_ID", 3)
                .Columns("501_ID").ParentCatalog = objADOXCatalog
                .Columns("501_ID").Properties("Autoincrement").Value = True
                objADOXTable.Keys.Append("PRIMARY", 1, "501_ID")
                .Columns.Append("ARTIEST_ID", 3)
                ' DATUMA and DATUMB are 10-character text columns, for example "31-12-1999".
                ' DATUMA_SYS and DATUMB_SYS further down are real Date columns. Nothing in the
                ' schema keeps each text and Date pair in step.
                .Columns.Append("DATUMA", 130, 10)
                .Columns("DATUMA").Attributes = 2
                .Columns.Append("DATUMB", 130, 10)
                .Columns("DATUMB").Attributes = 2
                .Columns.Append("ORIGINELENAAM", 130, 100)
                .Columns("ORIGINELENAAM").Attributes = 2
                .Columns.Append("GESLACHT", 11)
                .Columns.Append("BANDLID_ID", 3)
                .Columns("BANDLID_ID").Attributes = 2
                .Columns.Append("PERSOON", 11)
                .Columns.Append("BIO", 203)
                .Columns("BIO").Attributes = 2
                .Columns.Append("GENRE_ID", 3)
                .Columns.Append("ROLVERZAMELING_ID", 3)
                .Columns("ROLVERZAMELING_ID").Attributes = 2
                .Columns.Append("BAND_DATA_ID", 3)
                .Columns("BAND_DATA_ID").Attributes = 2
                ' The five Boolean CHECK columns match, by number, the five label and Boolean
                ' pairs in TBL_012's ARTIEST group.
                .Columns.Append("CHECK_1", 11)
                .Columns.Append("CHECK_2", 11)
                .Columns.Append("CHECK_3", 11)
                .Columns.Append("CHECK_4", 11)
                .Columns.Append("CHECK_5", 11)
                .Columns.Append("FOTO", 130, 255)
                .Columns("FOTO").Attributes = 2
                .Columns.Append("STATUS", 130, 20)
                .Columns("STATUS").Attributes = 2
                .Columns.Append("LAND_A_ID", 3)
                .Columns("LAND_A_ID").Attributes = 2
                .Columns.Append("LAND_B_ID", 3)
                .Columns("LAND_B_ID").Attributes = 2
                .Columns.Append("DATUM_IN", 7)
                .Columns("DATUM_IN").Attributes = 2
                .Columns.Append("DATUM_WIJZIG", 7)
                .Columns("DATUM_WIJZIG").Attributes = 2
                .Columns.Append("PLAATS_A_ID", 3)
                .Columns("PLAATS_A_ID").Attributes = 2
                .Columns.Append("PLAATS_B_ID", 3)
                .Columns("PLAATS_B_ID").Attributes = 2
                .Columns.Append("DATUMA_SYS", 7)
                .Columns("DATUMA_SYS").Attributes = 2
                .Columns.Append("DATUMB_SYS", 7)
                .Columns("DATUMB_SYS").Attributes = 2
            End With

            objADOXCatalog.Tables.Append(objADOXTable)

            '==================================================

            ' De ALBUM MASTER TABLE
            objADOXTable = New ADOX.Table

            ' TBL_502 is keyed on its autonumber 502_ID. ALBUM_ID is a separate, required plain
            ' Integer, so the inserting code must supply that ID.
            With objADOXTable
                .Name = "TBL_502"
                .Columns.Append("502_ID", 3)
                .Columns("502_ID").ParentCatalog = objADOXCatalog
                .Columns("502_ID").Properties("Autoincrement").Value = True
                objADOXTable.Keys.Append("PRIMARY", 1, "502_ID")
                .Columns.Append("ALBUM_ID", 3)
                .Columns.Append("TITEL_ID", 3)
                .Columns.Append("ARTIEST_ID", 3)
                ' Medium
                .Columns.Append("MEDIUMTYPE_ID", 3)
                .Columns("MEDIUMTYPE_ID").Attributes = 2
                .Columns.Append("MEDIUMNUMMER", 3)
                .Columns("MEDIUMNUMMER").Attributes = 2
                .Columns.Append("MEDIUMJAAR", 130, 4)
                .Columns("MEDIUMJAAR").Attributes = 2
                .Columns.Append("GENRE_ID", 3)
                .Columns.Append("LABEL_ID", 3)
                .Columns("LABEL_ID").Attributes = 2
                .Columns.Append("DATUM_IN", 7)
                .Columns("DATUM_IN").Attributes = 2
                .Columns.Append("DATUM_WIJZIG", 7)
                .Columns("DATUM_WIJZIG").Attributes = 2
                ' Currency (6) is fixed-point with four decimal places, so a price such as 12.995
                ' is stored exactly rather than rounded as a binary float.
                .Columns.Append("AANSCHAFPRIJS", 6) ' money data type
                .Columns("AANSCHAFPRIJS").Attributes = 2
                .Columns.Append("INCOMPLEET", 11)
                .Columns.Append("GEREMASTERD", 11)
                .Columns.Append("BESTELNUMMER", 130, 50)
                .Columns("BESTELNUMMER").Attributes = 2
                .Columns.Append("KWALITEIT_ID", 3)
                .Columns("KWALITEIT_ID").Attributes = 2
                .Columns.Append("IN_VERZAMELING", 11)
                .Columns.Append("CREDIT_VERZAMELING_ID", 3)
                .Columns("CREDIT_VERZAMELING_ID").Attributes = 2
                .Columns.Append("INFO", 203)
                .Columns("INFO").Attributes = 2
                .Columns.Append("UITVOERING", 130, 50)
                .Columns("UITVOERING").Attributes = 2
                .Columns.Append("HOES", 130, 255)
                .Columns("HOES").Attributes = 2
                .Columns.Append("ONGEMASTERD", 11)
                .Columns.Append("CHECK_1", 11)
                .Columns.Append("CHECK_2", 11)
                .Columns.Append("CHECK_3", 11)
                .Columns.Append("CHECK_4", 11)
                .Columns.Append("CHECK_5", 11)
                .Columns.Append("LOCATIE", 130, 100)
                .Columns("LOCATIE").Attributes = 2
                .Columns.Append("IS_HDA", 11)
                ' HDA_LOCATIE is long text (203), so paths longer than the 255-character limit of
                ' the plain text columns fit here.
                .Columns.Append("HDA_LOCATIE", 203, 1000)
                .Columns("HDA_LOCATIE").Attributes = 2
                .Columns.Append("TAAL_ID", 3)
                .Columns("TAAL_ID").Attributes = 2
                .Columns.Append("WINKEL_ID", 3)
                .Columns("WINKEL_ID").Attributes = 2
                .Columns.Append("FILM_ID", 3)
                .Columns("FILM_ID").Attributes = 2
                ' WAARDERING is an unsigned byte, so ratings from 0 to 255 are accepted and null
                ' is allowed.
                .Columns.Append("WAARDERING", 17)
                .Columns("WAARDERING").Attributes = 2
                .Columns.Append("AANSCHAFDATUM_SYS", 7)
                .Columns("AANSCHAFDATUM_SYS").Attributes = 2
                .Columns.Append("ONTVANGSTDATUM_SYS", 7)
                .Columns("ONTVANGSTDATUM_SYS").Attributes = 2
                .Columns.Append("DISCOGS_ID", 3)
                .Columns("DISCOGS_ID").Attributes = 2
                .Columns.Append("OPNAME_DATUM_SYS", 7)
                .Columns("OPNAME_DATUM_SYS").Attributes = 2
            End With

            objADOXCatalog.Tables.Append(objADOXTable)

            '==================================================

            ' De TRACK MASTER TABLE
            objADOXTable = New ADOX.Table

            ' TBL_503 is keyed on the autonumber 503_ID. TRACK_ID, TITEL_ID, ARTIEST_ID, GENRE_ID
            ' and all Boolean columns are required, and ALBUM_ID is nullable, so a track row need
            ' not refer to an album.
            With objADOXTable
                .Name = "TBL_503"
                .Columns.Append("503_ID", 3)
                .Columns("503_ID").ParentCatalog = objADOXCatalog
                .Columns("503_ID").Properties("Autoincrement").Value = True
                objADOXTable.Keys.Append("PRIMARY", 1, "503_ID")
                .Columns.Append("TRACK_ID", 3)
                .Columns.Append("TITEL_ID", 3)
                .Columns.Append("ARTIEST_ID", 3)
                .Columns.Append("ALBUM_ID", 3)
                .Columns("ALBUM_ID").Attributes = 2
                .Columns.Append("MEDIUMTYPE_ID", 3)
                .Columns("MEDIUMTYPE_ID").Attributes = 2
                .Columns.Append("MEDIUMNUMMER", 3)
                .Columns("MEDIUMNUMMER").Attributes = 2
                .Columns.Append("TRACKNUMMER", 3)
                .Columns("TRACKNUMMER").Attributes = 2
                .Columns.Append("TRACKJAAR", 130, 4)
                .Columns("TRACKJAAR").Attributes = 2
                .Columns.Append("COMPONIST_ID", 3)
                .Columns("COMPONIST_ID").Attributes = 2
                .Columns.Append("GENRE_ID", 3)
                ' TRACKTIJD is a nullable Integer rather than text, unlike the TIJD text column in
                ' TBL_011.
                .Columns.Append("TRACKTIJD", 3)
                .Columns("TRACKTIJD").Attributes = 2
                .Columns.Append("DATUM_IN", 7)
                .Columns("DATUM_IN").Attributes = 2
                .Columns.Append("DATUM_WIJZIG", 7)
                .Columns("DATUM_WIJZIG").Attributes = 2
                .Columns.Append("TRACKINFO", 203)
                .Columns("TRACKINFO").Attributes = 2
                .Columns.Append("UITVOERING", 130, 50)
                .Columns("UITVOERING").Attributes = 2
                .Columns.Append("GEREMASTERD", 11)
                .Columns.Append("NUMMER1", 11)
                ' Cover
                .Columns.Append("COVER", 11)
                .Columns.Append("COVERARTIEST_ID", 3)
                .Columns("COVERARTIEST_ID").Attributes = 2
                .Columns.Append("COVERTITEL_ID", 3)
                .Columns("COVERTITEL_ID").Attributes = 2
                .Columns.Append("COVERJAAR", 130, 4)
                .Columns("COVERJAAR").Attributes = 2
                ' Remastering
                .Columns.Append("REMSCHIJF", 11)
                ' REMSCHIJFDATUM stores up to 10 characters of text, and REMSCHIJFDATUM_SYS
                ' further down holds a Date. As in TBL_501, the two are separate columns.
                .Columns.Append("REMSCHIJFDATUM", 130, 10)
                .Columns("REMSCHIJFDATUM").Attributes = 2
                .Columns.Append("INVERZAMELING", 11)
                .Columns.Append("KWALITEIT_ID", 3)
                .Columns("KWALITEIT_ID").Attributes = 2
                .Columns.Append("CREDITVERZAMELING_ID", 3)
                .Columns("CREDITVERZAMELING_ID").Attributes = 2
                .Columns.Append("TREFWOORD", 130, 100)
                .Columns("TREFWOORD").Attributes = 2
                .Columns.Append("SINGLEVERSIE", 11)
                .Columns.Append("ORIGINELE_UITVOERING", 11)
                .Columns.Append("ONGEMASTERD", 11)
                .Columns.Append("INTRO", 130, 30)
                .Columns("INTRO").Attributes = 2
                .Columns.Append("EINDE", 130, 30)
                .Columns("EINDE").Attributes = 2
                .Columns.Append("CHECK_1", 11)
                .Columns.Append("CHECK_2", 11)
                .Columns.Append("CHECK_3", 11)
                .Columns.Append("CHECK_4", 11)
                .Columns.Append("CHECK_5", 11)
                .Columns.Append("IS_HDA", 11)
                .Columns.Append("HDA_BESTAND_LOCATIE", 203, 1000)
                .Columns("HDA_BESTAND_LOCATIE").Attributes = 2
                .Columns.Append("HDA_BESTAND_NAAM", 203, 1000)
                .Columns("HDA_BESTAND_NAAM").Attributes = 2
                .Columns.Append("TAAL_ID", 3)
                .Columns("TAAL_ID").Attributes = 2
                .Columns.Append("SOUND_ID", 3)
                .Columns("SOUND_ID").Attributes = 2
                .Columns.Append("FILM_ID", 3)
                .Columns("FILM_ID").Attributes = 2
                .Columns.Append("WAARDERING", 17)
                .Columns("WAARDERING").Attributes = 2
                .Columns.Append("REMSCHIJFDATUM_SYS", 7)
                .Columns("REMSCHIJFDATUM_SYS").Attributes = 2
                .Columns.Append("MUZIEKUITGEVER_ID", 3)
                .Columns("MUZIEKUITGEVER_ID").Attributes = 2
                .Columns.Append("MOOD", 130, 25)
                .Columns("MOOD").Attributes = 2
            End With


            ' TBL_503 has to be in the file before the ALTER statement that follows can add its
            ' DISC_OR_SIDE column.
            objADOXCatalog.Tables.Append(objADOXTable)

            '==============================================

            ' Direct alter TBL_503, add column DISC_OR_SIDE as Byte type
            strSQL = "ALTER TABLE TBL_503 ADD COLUMN DISC_OR_SIDE BYTE NOT NULL DEFAULT 1"

            ' DISC_OR_SIDE defaults to 1, while COUNT_OF_DISCS_OR_SIDES in TBL_014 defaults to 0.
            ' Both are NOT NULL bytes from 0 to 255.
            objADOXCatalog.ActiveConnection.Execute(strSQL)

            '==============================================


            ' Close Ado catalog
            objADOXCatalog.ActiveConnection = Nothing


            ' Clearing ActiveConnection first releases the connection that Create opened, and then
            ' the catalog reference is dropped. If an exception is thrown anywhere earlier in the
            ' block, neither line runs.
            objADOXCatalog = Nothing


        End If

        ' An empty list means the file was created and every table was appended. A single entry
        ' means creation failed and the schema block was skipped.
        Return lStr

    End Function

End Module
