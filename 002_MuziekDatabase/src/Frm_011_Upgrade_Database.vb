' Upgrades the music database schema to versions 13, 14 and 15, one method per version, and each
' method finishes by writing its version number into TBL_013. Version 13 opens its own ADODB
' connection to the file in pub_MDB_DatabaseVerbinding.DataSource and changes the schema through
' an ADOX catalog. Versions 14 and 15 send their ALTER, CREATE INDEX and UPDATE text to DoRunSQL
' together with pub_DB_Server_Type. Before each step a method adds a status line to lstStatus,
' selects it, and pumps window messages for one second. Each method writes only its own version
' number, so the version left in TBL_013 is that of whichever method ran last.
Imports ADOX
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_011
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Adds single-column lookup indexes to TBL_101 through TBL_108, adds three nullable text
	''' columns to TBL_013, and adds two TBL_017 rows. It then sets the version to 13, closing its
	''' private connection whatever the outcome.
	''' </summary>
	Public Sub DoUpgradeMDBTo13()
		'upgrade routine naar versie 13
		Dim sSQL As String
		Dim mCateg As Catalog = New Catalog
		Dim mConn As ADODB.Connection = New ADODB.Connection
		Dim mOB_Table As Table, mOB_Column As Column, mOB_Index As Index
		Dim IndexExists As Boolean
		Dim i As Short
		Dim tWatch As Stopwatch = New Stopwatch
		' Length of each pause in milliseconds. All of the method's pauses add up to several
		' seconds of fixed waiting.
		Const mcDelay As Integer = 1000

		lstStatus.Items.Add("Start upgrade-routine naar DB-versie 13.")
		' Selecting the newest item keeps the last status message visible as the list grows.
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1

		mConn.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & pub_MDB_DatabaseVerbinding.DataSource & ";Jet OLEDB:Engine Type=4;", , , -1)
		' The Try begins after Open, so the Finally closes the connection only when opening
		' succeeded, but it does so even if a later schema step throws.
		Try
		mCateg.ActiveConnection = mConn
		lstStatus.Items.Add("Aanpassen tabel TBL_101 ...")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		tWatch.Reset()
		tWatch.Start()
		' Busy-waits for mcDelay while DoEvents processes pending messages, so the status text
		' just added is painted and the form keeps responding during the pause.
		Do While tWatch.ElapsedMilliseconds < mcDelay
			System.Windows.Forms.Application.DoEvents()
		Loop
		tWatch.Stop()
		mOB_Table = mCateg.Tables("TBL_101")
		' The flag starts True and is cleared when an existing index already begins with ARTIEST.
		' It stays True, and a new index is built, only when no such index is found.
		IndexExists = True
		' When the table has no indexes, Count - 1 is -1 and the loop runs zero times. The flag
		' then stays True and the index is added.
		For i = 0 To CShort(mOB_Table.Indexes.Count - 1)
			mOB_Index = mOB_Table.Indexes(i)
			With mOB_Index
				' Only the first column of each index is compared. A composite index that leads
				' with ARTIEST counts as present, while one with ARTIEST in second place does not.
				If .Columns(0).Name = "ARTIEST" Then IndexExists = False
			End With
		Next i
		If IndexExists = True Then
			' The index is late-bound through Object. It is non-unique, not a primary key, and
			' named index_ plus the column name, so re-running this step after success adds
			' nothing.
			Dim mNewIndex As Object = New IndexClass
			With mNewIndex
				.Unique = False
				.PrimaryKey = False
				.Name = "index_ARTIEST"
				.Columns.Append("ARTIEST")
			End With
			mOB_Table.Indexes.Append(mNewIndex)
			mNewIndex = Nothing
		End If
		' Releasing the table reference before the next step ends this step's hold on the TBL_101
		' schema object.
		mOB_Table = Nothing

		lstStatus.Items.Add("Aanpassen tabel TBL_102 ...")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		tWatch.Reset()
		tWatch.Start()
		Do While tWatch.ElapsedMilliseconds < mcDelay
			System.Windows.Forms.Application.DoEvents()
		Loop
		tWatch.Stop()
		mOB_Table = mCateg.Tables("TBL_102")
		IndexExists = True
		' Same check-then-create pattern as TBL_101, here for TITEL. The remaining TBL_103 to
		' TBL_108 steps repeat it for COMPONIST, GENRE, LABEL, KWALITEIT, LAND and TAAL.
		For i = 0 To CShort(mOB_Table.Indexes.Count - 1)
			mOB_Index = mOB_Table.Indexes.Item(i)
			With mOB_Index
				If .Columns(0).Name = "TITEL" Then IndexExists = False
			End With
		Next i
		If IndexExists = True Then
			Dim mNewIndex As Object = New IndexClass
			With mNewIndex
				.Unique = False
				.PrimaryKey = False
				.Name = "index_TITEL"
				.Columns.Append("TITEL")
			End With
			mOB_Table.Indexes.Append(mNewIndex)
			mNewIndex = Nothing
		End If
		mOB_Table = Nothing

		lstStatus.Items.Add("Aanpassen tabel TBL_103 ...")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		tWatch.Reset()
		tWatch.Start()
		Do While tWatch.ElapsedMilliseconds < mcDelay
			System.Windows.Forms.Application.DoEvents()
		Loop
		tWatch.Stop()
		mOB_Table = mCateg.Tables("TBL_103")
		IndexExists = True
		For i = 0 To CShort(mOB_Table.Indexes.Count - 1)
			mOB_Index = mOB_Table.Indexes.Item(i)
			With mOB_Index
				If .Columns(0).Name = "COMPONIST" Then IndexExists = False
			End With
		Next i
		If IndexExists = True Then
			Dim mNewIndex As Object = New IndexClass
			With mNewIndex
				.Unique = False
				.PrimaryKey = False
				.Name = "index_COMPONIST"
				.Columns.Append("COMPONIST")
			End With
			mOB_Table.Indexes.Append(mNewIndex)
			mNewIndex = Nothing
		End If
		mOB_Table = Nothing

		lstStatus.Items.Add("Aanpassen tabel TBL_104 ...")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		tWatch.Reset()
		tWatch.Start()
		Do While tWatch.ElapsedMilliseconds < mcDelay
			System.Windows.Forms.Application.DoEvents()
		Loop
		tWatch.Stop()
		mOB_Table = mCateg.Tables("TBL_104")
		IndexExists = True
		For i = 0 To CShort(mOB_Table.Indexes.Count - 1)
			mOB_Index = mOB_Table.Indexes(i)
			With mOB_Index
				If .Columns(0).Name = "GENRE" Then IndexExists = False
			End With
		Next i
		If IndexExists = True Then
			Dim mNewIndex As Object = New IndexClass
			With mNewIndex
				.Unique = False
				.PrimaryKey = False
				.Name = "index_GENRE"
				.Columns.Append("GENRE")
			End With
			mOB_Table.Indexes.Append(mNewIndex)
			mNewIndex = Nothing
		End If
		mOB_Table = Nothing

		lstStatus.Items.Add("Aanpassen tabel TBL_105 ...")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		tWatch.Reset()
		tWatch.Start()
		Do While tWatch.ElapsedMilliseconds < mcDelay
			System.Windows.Forms.Application.DoEvents()
		Loop
		tWatch.Stop()
		mOB_Table = mCateg.Tables("TBL_105")
		IndexExists = True
		For i = 0 To CShort(mOB_Table.Indexes.Count - 1)
			mOB_Index = mOB_Table.Indexes(i)
			With mOB_Index
				If .Columns(0).Name = "LABEL" Then IndexExists = False
			End With
		Next i
		If IndexExists = True Then
			Dim mNewIndex As Object = New IndexClass
			With mNewIndex
				.Unique = False
				.PrimaryKey = False
				.Name = "index_LABEL"
				.Columns.Append("LABEL")
			End With
			mOB_Table.Indexes.Append(mNewIndex)
			mNewIndex = Nothing
		End If
		mOB_Table = Nothing

		lstStatus.Items.Add("Aanpassen tabel TBL_106 ...")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		tWatch.Reset()
		tWatch.Start()
		Do While tWatch.ElapsedMilliseconds < mcDelay
			System.Windows.Forms.Application.DoEvents()
		Loop
		tWatch.Stop()
		mOB_Table = mCateg.Tables("TBL_106")
		IndexExists = True
		For i = 0 To CShort(mOB_Table.Indexes.Count - 1)
			mOB_Index = mOB_Table.Indexes(i)
			With mOB_Index
				If .Columns(0).Name = "KWALITEIT" Then IndexExists = False
			End With
		Next i
		If IndexExists = True Then
			Dim mNewIndex As Object = New IndexClass
			With mNewIndex
				.Unique = False
				.PrimaryKey = False
				.Name = "index_KWALITEIT"
				.Columns.Append("KWALITEIT")
			End With
			mOB_Table.Indexes.Append(mNewIndex)
			mNewIndex = Nothing
		End If
		mOB_Table = Nothing

		lstStatus.Items.Add("Aanpassen tabel TBL_107 ...")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		tWatch.Reset()
		tWatch.Start()
		Do While tWatch.ElapsedMilliseconds < mcDelay
			System.Windows.Forms.Application.DoEvents()
		Loop
		tWatch.Stop()
		mOB_Table = mCateg.Tables("TBL_107")
		IndexExists = True
		For i = 0 To CShort(mOB_Table.Indexes.Count - 1)
			mOB_Index = mOB_Table.Indexes(i)
			With mOB_Index
				If .Columns(0).Name = "LAND" Then IndexExists = False
			End With
		Next i
		If IndexExists = True Then
			Dim mNewIndex As Object = New IndexClass
			With mNewIndex
				.Unique = False
				.PrimaryKey = False
				.Name = "index_LAND"
				.Columns.Append("LAND")
			End With
			mOB_Table.Indexes.Append(mNewIndex)
			mNewIndex = Nothing
		End If
		mOB_Table = Nothing

		lstStatus.Items.Add("Aanpassen tabel TBL_108 ...")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		tWatch.Reset()
		tWatch.Start()
		Do While tWatch.ElapsedMilliseconds < mcDelay
			System.Windows.Forms.Application.DoEvents()
		Loop
		tWatch.Stop()
		mOB_Table = mCateg.Tables("TBL_108")
		IndexExists = True
		For i = 0 To CShort(mOB_Table.Indexes.Count - 1)
			mOB_Index = mOB_Table.Indexes(i)
			With mOB_Index
				If .Columns(0).Name = "TAAL" Then IndexExists = False
			End With
		Next i
		If IndexExists = True Then
			Dim mNewIndex As Object = New IndexClass
			With mNewIndex
				.Unique = False
				.PrimaryKey = False
				.Name = "index_TAAL"
				.Columns.Append("TAAL")
			End With
			mOB_Table.Indexes.Append(mNewIndex)
			mNewIndex = Nothing
		End If
		mOB_Table = Nothing

		lstStatus.Items.Add("Aanpassen tabel TBL_013: toevoegen velden ...")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		lstStatus.Focus()
		tWatch.Reset()
		tWatch.Start()
		Do While tWatch.ElapsedMilliseconds < mcDelay
			System.Windows.Forms.Application.DoEvents()
		Loop
		tWatch.Stop()
		' Unlike the index steps, the column additions below do not check whether the column
		' already exists before appending it.
		mOB_Table = mCateg.Tables("TBL_013")
		mOB_Column = New ADOX.Column
		mOB_Column.Name = "TEXT_EDITOR_FONT"
		mOB_Column.Type = DataTypeEnum.adVarWChar
		mOB_Column.DefinedSize = 100
		mOB_Column.Attributes = ColumnAttributesEnum.adColNullable
		' The Column object already carries its name, type, size and nullable attribute, which are
		' set just above before it is appended.
		mOB_Table.Columns.Append(mOB_Column, DataTypeEnum.adVarWChar, 0)
		mOB_Column = Nothing
		mOB_Table = Nothing
		' The table is fetched again from the catalog before each append instead of reusing the
		' reference from the previous column.
		mOB_Table = mCateg.Tables("TBL_013")
		mOB_Column = New ADOX.Column
		mOB_Column.Name = "TEXT_EDITOR_FONTSIZE"
		mOB_Column.Type = DataTypeEnum.adVarWChar
		mOB_Column.DefinedSize = 3
		mOB_Column.Attributes = ColumnAttributesEnum.adColNullable
		mOB_Table.Columns.Append(mOB_Column, DataTypeEnum.adVarWChar, 0)
		mOB_Column = Nothing
		mOB_Table = Nothing
		mOB_Table = mCateg.Tables("TBL_013")
		mOB_Column = New ADOX.Column
		mOB_Column.Name = "TEXT_EDITOR_FONTCOLOR"
		mOB_Column.Type = DataTypeEnum.adVarWChar
		mOB_Column.DefinedSize = 25
		mOB_Column.Attributes = ColumnAttributesEnum.adColNullable
		mOB_Table.Columns.Append(mOB_Column, DataTypeEnum.adVarWChar, 0)
		mOB_Column = Nothing
		mOB_Table = Nothing

		lstStatus.Items.Add("Aanpassen tabel TBL_017 ...")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		tWatch.Reset()
		tWatch.Start()
		Do While tWatch.ElapsedMilliseconds < mcDelay
			System.Windows.Forms.Application.DoEvents()
		Loop
		tWatch.Stop()
		' INSERT ... SELECT without a FROM clause yields exactly one row. This adds a hidden TIJD
		' column entry for FRM_101 (width 100, index 8), and the next statement adds the same
		' entry for FRM_103, with no check for an existing entry.
		sSQL = "INSERT INTO TBL_017 " & _
					 "( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
					 "SELECT ""FRM_101"" AS FORM_NAME, ""TIJD"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 8 AS COLUMN_INDEX, ""Tijd"" AS COLUMN_FRIENDLY_NAME, 8 AS COLUMN_SHOW_INDEX;"
		DoRunSQL(sSQL, pub_DB_Server_Type)
		sSQL = "INSERT INTO TBL_017 " & _
					 "( FORM_NAME, COLUMN_NAME, COLUMN_SHOW, COLUMN_WIDTH, COLUMN_INDEX, COLUMN_FRIENDLY_NAME, COLUMN_SHOW_INDEX ) " & _
					 "SELECT ""FRM_103"" AS FORM_NAME, ""TIJD"" AS COLUMN_NAME, FALSE AS COLUMN_SHOW, 100 AS COLUMN_WIDTH, 8 AS COLUMN_INDEX, ""Tijd"" AS COLUMN_FRIENDLY_NAME, 8 AS COLUMN_SHOW_INDEX;"
		DoRunSQL(sSQL, pub_DB_Server_Type)

		lstStatus.Items.Add("Aanpassen tabel TBL_013 ...")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		'update versie en releasedatum
		sSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""13"", TBL_013.RELEASEDATUM = ""01-12-2009"""
		DoRunSQL(sSQL, pub_DB_Server_Type)

		tWatch.Reset()
		tWatch.Start()
		Do While tWatch.ElapsedMilliseconds < mcDelay
			System.Windows.Forms.Application.DoEvents()
		Loop
		tWatch.Stop()
		lstStatus.Items.Add("Upgrade-rountine naar DB-versie 13 klaar!")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		lstStatus.Refresh()
		lstStatus.Focus()
		Finally
			mConn.Close()
		End Try
	End Sub

	''' <summary>
	''' Unlike version 13, this method opens no connection and has no Try/Finally. All of its work
	''' goes through DoRunSQL.
	''' </summary>
	Public Sub DoUpgradeMDBTo14()
		Dim sSQL As String
		Dim tWatch As Stopwatch = New Stopwatch
		Const mcDelay As Integer = 1000

		lstStatus.Items.Add("Start upgrade-routine voor DB-versie 14.")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		lstStatus.Refresh()
		lstStatus.Focus()
		lstStatus.Items.Add("Aanpassen tabel TBL_013: toevoegen velden ...")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		tWatch.Reset()
		tWatch.Start()
		Do While tWatch.ElapsedMilliseconds < mcDelay
			System.Windows.Forms.Application.DoEvents()
		Loop
		tWatch.Stop()
		'toevoegen velden
		sSQL = "ALTER TABLE TBL_013 ADD COLUMN USE_GROUPING_FRM_101 BIT;"
		DoRunSQL(sSQL, pub_DB_Server_Type)
		sSQL = "ALTER TABLE TBL_013 ADD COLUMN USE_GROUPING_FRM_103 BIT;"
		DoRunSQL(sSQL, pub_DB_Server_Type)

		lstStatus.Items.Add("Aanpassen tabel TBL_502: toevoegen velden ...")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		tWatch.Reset()
		tWatch.Start()
		Do While tWatch.ElapsedMilliseconds < mcDelay
			System.Windows.Forms.Application.DoEvents()
		Loop
		tWatch.Stop()
		'toevoegen velden
		sSQL = "ALTER TABLE TBL_502 ADD COLUMN ONTVANGSTDATUM TEXT(10)"
		DoRunSQL(sSQL, pub_DB_Server_Type)

		'update versie en releasedatum
		sSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""14"", TBL_013.RELEASEDATUM = ""01-04-2011"""
		DoRunSQL(sSQL, pub_DB_Server_Type)

		tWatch.Reset()
		tWatch.Start()
		Do While tWatch.ElapsedMilliseconds < mcDelay
			System.Windows.Forms.Application.DoEvents()
		Loop
		tWatch.Stop()
		lstStatus.Items.Add("Upgrade-routine voor DB-versie 14 is klaar!")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		lstStatus.Refresh()
	End Sub

	''' <summary>
	''' Adds alias support to TBL_101 and three wizard yes/no settings to TBL_013, then sets the
	''' version to 15.
	''' </summary>
	Public Sub DoUpgradeMDBTo15()
		Dim sSQL As String
		Dim tWatch As Stopwatch = New Stopwatch
		Const mcDelay As Integer = 1000

		lstStatus.Items.Add("Start upgrade-routine voor DB-versie 15.")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		lstStatus.Refresh()
		lstStatus.Focus()
		lstStatus.Items.Add("Aanpassen tabel TBL_101: toevoegen velden ...")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		tWatch.Reset()
		tWatch.Start()
		Do While tWatch.ElapsedMilliseconds < mcDelay
			System.Windows.Forms.Application.DoEvents()
		Loop
		tWatch.Stop()
		'toevoegen velden
		sSQL = "ALTER TABLE TBL_101 ADD COLUMN IS_ALIAS YESNO NOT NULL;"
		DoRunSQL(sSQL, pub_DB_Server_Type)
		sSQL = "ALTER TABLE TBL_101 ADD COLUMN ALIAS_ARTIEST_ID INTEGER NOT NULL"
		DoRunSQL(sSQL, pub_DB_Server_Type)
		' With no WHERE clause, every artist row starts as its own alias. For example, a row with
		' ARTIEST_ID 7 gets ALIAS_ARTIEST_ID 7.
		sSQL = "UPDATE TBL_101 SET TBL_101.ALIAS_ARTIEST_ID = TBL_101.ARTIEST_ID"
		DoRunSQL(sSQL, pub_DB_Server_Type)
		' Non-unique index, so many rows may share one ALIAS_ARTIEST_ID.
		sSQL = "CREATE INDEX index_ALIAS_ARTIEST_ID ON TBL_101(ALIAS_ARTIEST_ID);"
		DoRunSQL(sSQL, pub_DB_Server_Type)

		lstStatus.Items.Add("Aanpassen tabel TBL_013: toevoegen velden ...")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		tWatch.Reset()
		tWatch.Start()
		Do While tWatch.ElapsedMilliseconds < mcDelay
			System.Windows.Forms.Application.DoEvents()
		Loop
		tWatch.Stop()
		'toevoegen velden
		sSQL = "ALTER TABLE TBL_013 ADD COLUMN WIZARD_ADD_COPY_KWALITEIT YESNO NOT NULL;"
		DoRunSQL(sSQL, pub_DB_Server_Type)
		sSQL = "ALTER TABLE TBL_013 ADD COLUMN WIZARD_ADD_COPY_TAAL YESNO NOT NULL;"
		DoRunSQL(sSQL, pub_DB_Server_Type)
		sSQL = "ALTER TABLE TBL_013 ADD COLUMN WIZARD_ADD_COPY_GENRE YESNO NOT NULL;"
		DoRunSQL(sSQL, pub_DB_Server_Type)

		'update versie en releasedatum
		sSQL = "UPDATE TBL_013 SET TBL_013.VERSIE = ""15"", TBL_013.RELEASEDATUM = ""01-08-2011"""
		DoRunSQL(sSQL, pub_DB_Server_Type)

		tWatch.Reset()
		tWatch.Start()
		Do While tWatch.ElapsedMilliseconds < mcDelay
			System.Windows.Forms.Application.DoEvents()
		Loop
		tWatch.Stop()
		lstStatus.Items.Add("Upgrade-routine voor DB-versie 15 is klaar!")
		lstStatus.SelectedIndex = lstStatus.Items.Count - 1
		' Refresh repaints the list at once so the completion message shows without waiting for
		' the next message loop.
		lstStatus.Refresh()
	End Sub

End Class
