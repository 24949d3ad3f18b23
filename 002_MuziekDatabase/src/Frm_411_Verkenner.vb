' Event handlers and helpers for the folder explorer form: toolbar and menu filter toggles, delete
' shortcuts for the list and the tree, timer-driven repositioning of renamed entries, listing of
' database tracks whose audio file is absent from the folder, column sorting, and parent-folder
' navigation. Each filter handler keeps its toolbar button and its menu item in the same checked
' state, then passes a mode string to subLocalSelectMatchedOrUnmatchedFiles. Folder history is
' held in lstFolderNavigation, with intFolderNavigationIndex pointing at the current entry; the
' double-click handler and the parent navigation extend it and set the Back, Next and Parent
' buttons from it. sortColumn and sortOrder are set by column clicks and decide where
' missing-audio rows are inserted. When a folder's tree node does not exist yet, navigation waits
' for bgwGetFolderSyncStatus to finish before it selects that node.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_411
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The state of the menu item decides the branch. If it is checked, all eight filter buttons
    ''' and menu items are cleared and the full list is shown. Otherwise only the unmatched pair is
    ''' checked and the list is filtered to "unmatched". Unlike the toolbar button handlers, this
    ''' one keeps the current list selection.
    ''' </summary>
    Private Sub tsmiSelectUnmatchedFiles_Click(sender As Object, e As EventArgs) Handles tsmiShowUnmatchedFiles.Click
        If tsmiShowUnmatchedFiles.Checked Then
            tsbtnShowMatchedFiles.Checked = False
            tsmiShowMatchedFiles.Checked = False
            tsbtnShowUnmatchedFiles.Checked = False
            tsmiShowUnmatchedFiles.Checked = False
            tsbtnShowMissingAudioFiles.Checked = False
            tsmiShowMissingAudioFiles.Checked = False
            tsbtnShowUnmatchedAndMissingFiles.Checked = False
            tsmiShowUnmatchedAndMissingFiles.Checked = False

            subLocalSelectMatchedOrUnmatchedFiles("all")
        Else
            tsbtnShowMatchedFiles.Checked = False
            tsmiShowMatchedFiles.Checked = False
            tsbtnShowUnmatchedFiles.Checked = True
            tsmiShowUnmatchedFiles.Checked = True
            tsbtnShowMissingAudioFiles.Checked = False
            tsmiShowMissingAudioFiles.Checked = False
            tsbtnShowUnmatchedAndMissingFiles.Checked = False
            tsmiShowUnmatchedAndMissingFiles.Checked = False

            subLocalSelectMatchedOrUnmatchedFiles("unmatched")
        End If
    End Sub

    ''' <summary>
    ''' Same toggle pattern for "matched". A checked button falls back to "all" with everything
    ''' unchecked. An unchecked button first clears the list selection, so the filter starts from an
    ''' empty selection, then checks only the matched pair.
    ''' </summary>
    Private Sub tsbtnSelectMatchedFiles_Click(sender As Object, e As EventArgs) Handles tsbtnShowMatchedFiles.Click
        If tsbtnShowMatchedFiles.Checked Then
            tsbtnShowMatchedFiles.Checked = False
            tsmiShowMatchedFiles.Checked = False
            tsbtnShowUnmatchedFiles.Checked = False
            tsmiShowUnmatchedFiles.Checked = False
            tsbtnShowMissingAudioFiles.Checked = False
            tsmiShowMissingAudioFiles.Checked = False
            tsbtnShowUnmatchedAndMissingFiles.Checked = False
            tsmiShowUnmatchedAndMissingFiles.Checked = False

            subLocalSelectMatchedOrUnmatchedFiles("all")
        Else
            lstvwFolderContents.SelectedItems.Clear()

            tsbtnShowMatchedFiles.Checked = True
            tsmiShowMatchedFiles.Checked = True
            tsbtnShowUnmatchedFiles.Checked = False
            tsmiShowUnmatchedFiles.Checked = False
            tsbtnShowMissingAudioFiles.Checked = False
            tsmiShowMissingAudioFiles.Checked = False
            tsbtnShowUnmatchedAndMissingFiles.Checked = False
            tsmiShowUnmatchedAndMissingFiles.Checked = False

            subLocalSelectMatchedOrUnmatchedFiles("matched")
        End If
    End Sub

    ''' <summary>
    ''' One-shot timer that moves a renamed list item to its sorted position. It is disabled first,
    ''' so each Enable gives exactly one move.
    ''' </summary>
    Private Sub tmrUpdateFolderName_B_Tick(sender As Object, e As EventArgs) Handles tmrUpdateFolderName_B.Tick
        tmrUpdateFolderName_B.Enabled = False

        Dim activeListviewItem As CustomListviewItem_A

        activeListviewItem = CType(tmrUpdateFolderName_B.Tag, CustomListviewItem_A)

        ' An Index of -1 means this item object is not in the list at the moment. The live row is
        ' looked up instead, using the Tag path as the item key; if no row has that key, the
        ' detached item is used as it is.
        If activeListviewItem.Index = -1 Then
            If lstvwFolderContents.Items.Find(CType(activeListviewItem.Tag, String), False).Length > 0 Then
                activeListviewItem = lstvwFolderContents.Items.Find(CType(activeListviewItem.Tag, String), False)(0)
            End If
        End If

        Dim intInsertIndex As Integer
        ' The item's own text, type and current index are passed, and the returned position is
        ' where the item should now sit among the rows.
        intInsertIndex = funcLocalGetInsertIndexOfListviewItem(activeListviewItem.Text, activeListviewItem.FolderContentType, activeListviewItem.Index, lstvwFolderContents, Nothing)

        ' Without a pending rename, the target is compared with the item's own index. With one, it
        ' is compared with the index of the item being renamed, and after the move the moved item
        ' becomes the only selected and focused row.
        If IsNothing(lstviListviewItemToBeRenamed) Then

            If intInsertIndex = activeListviewItem.Index Then Return

            '-----

            blPasteViaRightMouseClick = True
            ' Remove followed by Insert moves the same object. blPasteViaRightMouseClick is True
            ' only for this pair of calls and is reset straight afterwards.
            lstvwFolderContents.Items.Remove(activeListviewItem)
            lstvwFolderContents.Items.Insert(intInsertIndex, activeListviewItem)
            blPasteViaRightMouseClick = False
        Else

            If intInsertIndex = lstviListviewItemToBeRenamed.Index Then Return

            '-----

            blPasteViaRightMouseClick = True
            lstvwFolderContents.Items.Remove(activeListviewItem)
            lstvwFolderContents.Items.Insert(intInsertIndex, activeListviewItem)
            blPasteViaRightMouseClick = False

            lstvwFolderContents.SelectedItems.Clear()
            activeListviewItem.Selected = True
            activeListviewItem.Focused = True

        End If

    End Sub

    ''' <summary>
    ''' One-shot timer that re-sorts the folder tree after a rename. Assigning a new
    ''' TreeViewNodeSorter makes the TreeView sort all of its nodes. Root nodes and IsBronMap nodes
    ''' skip the sort.
    ''' </summary>
    Private Sub tmrUpdateFolderName_A_Tick(sender As Object, e As EventArgs) Handles tmrUpdateFolderName_A.Tick
        tmrUpdateFolderName_A.Enabled = False

        Dim customSelectedNode As CustomTreeNode_A

        If Not IsNothing(tmrUpdateFolderName_A.Tag) Then
            Dim activeNode As CustomTreeNode_A
            activeNode = CType(tmrUpdateFolderName_A.Tag, CustomTreeNode_A)
            If Not activeNode.IsBronMap And Not activeNode.IsRootNode Then
                trvwFolders.TreeViewNodeSorter = New TreeNodeSorter

            End If
        End If

        ' The node is selected again after the sort, so the selection follows the node to its new
        ' place.
        If Not IsNothing(tmrUpdateFolderName_A.Tag) Then
            customSelectedNode = CType(tmrUpdateFolderName_A.Tag, CustomTreeNode_A)
            trvwFolders.SelectedNode = customSelectedNode
        End If

    End Sub

    ''' <summary>
    ''' The four Delete combinations are handled here. Ctrl+Delete passes (True, False),
    ''' Ctrl+Shift+Delete passes (True, True), and Shift+Delete passes (False, True). Plain Delete
    ''' does nothing in the list. After each delete the status strip is refreshed.
    ''' </summary>
    Private Sub lstvwFolderContents_KeyDown(sender As Object, e As KeyEventArgs) Handles lstvwFolderContents.KeyDown
        'Delete files from Listview
        'Delete files from HDD

        'CTRL + SHIFT + Delete: kill

        Dim blStartFolderSelected As Boolean
        ' The loop scans every row, not just the selected ones. A single IsBronMap row anywhere in
        ' the list blocks all deletes from the list.
        For Each folderItem As CustomListviewItem_A In lstvwFolderContents.Items
            If folderItem.IsBronMap Then
                blStartFolderSelected = True
                Exit For

            End If
        Next

        If Not blStartFolderSelected Then
            If (e.KeyCode = Keys.Delete And e.Control And Not e.Shift) Then
                subLocalDeleteListviewItem(True, False)
                subUpdateStatusTrip()

            ElseIf (e.KeyCode = Keys.Delete And e.Control And e.Shift) Then
                subLocalDeleteListviewItem(True, True)
                subUpdateStatusTrip()

            ElseIf (e.KeyCode = Keys.Delete And Not e.Control And e.Shift) Then
                subLocalDeleteListviewItem(False, True)
                subUpdateStatusTrip()

            End If
        Else
            ' While such a row is present, Delete with any modifiers reports message 30110 and
            ' deletes nothing.
            If e.KeyCode = Keys.Delete And blStartFolderSelected Then
                ErrorHandling(30110, "MuziekDatabase Verkenner", Me, "")

            End If
        End If

    End Sub

    Private Sub FSW_listview_Error(sender As Object, e As System.IO.ErrorEventArgs) Handles FSW_listview.Error
        ' FileSystemWatcher raises InternalBufferOverflowException when more changes arrive than
        ' its buffer can hold. This check tells that case apart from any other watcher error.
        If TypeOf e.GetException Is InternalBufferOverflowException Then
            'Buffer Overflow
        Else
            'some other type of error happened
        End If
    End Sub

    Private Sub bgwGetFileSyncStatus_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgwGetFileSyncStatus.RunWorkerCompleted
        ' RunWorkerCompleted is raised on the thread that started the worker. That lets the
        ' list-click handling run again with the file status the worker has just gathered.
        subLocalHandleListviewClick()
    End Sub

    Private Sub trvwFolders_KeyDown(sender As Object, e As KeyEventArgs) Handles trvwFolders.KeyDown

        'CTRL + DELETE                                  Delete files on HDD and remove folder from treeviewnode (SHELL:RECYCLEBIN)
        'SHIFT + DELETE                                 Delete files on HDD without sending to recycle bin, remove folder from treeviewnode
        'CTRL + SHIFT + DEL                             Delete files on HDD without sending to recycle bin, remove folder from treeviewnode
        'DELETE                                         Delete treeviewnode and listviewitems

        Dim selectedNode As CustomTreeNode_A
        ' The assignment expects every tree node to be a CustomTreeNode_A.
        selectedNode = trvwFolders.SelectedNode

        If Not IsNothing(selectedNode) Then
            ' Only ordinary folder nodes can be deleted. Ctrl maps to the first flag and Shift to
            ' the second, so plain Delete passes (False, False).
            If Not selectedNode.IsRootNode And Not selectedNode.IsBronMap Then
                If e.KeyCode = Keys.Delete And e.Control And Not e.Shift Then
                    subLocalDeleteTreeviewNode(True, False)
                ElseIf e.KeyCode = Keys.Delete And e.Control And e.Shift Then
                    subLocalDeleteTreeviewNode(True, True)
                ElseIf e.KeyCode = Keys.Delete And Not e.Control And e.Shift Then
                    subLocalDeleteTreeviewNode(False, True)
                ElseIf e.KeyCode = Keys.Delete And Not e.Control And Not e.Shift Then
                    subLocalDeleteTreeviewNode(False, False)

                ElseIf e.KeyCode = Keys.Left And e.Alt Then
                    ' SuppressKeyPress stops the TreeView from also handling Alt+Left as its own
                    ' arrow key. This applies only while an ordinary folder node is selected.
                    e.SuppressKeyPress = True

                End If
            Else

                ' Root nodes and IsBronMap nodes are never deleted. Delete on them shows message
                ' 30111 or 30110 instead.
                If selectedNode.IsRootNode And e.KeyCode = Keys.Delete Then
                    ErrorHandling(30111, "MuziekDatabase Verkenner", Me, "")
                ElseIf selectedNode.IsBronMap And e.KeyCode = Keys.Delete Then
                    ErrorHandling(30110, "MuziekDatabase Verkenner", Me, "")
                End If


            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds a row for every database record in lstHDAItems whose file path is not in lstAllFiles.
    ''' Rows already in the list are left alone, and each added row is marked AUDIO_MISSING and
    ''' drawn dark blue.
    ''' </summary>
    Public Sub subLocalGetMissingAudiofiles()
        Dim intLoopCounter As Integer = 0
        Dim tsGetMissingAudiofiles As New Stopwatch
        tsGetMissingAudiofiles.Reset()
        tsGetMissingAudiofiles.Start()

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        Thread.Sleep(50)

        tsslAction.Text = "Vaststellen ontbrekende bestanden ..."
        ' The loop runs on the UI thread. Refresh paints the new status text now, instead of only
        ' after the loop has finished.
        StatusStrip1.Refresh()

        For Each filesInHDA In lstHDAItems

            Dim fileToCheck As String
            ' The path is built by plain concatenation, so LOCATION must already end with a
            ' separator. For example, "D:\Muziek\Album\" and "01.mp3" give
            ' "D:\Muziek\Album\01.mp3".
            fileToCheck = filesInHDA.LOCATION & filesInHDA.NAME
            ' String.Equals compares ordinally and is case-sensitive. A path that differs from a
            ' folder entry only in letter case is therefore treated as missing.
            If Not lstAllFiles.Exists(Function(x) x.Equals(fileToCheck)) Then

                '---------------------------
                'ADD FILES IN DATABASE BUT MISSING IN FOLDER
                'Check insert index
                '

                Dim intInsertIndex As Integer = 0
                Dim psi As FileInfo
                ' FileInfo takes FullName and Extension from the path string itself, so a file
                ' that does not exist on disk still supplies both.
                psi = My.Computer.FileSystem.GetFileInfo(fileToCheck)

                '---------------------------
                Dim fileListviewItem As CustomListviewItem_A = New CustomListviewItem_A
                ' The track and artist IDs come from the database record, because there is no file
                ' on disk to read them from.
                fileListviewItem.TrackID = filesInHDA.TRACK_ID
                fileListviewItem.ArtiestID = filesInHDA.ARTIEST_ID

                '

                fileListviewItem.Tag = psi.FullName
                fileListviewItem.Name = ""
                fileListviewItem.Text = filesInHDA.NAME

                fileListviewItem.SubItems.Add("")
                fileListviewItem.SubItems.Add("")

                '
                '---------------------------
                'Add listviewitem to ListviewItem folderStructure
                '
                Dim afbeelding As System.Drawing.Icon()
                ' Icons are cached in ImageList2, one per extension, so GetIcons runs only for the
                ' first file of each extension. If it returns no first icon, nothing is cached,
                ' and the key then matches no image.
                If Not ImageList2.Images.ContainsKey(psi.Extension) Then
                    afbeelding = GetIcons(fileListviewItem.Tag)
                    If Not IsNothing(afbeelding(0)) Then ImageList2.Images.Add(psi.Extension, afbeelding(0).ToBitmap)

                End If
                fileListviewItem.ImageKey = psi.Extension
                fileListviewItem.SyncStatus = CustomListviewItem_A.enumSyncStatus.AUDIO_MISSING
                fileListviewItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE
                fileListviewItem.TrackDurationDone = False
                fileListviewItem.ForeColor = Color.FromArgb(0, 26, 102)

                ' For column 0 or -1 a position is computed from the name. For other columns the
                ' row goes to an end of the list: index 0 when ascending or unsorted, Count
                ' when descending. With 5 rows that is index 5, after the current last row.
                If sortColumn = 0 Or sortColumn = -1 Then
                    ' The new item is not in the list yet, so the Index passed here is -1.
                    intInsertIndex = funcLocalGetInsertIndexOfListviewItem(fileListviewItem.Text, fileListviewItem.FolderContentType, fileListviewItem.Index, lstvwFolderContents, Nothing)
                ElseIf sortColumn >= 1 Then
                    If sortOrder = SortOrder.Ascending Then
                        intInsertIndex = 0
                    ElseIf sortOrder = SortOrder.Descending Then
                        intInsertIndex = lstvwFolderContents.Items.Count

                    Else
                        intInsertIndex = 0
                    End If

                End If

                ' A sortColumn below -1 matches neither branch, so the row goes in at index 0.
                lstvwFolderContents.Items.Insert(intInsertIndex, fileListviewItem)

                intLoopCounter += 1

            End If

            '---------------------------

        Next

        tsGetMissingAudiofiles.Stop()
        '---------------------------
        'SET CURSOR MAIN APP BACK
        '
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Toolbar toggle for "missing": a checked button resets every filter to "all". An unchecked
    ''' button clears the selection and checks only the missing pair.
    ''' </summary>
    Private Sub tsbtnShowMissingAudioFiles_Click(sender As Object, e As EventArgs) Handles tsbtnShowMissingAudioFiles.Click
        If tsbtnShowMissingAudioFiles.Checked = True Then
            tsbtnShowMatchedFiles.Checked = False
            tsmiShowMatchedFiles.Checked = False
            tsbtnShowUnmatchedFiles.Checked = False
            tsmiShowUnmatchedFiles.Checked = False
            tsbtnShowMissingAudioFiles.Checked = False
            tsmiShowMissingAudioFiles.Checked = False
            tsbtnShowUnmatchedAndMissingFiles.Checked = False
            tsmiShowUnmatchedAndMissingFiles.Checked = False

            subLocalSelectMatchedOrUnmatchedFiles("all")
        Else
            lstvwFolderContents.SelectedItems.Clear()

            tsbtnShowMatchedFiles.Checked = False
            tsmiShowMatchedFiles.Checked = False
            tsbtnShowUnmatchedFiles.Checked = False
            tsmiShowUnmatchedFiles.Checked = False
            tsbtnShowMissingAudioFiles.Checked = True
            tsmiShowMissingAudioFiles.Checked = True
            tsbtnShowUnmatchedAndMissingFiles.Checked = False
            tsmiShowUnmatchedAndMissingFiles.Checked = False

            subLocalSelectMatchedOrUnmatchedFiles("missing")

        End If
    End Sub

    ''' <summary>
    ''' Menu version of the "missing" toggle. It keeps the menu item and the toolbar button in the
    ''' same state, and does not clear the list selection.
    ''' </summary>
    Private Sub tsmiShowMissingAudioFiles_Click(sender As Object, e As EventArgs) Handles tsmiShowMissingAudioFiles.Click
        If tsmiShowMissingAudioFiles.Checked = True Then
            tsbtnShowMatchedFiles.Checked = False
            tsmiShowMatchedFiles.Checked = False
            tsbtnShowUnmatchedFiles.Checked = False
            tsmiShowUnmatchedFiles.Checked = False
            tsbtnShowMissingAudioFiles.Checked = False
            tsmiShowMissingAudioFiles.Checked = False
            tsbtnShowUnmatchedAndMissingFiles.Checked = False
            tsmiShowUnmatchedAndMissingFiles.Checked = False

            subLocalSelectMatchedOrUnmatchedFiles("all")
        Else

            tsbtnShowMatchedFiles.Checked = False
            tsmiShowMatchedFiles.Checked = False
            tsbtnShowUnmatchedFiles.Checked = False
            tsmiShowUnmatchedFiles.Checked = False
            tsbtnShowMissingAudioFiles.Checked = True
            tsmiShowMissingAudioFiles.Checked = True
            tsbtnShowUnmatchedAndMissingFiles.Checked = False
            tsmiShowUnmatchedAndMissingFiles.Checked = False

            subLocalSelectMatchedOrUnmatchedFiles("missing")
        End If
    End Sub

    ''' <summary>
    ''' Toolbar toggle for "unmatched_missing", which shows the unmatched rows and the missing rows
    ''' together. It clears the selection before filtering, as the other toolbar toggles do.
    ''' </summary>
    Private Sub tsbtnShowUnmatchedAndMissingFiles_Click(sender As Object, e As EventArgs) Handles tsbtnShowUnmatchedAndMissingFiles.Click
        If tsbtnShowUnmatchedAndMissingFiles.Checked = True Then
            tsbtnShowMatchedFiles.Checked = False
            tsmiShowMatchedFiles.Checked = False
            tsbtnShowUnmatchedFiles.Checked = False
            tsmiShowUnmatchedFiles.Checked = False
            tsbtnShowMissingAudioFiles.Checked = False
            tsmiShowMissingAudioFiles.Checked = False
            tsbtnShowUnmatchedAndMissingFiles.Checked = False
            tsmiShowUnmatchedAndMissingFiles.Checked = False

            subLocalSelectMatchedOrUnmatchedFiles("all")
        Else
            lstvwFolderContents.SelectedItems.Clear()

            tsbtnShowMatchedFiles.Checked = False
            tsmiShowMatchedFiles.Checked = False
            tsbtnShowUnmatchedFiles.Checked = False
            tsmiShowUnmatchedFiles.Checked = False
            tsbtnShowMissingAudioFiles.Checked = False
            tsmiShowMissingAudioFiles.Checked = False
            tsbtnShowUnmatchedAndMissingFiles.Checked = True
            tsmiShowUnmatchedAndMissingFiles.Checked = True

            subLocalSelectMatchedOrUnmatchedFiles("unmatched_missing")

        End If
    End Sub

    ''' <summary>
    ''' Menu version of the "unmatched_missing" toggle. Like the other menu handlers, it leaves the
    ''' current selection as it is.
    ''' </summary>
    Private Sub tsmiShowUnmatchedAndMissingFiles_Click(sender As Object, e As EventArgs) Handles tsmiShowUnmatchedAndMissingFiles.Click
        If tsmiShowUnmatchedAndMissingFiles.Checked = True Then
            tsbtnShowMatchedFiles.Checked = False
            tsmiShowMatchedFiles.Checked = False
            tsbtnShowUnmatchedFiles.Checked = False
            tsmiShowUnmatchedFiles.Checked = False
            tsbtnShowMissingAudioFiles.Checked = False
            tsmiShowMissingAudioFiles.Checked = False
            tsbtnShowUnmatchedAndMissingFiles.Checked = False
            tsmiShowUnmatchedAndMissingFiles.Checked = False

            subLocalSelectMatchedOrUnmatchedFiles("all")
        Else

            tsbtnShowMatchedFiles.Checked = False
            tsmiShowMatchedFiles.Checked = False
            tsbtnShowUnmatchedFiles.Checked = False
            tsmiShowUnmatchedFiles.Checked = False
            tsbtnShowMissingAudioFiles.Checked = False
            tsmiShowMissingAudioFiles.Checked = False
            tsbtnShowUnmatchedAndMissingFiles.Checked = True
            tsmiShowUnmatchedAndMissingFiles.Checked = True

            subLocalSelectMatchedOrUnmatchedFiles("unmatched_missing")

        End If
    End Sub

    Private Sub lstvwFolderContents_DoubleClick(sender As Object, e As EventArgs) Handles lstvwFolderContents.DoubleClick
        ' SelectedItems(0) is read directly, so a double click is expected to land on a selected
        ' row.
        Dim currentDoubleclickedListviewItem As CustomListviewItem_A = CType(lstvwFolderContents.SelectedItems(0), CustomListviewItem_A)

        If currentDoubleclickedListviewItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER Then
            '########################
            '########################
            'insert folder navigation

            If lstFolderNavigation.Count > 0 Then
                ' A folder is appended only if it differs from the newest entry, so
                ' double-clicking the same folder twice adds it once. The current index then
                ' always points at the newest entry.
                If lstFolderNavigation(lstFolderNavigation.Count - 1) <> CType(currentDoubleclickedListviewItem, CustomListviewItem_A).Name Then lstFolderNavigation.Add(CType(currentDoubleclickedListviewItem, CustomListviewItem_A).Name)
            Else
                lstFolderNavigation.Add(CType(currentDoubleclickedListviewItem, CustomListviewItem_A).Name)
            End If
            intFolderNavigationIndex = lstFolderNavigation.Count - 1

            '
            If lstFolderNavigation.Count > 10 Then
                ' History holds at most 10 entries. On an 11th, the oldest is dropped and the
                ' index moves from 10 to 9, so it still points at the same folder.
                lstFolderNavigation.RemoveAt(0)
                If intFolderNavigationIndex <> -1 Then intFolderNavigationIndex -= 1

            End If
            '########################
            '########################

        End If

        Dim intCounter As Short

        Dim lstFolderNavigationOlNewestFirst As List(Of String) = New List(Of String)
        ' The dropdown is built from a reversed copy, so the newest folder comes first. With
        ' history [A, B, C], the dropdown shows C, B, A.
        lstFolderNavigationOlNewestFirst.AddRange(lstFolderNavigation)
        lstFolderNavigationOlNewestFirst.Reverse()

        Dim folderName As String
        tsbtnddNavFolders.DropDownItems.Clear()
        For Each folderName In lstFolderNavigationOlNewestFirst
            tsbtnddNavFolders.DropDownItems.Add(folderName)

        Next

        intCounter = 0
        For Each subItem As ToolStripDropDownItem In tsbtnddNavFolders.DropDownItems
            ' Tags count from 0 in dropdown order. Tag 0 is therefore the newest entry, that is
            ' lstFolderNavigation(Count - 1).
            subItem.Tag = intCounter
            intCounter += 1

        Next

        ' Back becomes available once there are two entries, and its tooltip names the entry
        ' before the newest. This handler never disables Back or the dropdown.
        If lstFolderNavigation.Count > 1 Then
            tsbtnNavBack.Enabled = True
            tsbtnNavBack.ToolTipText = "Terug naar " & lstFolderNavigation(lstFolderNavigation.Count - 2) & " (ALT + PIJL LINKS)"
            tsbtnddNavFolders.Enabled = True

        End If

        ' Tree nodes are searched by the item's Name key through all levels. The Parent button is
        ' enabled only when the matching node has a parent node.
        Dim treeNodes = trvwFolders.Nodes.Find(CType(currentDoubleclickedListviewItem, CustomListviewItem_A).Name, True)
        If treeNodes.Length > 0 Then
            If Not IsNothing(treeNodes(0).Parent) Then
                tsbtnNavParent.Enabled = True
            Else
                tsbtnNavParent.Enabled = False

            End If
        End If

        ' The second search uses the item's Tag path as the node key. An empty result means the
        ' folder has no tree node yet.
        treeNodes = trvwFolders.Nodes.Find(lstvwFolderContents.SelectedItems(0).Tag, True)


        subInitializeAlbumOrTrackDetails(CustomListviewItem_A.enumFolderContentType.FILE, CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH)

        If treeNodes.Length = 0 Then
            'if opening folder - check sync status
            '---------------------
            'INSERT NEW FOLDER

            Dim splitPath As DirectoryInfo = Directory.GetParent(lstvwFolderContents.SelectedItems(0).Tag)
            ' The node of the parent directory is found by its full path and expanded. The search
            ' for the child is then run again, so any child nodes the expansion adds can be found.
            treeNodes = trvwFolders.Nodes.Find(splitPath.FullName, True)
            treeNodes(0).Expand()

            treeNodes = trvwFolders.Nodes.Find(lstvwFolderContents.SelectedItems(0).Tag, True)

            '---------------------

            If treeNodes.Length <> 0 Then

                'Build subfolder and ensure that selecting folder is working
                While bgwGetFolderSyncStatus.IsBusy
                    ' IsBusy clears only after the worker's completion has been delivered back to
                    ' this thread. Application.DoEvents pumps those messages, so the loop does not
                    ' wait forever.
                    Thread.Sleep(10)
                    Application.DoEvents()
                End While
                trvwFolders.SelectedNode = treeNodes(0)

                '
                If lstvwFolderContents.Items.Count > 0 Then
                    ' Once the new folder is shown, its first row is selected, so the list has a
                    ' starting selection.
                    lstvwFolderContents.Items(0).Selected = True

                End If
                '########

                If lstvwFolderContents.Items.Count > 0 Then
                    lstvwFolderContents.Items(0).Selected = True
                End If
            End If

            '
            '########
            Dim selectedNode As CustomTreeNode_A
            ' The path box shows the node Text for a root node and the node Path for any other
            ' node.
            selectedNode = CType(trvwFolders.SelectedNode, CustomTreeNode_A)
            If selectedNode.IsRootNode Then
                txtFullPath.Text = selectedNode.Text
            Else
                txtFullPath.Text = selectedNode.Path
            End If
        Else

            ' If the folder already has a node, expanding and selecting that node is enough.
            treeNodes(0).Expand()

            trvwFolders.SelectedNode = treeNodes(0)

        End If

    End Sub

    Private Sub lstvwFolderContents_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lstvwFolderContents.ColumnClick
        ' Clicking a new column sorts it ascending, and clicking the same column again flips the
        ' direction. For example, column 2 twice gives ascending then descending, and then column
        ' 1 gives ascending. sortColumn and sortOrder keep a copy of this state for the
        ' missing-file insert logic.
        If Not e.Column = sortColumn Then
            sortColumn = e.Column
            lstvwFolderContents.Sorting = SortOrder.Ascending
            sortOrder = SortOrder.Ascending
        Else
            If lstvwFolderContents.Sorting = SortOrder.Ascending Then
                lstvwFolderContents.Sorting = SortOrder.Descending
                sortOrder = SortOrder.Descending
            Else
                lstvwFolderContents.Sorting = SortOrder.Ascending
                sortOrder = SortOrder.Ascending
            End If
        End If
        ' Assigning a new ListViewItemSorter makes the ListView sort again at once, using the
        ' column and order chosen above.
        lstvwFolderContents.ListViewItemSorter = New ListviewItemSorter(e.Column, lstvwFolderContents.Sorting)
    End Sub

    Private Sub Frm_411_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape cancels a cut. Each cut row gets the colour of its sync status back: dark blue
        ' for AUDIO_MISSING, green for the checked statuses, red for CHECKED_NO_MATCH, and the
        ' default text colour for NOT_CHECKED.
        If e.KeyCode = Keys.Escape And lstOfCutItems.Count > 0 Then
            For Each cutItemIndex As Integer In lstOfCutItems
                Dim actualItem As CustomListviewItem_A
                ' lstOfCutItems stores row indices, not items. They must still point at the same
                ' rows as when the items were cut.
                actualItem = CType(lstvwFolderContents.Items.Item(cutItemIndex), CustomListviewItem_A)
                Select Case actualItem.SyncStatus
                    Case CustomListviewItem_A.enumSyncStatus.AUDIO_MISSING
                        actualItem.ForeColor = Color.FromArgb(0, 26, 102)
                    Case CustomListviewItem_A.enumSyncStatus.CHECKED_ALBUMCOVER
                        actualItem.ForeColor = Color.Green
                    Case CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH
                        actualItem.ForeColor = Color.Green
                    Case CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_NO_MATCH
                        actualItem.ForeColor = Color.Green
                    Case CustomListviewItem_A.enumSyncStatus.CHECKED_FOLDER
                        actualItem.ForeColor = Color.Green
                    Case CustomListviewItem_A.enumSyncStatus.CHECKED_NO_MATCH
                        actualItem.ForeColor = Color.Red
                    Case CustomListviewItem_A.enumSyncStatus.NOT_CHECKED
                        actualItem.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
                End Select
            Next
            ' Clearing the cut list, the clipboard list and the Paste button together ends the cut
            ' operation.
            lstOfCutItems.Clear()

            '--------------------
            'Clipboard
            '--------------------
            lstClipboard.Clear()

            tsbtnPaste.Enabled = False

        ElseIf e.KeyCode = Keys.Escape And lstOfCutItems.Count = 0 Then
            ' Escape closes the form only when no cut is pending. A pending cut takes the first
            ' Escape instead.
            Close()

        ElseIf e.KeyCode = Keys.Up And e.Alt And tsbtnNavParent.Enabled = True Then

            ' Each Alt+arrow shortcut acts only while its toolbar button is enabled, so the keys
            ' follow the same rules as the buttons. Focus moves to Panel1 before the navigation
            ' runs.
            Panel1.Focus()

            '----------
            subLocalNavigateThroughFoldersParent()

        ElseIf e.KeyCode = Keys.Left And e.Alt And tsbtnNavBack.Enabled = True Then

            Panel1.Focus()

            '----------

            subLocalNavigateThroughFoldersBack()

        ElseIf e.KeyCode = Keys.Right And e.Alt And tsbtnNavNext.Enabled = True Then

            Panel1.Focus()

            '----------

            subLocalNavigateThroughFoldersNext()

        End If

    End Sub

    Private Sub btnNavParentFolder_Click(sender As Object, e As EventArgs)
        subLocalNavigateThroughFoldersParent()
    End Sub

    Private Sub btnNavBack_Click(sender As Object, e As EventArgs)
        subLocalNavigateThroughFoldersBack()

    End Sub

    ''' <summary>
    ''' Moves to the folder stored in the Parent button's Tag and records it in the history.
    ''' Afterwards it updates Back, Next and Parent, selects the folder it came from in the new
    ''' list, and logs the elapsed time.
    ''' </summary>
    Public Sub subLocalNavigateThroughFoldersParent()
        Dim sw As New Stopwatch
        sw.Start()

        Dim activeFolder As String
        ' The current folder is kept so that, once the parent is shown, its entry can be found and
        ' selected there.
        activeFolder = ns_Functions.ReturnReverseUniformPad(txtFullPath.Text)

        ' The flag stays True until all navigation buttons have been updated.
        blNavigationFolderButtonPressed = True

        '
        '---------------
        '
        If lstFolderNavigation.Count > 0 Then
            ' The parent is added unless it equals the folder being left.
            If activeFolder <> tsbtnNavParent.Tag Then lstFolderNavigation.Add(CType(tsbtnNavParent.Tag, String))
        Else
            lstFolderNavigation.Add(CType(tsbtnNavParent.Tag, String))
        End If

        intFolderNavigationIndex = lstFolderNavigation.Count - 1           'N.B. before subLoacalCreateSubfolder


        ' Nodes are keyed by path, and the search includes all child levels. If no node is found,
        ' funcLocalFindNodeThroughParent is used instead.
        Dim treeNodes = trvwFolders.Nodes.Find(CType(tsbtnNavParent.Tag, String), True)

        If treeNodes.Length = 0 Then
            'if opening folder - check sync status
            '---------------------
            'INSERT NEW FOLDER
            treeNodes = funcLocalFindNodeThroughParent(CType(tsbtnNavParent.Tag, String))

            '---------------------

            If treeNodes.Length <> 0 Then

                'Build subfolder and ensure that selecting folder is working
                While bgwGetFolderSyncStatus.IsBusy
                    ' This waits for the folder status worker in the same way as the double-click
                    ' handler does. Without the waiting loop, selecting the new node could overlap
                    ' a worker run that is still busy.
                    Thread.Sleep(10)
                    Application.DoEvents()
                End While
                trvwFolders.SelectedNode = treeNodes(0)
                trvwFolders.Focus()
                '
                If lstvwFolderContents.Items.Count > 0 Then
                    lstvwFolderContents.Items(0).Selected = True
                End If
            End If
            '########
            Dim selectedNode As CustomTreeNode_A
            ' The path box is rebuilt from the node that ended up selected, which is not
            ' necessarily the one just looked up.
            selectedNode = CType(trvwFolders.SelectedNode, CustomTreeNode_A)
            If selectedNode.IsRootNode Then
                txtFullPath.Text = selectedNode.Text
            Else

                txtFullPath.Text = selectedNode.Path
            End If
        Else
            'If this event is triggered by doubleclicking, the subfolder is already opened and will be selected
            If treeNodes(0).IsExpanded = False Then treeNodes(0).Expand()
            ' Expanding is skipped when the node is already open. Selecting the node still fires
            ' the tree's selection handling.
            trvwFolders.SelectedNode = treeNodes(0)
            trvwFolders.Focus()


        End If
        '
        '---------------
        '
        If Not IsNothing(treeNodes(0).Parent) Then tsbtnNavParent.Tag = treeNodes(0).Parent.Name
        '--------------------
        'back
        '--------------------
        '
        '---------------
        '
        If intFolderNavigationIndex = 0 Then
            ' Back is disabled at the first entry. Otherwise its tooltip names the entry just
            ' before the current index.
            tsbtnNavBack.Enabled = False
            tsbtnNavBack.ToolTipText = ""
            tsbtnNavBack.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        ElseIf intFolderNavigationIndex > 0 Then
            tsbtnNavBack.Enabled = True
            tsbtnNavBack.ToolTipText = "Terug naar " & lstFolderNavigation(intFolderNavigationIndex - 1) & " (ALT + PIJL LINKS)"
        End If


        '
        '---------------
        ' tsbtnNavNext
        '
        If intFolderNavigationIndex < lstFolderNavigation.Count - 1 Then
            ' The index was set to the last entry above, so this test always fails here and Next
            ' always ends up disabled. With history [A, B, C], the index is 2 and Count - 1 is 2.
            tsbtnNavNext.Enabled = True
            tsbtnNavNext.ToolTipText = "Vooruit naar " & lstFolderNavigation(intFolderNavigationIndex + 1) & " (ALT + PIJL RECHTS)"
        Else
            tsbtnNavNext.Enabled = False
            tsbtnNavNext.ToolTipText = ""
            tsbtnNavNext.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        End If

        '
        '---------------
        '
        If Not IsNothing(treeNodes(0).Parent) Then
            ' Parent stays enabled while the new node has a parent node. The Tag set just above
            ' names that parent, so the next press climbs one level higher.
            tsbtnNavParent.Enabled = True
        Else
            tsbtnNavParent.Enabled = False
            tsbtnNavParent.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        End If

        blNavigationFolderButtonPressed = False

        '
        '---------------
        '
        Dim activeItems() As ListViewItem
        Dim activeItem As ListViewItem = Nothing

        ' The search uses the folder that was left as the key, and does not search inside item
        ' children.
        activeItems = lstvwFolderContents.Items.Find(activeFolder, False)

        ' If the folder that was left is found, it becomes the only selected row and is scrolled
        ' into view, so the user sees where they came from.
        If activeItems.Length > 0 Then activeItem = activeItems(0)
        If Not IsNothing(activeItem) Then
            lstvwFolderContents.SelectedItems.Clear()
            activeItem.Selected = True
            activeItem.EnsureVisible()

        End If
        ' Focus goes to the list when it has rows, and to the tree when the folder is empty.
        If lstvwFolderContents.Items.Count > 0 Then
            lstvwFolderContents.Focus()
        Else
            trvwFolders.Focus()


        End If

        sw.Stop()

        ' The log entry records the elapsed milliseconds and the text of the folder that was
        ' reached.
        ns_Functions.WriteToLog("", "Frm_411.subLocalNavigateThroughFoldersParent", sw.ElapsedMilliseconds,
                   "Target folder: " & treeNodes(0).Text, False)

    End Sub

End Class
