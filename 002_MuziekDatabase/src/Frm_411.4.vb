' Copies or moves files and folders dragged from the folder-contents list onto a node of the
' folder tree, and manages in-place renaming, Tab navigation while renaming, status-strip counts
' and live label updates. DragEnter accepts only a list view selection, DragOver chooses copy or
' move and highlights the hovered node through the shared trnPreviousDragOverNode field, and
' DragLeave clears that highlight. DragDrop splits the dragged items into files and folders. Files
' go straight to funcCopyOrMoveListOfFiles. Each folder is first recreated by
' funcCopyOrMoveListOfFolders, then its files are sent through the same file routine, and a fully
' successful move then updates the database, deletes the source and refreshes the tree and list.
' Renaming and Tab handling share the form flags blListviewItemCurrentlyBeingEdited,
' blTabKeyPressed and blShiftTabKeyPressed, and hand the next item to the timers tmrTab and
' tmrShiftTab through their Tag.
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_411
    Inherits System.Windows.Forms.Form


    Private Sub trvwFolders_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles trvwFolders.DragDrop
        Dim Numberoffailedfilecopies As Integer = 0
        ' Failures are added up over the direct file batch and over every folder batch, and the
        ' total decides which warning is shown at the end.
        Dim NumberOfFailedFileMove As Integer = 0
        ' Number of dragged items. Together with the failure total it selects the singular or the
        ' plural warning.
        Dim Aantal_geselecteerde_items As Integer = 0
        ' The neighbour of a removed item, reselected afterwards so the list keeps a selection
        ' after rows disappear.
        Dim lstvwLastSelectedItem As CustomListviewItem_A
        Dim blFoldersCanBeMoved As Boolean = True

        Dim _List As New List(Of class_DragAndDropListOfFiles)
        Dim lstFolders As New List(Of class_DragAndDropListOfFolders)

        ' While a list label is being edited, a drop is ignored completely: no copying, and no
        ' cursor, highlight or status reset either.
        If blListviewItemCurrentlyBeingEdited = True Then
            blFoldersCanBeMoved = False
        End If

        ' Only a SelectedListViewItemCollection is handled, which is exactly what
        ' lstvwFiles_ItemDrag places on the drag.
        If e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) And blFoldersCanBeMoved = True Then
            ' e.X and e.Y are screen coordinates and must be converted to tree client coordinates
            ' before hit-testing. GetNodeAt gives Nothing over empty space, and the cast assumes
            ' every node is a CustomTreeNode_A.
            Dim point As System.Drawing.Point = CType(sender, TreeView).PointToClient(New System.Drawing.Point(e.X, e.Y))
            Dim DestinationNode As CustomTreeNode_A = CType(sender, TreeView).GetNodeAt(point)
            If Not IsNothing(DestinationNode) Then
                Dim SelectedFiles As ListView.SelectedListViewItemCollection = CType(e.Data.GetData(GetType(ListView.SelectedListViewItemCollection)), ListView.SelectedListViewItemCollection)
                ' The same collection is also kept in a form-level field.
                lstvcSelectedListviewtems = CType(e.Data.GetData(GetType(ListView.SelectedListViewItemCollection)), ListView.SelectedListViewItemCollection)
                Aantal_geselecteerde_items = SelectedFiles.Count

                ' Each item is cast to CustomListviewItem_A and sorted by content type. Files only
                ' record their path, while folders also collect album IDs and their subfolder
                ' list.
                For Each _listviewItem As CustomListviewItem_A In SelectedFiles
                    Me.Cursor = Cursors.WaitCursor
                    Frm_000.Cursor = Cursors.WaitCursor
                    ' Adds 50 ms per item before anything is copied, so 20 dragged items cost
                    ' about one second.
                    System.Threading.Thread.Sleep(50)
                    If _listviewItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE Then
                        Dim _DragAndDropListOfFiles_Item As New class_DragAndDropListOfFiles
                        _DragAndDropListOfFiles_Item.FileName = _listviewItem.Tag
                        _DragAndDropListOfFiles_Item.ListviewItem = _listviewItem
                        _List.Add(_DragAndDropListOfFiles_Item)
                    ElseIf _listviewItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER Then
                        Dim blContainsSubFolder As Boolean
                        ' The recursive subfolder list is taken now, before any move, so the
                        ' database update after the move can still work from the original source
                        ' paths.
                        Dim lstSubfolders As List(Of String) = New List(Of String)(IO.Directory.GetDirectories(_listviewItem.Tag, "*.*", IO.SearchOption.AllDirectories))
                        If lstSubfolders.Count > 0 Then
                            blContainsSubFolder = True

                        Else
                            blContainsSubFolder = False
                        End If
                        Dim _DragAndDropListOfFolders_Item As New class_DragAndDropListOfFolders
                        _DragAndDropListOfFolders_Item.FolderName = _listviewItem.Tag
                        _DragAndDropListOfFolders_Item.FolderShortName = _listviewItem.Text
                        ' A nonzero AlbumID marks the folder as an album. Its IDs are carried
                        ' along so the new tree node can get the album icon, colour and IDs.
                        If _listviewItem.AlbumID <> 0 Then
                            _DragAndDropListOfFolders_Item.IsHDAAlbum = True
                            _DragAndDropListOfFolders_Item.AlbumID = _listviewItem.AlbumID
                            _DragAndDropListOfFolders_Item.ArtiestID = _listviewItem.ArtiestID
                        Else
                            _DragAndDropListOfFolders_Item.IsHDAAlbum = False
                            _DragAndDropListOfFolders_Item.AlbumID = 0
                            _DragAndDropListOfFolders_Item.ArtiestID = 0
                        End If
                        _DragAndDropListOfFolders_Item.ContainsSubFolder = blContainsSubFolder
                        _DragAndDropListOfFolders_Item.lstSubfolders = lstSubfolders
                        _DragAndDropListOfFolders_Item.ListviewItem = _listviewItem
                        lstFolders.Add(_DragAndDropListOfFolders_Item)
                    End If
                Next

                'Initializations for the files
                If _List.Count > 0 Then
                    ' Uses the last selected row. Its next row becomes the one to reselect, or the
                    ' previous row if it is the last one. Example: 5 rows, last selected index 2
                    ' gives index 3, last selected index 4 gives index 3. With a single row
                    ' nothing is reselected.
                    Dim lstvwItem As CustomListviewItem_A = CType(lstvwFolderContents.SelectedItems(lstvwFolderContents.SelectedItems.Count - 1), CustomListviewItem_A)
                    If lstvwFolderContents.Items.Count > 1 Then
                        If lstvwItem.Index < (lstvwFolderContents.Items.Count - 1) Then
                            'Halverwege
                            lstvwLastSelectedItem = CType(lstvwFolderContents.Items(lstvwItem.Index + 1), CustomListviewItem_A)
                        Else
                            'Helemaal op het einde
                            lstvwLastSelectedItem = CType(lstvwFolderContents.Items(lstvwItem.Index - 1), CustomListviewItem_A)
                        End If
                    ElseIf lstvwFolderContents.Items.Count = 1 Then
                        lstvwLastSelectedItem = Nothing
                    End If

                    ' The file system watchers are switched off only for the duration of the batch
                    ' and switched back on right after it.
                    subLocalEnableOrDisableFileSystemWatchers(False)
                    ' With _IsFolder False each file lands directly in the destination folder
                    ' under its own name. The result is the number of failures, and the batch
                    ' stops at the first one.
                    NumberOfFailedFileMove = funcCopyOrMoveListOfFiles(_List, e.Effect, DestinationNode, False, "")
                    subLocalEnableOrDisableFileSystemWatchers(True)
                    ' Moved rows have been removed by now. The stored neighbour is selected if it
                    ' is still in the list (Index <> -1). Otherwise the last row is selected, or
                    ' the details panel is reset when the list is empty.
                    If Not IsNothing(lstvwLastSelectedItem) Then
                        If lstvwLastSelectedItem.Index <> -1 Then
                            'normal select it
                            lstvwFolderContents.Items(lstvwLastSelectedItem.Index).Selected = True
                        Else
                            If lstvwFolderContents.Items.Count > 0 Then
                                'Select last item
                                lstvwFolderContents.Items(lstvwFolderContents.Items.Count - 1).Selected = True
                            Else
                                subInitializeAlbumOrTrackDetails(CustomListviewItem_A.enumFolderContentType.FOLDER, CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH)
                            End If
                        End If
                    Else
                        If lstvwFolderContents.Items.Count > 0 Then
                            'Select last item
                            lstvwFolderContents.Items(lstvwFolderContents.Items.Count - 1).Selected = True
                        Else
                            subInitializeAlbumOrTrackDetails(CustomListviewItem_A.enumFolderContentType.FOLDER, CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH)
                        End If
                    End If

                End If

                'Perform the copy or move operation for folders 
                If lstFolders.Count > 0 Then
                    ' Per folder: recreate its directory tree at the destination, copy or move its
                    ' files, and only after a move without failures update the database, delete
                    ' the source and adjust the tree and list.
                    For Each _DragAndDropListOfFolders As class_DragAndDropListOfFolders In lstFolders
                        'CALL THE FOLDER COPY SUB FIRST
                        Dim _ListOfFolders_ToCreate As New List(Of String)
                        ' The folder itself goes first, followed by every subfolder at any depth,
                        ' so empty subfolders are recreated as well.
                        _ListOfFolders_ToCreate.Add(_DragAndDropListOfFolders.FolderName)

                        'With the created list not only the parent folder needs to be copied but any subfolders as well
                        Dim lstSubfolders() As String = IO.Directory.GetDirectories(_DragAndDropListOfFolders.FolderName, "*.*", IO.SearchOption.AllDirectories)
                        If lstSubfolders.Length > 0 Then
                            For Each subfolder As String In lstSubfolders
                                _ListOfFolders_ToCreate.Add(subfolder)
                            Next
                        End If

                        subLocalEnableOrDisableFileSystemWatchers(False)
                        Dim blCreateResult As Boolean
                        ' Each destination is the padded destination node name plus the part of
                        ' the source path after txtFullPath.Text. Example: with "D:\Muziek\" (10
                        ' characters), "D:\Muziek\Album\CD1" contributes "Album\CD1".
                        blCreateResult = funcCopyOrMoveListOfFolders(_ListOfFolders_ToCreate, ns_Functions.ReturnUniformPad(DestinationNode.Name), txtFullPath.Text)
                        Dim NumberOfFailedFileCopiesOrMoves As Integer = 0
                        ' _List is reused, so it is cleared first. Otherwise the direct file batch
                        ' or the previous folder's files would be sent again.
                        _List.Clear()
                        'CALL THE FILE COPY SUB
                        Dim lstFiles() As String = IO.Directory.GetFiles(_DragAndDropListOfFolders.FolderName, "*.*", IO.SearchOption.AllDirectories)
                        If lstFiles.Length > 0 Then
                            For Each File As String In lstFiles
                                Dim _DragAndDropListOfFiles_Item As New class_DragAndDropListOfFiles
                                _DragAndDropListOfFiles_Item.FileName = File
                                _DragAndDropListOfFiles_Item.ListviewItem = Nothing
                                _List.Add(_DragAndDropListOfFiles_Item)
                            Next
                        End If
                        ' With _IsFolder True the relative path under txtFullPath.Text is kept, so
                        ' files land in the matching recreated subfolders. The watchers stay off
                        ' until one of the two branches below.
                        NumberOfFailedFileCopiesOrMoves = funcCopyOrMoveListOfFiles(_List, e.Effect, DestinationNode, True, txtFullPath.Text)

                        NumberOfFailedFileMove += NumberOfFailedFileCopiesOrMoves

                        ' The database and the source are touched only for a move without a single
                        ' failure in this folder. Otherwise the source stays and the Else branch
                        ' turns the watchers back on.
                        If NumberOfFailedFileCopiesOrMoves = 0 And e.Effect = DragDropEffects.Move Then
                            'Update the databases with the new parent folder.
                            '2: Remove the orignal folder from the file system
                            Dim OriginalFolderName As String = _DragAndDropListOfFolders.FolderName
                            Dim DirInfo As IO.DirectoryInfo = IO.Directory.GetParent(OriginalFolderName)
                            ' The new album location is the destination Tag followed by the short
                            ' name. Tree nodes built below give their Tag a trailing "\", so no
                            ' separator is added here.
                            subLocalUpdateDatabaseAlbumLocation(OriginalFolderName, DestinationNode.Tag & _DragAndDropListOfFolders.FolderShortName)

                            'Update all subfolders within 
                            For Each subfolder As String In _DragAndDropListOfFolders.lstSubfolders
                                ' Strips the original folder's parent plus one separator. Example:
                                ' parent "D:\A" (4 characters), subfolder "D:\A\Album\CD1", Mid
                                ' from 6 gives "Album\CD1", which is appended to the destination
                                ' Tag.
                                subLocalUpdateDatabaseAlbumLocation(subfolder, DestinationNode.Tag & Mid(subfolder, Len(DirInfo.FullName) + 2))
                            Next

                            Dim lstvwDeselectedAlbumfolder As ListViewItem = _DragAndDropListOfFolders.ListviewItem
                            ' The source folder goes to the recycle bin. Because of
                            ' UICancelOption.ThrowException, cancelling in the dialog throws an
                            ' OperationCanceledException out of this handler.
                            My.Computer.FileSystem.DeleteDirectory(_DragAndDropListOfFolders.FolderName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.ThrowException)
                            subLocalEnableOrDisableFileSystemWatchers(True)
                            'Remove the TreeView subfolder and the ListView listitem as well
                            If trvwFolders.Nodes.Find(lstvwDeselectedAlbumfolder.Tag, True).Length > 0 Then
                                Dim trnFindresultaat As CustomTreeNode_A = CType(trvwFolders.Nodes.Find(lstvwDeselectedAlbumfolder.Tag, True)(0), CustomTreeNode_A)

                                If Not IsNothing(trnFindresultaat) Then
                                    trnFindresultaat.Remove()
                                End If
                            End If
                            ' The neighbour has to be taken before Remove, while the row still has
                            ' a valid Index: the previous row if this is the last one, otherwise
                            ' the next one.
                            If lstvwFolderContents.Items.Count > 1 Then
                                If lstvwDeselectedAlbumfolder.Index = (lstvwFolderContents.Items.Count - 1) Then
                                    'Laatste
                                    lstvwLastSelectedItem = CType(lstvwFolderContents.Items(lstvwDeselectedAlbumfolder.Index - 1), CustomListviewItem_A)
                                Else
                                    lstvwLastSelectedItem = CType(lstvwFolderContents.Items(lstvwDeselectedAlbumfolder.Index + 1), CustomListviewItem_A)
                                End If
                            End If

                            'Remove the DeselectedAlbumFolder from the ListView
                            lstvwDeselectedAlbumfolder.Remove()
                        Else
                            subLocalEnableOrDisableFileSystemWatchers(True)
                        End If

                        ' Once the list is empty, the selected tree node loses its children. This
                        ' assumes the tree has a selected node.
                        If lstvwFolderContents.Items.Count = 0 Then
                            trvwFolders.SelectedNode.Nodes.Clear()
                        End If

                        'The original folders have been moved/copied
                        'Updating the treeview
                        If DestinationNode.IsExpanded = True Then
                            Dim trnItem As New CustomTreeNode_A
                            trnItem.ImageIndex = 0
                            ' Tag ends in "\" while Name and Path do not. Name therefore matches
                            ' the path form that Find looks up when a folder is removed.
                            trnItem.Tag = DestinationNode.Tag & _DragAndDropListOfFolders.FolderShortName & "\"
                            trnItem.Name = DestinationNode.Tag & _DragAndDropListOfFolders.FolderShortName
                            trnItem.Text = _DragAndDropListOfFolders.FolderShortName
                            If _DragAndDropListOfFolders.IsHDAAlbum = True Then
                                trnItem.ImageKey = "icnHarddiskAudioAlbum"
                                trnItem.SelectedImageKey = "icnHarddiskAudioAlbum"
                                trnItem.AlbumID = _DragAndDropListOfFolders.AlbumID
                                trnItem.ArtiestID = _DragAndDropListOfFolders.ArtiestID
                                trnItem.ForeColor = Color.Green
                            Else
                                trnItem.ImageKey = "MuziekDatabaseVerkennerFolder"
                                trnItem.SelectedImageKey = "MuziekDatabaseVerkennerFolder"
                                trnItem.AlbumID = 0
                                trnItem.ArtiestID = 0
                            End If
                            trnItem.Path = DestinationNode.Tag & _DragAndDropListOfFolders.FolderShortName

                            DestinationNode.Nodes.Add(trnItem)

                            ' A "TEMP" child gives the new node an expand sign when the folder had
                            ' subfolders, without building the whole subtree.
                            If _DragAndDropListOfFolders.ContainsSubFolder = True Then
                                Dim trnTempItem As New CustomTreeNode_A
                                trnTempItem.Tag = "TEMP"
                                trnItem.Nodes.Add(trnTempItem)
                            End If

                        ElseIf DestinationNode.IsExpanded = False And DestinationNode.Nodes.Count = 0 Then
                            'mag het aanpassen van de trddotplus sowieso, daar hoef je geen voorwaarde op te binden
                            Dim trnTempItem As New CustomTreeNode_A
                            trnTempItem.Tag = "TEMP"
                            DestinationNode.Nodes.Add(trnTempItem)
                        End If
                    Next
                End If
            End If
            ' Clears the highlight left by DragOver. The node is the one under the drop point,
            ' which is normally the one highlighted last.
            If Not IsNothing(DestinationNode) Then
                DestinationNode.BackColor = SystemColors.Window
            End If
            'Set the active Selecteditem
            If Not IsNothing(lstvwLastSelectedItem) Then
                lstvwFolderContents.SelectedItems.Clear()
                If lstvwLastSelectedItem.Index <> -1 Then
                    lstvwFolderContents.Items(lstvwLastSelectedItem.Index).Selected = True
                ElseIf lstvwFolderContents.Items.Count > 0 Then
                    lstvwFolderContents.Items(lstvwFolderContents.Items.Count - 1).Selected = True
                End If
                Call subLocalHandleListviewClick()
            Else
                subInitializeAlbumOrTrackDetails(CustomListviewItem_A.enumFolderContentType.FOLDER, CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH)
            End If
            'End of execution
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            tsslAction.Text = ""
            tspbProgress.Visible = False
            subUpdateStatusTrip()

            ' No message on success. Exactly one failure with exactly one dragged item gives the
            ' singular warning. Any failures with more than one dragged item give the plural
            ' warning with the count, for example 3 items and 2 failures shows "2 ...". One
            ' dragged folder with several failures matches neither branch.
            If NumberOfFailedFileMove = 0 Then
                If e.Effect = DragDropEffects.Copy Then
                ElseIf e.Effect = DragDropEffects.Move Then
                End If
            ElseIf NumberOfFailedFileMove = 1 And (Aantal_geselecteerde_items - 1) = 0 Then
                If e.Effect = DragDropEffects.Copy Then
                    CustomMessagebox(Me.Text, Me, "Eén bestanden is niet gekopieerd!", enumButtonType.TypeOK, enumIconType.TypeWarning)
                ElseIf e.Effect = DragDropEffects.Move Then
                    CustomMessagebox(Me.Text, Me, "Eén bestanden is niet verplaatst!", enumButtonType.TypeOK, enumIconType.TypeWarning)
                Else
                End If
            ElseIf NumberOfFailedFileMove >= 1 And (Aantal_geselecteerde_items - 1) > 0 Then
                ' Despite its name, this holds the number of failed items.
                Dim CountOfOKFiles As Integer = NumberOfFailedFileMove
                If e.Effect = DragDropEffects.Copy Then
                    CustomMessagebox(Me.Text, Me, CountOfOKFiles & " bestanden zijn niet gekopieerd!", enumButtonType.TypeOK, enumIconType.TypeWarning)
                ElseIf e.Effect = DragDropEffects.Move Then
                    CustomMessagebox(Me.Text, Me, CountOfOKFiles & " bestanden zijn niet verplaatst!", enumButtonType.TypeOK, enumIconType.TypeWarning)
                Else
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only creates the directories and copies nothing. Each destination is _DestinationFolder plus
    ''' the source path after the first _RelativeFolder.Length characters. CreateDirectory also
    ''' creates missing parents and accepts folders that already exist. The function returns True
    ''' whenever it finishes, and a failing CreateDirectory throws instead.
    ''' </summary>
    Public Function funcCopyOrMoveListOfFolders(_ListOfFolders As List(Of String), _DestinationFolder As String, _RelativeFolder As String) As Boolean
        Dim blFunctionsResult As Boolean = True
        For Each _SourceFolderFullname As String In _ListOfFolders
            Dim _DestinationFolderFullName As String = _DestinationFolder & Mid(_SourceFolderFullname, _RelativeFolder.Length + 1)
            My.Computer.FileSystem.CreateDirectory(_DestinationFolderFullName)
        Next
        Return blFunctionsResult
    End Function
    ''' <summary>
    ''' For each entry it builds the source and destination, then copies or moves the file. A result
    ''' code of 0 means success. Every failure increments the counter and leaves the loop, so the
    ''' result is 0 or 1. Effects other than Copy or Move do nothing and count as success.
    ''' </summary>
    Public Function funcCopyOrMoveListOfFiles(_List As List(Of class_DragAndDropListOfFiles), _Action As DragDropEffects, _DestinationNode As TreeNode, _IsFolder As Boolean, _RelativeFolder As String) As Integer
        Dim Numberoffailedcopies As Integer = 0
        For Each _class As class_DragAndDropListOfFiles In _List
            Dim blFileContinue As Boolean = False
            Dim blDatabaseContinue As Boolean = False
            Dim fi As IO.FileInfo
            Dim fiNew As IO.FileInfo
            If _IsFolder = False Then
                fi = My.Computer.FileSystem.GetFileInfo(_class.FileName)
                ' Single files: the destination is the node's Tag plus the file name.
                fiNew = My.Computer.FileSystem.GetFileInfo(_DestinationNode.Tag & "\" & fi.Name)
            Else
                fi = My.Computer.FileSystem.GetFileInfo(_class.FileName)
                ' Folder contents keep their relative path. Example: Tag "E:\Doel\", relative
                ' folder "D:\Muziek\", file "D:\Muziek\Album\CD1\01.flac" gives
                ' "E:\Doel\Album\CD1\01.flac".
                Dim strDestinationFileName As String = _DestinationNode.Tag & Mid(_class.FileName, _RelativeFolder.Length + 1)
                fiNew = My.Computer.FileSystem.GetFileInfo(strDestinationFileName)
            End If
            Select Case _Action
                Case DragDropEffects.Copy
                    tsslAction.Text = "Kopiëren: " & fi.Name
                    ' Refresh repaints the strip right away, so the current file name shows while
                    ' this loop keeps the UI thread busy.
                    StatusStrip1.Refresh()
                    Dim mfCopyRslt As New _Mod_FileSystem.classCopyResult
                    mfCopyRslt = funcCopyFile(fi.FullName, fiNew.FullName)
                    ' Any code other than 0 counts as a failed copy, and the rest of the list is
                    ' skipped.
                    Select Case mfCopyRslt.intCopyResult
                        Case 0
                            'Everything went OK
                            blFileContinue = True
                            Exit Select
                        Case Else
                            blFileContinue = False
                            Exit Select
                    End Select
                    If Not blFileContinue Then
                        Numberoffailedcopies += 1
                        Exit For
                    End If
                Case DragDropEffects.Move
                    tsslAction.Text = "Verplaatsen: " & fi.Name
                    StatusStrip1.Refresh()
                    Dim mfCopyRslt As New _Mod_FileSystem.classCopyResult
                    ' The returned strFullPath is passed below as the new path for the database
                    ' update.
                    mfCopyRslt = funcMoveFile(fi.FullName, fiNew.FullName)
                    If mfCopyRslt.intCopyResult = 0 Then
                        blFileContinue = True
                    Else
                        blFileContinue = False
                    End If
                    If blFileContinue Then
                        'NOW MAKE THE CHANGES TO THE DB --> MOVE THE FILE            
                        Select Case funcRenameFileUpdateDatabase(mfCopyRslt.strFullPath, fi.FullName)
                            Case 0
                                'Aktie ging goed maar de wijziging was een non-event
                                blDatabaseContinue = True
                            Case 1
                                'Aktie ging goed maar de wijziging was een non-event
                                blDatabaseContinue = True
                            Case 2
                                blDatabaseContinue = False
                        End Select
                        If blDatabaseContinue Then
                            'If the action was a move operation the lviMoveActionDestination may be removed from the ListView
                            If _IsFolder = False Then
                                Dim lstvwMovedListviewItem As ListViewItem = _class.ListviewItem
                                ' Only directly dragged files have a row, and it is removed once
                                ' both the move and the database update went through.
                                lstvwMovedListviewItem.Remove()
                            End If
                        Else
                            ' Rollback: the file is moved back to its original path, so disk and
                            ' database keep agreeing. The entry is then counted as a failure.
                            mfCopyRslt = funcMoveFile(fiNew.FullName, fi.FullName)
                            Numberoffailedcopies += 1
                            Exit For
                        End If
                    Else
                        Numberoffailedcopies += 1
                        Exit For
                    End If
            End Select
        Next
        Return Numberoffailedcopies
    End Function

    ''' <summary>
    ''' Accepts only list view selections and allows every effect. DragOver then narrows it to Copy,
    ''' Move or None.
    ''' </summary>
    Private Sub trvwFolders_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles trvwFolders.DragEnter
        If e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub


    Private Sub lstvwFiles_ItemDrag(sender As Object, e As System.Windows.Forms.ItemDragEventArgs) Handles lstvwFolderContents.ItemDrag
        Dim blProceed As Boolean = True
        For Each selecteditem As CustomListviewItem_A In lstvwFolderContents.SelectedItems
            If selecteditem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER Then
            End If
        Next
        If blProceed Then
            ' The SelectedItems collection object itself is the drag data, which DragDrop reads
            ' back by its type.
            lstvwFolderContents.DoDragDrop(lstvwFolderContents.SelectedItems, DragDropEffects.All)
        Else
            lstvwFolderContents.DoDragDrop(lstvwFolderContents.SelectedItems, DragDropEffects.None)
        End If

    End Sub

    ''' <summary>
    ''' On the first hover the node is only highlighted and remembered. Later hovers set the effect
    ''' and status text, and move the highlight when the node changes. Root nodes refuse the drop,
    ''' and empty space leaves the previous effect and highlight in place.
    ''' </summary>
    Private Sub trvwFolders_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles trvwFolders.DragOver
        Dim point As System.Drawing.Point = CType(sender, TreeView).PointToClient(New System.Drawing.Point(e.X, e.Y))
        Dim DestinationNode As CustomTreeNode_A = CType(sender, TreeView).GetNodeAt(point)
        If Not IsNothing(trnPreviousDragOverNode) Then
            If Not IsNothing(DestinationNode) Then
                If DestinationNode.IsRootNode Then
                    e.Effect = DragDropEffects.None
                Else
                    ' Bit 4 of KeyState is the Shift key: Shift means move, otherwise copy.
                    If (e.KeyState And 4) = 4 Then
                        e.Effect = DragDropEffects.Move
                        tsslAction.Text = "Verplaatsen naar: " & DestinationNode.Text
                    Else
                        e.Effect = DragDropEffects.Copy
                        tsslAction.Text = "Kopiëren naar: " & DestinationNode.Text
                    End If
                    If Not DestinationNode Is trnPreviousDragOverNode Then
                        DestinationNode.BackColor = Color.SkyBlue
                        trnPreviousDragOverNode.BackColor = SystemColors.Window
                        trnPreviousDragOverNode = DestinationNode
                    End If
                End If
            End If
        Else
            If Not IsNothing(DestinationNode) Then
                DestinationNode.BackColor = Color.SkyBlue
                trnPreviousDragOverNode = DestinationNode
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears the status text and the highlight, and forgets the node, so the next DragOver starts
    ''' again with a first hover.
    ''' </summary>
    Private Sub trvwFolders_DragLeave(sender As Object, e As System.EventArgs) Handles trvwFolders.DragLeave
        tsslAction.Text = ""
        If Not IsNothing(trnPreviousDragOverNode) Then
            trnPreviousDragOverNode.BackColor = SystemColors.Window
            trnPreviousDragOverNode = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Decides whether an in-place rename goes ahead. The Cut shortcut is always cleared, and the
    ''' cast of SelectedItems(0) requires a selection.
    ''' </summary>
    Private Sub lstvwFiles_BeforeLabelEdit(sender As Object, e As System.Windows.Forms.LabelEditEventArgs) Handles lstvwFolderContents.BeforeLabelEdit
        Dim blActionAllowed As Boolean = False
        tsmiFileCut.ShortcutKeys = Keys.None

        Dim item As CustomListviewItem_A = CType(lstvwFolderContents.SelectedItems(0), CustomListviewItem_A)
        ' For items that are not marked IsBronMap, the extension taken from the path in Tag is
        ' compared with the display text.
        If item.IsBronMap = False Then
            'a file was located and the user does not want to rename the extension.
            Dim Extension As String = System.IO.Path.GetExtension(item.Tag)
            ' InStr finds the extension anywhere in the text. Example: Tag "C:\x\song.mp3" with
            ' Text "song.mp3" matches, and Text "song" does not.
            If Extension.Length > 0 And InStr(item.Text, Extension) > 0 Then
                blActionAllowed = True
            Else
                blActionAllowed = False
            End If
            ' Folders, and files whose text lacks the extension, are edited in place. The menu
            ' shortcuts are cleared so keys such as Delete or Ctrl+A are not taken by menu items
            ' while typing, and the editing flag is set.
            If blActionAllowed = False Or item.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER Then
                tsmiFileDelete.ShortcutKeys = Keys.None
                tsmiFileRename.ShortcutKeys = Keys.None
                tsmiVernieuwen.ShortcutKeys = Keys.None
                tsmiFilePaste.ShortcutKeys = Keys.None
                tsmiFileCopy.ShortcutKeys = Keys.None
                tsmiFileSelectAll.ShortcutKeys = Keys.None
                blListviewItemCurrentlyBeingEdited = True
            Else
                If item.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE Then
                    ' A file whose text includes its extension is not edited inline. The edit is
                    ' cancelled and tmrUpdateFileName_B is started instead.
                    e.CancelEdit = True
                    tmrUpdateFileName_B.Enabled = True
                End If
            End If
        ElseIf item.IsBronMap = True Then
            'A folder was located
            e.CancelEdit = True
        End If
    End Sub
    ''' <summary>
    ''' Shift+Tab is tested before Tab because Tab alone also matches the second test. While
    ''' editing, the selection moves to the previous or next row and wraps around, and the target
    ''' row is stored in the timer's Tag. Example: 4 rows, Tab at index 3 goes to 0, and Shift+Tab
    ''' at 0 goes to 3.
    ''' </summary>
    Private Sub lstvwFiles_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles lstvwFolderContents.PreviewKeyDown
        If e.Modifiers = Keys.Shift And e.KeyCode = Keys.Tab Then
            blShiftTabKeyPressed = True
            If blListviewItemCurrentlyBeingEdited Then
                Dim lstvwSelectedItem As ListViewItem = lstvwFolderContents.SelectedItems(0)
                Dim intCachedIndex As Integer = lstvwSelectedItem.Index
                lstvwFolderContents.Focus()
                ' Wrap from the first row to the last one.
                If lstvwSelectedItem.Index = 0 Then
                    'Last file needs to be selected
                    lstvwFolderContents.Items(intCachedIndex).Selected = False
                    lstvwFolderContents.Items(lstvwFolderContents.Items.Count - 1).Selected = True
                    tmrShiftTab.Tag = lstvwFolderContents.Items(lstvwFolderContents.Items.Count - 1)
                    lstvwFolderContents.Focus()
                ElseIf lstvwSelectedItem.Index > 0 Then
                    lstvwFolderContents.Items(intCachedIndex).Selected = False
                    lstvwFolderContents.Items(intCachedIndex - 1).Selected = True
                    tmrShiftTab.Tag = lstvwFolderContents.Items(intCachedIndex - 1)
                    lstvwFolderContents.Focus()
                End If
            End If

        ElseIf e.KeyCode = Keys.Tab Then
            blTabKeyPressed = True
            If blListviewItemCurrentlyBeingEdited Then
                Dim lstvwSelectedItem As ListViewItem = lstvwFolderContents.SelectedItems(0)
                Dim intCachedIndex As Integer = lstvwSelectedItem.Index
                lstvwFolderContents.Focus()
                If lstvwSelectedItem.Index < lstvwFolderContents.Items.Count - 1 Then
                    lstvwFolderContents.Items(intCachedIndex).Selected = False
                    lstvwFolderContents.Items(intCachedIndex + 1).Selected = True
                    tmrTab.Tag = lstvwFolderContents.Items(intCachedIndex + 1)
                    lstvwFolderContents.Focus()
                ElseIf lstvwSelectedItem.Index = (lstvwFolderContents.Items.Count - 1) Then
                    lstvwFolderContents.Items(intCachedIndex).Selected = False
                    lstvwFolderContents.Items(0).Selected = True
                    tmrTab.Tag = lstvwFolderContents.Items(0)
                    lstvwFolderContents.Focus()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' A Tab key press moves focus away from the list, so the flags set in PreviewKeyDown are used
    ''' once here to start the matching timer, and then cleared.
    ''' </summary>
    Private Sub lstvwFiles_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvwFolderContents.LostFocus
        If blTabKeyPressed = True Then
            'Everything has already been handled in the function
            blTabKeyPressed = False
            If lstvwFolderContents.SelectedItems.Count > 0 Then
                ' tmrTab is pointed again at the row that is selected now, in case the selection
                ' changed after PreviewKeyDown.
                tmrTab.Tag = lstvwFolderContents.SelectedItems(0)
                tmrTab.Enabled = True
            End If


        ElseIf blShiftTabKeyPressed = True Then
            'Everything has already been handled in the function

            blShiftTabKeyPressed = False
            ' tmrShiftTab keeps the Tag set in PreviewKeyDown.
            tmrShiftTab.Enabled = True

        End If
        ' The new-folder button is turned off only when the form itself holds focus.
        If Me.Focused Then
            tsbtnNewFolder.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Starts an in-place rename only when exactly one row is selected, which raises
    ''' BeforeLabelEdit.
    ''' </summary>
    Public Sub StartEditModeListviewItem()
        If lstvwFolderContents.SelectedItems.Count = 1 Then
            Dim currentitem As ListViewItem = lstvwFolderContents.SelectedItems(0)
            currentitem.BeginEdit()
        End If
    End Sub
    ''' <summary>
    ''' Builds the selection and total counts from the list. The track duration is cleared whenever
    ''' the selection is not exactly one row. Example: 0 rows gives "0 items.", 1 row gives "1
    ''' item", 3 rows gives "3 items.".
    ''' </summary>
    Sub subUpdateStatusTrip()
        'The text properties of TsslCountOfSelectedItems and TsslLengteInSeconds are entirely depending on the properties of lstvwFiles.
        If lstvwFolderContents.SelectedItems.Count = 1 Then
            tsslCountOfSelectedItems.Text = lstvwFolderContents.SelectedItems.Count & " item geselecteerd"
        Else
            tsslCountOfSelectedItems.Text = lstvwFolderContents.SelectedItems.Count & " items geselecteerd"
            tsslTrackDuration.Text = ""
        End If

        Select Case lstvwFolderContents.Items.Count
            Case 0, Is > 1 'Multiple
                tsslCountOfItems.Text = lstvwFolderContents.Items.Count & " items."
            Case 1 'One
                tsslCountOfItems.Text = lstvwFolderContents.Items.Count & " item"

        End Select
    End Sub
    ''' <summary>
    ''' The title label changes only when the edited ID is the one being shown. ALBUM and TRACK are
    ''' treated the same, and other entity types are ignored.
    ''' </summary>
    Sub subLocalRealTimeUpdateAttributeChangedTitle(_TitleNew As String, _EntityType As String, _EditingAlbumOrTrackID As Integer)
        Select Case _EntityType
            Case "ALBUM"
                If intAlbumOrTrackIDCurrentlySelected = _EditingAlbumOrTrackID Then
                    lblTitel.Text = _TitleNew
                End If
            Case "TRACK"
                If intAlbumOrTrackIDCurrentlySelected = _EditingAlbumOrTrackID Then
                    lblTitel.Text = _TitleNew
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Same ID check as for the title, applied to the version label.
    ''' </summary>
    Sub subLocalRealTimeUpdateAttributeChangedVersion(_VersionNew As String, _EntityType As String, _EditingAlbumOrTrackID As Integer)
        Select Case _EntityType
            Case "ALBUM"
                If intAlbumOrTrackIDCurrentlySelected = _EditingAlbumOrTrackID Then
                    lblUitvoering.Text = _VersionNew
                End If
            Case "TRACK"
                If intAlbumOrTrackIDCurrentlySelected = _EditingAlbumOrTrackID Then
                    lblUitvoering.Text = _VersionNew
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Same ID check, applied to the genre label.
    ''' </summary>
    Sub subLocalRealTimeUpdateAttributeChangedGenre(_GenreNew As String, _EntityType As String, _EditingAlbumOrTrackID As Integer)
        Select Case _EntityType
            Case "ALBUM"
                If intAlbumOrTrackIDCurrentlySelected = _EditingAlbumOrTrackID Then
                    lblGenre.Text = _GenreNew
                End If
            Case "TRACK"
                If intAlbumOrTrackIDCurrentlySelected = _EditingAlbumOrTrackID Then
                    lblGenre.Text = _GenreNew
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Only tracks carry a composer here. ALBUM and unknown entity types leave lblComponist
    ''' unchanged.
    ''' </summary>
    Sub subLocalRealTimeUpdateAttributeChangedComposer(_ComposerNew As String, _EntityType As String, _EditingAlbumOrTrackID As Integer)
        Select Case _EntityType
            Case "ALBUM"

            Case "TRACK"
                If intAlbumOrTrackIDCurrentlySelected = _EditingAlbumOrTrackID Then
                    lblComponist.Text = _ComposerNew
                End If
        End Select
    End Sub


End Class
