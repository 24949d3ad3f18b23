' Adds foreign-key relationships between the numbered tables of an existing Access database file,
' opened through the ACE OLE DB provider with the password kept in strGlobalAccess2k16Password.
' The file is opened with one ADODB connection, and an ADOX catalog is bound to it. Most
' relationships are built as ADOX Key objects, each appended to the Keys collection of the table
' that holds the referencing column. The last two are added with ALTER TABLE statements run on the
' same connection. Every table and column named here must already exist, because the method
' creates none of them.
Imports ADOX

Partial Module _Mod_Access2k16

#Region "CREATE DATABASE"

    ''' <summary>
    ''' _Filename is the full path of the database file. No transaction wraps the appends, so if one
    ''' fails, the keys appended before it stay in the file and the exception reaches the caller.
    ''' Running the method again on the same file makes the first Append collide with the existing
    ''' R001 relationship.
    ''' </summary>
    Sub subCreateForeignKeysMigrateToAccess2k16(ByVal _Filename As String)

        ' This flag only guards the key-building block. It is False only on the connect path, and
        ' that path rethrows anyway.
        Dim bolDBExists As Boolean
        Dim cat As New Catalog
        Dim con As New ADODB.Connection

        Try
            ' The password comes from a module-level global, and User Id=admin with an empty
            ' Password is the default Access workgroup login. A wrong password or a missing file
            ' makes con.Open throw.
            con.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & _Filename & ";Jet OLEDB:Database Password=" & strGlobalAccess2k16Password & ";User Id=admin;Password=;"

            con.Open()
            ' Binding the catalog to the open connection makes cat.Tables reflect this file. Every
            ' Keys.Append and the two Execute calls below need this binding.
            cat.ActiveConnection = con

            bolDBExists = True
        Catch ex As Exception
            bolDBExists = False
            ' The rethrow means a failed open never reaches the If below. Callers see the
            ' provider's exception rather than a silent return.
            Throw
        End Try

        If bolDBExists = True Then

            ' One variable is reused, but a new Key object is created for every relationship. An
            ' appended Key belongs to the table's Keys collection and is not refilled.
            Dim key As New Key
            Dim strSQL As String

            Try
            ' Create keys in table TBL_501 for the field ARTIEST_ID.
            With key
                ' Relationship names run from R001 to R060 with gaps. They must be unique within
                ' the database, not just within the table.
                .Name = "R001"
                .Type = KeyTypeEnum.adKeyForeign
                ' With cascade rules, deleting an artist row in TBL_101 also deletes the TBL_501
                ' rows whose ARTIEST_ID matches it. Changing that TBL_101 ARTIEST_ID rewrites the
                ' matching TBL_501 values.
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_101"
                ' Columns.Append names the referencing column in the child table, TBL_501 here,
                ' and RelatedColumn below names the referenced column in RelatedTable. The
                ' adVarWChar type marks these IDs as text, so both sides are expected to be text
                ' columns.
                .Columns.Append("ARTIEST_ID", DataTypeEnum.adVarWChar)
                .Columns("ARTIEST_ID").RelatedColumn = "ARTIEST_ID"
            End With
            ' The key is appended to the child table, the one holding the foreign column, not to
            ' RelatedTable. The referenced TBL_101 column normally needs a primary key or unique
            ' index, or Access refuses the relationship.
            cat.Tables("TBL_501").Keys.Append(key)
            ' Dropping the reference after each Append keeps a new Key from inheriting columns or
            ' rules from the previous one.
            key = Nothing

            ' Create keys in table TBL_025 for the field RV_ID.
            key = New Key
            With key
                .Name = "R005"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_501"
                .Columns.Append("RV_ID", DataTypeEnum.adVarWChar)
                ' The column names need not match. Here RV_ID in TBL_025 points at
                ' ROLVERZAMELING_ID in TBL_501.
                .Columns("RV_ID").RelatedColumn = "ROLVERZAMELING_ID"
            End With
            cat.Tables("TBL_025").Keys.Append(key)
            key = Nothing

            ' A table can carry several keys. TBL_025 gets R005 toward TBL_501 and R006 toward
            ' TBL_026, so a TBL_025 row needs valid values in both parents.
            key = New Key
            With key
                .Name = "R006"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_026"
                .Columns.Append("ROL_ID", DataTypeEnum.adVarWChar)
                .Columns("ROL_ID").RelatedColumn = "ROL_ID"
            End With
            cat.Tables("TBL_025").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_502 for the field GENRE_ID.
            key = New Key
            With key
                .Name = "R008"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_104"
                .Columns.Append("GENRE_ID", DataTypeEnum.adVarWChar)
                .Columns("GENRE_ID").RelatedColumn = "GENRE_ID"
            End With
            cat.Tables("TBL_502").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_502 for the field MEDIUMTYPE_ID.
            key = New Key
            With key
                .Name = "R009"
                .Type = KeyTypeEnum.adKeyForeign
                ' R009 sets no DeleteRule or UpdateRule, so ADOX uses its default of no action. A
                ' TBL_014 row still referenced from TBL_502 cannot be deleted, and its
                ' MEDIUMTYPE_ID cannot be changed.
                .RelatedTable = "TBL_014"
                .Columns.Append("MEDIUMTYPE_ID", DataTypeEnum.adVarWChar)
                .Columns("MEDIUMTYPE_ID").RelatedColumn = "MEDIUMTYPE_ID"
            End With
            cat.Tables("TBL_502").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_502 for the field TITEL_ID.
            key = New Key
            With key
                .Name = "R010"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_102"
                .Columns.Append("TITEL_ID", DataTypeEnum.adVarWChar)
                .Columns("TITEL_ID").RelatedColumn = "TITEL_ID"
            End With
            cat.Tables("TBL_502").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_027 for the field BAND_ID.
            key = New Key
            With key
                .Name = "R011"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_501"
                .Columns.Append("BAND_ID", DataTypeEnum.adVarWChar)
                ' BAND_ID in TBL_027 refers to the column BANDLID_ID of TBL_501, not to a column
                ' of the same name.
                .Columns("BAND_ID").RelatedColumn = "BANDLID_ID"
            End With
            cat.Tables("TBL_027").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_502 for the field LABEL_ID.
            key = New Key
            With key
                .Name = "R013"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_105"
                .Columns.Append("LABEL_ID", DataTypeEnum.adVarWChar)
                .Columns("LABEL_ID").RelatedColumn = "LABEL_ID"
            End With
            cat.Tables("TBL_502").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_502 for the field ARTIEST_ID.
            key = New Key
            With key
                .Name = "R014"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_101"
                .Columns.Append("ARTIEST_ID", DataTypeEnum.adVarWChar)
                .Columns("ARTIEST_ID").RelatedColumn = "ARTIEST_ID"
            End With
            cat.Tables("TBL_502").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_502 for the field KWALITEIT_ID.
            key = New Key
            With key
                .Name = "R015"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_106"
                .Columns.Append("KWALITEIT_ID", DataTypeEnum.adVarWChar)
                .Columns("KWALITEIT_ID").RelatedColumn = "KWALITEIT_ID"
            End With
            cat.Tables("TBL_502").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_031 for the field CREDIT_VERZAMELING_ID.
            key = New Key
            With key
                .Name = "R016"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                ' TBL_502 is a parent here, although the keys above made it a child. Cascades
                ' therefore chain: deleting a TBL_101 artist deletes its TBL_502 rows through
                ' R014, and each of those deletes the TBL_031 rows that share its
                ' CREDIT_VERZAMELING_ID through R016.
                .RelatedTable = "TBL_502"
                .Columns.Append("CREDIT_VERZAMELING_ID", DataTypeEnum.adVarWChar)
                .Columns("CREDIT_VERZAMELING_ID").RelatedColumn = "CREDIT_VERZAMELING_ID"
            End With
            cat.Tables("TBL_031").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_031 for the field CREDIT_ID.
            key = New Key
            With key
                .Name = "R017"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                ' CREDIT_ID in TBL_031 points at TBL_032, while the same-named column in TBL_033
                ' points at TBL_034 further down. Same column names therefore do not imply the
                ' same parent.
                .RelatedTable = "TBL_032"
                .Columns.Append("CREDIT_ID", DataTypeEnum.adVarWChar)
                .Columns("CREDIT_ID").RelatedColumn = "CREDIT_ID"
            End With
            cat.Tables("TBL_031").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_501 for the field GENRE_ID.
            key = New Key
            With key
                .Name = "R018"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_104"
                .Columns.Append("GENRE_ID", DataTypeEnum.adVarWChar)
                .Columns("GENRE_ID").RelatedColumn = "GENRE_ID"
            End With
            cat.Tables("TBL_501").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_503 for the field ARTIEST_ID.
            key = New Key
            With key
                ' TBL_503 has the most relationships in this method. It gets keys toward TBL_101,
                ' TBL_102, TBL_104, TBL_106, TBL_014, TBL_103, TBL_502, TBL_108, TBL_111 and
                ' TBL_112, so an insert into it needs a matching row in each referenced table.
                .Name = "R019"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_101"
                .Columns.Append("ARTIEST_ID", DataTypeEnum.adVarWChar)
                .Columns("ARTIEST_ID").RelatedColumn = "ARTIEST_ID"
            End With
            cat.Tables("TBL_503").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_503 for the field TITEL_ID.
            key = New Key
            With key
                .Name = "R020"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_102"
                .Columns.Append("TITEL_ID", DataTypeEnum.adVarWChar)
                .Columns("TITEL_ID").RelatedColumn = "TITEL_ID"
            End With
            cat.Tables("TBL_503").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_503 for the field GENRE_ID.
            key = New Key
            With key
                .Name = "R021"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_104"
                .Columns.Append("GENRE_ID", DataTypeEnum.adVarWChar)
                .Columns("GENRE_ID").RelatedColumn = "GENRE_ID"
            End With
            cat.Tables("TBL_503").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_503 for the field KWALITEIT_ID.
            key = New Key
            With key
                .Name = "R022"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_106"
                .Columns.Append("KWALITEIT_ID", DataTypeEnum.adVarWChar)
                .Columns("KWALITEIT_ID").RelatedColumn = "KWALITEIT_ID"
            End With
            cat.Tables("TBL_503").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_033 for the field CREDIT_VERZAMELING_ID.
            key = New Key
            With key
                .Name = "R024"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_503"
                .Columns.Append("CREDIT_VERZAMELING_ID", DataTypeEnum.adVarWChar)
                ' The parent column is spelled without the middle underscore
                ' (CREDITVERZAMELING_ID), unlike the child column. Both names must match the real
                ' columns, or Append throws.
                .Columns("CREDIT_VERZAMELING_ID").RelatedColumn = "CREDITVERZAMELING_ID"
            End With
            cat.Tables("TBL_033").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_033 for the field CREDIT_ID.
            key = New Key
            With key
                .Name = "R025"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_034"
                .Columns.Append("CREDIT_ID", DataTypeEnum.adVarWChar)
                .Columns("CREDIT_ID").RelatedColumn = "CREDIT_ID"
            End With
            cat.Tables("TBL_033").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_503 for the field MEDIUMTYPE_ID.
            key = New Key
            With key
                .Name = "R026"
                .Type = KeyTypeEnum.adKeyForeign
                ' Like R009, R026 leaves the rules at no action, so media-type rows stay protected
                ' from deletion while TBL_503 refers to them.
                .RelatedTable = "TBL_014"
                .Columns.Append("MEDIUMTYPE_ID", DataTypeEnum.adVarWChar)
                .Columns("MEDIUMTYPE_ID").RelatedColumn = "MEDIUMTYPE_ID"
            End With
            cat.Tables("TBL_503").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_503 for the field COMPONIST_ID.
            key = New Key
            With key
                .Name = "R027"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_103"
                .Columns.Append("COMPONIST_ID", DataTypeEnum.adVarWChar)
                .Columns("COMPONIST_ID").RelatedColumn = "COMPONIST_ID"
            End With
            cat.Tables("TBL_503").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_032 for the field ROL_ID.
            key = New Key
            With key
                ' TBL_026 is referenced by ROL_ID from four tables (TBL_025, TBL_032, TBL_034 and
                ' TBL_028), all with cascade. Deleting one role removes matching rows in every one
                ' of them.
                .Name = "R028"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_026"
                .Columns.Append("ROL_ID", DataTypeEnum.adVarWChar)
                .Columns("ROL_ID").RelatedColumn = "ROL_ID"
            End With
            cat.Tables("TBL_032").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_032 for the field ARTIEST_ID.
            key = New Key
            With key
                .Name = "R036"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_101"
                .Columns.Append("ARTIEST_ID", DataTypeEnum.adVarWChar)
                .Columns("ARTIEST_ID").RelatedColumn = "ARTIEST_ID"
            End With
            cat.Tables("TBL_032").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_034 for the field ARTIEST_ID.
            key = New Key
            With key
                .Name = "R041"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_101"
                .Columns.Append("ARTIEST_ID", DataTypeEnum.adVarWChar)
                .Columns("ARTIEST_ID").RelatedColumn = "ARTIEST_ID"
            End With
            cat.Tables("TBL_034").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_034 for the field ROL_ID.
            key = New Key
            With key
                .Name = "R042"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_026"
                .Columns.Append("ROL_ID", DataTypeEnum.adVarWChar)
                .Columns("ROL_ID").RelatedColumn = "ROL_ID"
            End With
            cat.Tables("TBL_034").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_028 for the field BANDLID_ROLVERZAMELING_ID.
            key = New Key
            With key
                .Name = "R043"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_027"
                .Columns.Append("BANDLID_ROLVERZAMELING_ID", DataTypeEnum.adVarWChar)
                ' TBL_028 hangs off TBL_027, which in turn hangs off TBL_501 and TBL_101. Deleting
                ' a TBL_501 row can therefore cascade through R011 to TBL_027 and then through
                ' R043 to TBL_028.
                .Columns("BANDLID_ROLVERZAMELING_ID").RelatedColumn = "BANDLID_ROLVERZAMELING_ID"
            End With
            cat.Tables("TBL_028").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_024 for the field BANDLID_ID.
            key = New Key
            With key
                .Name = "R044"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_501"
                .Columns.Append("BANDLID_ID", DataTypeEnum.adVarWChar)
                ' BANDLID_ID in TBL_024 refers to BAND_DATA_ID of TBL_501, a different TBL_501
                ' column from the one TBL_027's BAND_ID uses.
                .Columns("BANDLID_ID").RelatedColumn = "BAND_DATA_ID"
            End With
            cat.Tables("TBL_024").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_028 for the field ROL_ID.
            key = New Key
            With key
                .Name = "R045"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_026"
                .Columns.Append("ROL_ID", DataTypeEnum.adVarWChar)
                .Columns("ROL_ID").RelatedColumn = "ROL_ID"
            End With
            cat.Tables("TBL_028").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_503 for the field COVERTITEL_ID.
            key = New Key
            With key
                .Name = "R046"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_102"
                .Columns.Append("COVERTITEL_ID", DataTypeEnum.adVarWChar)
                ' COVERTITEL_ID is a second link from TBL_503 to TBL_102, next to TITEL_ID in
                ' R020. A title row can be referenced through either column, and cascade acts
                ' through both.
                .Columns("COVERTITEL_ID").RelatedColumn = "TITEL_ID"
            End With
            cat.Tables("TBL_503").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_503 for the field COVERARTIEST_ID.
            key = New Key
            With key
                .Name = "R047"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_101"
                .Columns.Append("COVERARTIEST_ID", DataTypeEnum.adVarWChar)
                ' As with titles, TBL_503 gets a second key to TBL_101 through COVERARTIEST_ID, in
                ' addition to R019 on ARTIEST_ID.
                .Columns("COVERARTIEST_ID").RelatedColumn = "ARTIEST_ID"
            End With
            cat.Tables("TBL_503").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_503 for the field ALBUM_ID.
            key = New Key
            With key
                .Name = "R048"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_502"
                .Columns.Append("ALBUM_ID", DataTypeEnum.adVarWChar)
                ' R048 makes each TBL_503 row depend on an ALBUM_ID in TBL_502, with cascade.
                ' Deleting an album row in TBL_502 deletes its TBL_503 rows as well.
                .Columns("ALBUM_ID").RelatedColumn = "ALBUM_ID"
            End With
            cat.Tables("TBL_503").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_501 for the field LAND_A_ID.
            key = New Key
            With key
                .Name = "R049"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_107"
                .Columns.Append("LAND_A_ID", DataTypeEnum.adVarWChar)
                ' Two keys, R049 and R050, tie TBL_501 to TBL_107 through LAND_A_ID and LAND_B_ID.
                ' Both columns must hold either a valid LAND_ID or no value.
                .Columns("LAND_A_ID").RelatedColumn = "LAND_ID"
            End With
            cat.Tables("TBL_501").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_501 for the field LAND_B_ID.
            key = New Key
            With key
                .Name = "R050"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_107"
                .Columns.Append("LAND_B_ID", DataTypeEnum.adVarWChar)
                .Columns("LAND_B_ID").RelatedColumn = "LAND_ID"
            End With
            cat.Tables("TBL_501").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_502 for the field TAAL_ID.
            key = New Key
            With key
                .Name = "R051"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_108"
                .Columns.Append("TAAL_ID", DataTypeEnum.adVarWChar)
                ' TBL_108 is referenced from both TBL_502 (R051) and TBL_503 (R052), so one
                ' TAAL_ID change cascades into both tables.
                .Columns("TAAL_ID").RelatedColumn = "TAAL_ID"
            End With
            cat.Tables("TBL_502").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_503 for the field TAAL_ID.
            key = New Key
            With key
                .Name = "R052"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_108"
                .Columns.Append("TAAL_ID", DataTypeEnum.adVarWChar)
                .Columns("TAAL_ID").RelatedColumn = "TAAL_ID"
            End With
            cat.Tables("TBL_503").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_027 for the field LID_ID.
            key = New Key
            With key
                .Name = "R053"
                .Type = KeyTypeEnum.adKeyForeign
                .DeleteRule = RuleEnum.adRICascade
                .UpdateRule = RuleEnum.adRICascade
                .RelatedTable = "TBL_101"
                .Columns.Append("LID_ID", DataTypeEnum.adVarWChar)
                ' LID_ID in TBL_027 also points at ARTIEST_ID in TBL_101. A TBL_027 row therefore
                ' depends on TBL_101 directly through R053 and on TBL_501 through R011.
                .Columns("LID_ID").RelatedColumn = "ARTIEST_ID"
            End With
            cat.Tables("TBL_027").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_029 for the field SOUND_ID.
            key = New Key
            With key
                .Name = "R054"
                .Type = KeyTypeEnum.adKeyForeign
                ' From R054 on, every key leaves the rules at no action. A TBL_503 row referenced
                ' from TBL_029 through SOUND_ID cannot be deleted until those TBL_029 rows are
                ' gone.
                .RelatedTable = "TBL_503"
                .Columns.Append("SOUND_ID", DataTypeEnum.adVarWChar)
                .Columns("SOUND_ID").RelatedColumn = "SOUND_ID"
            End With
            cat.Tables("TBL_029").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_502 for the field WINKEL_ID.
            key = New Key
            With key
                .Name = "R055"
                .Type = KeyTypeEnum.adKeyForeign
                ' With no cascade on R055, a TBL_109 row still used by a TBL_502 row cannot be
                ' deleted, and its WINKEL_ID cannot be changed.
                .RelatedTable = "TBL_109"
                .Columns.Append("WINKEL_ID", DataTypeEnum.adVarWChar)
                .Columns("WINKEL_ID").RelatedColumn = "WINKEL_ID"
            End With
            cat.Tables("TBL_502").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_501 for the field PLAATS_A_ID.
            key = New Key
            With key
                .Name = "R056"
                .Type = KeyTypeEnum.adKeyForeign
                .RelatedTable = "TBL_110"
                .Columns.Append("PLAATS_A_ID", DataTypeEnum.adVarWChar)
                ' PLAATS_A_ID and PLAATS_B_ID (R056 and R057) mirror the two LAND columns and both
                ' refer to PLAATS_ID in TBL_110, without cascade.
                .Columns("PLAATS_A_ID").RelatedColumn = "PLAATS_ID"
            End With
            cat.Tables("TBL_501").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_501 for the field PLAATS_B_ID.
            key = New Key
            With key
                .Name = "R057"
                .Type = KeyTypeEnum.adKeyForeign
                .RelatedTable = "TBL_110"
                .Columns.Append("PLAATS_B_ID", DataTypeEnum.adVarWChar)
                .Columns("PLAATS_B_ID").RelatedColumn = "PLAATS_ID"
            End With
            cat.Tables("TBL_501").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_502 for the field FILM_ID.
            key = New Key
            With key
                .Name = "R058"
                .Type = KeyTypeEnum.adKeyForeign
                .RelatedTable = "TBL_111"
                .Columns.Append("FILM_ID", DataTypeEnum.adVarWChar)
                ' FILM_ID from TBL_502 (R058) and TBL_503 (R059) both refer to TBL_111, and
                ' neither cascades.
                .Columns("FILM_ID").RelatedColumn = "FILM_ID"
            End With
            cat.Tables("TBL_502").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_503 for the field FILM_ID.
            key = New Key
            With key
                .Name = "R059"
                .Type = KeyTypeEnum.adKeyForeign
                .RelatedTable = "TBL_111"
                .Columns.Append("FILM_ID", DataTypeEnum.adVarWChar)
                .Columns("FILM_ID").RelatedColumn = "FILM_ID"
            End With
            cat.Tables("TBL_503").Keys.Append(key)
            key = Nothing

            ' Create keys in table TBL_503 for the field MUZIEKUITGEVER_ID.
            key = New Key
            With key
                .Name = "R060"
                .Type = KeyTypeEnum.adKeyForeign
                ' R060 is the last key built through ADOX. It protects TBL_112 rows from deletion
                ' while TBL_503 rows still refer to them.
                .RelatedTable = "TBL_112"
                .Columns.Append("MUZIEKUITGEVER_ID", DataTypeEnum.adVarWChar)
                .Columns("MUZIEKUITGEVER_ID").RelatedColumn = "MUZIEKUITGEVER_ID"
            End With
            cat.Tables("TBL_503").Keys.Append(key)
            key = Nothing


            ' These two relationships are created with Jet DDL instead of Key objects. No
            ' constraint name is given, so the engine generates one, and no ON DELETE or ON UPDATE
            ' clause is given, so they do not cascade.
            strSQL = "ALTER TABLE TBL_105 ADD FOREIGN KEY (COUNTRY_ID) REFERENCES TBL_107(LAND_ID)"

            ' ActiveConnection is the same con opened above, so the statement runs against the
            ' same file as the ADOX appends.
            cat.ActiveConnection.Execute(strSQL)


            ' TBL_105 gets two references, COUNTRY_ID to TBL_107 and CITY_ID to TBL_110. These are
            ' the same parents that the LAND and PLAATS keys of TBL_501 use.
            strSQL = "ALTER TABLE TBL_105 ADD FOREIGN KEY (CITY_ID) REFERENCES TBL_110(PLAATS_ID)"

            cat.ActiveConnection.Execute(strSQL)

            ' The catalog is detached from the connection before the connection is closed, so it
            ' no longer holds the connection.
            cat.ActiveConnection = Nothing
            cat = Nothing

            ' On the normal path the connection is closed here, and the Finally check then sees it
            ' already closed and does nothing.
            con.Close()

            Finally
                ' The Finally has no Catch, so a failed Append or Execute still propagates to the
                ' caller after the connection is closed. The state check is needed because closing
                ' an already closed ADO connection raises an error.
                If con.State <> ADODB.ObjectStateEnum.adStateClosed Then con.Close()
            End Try

        End If


    End Sub


#End Region

End Module
