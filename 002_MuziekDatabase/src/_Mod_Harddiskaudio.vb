Imports System.IO
Imports MuziekDatabase.MuziekDatabase.Functions

Module _Mod_Harddiskaudio
	''' <summary>
	''' Returns 0 when the track row was found and updated, 1 when no TBL_503 row matches the old
	''' folder and file name, and 2 when qryRunSQL reports a positive code. Both paths must exist on
	''' disk so FileInfo can supply folder and name.
	''' </summary>
	Public Function funcRenameFileUpdateDatabase(ByVal _FileNameNew As String, _FileNameOld As String) As Short
		Dim qryLookupResult As New qryOutputLookUp
		Dim strSQL As String
		Dim i As Integer
		Dim _CD As Integer
		'MAAK FILEINFO VAN HET OUDE BESTAND
		Dim oldFileInfo As FileInfo = My.Computer.FileSystem.GetFileInfo(_FileNameOld)
		'MAAK FILEINFO VAN HET NIEUWE BESTAND
		Dim newFileInfo As FileInfo = My.Computer.FileSystem.GetFileInfo(_FileNameNew)
		Dim strOldPathName As String
		Dim strNewPathName As String
		' A three-character directory is a drive root such as "C:\". Its backslash is dropped
		' because the queries append one. For example, "C:\" becomes "C:" and then "C:\", while
		' "C:\Music" becomes "C:\Music\". Stored locations therefore always end with a single
		' backslash.
		If oldFileInfo.DirectoryName.ToString.Length = 3 Then
			strOldPathName = Replace(oldFileInfo.DirectoryName, "\", "")
		Else
			strOldPathName = oldFileInfo.DirectoryName
		End If
		If newFileInfo.DirectoryName.ToString.Length = 3 Then
			strNewPathName = Replace(newFileInfo.DirectoryName, "\", "")
		Else
			strNewPathName = newFileInfo.DirectoryName
		End If
		' Embedded double quotes are doubled so values stay inside the double-quoted SQL literals.
		' Both location and file name must match.
		qryLookupResult = qryDoLookUp("TRACK_ID", "TBL_503", "HDA_BESTAND_LOCATIE = """ & Replace(strOldPathName, """", """""") & "\"" AND TBL_503.HDA_BESTAND_NAAM = """ & Replace(oldFileInfo.Name, """", """""") & """", blConnectStatus)
		If qryLookupResult.intReturnvalue = 0 Then
			' On success, strResult holds the TRACK_ID. That row is then updated by its key rather
			' than by the old path.
			i = CInt(qryLookupResult.strResult)
			strSQL = "UPDATE TBL_503 SET TBL_503.HDA_BESTAND_LOCATIE = """ & Replace(strNewPathName, """", """""") & "\"", TBL_503.HDA_BESTAND_NAAM = """ & Replace(newFileInfo.Name, """", """""") & """ WHERE TBL_503.TRACK_ID = " & i & ";"
			_CD = qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")
			If _CD = 0 Then
				funcRenameFileUpdateDatabase = 0
			ElseIf _CD > 0 Then
				funcRenameFileUpdateDatabase = 2
			End If
		Else
			funcRenameFileUpdateDatabase = 1
		End If
	End Function
	''' <summary>
	''' Returns True only when the query succeeds and no album other than _CurrentAlbumID has this
	''' folder as HDA_LOCATIE. In cases 1 and 2 the result is never assigned, so it is the Boolean
	''' default False.
	''' </summary>
	Public Function funcCheckIfFolderIsKnownHDAAlbum(ByVal _strFolder As String, _CurrentAlbumID As Integer) As Boolean
		Dim qryDataSet As New qryOutputDataSet
		Dim _strSQL As String
		_strSQL = "SELECT TBL_502.ALBUM_ID FROM TBL_502 WHERE TBL_502.HDA_LOCATIE = """ _
			& Replace(_strFolder, """", """""") _
			& """ AND TBL_502.ALBUM_ID <> " _
			& _CurrentAlbumID
		'ZOEK OF ER EEN ANDER ALBUM IS MET DEZE LOCATIE
		qryDataSet = qryGetDataSet(_strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")
		Select Case qryDataSet.intReturnvalue
			Case 0
				If qryDataSet.dsResults.Tables(0).Rows.Count > 0 Then
					funcCheckIfFolderIsKnownHDAAlbum = False
				Else
					funcCheckIfFolderIsKnownHDAAlbum = True
				End If
				' The dataset is disposed only after its row count has been read.
				qryDataSet.dsResults.Dispose()
			Case 1
				' A return value of 1 is treated as a lost connection and recorded in the shared
				' flag.
				blDatabaseConnectionLost = True
			Case 2
				'NIKS GEVONDEN
		End Select
	End Function
	''' <summary>
	''' Adds one child node per subfolder under _trvwnX and recurses into each one with True, so the
	''' whole subtree is added. The calling form must have a ParentForm, because both forms' cursors
	''' are set.
	''' </summary>
	Public Sub subScanAndDoAddFolder(ByVal _strFolder As String, ByVal _blOpSubFolderChecken As Boolean, ByRef _trvwnX As TreeNode, ByRef _frmCalling As Form)
		Dim dirDirectory As DirectoryInfo
		_frmCalling.Cursor = Cursors.WaitCursor
		_frmCalling.ParentForm.Cursor = Cursors.WaitCursor
		_strFolder = ns_Functions.ReturnUniformPad(_strFolder)
		Dim blFolderExists As Boolean
		dirDirectory = New DirectoryInfo(_strFolder)
		If dirDirectory.Exists Then
			blFolderExists = True
		Else
			blFolderExists = False
			ErrorHandling(30286, _frmCalling.Text, _frmCalling, "")
		End If
		If _blOpSubFolderChecken And blFolderExists Then
			dirDirectory = New DirectoryInfo(_strFolder)
			If dirDirectory.Exists Then
				Try
					Dim _strFolders As List(Of String) = New List(Of String)()
					Dim dirNfo As DirectoryInfo
					dirDirectory = New DirectoryInfo(_strFolder)
					' If GetDirectories throws, for example on a folder that cannot be listed, the
					' catch shows the folder and message. Nodes already added are kept. Failures
					' inside nested calls are caught by their own Try.
					For Each dirNfo In dirDirectory.GetDirectories
						_strFolders.Add(dirNfo.FullName)
					Next
					' Sorting full paths orders sibling nodes alphabetically, because they share
					' the same parent prefix.
					_strFolders.Sort()
					For Each strFolder As String In _strFolders
						Dim sstrFolder As TreeNode = New TreeNode
						sstrFolder.ImageIndex = 1
						' The node text is the part after the last backslash, so "D:\Music\Album"
						' shows as "Album". The Tag keeps the normalised full path.
						sstrFolder.Text = Mid(strFolder, InStrRev(strFolder, "\") + 1)
						sstrFolder.Tag = ns_Functions.ReturnUniformPad(strFolder)
						_trvwnX.Nodes.Add(sstrFolder)
						subScanAndDoAddFolder(ns_Functions.ReturnUniformPad(strFolder), True, sstrFolder, _frmCalling)
					Next
				Catch ex As Exception
					MessageBox.Show(_strFolder & vbCrLf & ex.Message, _frmCalling.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
				End Try
			Else
				_frmCalling.Cursor = Cursors.Arrow
				_frmCalling.ParentForm.Cursor = Cursors.Arrow
				ErrorHandling(30286, _frmCalling.Text, _frmCalling, "")
			End If
		End If
		_frmCalling.Cursor = Cursors.Arrow
		_frmCalling.ParentForm.Cursor = Cursors.Arrow
	End Sub
	''' <summary>
	''' Ensures a system medium type named "Harddisk" exists and returns its MEDIUMTYPE_ID. A lookup
	''' result of 0 means none was found.
	''' </summary>
	Public Function funcAddMediumTypeHDA(ByRef _frmCalling As Form) As Integer
		Dim _intMediumType As Integer
		Dim strsql As String
		_intMediumType = ns_Functions.DoLookUp("MEDIUMTYPE_ID", "TBL_014", "NAME = ""Harddisk"" AND TBL_014.SYS_MEDIUMTYPE = TRUE")
		If _intMediumType = 0 Then
			' A non-system row already called "Harddisk" is renamed with an underscore prefix so
			' the name is free for the system row, and the user is notified.
			If ns_Functions.DoLookUp("MEDIUMTYPE_ID", "TBL_014", "NAME = ""Harddisk"" AND TBL_014.SYS_MEDIUMTYPE = FALSE") > 0 Then
				strsql = "UPDATE TBL_014 SET TBL_014.NAME = ""_______Harddisk""WHERE TBL_014.NAME = " & """" & "Harddisk" & """" & " AND TBL_014.SYS_MEDIUMTYPE = False;"
				ns_Functions.DoRunSQL(strsql, Mod_variabelen.pub_DB_Server_Type)
				ErrorHandling(30022, _frmCalling.Text, _frmCalling, "")
			End If
			' The new id is the current maximum plus one. For example, if the highest id is 7, the
			' new row gets 8.
			_intMediumType = ns_Functions.GetMax("MEDIUMTYPE_ID", "TBL_014", "") + 1
			strsql = "INSERT INTO TBL_014 ( MEDIUMTYPE_ID, NAME, MEDIUM_TYPE, COUNT_OF_DISCS_OR_SIDES, SYS_MEDIUMTYPE ) SELECT " & _intMediumType & " AS MEDIUMTYPE_ID, 'Harddisk' AS NAME, 'Harddisk' AS MEDIUM_TYPE, 1 AS COUNT_OF_DISCS_OR_SIDES, TRUE AS SYS_MEDIUMTYPE;"
			ns_Functions.DoRunSQL(strsql, Mod_variabelen.pub_DB_Server_Type)
		End If
		funcAddMediumTypeHDA = _intMediumType
	End Function
	''' <summary>
	''' Inserts a hard-disk album with id max+1 and returns that id. The result of DoRunSQL is not
	''' checked here.
	''' </summary>
	Public Function funcAddAlbum(ByVal _strAlbumLocation As String, ByVal _intAlbumArtiestID As Integer, ByVal _intAlbumTitelID As Integer, ByVal _intAlbumGenreID As Integer, ByVal _intMediumTypeID As Integer) As Integer
		Dim _intNewHDAAlbumID As Integer
		Dim strsql As String
		Dim _strNewDateIn As String = ""
		Dim _strNewDateChange As String = ""
		_intNewHDAAlbumID = ns_Functions.GetMax("ALBUM_ID", "TBL_502", "") + 1
		' MDB takes Now as converted to a string. MySQL gets year-month-day hours:minutes:seconds.
		' For any other server type, both dates remain empty strings.
		If pub_DB_Server_Type = "MDB" Then
			_strNewDateIn = Now()
			_strNewDateChange = _strNewDateIn
		ElseIf pub_DB_Server_Type = "MySQL" Then
			_strNewDateIn = Format(Now, "yyyy") & "-" & Format(Now, "MM") & "-" & Format(Now, "dd") & " " & Format(Now, "HH:mm:ss")
			_strNewDateChange = _strNewDateIn
		End If
		' Every new album is marked as in the collection and as HDA, with all other flags false,
		' and both date columns get the same value.
		strsql = "INSERT INTO TBL_502 ( ALBUM_ID, TITEL_ID, ARTIEST_ID, MEDIUMTYPE_ID, GENRE_ID, INCOMPLEET, GEREMASTERD, IN_VERZAMELING, ONGEMASTERD, CHECK_1, CHECK_2, CHECK_3, CHECK_4, CHECK_5, IS_HDA, HDA_LOCATIE, DATUM_IN, DATUM_WIJZIG ) " _
			& "SELECT " _
			& _intNewHDAAlbumID _
			& " AS ALBUM_ID, " _
			& _intAlbumTitelID _
			& " AS TITEL_ID, " _
			& _intAlbumArtiestID _
			& " AS ARTIEST_ID, " _
			& _intMediumTypeID _
			& " AS MEDIUMTYPE_ID, " _
			& _intAlbumGenreID _
			& " AS GENRE_ID, False AS INCOMPLEET, " _
			& "FALSE AS GEREMASTERD, TRUE AS IN_VERZAMELING, FALSE AS ONGEMASTERD, FALSE AS CHECK_1, FALSE AS CHECK_2, FALSE AS CHECK_3, FALSE AS CHECK_4, FALSE AS CHECK_5, TRUE AS IS_HDA ," _
			& """" _
			& Replace(_strAlbumLocation, """", """""") _
			& """" _
			& " AS HDA_LOCATIE, " _
			& """" _
			& _strNewDateIn _
			& """" _
			& " AS DATUM_IN, " _
			& """" _
			& _strNewDateChange _
			& """" _
			& " AS DATUM_WIJZIG;"
		ns_Functions.DoRunSQL(strsql, Mod_variabelen.pub_DB_Server_Type)
		funcAddAlbum = _intNewHDAAlbumID
	End Function
End Module
