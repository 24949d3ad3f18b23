' Opens an Access database file through the ACE OLE DB provider and adds enforced foreign-key
' relationships between its numbered tables. Most relationships are built as ADOX Key objects and
' appended to the Keys collection of the referencing (child) table. The last six are added as
' ALTER TABLE statements sent over the same connection. All tables and columns named here must
' already exist in the file, so this has to run after the tables are created and before rows that
' could break a constraint are inserted. The first failing relationship stops the rest and its
' error reaches the caller, while the relationships added before it stay in the file.
Partial Module _Mod_Access2k16

    ''' <summary>
    ''' Connects with the module-level strGlobalAccess2k16Password as the database password, then
    ''' adds every relationship in a fixed order inside one Try whose Finally releases the catalog
    ''' and closes the connection. No transaction surrounds the changes, so a failure part-way
    ''' leaves a partly linked schema. Running it again on the same file fails at the first
    ''' relationship name that already exists.
    ''' </summary>
    Public Sub subCreateForeignKeysNewAccess2k16(_Filename As String)

        ' The catalog is used only through the connection assigned below, so every key it appends
        ' is written straight into the open file.
        Dim myCat As New ADOX.Catalog
        ' The connection is shared by the ADOX catalog and by the plain SQL statements at the end
        ' of the method.
        Dim objCN As New ADODB.Connection

        ' Holds each ALTER TABLE statement before it is executed. The ADOX-built keys do not use
        ' it.
        Dim sql As String
        ' One variable is reused for every relationship. Each block creates a new Key, fills it,
        ' appends it, and then drops the reference.
        Dim myKey As ADOX.Key

        ' Becomes True only once the catalog is bound to an open connection. The Catch sets it
        ' False but rethrows at once.
        Dim boolConected As Boolean

        Try
            ' "Jet OLEDB:Database Password" supplies the database-level password, while "User
            ' Id=admin" with an empty password is the default workgroup login. Both are needed for
            ' the ACE provider to open a password-protected file.
            objCN.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                             "Data Source=" & _Filename & ";Jet OLEDB:Database Password=" & strGlobalAccess2k16Password & ";" & _
                             "User Id=admin;Password=;"

            objCN.Open()
            ' Binding the catalog to an already open ADODB connection lets ADOX read and change
            ' the schema of this file without opening a second one.
            myCat.ActiveConnection = objCN
            boolConected = True
        Catch ex As Exception
            boolConected = False
            Throw
        End Try

        ' Without a connection the error is passed on to the caller and no relationship is added.
        If Not boolConected = True Then Exit Sub

        ' The Finally of this Try runs only when the connection was opened, because a failed Open
        ' rethrows before reaching it.
        Try

        myKey = New ADOX.Key
        With myKey
            .Name = "R001"
            ' A foreign key, whose RelatedTable holds the referenced (parent) rows, and the table
            ' it is appended to holds the referencing rows.
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            ' With cascading delete and update, removing or re-keying a parent row in TBL_101
            ' removes or re-keys the matching TBL_501 rows. Those rows in turn cascade through the
            ' keys that reference TBL_501, such as R005 into TBL_025.
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_101"
            ' Only the column name matters for a key column here. It must already exist in the
            ' table the key is appended to, TBL_501 in this block.
            .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            ' RelatedColumn names the parent column. The engine expects it to carry a unique index
            ' or primary key in the related table for the relationship to be enforced.
            .Columns.Item("ARTIEST_ID").RelatedColumn = "ARTIEST_ID"
        End With
        ' Appending to the child table's Keys collection is the step that actually writes the
        ' relationship into the file. A missing table or column, or a duplicate key name, raises
        ' an error here.
        myCat.Tables("TBL_501").Keys.Append(myKey)
        ' Dropping the reference makes sure the next block fills a new Key object instead of
        ' changing the one already appended.
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R005"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_501"
            ' The child and parent column names differ here: TBL_025.RV_ID points at
            ' TBL_501.ROLVERZAMELING_ID. This is why RelatedColumn is always set explicitly
            ' instead of relying on equal names.
            .Columns.Append("RV_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("RV_ID").RelatedColumn = "ROLVERZAMELING_ID"
        End With
        myCat.Tables("TBL_025").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R006"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_026"
            .Columns.Append("ROL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("ROL_ID").RelatedColumn = "ROL_ID"
        End With
        myCat.Tables("TBL_025").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R008"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_104"
            .Columns.Append("GENRE_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("GENRE_ID").RelatedColumn = "GENRE_ID"
        End With
        myCat.Tables("TBL_502").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R009"
            ' No DeleteRule or UpdateRule is set, so this key keeps the ADOX default of no
            ' cascade. A TBL_014 row still referenced from TBL_502 cannot be deleted or have its
            ' MEDIUMTYPE_ID changed.
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .RelatedTable = "TBL_014"
            .Columns.Append("MEDIUMTYPE_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("MEDIUMTYPE_ID").RelatedColumn = "MEDIUMTYPE_ID"
        End With
        myCat.Tables("TBL_502").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R010"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_102"
            .Columns.Append("TITEL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("TITEL_ID").RelatedColumn = "TITEL_ID"
        End With
        myCat.Tables("TBL_502").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R011"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_501"
            .Columns.Append("BAND_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            ' TBL_027.BAND_ID refers to TBL_501.BANDLID_ID rather than to a column of the same
            ' name. Later, R053 links TBL_027.LID_ID to TBL_101.ARTIEST_ID, so TBL_027 rows depend
            ' on both tables.
            .Columns.Item("BAND_ID").RelatedColumn = "BANDLID_ID"
        End With
        myCat.Tables("TBL_027").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R013"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_105"
            .Columns.Append("LABEL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("LABEL_ID").RelatedColumn = "LABEL_ID"
        End With
        myCat.Tables("TBL_502").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R014"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_101"
            .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("ARTIEST_ID").RelatedColumn = "ARTIEST_ID"
        End With
        myCat.Tables("TBL_502").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R015"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_106"
            .Columns.Append("KWALITEIT_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("KWALITEIT_ID").RelatedColumn = "KWALITEIT_ID"
        End With
        myCat.Tables("TBL_502").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R016"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            ' TBL_031 hangs off TBL_502 through CREDIT_VERZAMELING_ID, and R017 below also ties it
            ' to TBL_032. Deleting a row in either parent removes the matching TBL_031 rows.
            .RelatedTable = "TBL_502"
            .Columns.Append("CREDIT_VERZAMELING_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("CREDIT_VERZAMELING_ID").RelatedColumn = "CREDIT_VERZAMELING_ID"
        End With
        myCat.Tables("TBL_031").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R017"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_032"
            .Columns.Append("CREDIT_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("CREDIT_ID").RelatedColumn = "CREDIT_ID"
        End With
        myCat.Tables("TBL_031").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R018"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_104"
            .Columns.Append("GENRE_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("GENRE_ID").RelatedColumn = "GENRE_ID"
        End With
        myCat.Tables("TBL_501").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R019"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_101"
            .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("ARTIEST_ID").RelatedColumn = "ARTIEST_ID"
        End With
        ' R019, R020, R021, R022, R026, R027, R046, R047, R048, R052, R059 and R060 all give
        ' TBL_503 a parent. Its rows can therefore be removed by a cascade from any of the
        ' cascading parents among them.
        myCat.Tables("TBL_503").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R020"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_102"
            .Columns.Append("TITEL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("TITEL_ID").RelatedColumn = "TITEL_ID"
        End With
        myCat.Tables("TBL_503").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R021"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_104"
            .Columns.Append("GENRE_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("GENRE_ID").RelatedColumn = "GENRE_ID"
        End With
        myCat.Tables("TBL_503").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R022"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_106"
            .Columns.Append("KWALITEIT_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("KWALITEIT_ID").RelatedColumn = "KWALITEIT_ID"
        End With
        myCat.Tables("TBL_503").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R024"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_503"
            .Columns.Append("CREDIT_VERZAMELING_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            ' TBL_033.CREDIT_VERZAMELING_ID refers to TBL_503.CREDITVERZAMELING_ID, spelled
            ' without the second underscore. The parent column must exist under exactly that name.
            .Columns.Item("CREDIT_VERZAMELING_ID").RelatedColumn = "CREDITVERZAMELING_ID"
        End With
        myCat.Tables("TBL_033").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R025"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_034"
            .Columns.Append("CREDIT_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("CREDIT_ID").RelatedColumn = "CREDIT_ID"
        End With
        myCat.Tables("TBL_033").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R026"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            ' Like R009, this leaves the rules at their default. Deleting a TBL_014 row that
            ' TBL_503 still refers to is refused rather than cascaded.
            .RelatedTable = "TBL_014"
            .Columns.Append("MEDIUMTYPE_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("MEDIUMTYPE_ID").RelatedColumn = "MEDIUMTYPE_ID"
        End With
        myCat.Tables("TBL_503").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R027"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_103"
            .Columns.Append("COMPONIST_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("COMPONIST_ID").RelatedColumn = "COMPONIST_ID"
        End With
        myCat.Tables("TBL_503").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R028"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_026"
            .Columns.Append("ROL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("ROL_ID").RelatedColumn = "ROL_ID"
        End With
        myCat.Tables("TBL_032").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R036"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_101"
            .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("ARTIEST_ID").RelatedColumn = "ARTIEST_ID"
        End With
        myCat.Tables("TBL_032").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R041"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_101"
            .Columns.Append("ARTIEST_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("ARTIEST_ID").RelatedColumn = "ARTIEST_ID"
        End With
        myCat.Tables("TBL_034").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R042"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_026"
            .Columns.Append("ROL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("ROL_ID").RelatedColumn = "ROL_ID"
        End With
        myCat.Tables("TBL_034").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R043"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            ' TBL_028 depends on TBL_027, which itself depends on TBL_501 and TBL_101. A delete in
            ' TBL_101 can therefore cascade through TBL_027 into TBL_028.
            .RelatedTable = "TBL_027"
            .Columns.Append("BANDLID_ROLVERZAMELING_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("BANDLID_ROLVERZAMELING_ID").RelatedColumn = "BANDLID_ROLVERZAMELING_ID"
        End With
        myCat.Tables("TBL_028").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R044"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_501"
            .Columns.Append("BANDLID_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            ' TBL_024.BANDLID_ID refers to TBL_501.BAND_DATA_ID, so this relationship follows a
            ' third column of TBL_501 besides ARTIEST_ID and ROLVERZAMELING_ID.
            .Columns.Item("BANDLID_ID").RelatedColumn = "BAND_DATA_ID"
        End With
        myCat.Tables("TBL_024").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R045"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_026"
            .Columns.Append("ROL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("ROL_ID").RelatedColumn = "ROL_ID"
        End With
        myCat.Tables("TBL_028").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R046"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_102"
            .Columns.Append("COVERTITEL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            ' Together with R020, this gives TBL_503 two references to TBL_102 through TITEL_ID
            ' and COVERTITEL_ID. Deleting one TBL_102 row removes TBL_503 rows that match on
            ' either column.
            .Columns.Item("COVERTITEL_ID").RelatedColumn = "TITEL_ID"
        End With
        myCat.Tables("TBL_503").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R047"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_101"
            .Columns.Append("COVERARTIEST_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            ' R019 and this key both point TBL_503 at TBL_101.ARTIEST_ID, through ARTIEST_ID and
            ' COVERARTIEST_ID. For example, deleting artist X removes every TBL_503 row whose
            ' ARTIEST_ID or COVERARTIEST_ID equals X.
            .Columns.Item("COVERARTIEST_ID").RelatedColumn = "ARTIEST_ID"
        End With
        myCat.Tables("TBL_503").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R048"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_502"
            .Columns.Append("ALBUM_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            ' TBL_503 references TBL_502 through ALBUM_ID. A cascade from any parent of TBL_502,
            ' such as TBL_104 through R008, can therefore reach TBL_503 as well.
            .Columns.Item("ALBUM_ID").RelatedColumn = "ALBUM_ID"
        End With
        myCat.Tables("TBL_503").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R049"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_107"
            .Columns.Append("LAND_A_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            ' R049 and R050 link two columns of TBL_501, LAND_A_ID and LAND_B_ID, to the same
            ' parent column TBL_107.LAND_ID. Their key names must differ even though the parent is
            ' the same.
            .Columns.Item("LAND_A_ID").RelatedColumn = "LAND_ID"
        End With
        myCat.Tables("TBL_501").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R050"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_107"
            .Columns.Append("LAND_B_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("LAND_B_ID").RelatedColumn = "LAND_ID"
        End With
        myCat.Tables("TBL_501").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R051"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_108"
            .Columns.Append("TAAL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("TAAL_ID").RelatedColumn = "TAAL_ID"
        End With
        myCat.Tables("TBL_502").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R052"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_108"
            .Columns.Append("TAAL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("TAAL_ID").RelatedColumn = "TAAL_ID"
        End With
        myCat.Tables("TBL_503").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R053"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .DeleteRule = ADOX.RuleEnum.adRICascade
            .UpdateRule = ADOX.RuleEnum.adRICascade
            .RelatedTable = "TBL_101"
            .Columns.Append("LID_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("LID_ID").RelatedColumn = "ARTIEST_ID"
        End With
        myCat.Tables("TBL_027").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R054"
            ' The remaining ADOX keys from here on set no cascade rules. Their parent rows in
            ' TBL_503, TBL_109, TBL_110, TBL_111 and TBL_112 cannot be deleted while child rows
            ' still refer to them.
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .RelatedTable = "TBL_503"
            .Columns.Append("SOUND_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("SOUND_ID").RelatedColumn = "SOUND_ID"
        End With
        myCat.Tables("TBL_029").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R055"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .RelatedTable = "TBL_109"
            .Columns.Append("WINKEL_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("WINKEL_ID").RelatedColumn = "WINKEL_ID"
        End With
        myCat.Tables("TBL_502").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R056"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .RelatedTable = "TBL_110"
            .Columns.Append("PLAATS_A_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            ' R056 and R057 mirror R049 and R050, pairing PLAATS_A_ID and PLAATS_B_ID of TBL_501
            ' with the single parent column TBL_110.PLAATS_ID.
            .Columns.Item("PLAATS_A_ID").RelatedColumn = "PLAATS_ID"
        End With
        myCat.Tables("TBL_501").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R057"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .RelatedTable = "TBL_110"
            .Columns.Append("PLAATS_B_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("PLAATS_B_ID").RelatedColumn = "PLAATS_ID"
        End With
        myCat.Tables("TBL_501").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R058"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .RelatedTable = "TBL_111"
            .Columns.Append("FILM_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("FILM_ID").RelatedColumn = "FILM_ID"
        End With
        myCat.Tables("TBL_502").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R059"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .RelatedTable = "TBL_111"
            .Columns.Append("FILM_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("FILM_ID").RelatedColumn = "FILM_ID"
        End With
        myCat.Tables("TBL_503").Keys.Append(myKey)
        myKey = Nothing

        myKey = New ADOX.Key
        With myKey
            .Name = "R060"
            .Type = ADOX.KeyTypeEnum.adKeyForeign
            .RelatedTable = "TBL_112"
            .Columns.Append("MUZIEKUITGEVER_ID", ADOX.DataTypeEnum.adVarWChar, 0)
            .Columns.Item("MUZIEKUITGEVER_ID").RelatedColumn = "MUZIEKUITGEVER_ID"
        End With
        myCat.Tables("TBL_503").Keys.Append(myKey)
        myKey = Nothing

        ' The last relationships are created in Access SQL on the same connection instead of as
        ' ADOX keys. Without ON DELETE or ON UPDATE clauses, none of these constraints cascades.
        sql = "ALTER TABLE TBL_105 ADD CONSTRAINT R062 FOREIGN KEY (COUNTRY_ID) REFERENCES TBL_107(LAND_ID)"
        ' Execute runs the DDL immediately. If a column is missing, a type does not match, or the
        ' constraint name already exists, this raises an error and skips the remaining statements.
        myCat.ActiveConnection.Execute(sql)

        sql = "ALTER TABLE TBL_105 ADD CONSTRAINT R063 FOREIGN KEY (CITY_ID) REFERENCES TBL_110(PLAATS_ID)"
        myCat.ActiveConnection.Execute(sql)

        ' TBL_041 references TBL_502.IMAGE_COLLECTION_ID, so that TBL_502 column needs a unique
        ' index for this constraint to be accepted.
        sql = "ALTER TABLE TBL_041 ADD CONSTRAINT R064 FOREIGN KEY (IMAGE_COLLECTION_ID) REFERENCES TBL_502(IMAGE_COLLECTION_ID)"
        myCat.ActiveConnection.Execute(sql)

        sql = "ALTER TABLE TBL_501 ADD CONSTRAINT R065 FOREIGN KEY (TAAL_ID) REFERENCES TBL_108(TAAL_ID)"
        myCat.ActiveConnection.Execute(sql)

        ' R066 and R067 make both TBL_502 and TBL_503 depend on TBL_113.UITVOERING_ID, so a
        ' TBL_113 row in use by either table cannot be deleted.
        sql = "ALTER TABLE TBL_502 ADD CONSTRAINT R066 FOREIGN KEY (UITVOERING_ID) REFERENCES TBL_113(UITVOERING_ID)"
        myCat.ActiveConnection.Execute(sql)

        sql = "ALTER TABLE TBL_503 ADD CONSTRAINT R067 FOREIGN KEY (UITVOERING_ID) REFERENCES TBL_113(UITVOERING_ID)"
        myCat.ActiveConnection.Execute(sql)

        Finally
        ' Detaching the catalog before closing lets it stop holding the connection, so Close acts
        ' on a connection that nothing else is using.
        myCat.ActiveConnection = Nothing
        myCat = Nothing
        ' Closing here also runs when a key or statement above failed, so the file is released
        ' before the error reaches the caller.
        objCN.Close()
        End Try

    End Sub

End Module
