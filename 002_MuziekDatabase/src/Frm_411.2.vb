Imports System.ComponentModel
Imports System.IO
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_411
	Inherits System.Windows.Forms.Form

#Region "Form events and initialization"

#Region "subInitialize"
	''' <summary>
	''' Builds the tree under one pseudo-root from the TBL_009 source folders ordered by
	''' BRONMAP_PRIO, sets the toolbar for the pseudo-root selection and starts one watcher per
	''' source folder. Folders that do not exist on disk are left out of the tree, lstBronMappen and
	''' the watchers.
	''' </summary>
	Private Sub Frm_411_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown    'Needs Frm_000 to be visible
		Me.Cursor = Cursors.WaitCursor
		Frm_000.Cursor = Cursors.WaitCursor
		Threading.Thread.Sleep(50)

		subLocalGetLayOutSettings()

		trvwFolders.Nodes.Clear()
		tsslAction.Text = ""
		tspbProgress.Visible = False

		'Add a pseudo-root node
		Dim pseudoRootNode As New CustomTreeNode_A
		pseudoRootNode.ImageIndex = 3
		pseudoRootNode.Tag = ""
		pseudoRootNode.Text = "Mijn bronmappen"
		pseudoRootNode.ImageKey = "MuziekDatabaseVerkennerMyBronMappen"
		pseudoRootNode.SelectedImageKey = "MuziekDatabaseVerkennerMyBronMappen"
		pseudoRootNode.Name = "Mijn bronmappen"
		pseudoRootNode.BronmapPrio = -1
		pseudoRootNode.IsRootNode = True
		pseudoRootNode.Path = "Root"
		trvwFolders.Nodes.Add(pseudoRootNode)

		Dim strSQL As String


		'Get the bronmappen and add them as children
		strSQL = "SELECT TBL_009.BRONMAP_ID, TBL_009.BRONMAP_PATH, TBL_009.BRONMAP_PRIO" &
				 " FROM TBL_009 ORDER BY TBL_009.BRONMAP_PRIO;"
		Dim rtrnDtst_001 = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")
		' On a non-zero return the pseudo-root stays without children, and the branch below that
		' disables every button runs.
		If rtrnDtst_001.intReturnvalue = 0 Then
			For Each dr_001 As DataRow In rtrnDtst_001.dsResults.Tables(0).Rows
				Dim sPath As String = dr_001("BRONMAP_PATH")
				Dim folder_001 As New DirectoryInfo(sPath)
				If folder_001.Exists Then
					' lstBronMappen keeps the path as stored in the database, not the converted
					' form used by the tree.
					lstBronMappen.Add(dr_001("BRONMAP_PATH"))
					Dim folderTreeNode As New CustomTreeNode_A
					folderTreeNode.ImageIndex = 0
					' Tag, Text, Name and Path all hold the same converted path. Name is the key
					' for the history and for Nodes.Find, and Tag becomes the watcher path.
					folderTreeNode.Tag = ReturnReverseUniformPad(sPath)
					folderTreeNode.Text = ReturnReverseUniformPad(sPath)
					folderTreeNode.ImageKey = "MuziekDatabaseVerkennerFolder"
					folderTreeNode.SelectedImageKey = "MuziekDatabaseVerkennerFolder"
					folderTreeNode.Name = ReturnReverseUniformPad(sPath)
					folderTreeNode.BronmapPrio = dr_001("BRONMAP_PRIO")
					folderTreeNode.IsBronMap = True
					folderTreeNode.Path = ReturnReverseUniformPad(sPath)
					pseudoRootNode.Nodes.Add(folderTreeNode)

					'Add a temp node to show the expand sign
					Dim arrFolder_001() As String = Directory.GetDirectories(sPath, "*", SearchOption.TopDirectoryOnly)
					' The TEMP child only shows the expand sign and is added only when the folder
					' has at least one subfolder. It has no Name or Path.
					If arrFolder_001.Length > 0 Then
						Dim tempNode As New CustomTreeNode_A
						tempNode.Tag = "TEMP"
						folderTreeNode.Nodes.Add(tempNode)
					End If
				Else
				End If
			Next
		Else
			'Error
		End If

		'Show the first root node (or pseudoroot node) - See/Copy code in subLocalAfterSelect too
		If pseudoRootNode.Nodes.Count > 0 Then
			tsslTrackDuration.Text = ""
			pseudoRootNode.Expand()
			txtFileSearch.Text = ""
			btnSearchForFiles.Image = My.Resources.MuziekDatabaseVerkennerSearch_16
			' The image Tag records which image the search button currently shows.
			btnSearchForFiles.Image.Tag = "Magnifier"
			btnSearchForFiles.Refresh()
			btnSearchForFiles.Enabled = False
			'Select the pseudo-root Node (highest node)
			trvwFolders.SelectedNode = trvwFolders.Nodes(0)
			' Nodes(0) is the pseudo-root here, so the path box shows its Text and delete, rename
			' and new folder end up disabled.
			If CType(trvwFolders.SelectedNode, CustomTreeNode_A).IsRootNode = True Then
				txtFullPath.Text = CType(trvwFolders.SelectedNode, CustomTreeNode_A).Text
			Else
				txtFullPath.Text = CType(trvwFolders.SelectedNode, CustomTreeNode_A).Path
			End If
			tsbtnArtiestInfo.Enabled = False
			tsbtnAlbumInfo.Enabled = False
			tsbtnTrackInfo.Enabled = False
			tsbtnAudioPlayer.Enabled = False
			tsbtnExternalAudioEditor.Enabled = False
			tsbtnCut.Enabled = False
			tsbtnCopy.Enabled = False
			tsbtnPaste.Enabled = False
			Dim selectedTreenode = CType(trvwFolders.SelectedNode, CustomTreeNode_A)
			If selectedTreenode.IsRootNode = True And selectedTreenode.IsBronMap = False Then
				'RootNode
				tsbtnDeleteFile.Enabled = False
				tsbtnRenameFileOrFolder.Enabled = False
				tsbtnNewFolder.Enabled = False
			ElseIf selectedTreenode.IsRootNode = False And selectedTreenode.IsBronMap = True Then
				tsbtnDeleteFile.Enabled = False
				tsbtnRenameFileOrFolder.Enabled = False
				tsbtnNewFolder.Enabled = True
			Else
				'A treenode that is not the RootNode or the Bronmap
				tsbtnDeleteFile.Enabled = True
				tsbtnRenameFileOrFolder.Enabled = True
				tsbtnNewFolder.Enabled = True
			End If

			'Check if the folder is in the database and show an advice text if needed
			Dim sNode = CType(trvwFolders.SelectedNode, CustomTreeNode_A)
			If sNode.ImageKey = "icnHarddiskAudioAlbum" Then
				'Do not show the lblNotInDatabase label
				'Treenode is not backgroundcolored, therefore no need to change the color
				'Show only the audio album information
				lblNotInDatabase.Visible = False
				tsbtnArtiestInfo.Enabled = True
				tsbtnAlbumInfo.Enabled = True
				tsbtnTrackInfo.Enabled = False
				tsbtnAudioPlayer.Enabled = True
				tsbtnAudioPlayer.ToolTipText = "Album afspelen"
				tsbtnCut.Enabled = False
			Else
				lblNotInDatabase.Text = "De map komt niet voor als harddiskaudio-album in de database."
				lblNotInDatabase.Dock = DockStyle.Fill
				lblNotInDatabase.Visible = True
				lblNotInDatabase.BringToFront()
				tsbtnArtiestInfo.Enabled = False
				tsbtnAlbumInfo.Enabled = False
				tsbtnTrackInfo.Enabled = False
				tsbtnAudioPlayer.Enabled = False
				tsbtnCut.Enabled = False
			End If
		Else 'pseudoRootNode.Nodes.count = 0
			tsbtnArtiestInfo.Enabled = False
			tsbtnAlbumInfo.Enabled = False
			tsbtnTrackInfo.Enabled = False
			tsbtnAudioPlayer.Enabled = False
			tsbtnExternalAudioEditor.Enabled = False
			tsbtnCut.Enabled = False
			tsbtnCopy.Enabled = False
			tsbtnPaste.Enabled = False
			tsbtnDeleteFile.Enabled = False
			tsbtnRenameFileOrFolder.Enabled = False
			tsbtnNewFolder.Enabled = False
			tsbtnSelectAll.Enabled = False
			tsbtnSelectNothing.Enabled = False
			tsbtnShowMatchedFiles.Enabled = False
			tsbtnShowUnmatchedFiles.Enabled = False
			tsbtnShowMissingAudioFiles.Enabled = False
			tsbtnShowUnmatchedAndMissingFiles.Enabled = False

			tsslCountOfSelectedItems.Text = ""
			tsslTrackDuration.Text = ""
			'Select the pseudo-root Node (highest node)
			trvwFolders.SelectedNode = trvwFolders.Nodes(0)
		End If

		'Common
		txtFileSearch.AutoSize = False
		' Equal minimum and maximum sizes fix the box at 205 by 22.
		txtFileSearch.MinimumSize = New System.Drawing.Size(205, 22)
		txtFileSearch.MaximumSize = New System.Drawing.Size(205, 22)
		txtFileSearch.Refresh()
		txtFileSearch.Left = btnSearchForFiles.Left - txtFileSearch.Width

		txtFullPath.AutoSize = False
		txtFullPath.Size = New System.Drawing.Size(500, 22)
		txtFullPath.Refresh()
		' The path box fills the space up to the search box, less intControlMargin. With
		' btnSearchForFiles.Left 800, the search box starts at 595, and with txtFullPath.Left 10
		' and a margin of 5 the width is 580.
		txtFullPath.Width = txtFileSearch.Left - intControlMargin - txtFullPath.Left
		txtFileSearch.Left = btnSearchForFiles.Left - txtFileSearch.Width
		txtFullPath.Width = txtFileSearch.Left - intControlMargin - txtFullPath.Left

		subInitializeAlbumOrTrackDetails(CustomListviewItem_A.enumFolderContentType.FILE, CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH)

		'Initialize and start the filesystemwatchers
		Dim i As Int16 = 0
		' Only five watchers exist, and an index of 5 or more gets no watcher. Child index i
		' follows BRONMAP_PRIO order and skips source
		' folders that did not exist.
		For i = 0 To (pseudoRootNode.Nodes.Count - 1)
			Dim fswTreeview As FileSystemWatcher = FSW_treeview_1
			Select Case i
				Case 0
					fswTreeview = FSW_treeview_1
				Case 1
					fswTreeview = FSW_treeview_2
				Case 2
					fswTreeview = FSW_treeview_3
				Case 3
					fswTreeview = FSW_treeview_4
				Case 4
					fswTreeview = FSW_treeview_5
				Case Else
					Continue For
			End Select
			' The watcher follows the node Tag, which holds the converted path.
			fswTreeview.Path = CType(pseudoRootNode.Nodes(i).Tag, String)
			fswTreeview.InternalBufferSize = intGlobalCommandLineArgumentFSWBufferSize
			fswTreeview.EnableRaisingEvents = True
		Next

		'treeview setup complete, continue
		Me.Cursor = Cursors.Arrow
		Frm_000.Cursor = Cursors.Arrow

		'Remaining code : in Frm_411_Resize and after the sub is fully executed
	End Sub
#End Region

#Region "Event code for treeview"
	''' <summary>
	''' Three flags decide the work. blDoNotGetFolderContents skips everything but the search-box
	''' state at the end, a paste by right click skips history and folder handling, and back/forward
	''' navigation leaves the history as is but still handles the selection.
	''' </summary>
	Private Sub trvwFolders_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles trvwFolders.AfterSelect
		'Sometimes, this subroutine seems to ignore multiple clicks (= speedy clicks; use the sleep timer to avoid this)
		'Avoid multiple updates. See in subInitialize for more info
		If blDoNotGetFolderContents Then
		ElseIf Not blPasteViaRightMouseClick Then
			'Paste operations via the right mouse button are skipped

			If blNavigationFolderButtonPressed = False Then
				'If blNavigationFolderButtonPressed = True then this event is triggered by a 'back' or 'next' navigation event, do not change the lstFolderNavigation
				'Remove all but the latest entries if the sytem is not 10 'history' entries yet
				If intFolderNavigationIndex < (lstFolderNavigation.Count - 1) Then
					' Selecting a node after going back drops every forward entry past the current
					' index, Count - 1 - index removals in all. With A, B, C, D and index 1, C and
					' D go, and the new node E then gives A, B, E with index 2.
					For intCounter As Int16 = (lstFolderNavigation.Count - 1) To intFolderNavigationIndex + 1 Step -1
						lstFolderNavigation.RemoveAt(lstFolderNavigation.Count - 1)
					Next
				End If

				'Check if the next list item is different from the last list item before adding a new item to the list
				If lstFolderNavigation.Count > 0 Then
					' A node equal to the newest entry is not added again, but the index is still
					' set to the newest entry below.
					If lstFolderNavigation(lstFolderNavigation.Count - 1) <> e.Node.Name Then
						lstFolderNavigation.Add(e.Node.Name)
					End If
				Else
					lstFolderNavigation.Add(e.Node.Name)
				End If
				intFolderNavigationIndex = lstFolderNavigation.Count - 1

				' History holds at most 10 entries. The oldest is dropped and the index moves down
				' with it, so an index of 10 becomes 9.
				If lstFolderNavigation.Count > 10 Then
					lstFolderNavigation.RemoveAt(0)
					If intFolderNavigationIndex <> -1 Then intFolderNavigationIndex = intFolderNavigationIndex - 1
				End If

				'Creat a temporary list to reverse the output (last entry first)
				Dim tempList As New List(Of String)
				tempList.AddRange(lstFolderNavigation)
				tempList.Reverse()

				'Add the 'last 10' selected folders to the dropdown and update the tag-property for identification purposes
				tsbtnddNavFolders.DropDownItems.Clear()

				For Each key In tempList
					tsbtnddNavFolders.DropDownItems.Add(key)
				Next

				Dim folderCounter As Int16 = 0
				For Each tItem As ToolStripDropDownItem In tsbtnddNavFolders.DropDownItems
					' The tag is the position in the reversed list, 0 being the newest entry, so
					' tag t maps to lstFolderNavigation index Count - 1 - t. With 10 entries, tag
					' 3 is index 6.
					tItem.Tag = folderCounter
					folderCounter += 1
				Next

				'Update toolbutton names
				If lstFolderNavigation.Count > 1 Then
					' Back is only enabled here, never disabled. Its tooltip names the entry
					' before the newest.
					tsbtnNavBack.Enabled = True
					tsbtnNavBack.ToolTipText = "Terug naar " & lstFolderNavigation(lstFolderNavigation.Count - 2) & " (ALT + PIJL LINKS)"
					tsbtnddNavFolders.Enabled = True
				End If

				' After the steps above the index always equals Count - 1, so a new selection
				' leaves Next disabled.
				If (intFolderNavigationIndex < (lstFolderNavigation.Count - 1)) Then
					tsbtnNavNext.Enabled = True
					tsbtnNavNext.ToolTipText = "Vooruit naar " & lstFolderNavigation(intFolderNavigationIndex + 1) & " (ALT + PIJL RECHTS)"
				Else
					tsbtnNavNext.Enabled = False
					tsbtnNavNext.ToolTipText = ""
					tsbtnNavNext.ForeColor = System.Drawing.Color.FromKnownColor(KnownColor.WindowText)
				End If

				' Find searches the whole tree by Name and takes the first match, so node names
				' must be unique for Up to point at the right parent. The parent's Name goes in
				' the Tag for the Up navigation.
				Dim treeNodeArray() As TreeNode = trvwFolders.Nodes.Find(e.Node.Name, True)

				If treeNodeArray.Length > 0 Then
					If Not IsNothing(treeNodeArray(0).Parent) Then
						tsbtnNavParent.Enabled = True
						tsbtnNavParent.ToolTipText = "Omhoog naar " & treeNodeArray(0).Parent.Text & " (ALT + PIJL OMHOOG)"
						tsbtnNavParent.Tag = treeNodeArray(0).Parent.Name
					Else
						tsbtnNavParent.Enabled = False
						tsbtnNavParent.ToolTipText = ""
						tsbtnNavParent.Tag = ""
					End If
				End If
			End If

			subLocalHandleAfterSelect(CType(e.Node, CustomTreeNode_A))
		End If

		' This runs even when the flags above skip the rest. Search stays off while the
		' pseudo-root is selected.
		If trvwFolders.Nodes(0).IsSelected Then
			txtFileSearch.Enabled = False
			btnSearchForFiles.Enabled = False
		Else
			txtFileSearch.Enabled = True
			btnSearchForFiles.Enabled = True
		End If
	End Sub

#End Region

#Region "Event to handle the layout"
	Private Sub Frm_411_Resize(sender As Object, e As EventArgs) Handles Me.Resize
		Dim i As Int16 = 5
		' Panel1 keeps the same margin on both sides and leaves room below for the status strip
		' plus 5 pixels. With a client width of 1000 and Panel1.Left 8, the width is 984.
		Panel1.Width = Me.ClientRectangle.Width() - (2 * Panel1.Left)
		Panel1.Height = Me.ClientRectangle.Height - Panel1.Top - StatusStrip1.ClientSize.Height - i

		txtFileSearch.Left = btnSearchForFiles.Left - txtFileSearch.Width

		txtFullPath.Width = txtFileSearch.Left - i - txtFullPath.Left
	End Sub
#End Region

#End Region

	'Enable/disable menu/toolbar buttons
	Public Sub subLocalSetToolbarButtons()
		' Sets the toolbar from the listview selection. With nothing selected the buttons keep
		' their previous state, and a bronmap as first selected item disables them all.
		Dim lstviewItems As ListView.SelectedListViewItemCollection = lstvwFolderContents.SelectedItems
		Dim listviewItem As CustomListviewItem_A
		Dim boolExtAudioEditor As Boolean
		Dim blSelectedItemIsDeleted As Boolean = False
		Dim blBassNet_audiofile_OK As Boolean       'Hold result
		If lstviewItems.Count > 0 Then
			listviewItem = CType(lstviewItems(0), CustomListviewItem_A)

			If CType(listviewItem, CustomListviewItem_A).IsBronMap Then
				tsbtnArtiestInfo.Enabled = False
				tsbtnAlbumInfo.Enabled = False
				tsbtnTrackInfo.Enabled = False
				tsbtnAudioPlayer.Enabled = False
				tsbtnExternalAudioEditor.Enabled = False
				tsbtnCut.Enabled = False
				tsbtnCopy.Enabled = False
				tsbtnPaste.Enabled = False
				tsbtnDeleteFile.Enabled = False
				tsbtnRenameFileOrFolder.Enabled = False
				tsbtnNewFolder.Enabled = False
				tsbtnSelectAll.Enabled = False
				tsbtnSelectNothing.Enabled = False
				tsbtnShowMatchedFiles.Enabled = False
				tsbtnShowUnmatchedFiles.Enabled = False
				tsbtnShowMissingAudioFiles.Enabled = False
				tsbtnShowUnmatchedAndMissingFiles.Enabled = False
			Else
				tsbtnArtiestInfo.Enabled = False
				tsbtnAlbumInfo.Enabled = False
				tsbtnTrackInfo.Enabled = False
				tsbtnAudioPlayer.Enabled = False
				tsbtnExternalAudioEditor.Enabled = False
				tsbtnCut.Enabled = True
				tsbtnCopy.Enabled = True
				tsbtnRenameFileOrFolder.Enabled = False
				' An external editor counts as configured when its path string is non-empty.
				If strGlobalExternalAudioEditor.Length > 0 Then
					boolExtAudioEditor = True
				Else
					boolExtAudioEditor = False
				End If

				'Check if the selected items are an audiofile
				blBassNet_audiofile_OK = True
				' BassNetAudioFileChecked is 0 for unchecked, 1 for passed and -1 for failed.
				' Items with SyncStatus 0 are not checked at all, the loop stops at the first
				' failure, and here only a pass is cached.
				For Each selectedItem As CustomListviewItem_A In lstviewItems
					'Value SyncStatus
					If selectedItem.SyncStatus <> 0 Then
						If selectedItem.BassNetAudioFileChecked = 0 Then
							If Not funcBassNetCheckAudioFile(CType(selectedItem.Tag, String)) Then
								blBassNet_audiofile_OK = False
								Exit For
							Else
								selectedItem.BassNetAudioFileChecked = 1
							End If
						Else
							If selectedItem.BassNetAudioFileChecked = -1 Then
								blBassNet_audiofile_OK = False
								Exit For
							End If
						End If
					End If
				Next

				'Check if the selected items are all existing or that min.1 is missing
				For Each selectedItem As CustomListviewItem_A In lstviewItems
					' One missing audio file in the selection is enough to block cut, copy, delete
					' and rename.
					If selectedItem.SyncStatus = CustomListviewItem_A.enumSyncStatus.AUDIO_MISSING Then
						blSelectedItemIsDeleted = True
					End If
				Next

				If lstviewItems.Count = 1 Then
					listviewItem = CType(lstviewItems(0), CustomListviewItem_A)
					If blSelectedItemIsDeleted Then
						tsbtnRenameFileOrFolder.Enabled = False
						tsbtnDeleteFile.Enabled = False
						tsbtnCut.Enabled = False
						tsbtnCopy.Enabled = False
					Else
						tsbtnRenameFileOrFolder.Enabled = True
						tsbtnDeleteFile.Enabled = True
					End If
					If listviewItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE Then
						tsbtnShowMatchedFiles.Enabled = True
						tsbtnShowUnmatchedFiles.Enabled = True
						tsbtnShowMissingAudioFiles.Enabled = True
						tsbtnShowUnmatchedAndMissingFiles.Enabled = True
						' Matched and missing files both get artist and track info, but a missing
						' file cannot be played or opened in the editor.
						If listviewItem.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH Or listviewItem.SyncStatus = CustomListviewItem_A.enumSyncStatus.AUDIO_MISSING Then
							tsbtnArtiestInfo.Enabled = True
							tsbtnAlbumInfo.Enabled = False
							tsbtnTrackInfo.Enabled = True
							If blSelectedItemIsDeleted Then
								tsbtnAudioPlayer.Enabled = False
								tsbtnExternalAudioEditor.Enabled = False
							Else
								tsbtnAudioPlayer.Enabled = True
								If boolExtAudioEditor Then
									tsbtnExternalAudioEditor.Enabled = True
								Else
									tsbtnExternalAudioEditor.Enabled = False
								End If
							End If
							tsbtnAudioPlayer.ToolTipText = "Track(s) afspelen"

						Else
							'Use the regular audioplayer routine and use also the external audio editor
							'Check if the audio player 'bass.net' may be used
							If blBassNet_audiofile_OK Then
								' Unmatched files can be played only when BASS.NET accepted them.
								' Otherwise player and editor stay disabled from above.
								tsbtnAudioPlayer.Enabled = True
								tsbtnAudioPlayer.ToolTipText = "Track(s) afspelen"
								If boolExtAudioEditor Then
									tsbtnExternalAudioEditor.Enabled = True
								Else
									tsbtnExternalAudioEditor.Enabled = False
								End If
							End If

						End If
					ElseIf listviewItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER Then    'Is folder
						'Album info is only available if there is a 1:1 relationship between 'album' and 'folder' so a folder
						'that may be read as a album. Info is available for the tsbtnArtiestInfo and tsbtnAlbumInfo
						tsbtnShowMatchedFiles.Enabled = False
						tsbtnShowUnmatchedFiles.Enabled = False
						tsbtnShowMissingAudioFiles.Enabled = False
						tsbtnShowUnmatchedAndMissingFiles.Enabled = False
						tsbtnCut.Enabled = False      'not enabled for bronmappen and folders
						tsbtnCopy.Enabled = False
						' This image key marks a folder matched as a harddisk audio album.
						If CType(listviewItem, CustomListviewItem_A).ImageKey = "icnHarddiskAudioAlbum" Then      '= folder image is an audio album
							tsbtnArtiestInfo.Enabled = True      'Info button enabled
							tsbtnAlbumInfo.Enabled = True      'Info button enabled
							tsbtnTrackInfo.Enabled = False      'Info button not enabled, only track info
							tsbtnAudioPlayer.Enabled = True      'Audio player button enabled
							tsbtnAudioPlayer.ToolTipText = "Album afspelen"
						End If
					End If

				ElseIf lstviewItems.Count > 1 Then
					tsbtnRenameFileOrFolder.Enabled = False      'name button not enabled when the selection exists of multiple items
					'Set the tsbtnAudioPlayer.Tooltip if the items are mp3 or another compatible audio format (Bass.Net player only)
					If blBassNet_audiofile_OK Then
						tsbtnAudioPlayer.Enabled = True
						tsbtnAudioPlayer.ToolTipText = "Track(s) afspelen"
					Else

					End If
					If blSelectedItemIsDeleted Then
						tsbtnCut.Enabled = False
						tsbtnCopy.Enabled = False
						tsbtnDeleteFile.Enabled = False
					Else
						tsbtnCut.Enabled = True
						tsbtnCopy.Enabled = True
						tsbtnDeleteFile.Enabled = True
					End If

					tsbtnShowMatchedFiles.Enabled = True
					tsbtnShowUnmatchedFiles.Enabled = True
					tsbtnShowMissingAudioFiles.Enabled = True
					tsbtnShowUnmatchedAndMissingFiles.Enabled = True
				Else
					tsbtnRenameFileOrFolder.Enabled = False
					tsbtnCut.Enabled = False
					tsbtnCopy.Enabled = False
					tsbtnDeleteFile.Enabled = False
				End If
			End If
		End If
	End Sub

	Private Sub cmsFile_Opening(sender As Object, e As CancelEventArgs) Handles cmsListviewItem.Opening  'Manage the enabled state of the items
		Dim listviewItem As CustomListviewItem_A
		Dim blRadSingleTracksAvailable As Boolean = False
		Dim blRadSingleAlbumsAvailable As Boolean = False
		Dim blBassNet_audiofile_OK As Boolean
		Dim blIsFolder As Boolean
		Dim boolExtAudioEditor As Boolean
		Dim blSelectedItemIsDeleted As Boolean = False

		'Check if min. 1 bronmap-item is present. Options for bronmap items are different
		Dim blContainsBronMap As Boolean
		' This scans all listview items, not only the selected ones. When any bronmap is listed,
		' every menu item except Vernieuwen is disabled.
		For Each selectedItem As CustomListviewItem_A In lstvwFolderContents.Items
			If selectedItem.IsBronMap Then
				blContainsBronMap = True
				Exit For
			End If
		Next selectedItem

		If blContainsBronMap Then
			tsmiFileArtistInfo.Enabled = False
			tsmiFileAlbumInfo.Enabled = False
			tsmiTrackInfo.Enabled = False
			tsmiSpeelAudiobestand.Enabled = False
			tsmiOpenInExternalAudioEditor.Enabled = False
			tsmiAddHarddiskaudioTrack.Enabled = False
			tsmiFileCut.Enabled = False
			tsmiFileCopy.Enabled = False
			tsmiFilePaste.Enabled = False
			tsmiFileDelete.Enabled = False
			tsmiFileRename.Enabled = False
			tsmiFolderNew.Enabled = False
			tsmiFileSelectAll.Enabled = False
			tsmiSelectNothing.Enabled = False
			tsmiShowMatchedFiles.Enabled = False
			tsmiShowUnmatchedFiles.Enabled = False
			tsmiShowMissingAudioFiles.Enabled = False
			tsmiShowUnmatchedAndMissingFiles.Enabled = False
			tsmiVernieuwen.Enabled = True
		Else

			'Check for values to set 'tsmiFileArtistInfo.Enabled and tsmiFileAlbumInfo.Enabled = True'
			If lstvwFolderContents.SelectedItems.Count = 1 Then
				listviewItem = CType(lstvwFolderContents.SelectedItems(0), CustomListviewItem_A)
				If listviewItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE Then
					' A non-zero TrackID or AlbumID means the file or folder is matched in the
					' database.
					If listviewItem.TrackID <> 0 Then
						blRadSingleTracksAvailable = True
					End If
				ElseIf listviewItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER Then
					If listviewItem.AlbumID <> 0 Then
						'Album info is only available if there is a 1:1 relationship between 'album' and 'folder' so a folder
						'that may be read as a album. Info is available for the tsmiFileArtistInfo and tsmiFileAlbumInfo
						blRadSingleAlbumsAvailable = True
					End If
				End If
			End If

			'Check if the audio player 'bass.net' may be used
			blBassNet_audiofile_OK = True
			' Both outcomes are cached on the item, so a file is checked by BASS.NET only once.
			' Items after the first failure keep 0 and are checked the next time the menu opens.
			For Each listviewItem In lstvwFolderContents.SelectedItems
				If listviewItem.BassNetAudioFileChecked = 0 Then
					If Not funcBassNetCheckAudioFile(CType(listviewItem.Tag, String)) Then
						listviewItem.BassNetAudioFileChecked = -1
						blBassNet_audiofile_OK = False
						Exit For
					Else
						listviewItem.BassNetAudioFileChecked = 1
					End If
				Else
					If listviewItem.BassNetAudioFileChecked = -1 Then
						blBassNet_audiofile_OK = False
						Exit For
					End If
				End If
			Next listviewItem

			'Check for values to set 'tsmiAddHarddiskaudioTrack.Enabled = True'
			'Check for folder and bronmapitems. If the value is true, the menu item tsmiAddHarddiskaudioTrack
			'must be disabled'
			blIsFolder = False
			For Each listviewItem In lstvwFolderContents.SelectedItems
				If listviewItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER Then
					blIsFolder = True
				End If
			Next listviewItem

			' Paste is offered only with a non-empty clipboard and no selected item.
			If lstClipboard.Count > 0 And lstvwFolderContents.SelectedItems.Count = 0 Then
				tsmiFilePaste.Enabled = True
			Else
				tsmiFilePaste.Enabled = False
			End If
			'Check if there is an external audio editor available
			If strGlobalExternalAudioEditor.Length > 0 Then
				boolExtAudioEditor = True
			Else
				boolExtAudioEditor = False
			End If
			'Check if the selected items contain deleted items
			For Each listviewItem In lstvwFolderContents.SelectedItems
				If listviewItem.SyncStatus = CustomListviewItem_A.enumSyncStatus.AUDIO_MISSING Then
					blSelectedItemIsDeleted = True
				End If
			Next listviewItem

			'Enable the menu items depending on the file- and/or foldercontent situation
			If lstvwFolderContents.SelectedItems.Count = 0 Then
				'No selected items
				tsmiFileArtistInfo.Enabled = False
				tsmiFileAlbumInfo.Enabled = False
				tsmiTrackInfo.Enabled = False
				tsmiSpeelAudiobestand.Enabled = False
				tsmiFolderNew.Enabled = True
				tsmiFileCopy.Enabled = False
				tsmiFileCut.Enabled = False
				tsmiFileDelete.Enabled = False
				tsmiFileRename.Enabled = False
				tsmiFileSelectAll.Enabled = True

				tsmiOpenInExternalAudioEditor.Enabled = False
				' blIsFolder is always False with nothing selected, so adding a track is disabled.
				If Not blIsFolder Then
					tsmiAddHarddiskaudioTrack.Enabled = False
				End If
			ElseIf lstvwFolderContents.SelectedItems.Count = 1 Then
				'Selection has one item
				Dim itm As CustomListviewItem_A = CType(lstvwFolderContents.SelectedItems(0), CustomListviewItem_A)
				tsmiAddHarddiskaudioTrack.Enabled = Not blIsFolder
				If itm.AlbumID = 0 Then
					If blRadSingleTracksAvailable Then
						tsmiFileArtistInfo.Enabled = True
						tsmiTrackInfo.Enabled = True
					Else
						tsmiFileArtistInfo.Enabled = False
						tsmiTrackInfo.Enabled = False
					End If
					tsmiFileAlbumInfo.Enabled = False

					If blBassNet_audiofile_OK Then
						tsmiSpeelAudiobestand.Enabled = True
						tsmiSpeelAudiobestand.Text = "Audiobestand afspelen"
						'Open in ExtAudioEditor
						If boolExtAudioEditor Then
							tsmiOpenInExternalAudioEditor.Enabled = True
						Else
							tsmiOpenInExternalAudioEditor.Enabled = False
						End If
					Else
						tsmiSpeelAudiobestand.Enabled = False
						tsmiSpeelAudiobestand.Text = "Audiobestand afspelen"

						tsmiOpenInExternalAudioEditor.Enabled = False
					End If
				ElseIf itm.AlbumID <> 0 Then
					tsmiFileArtistInfo.Enabled = True
					tsmiFileAlbumInfo.Enabled = True
					tsmiTrackInfo.Enabled = False
					tsmiSpeelAudiobestand.Enabled = True
					tsmiSpeelAudiobestand.Text = "Album afspelen"
					tsmiOpenInExternalAudioEditor.Enabled = False
				Else
					tsmiFileArtistInfo.Enabled = False
					tsmiFileAlbumInfo.Enabled = False
					tsmiTrackInfo.Enabled = False
					tsmiSpeelAudiobestand.Enabled = False
					tsmiSpeelAudiobestand.Text = "Audiobestand afspelen"
					tsmiOpenInExternalAudioEditor.Enabled = False
				End If
				If blIsFolder Then
					tsmiFileCopy.Enabled = False
					tsmiFileCut.Enabled = False
				Else
					'Enabling will be done further below
				End If

				tsmiFolderNew.Enabled = True
				tsmiFileSelectAll.Enabled = True

				'Check if the selected items contain deleted items. If not,
				'some changes have to be made. As of time for debugging purposes
				If blSelectedItemIsDeleted Then
					tsmiFileCopy.Enabled = False
					tsmiFileCut.Enabled = False
					tsmiFileDelete.Enabled = False
					tsmiFileRename.Enabled = False
				Else
					tsmiFileCopy.Enabled = Not blIsFolder
					tsmiFileCut.Enabled = Not blIsFolder
					tsmiFileDelete.Enabled = True
					tsmiFileRename.Enabled = True
				End If
			ElseIf lstvwFolderContents.SelectedItems.Count > 1 Then
				'Selection has multiple items, if one of them is folder no Info menu items are enabled
				tsmiOpenInExternalAudioEditor.Enabled = False 'Only one track at the time is allowed for this purpose
				tsmiAddHarddiskaudioTrack.Enabled = Not blIsFolder
				If blBassNet_audiofile_OK Then

					tsmiFileArtistInfo.Enabled = False
					tsmiTrackInfo.Enabled = False
					tsmiSpeelAudiobestand.Enabled = True
					tsmiSpeelAudiobestand.Text = "Audiobestand afspelen"

				Else
					tsmiFileArtistInfo.Enabled = False
					tsmiTrackInfo.Enabled = False
					tsmiSpeelAudiobestand.Enabled = False
					tsmiSpeelAudiobestand.Text = "Audiobestand afspelen"
				End If
				If blIsFolder Then
					tsmiFileCopy.Enabled = False
					tsmiFileCut.Enabled = False
				End If
				tsmiFileAlbumInfo.Enabled = False
				tsmiFolderNew.Enabled = True
				tsmiFileSelectAll.Enabled = True

				'Check if the selected items contain deleted items. If not,
				'some changes have to be made. As of time for debugging purposes
				If blSelectedItemIsDeleted Then
					tsmiFileCopy.Enabled = False
					tsmiFileCut.Enabled = False
					tsmiFileDelete.Enabled = False
					tsmiFileRename.Enabled = False
				Else
					tsmiFileCopy.Enabled = Not blIsFolder
					tsmiFileCut.Enabled = Not blIsFolder
					tsmiFileDelete.Enabled = True
					tsmiFileRename.Enabled = True
				End If
			End If
		End If

	End Sub

	Private Sub tsmiFileRename_Click(sender As Object, e As EventArgs) Handles tsmiFileRename.Click
		If lstvwFolderContents.SelectedItems.Count > 0 Then
			Dim itm_001 = CType(lstvwFolderContents.SelectedItems(0), CustomListviewItem_A)
			' Only the first selected item is checked, and a missing file cannot be renamed.
			If itm_001.SyncStatus = CustomListviewItem_A.enumSyncStatus.AUDIO_MISSING Then Exit Sub
			StartEditModeListviewItem()
		End If
	End Sub

End Class
