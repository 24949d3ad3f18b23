' Keeps this form's folder tree and folder-contents list in step with file system changes, and
' filters the list by match status. Watcher events for the tree go through three shared routines
' that find nodes by their full-path key. New list entries are placed with
' funcLocalGetInsertIndexOfListviewItem so they land beside entries of the same kind in name
' order. lstMatchedOrUnmatchedListviewItems is the cache shared by the create handler and the
' filter routine: hidden items wait there with IsShown False and an OriginalIndex until a later
' filter call puts them back. strFileSystemItemTreeview holds a path whose next tree event is
' ignored once, and two background workers hand sync-status work to parallel routines.
Imports MuziekDatabase.MuziekDatabase.Text.ns_Text
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions
Imports System.Math
Imports System.IO
Imports File = System.IO.File

Partial Public Class Frm_411
    Inherits Form

    ''' <summary>
    ''' Returns the position where an entry named _Name of the given kind should go, searching
    ''' _listview when it is set and otherwise _list; with neither, the result is 0. With one
    ''' existing entry, a folder goes before a file, a file goes after a folder, and two entries of
    ''' the same kind are ordered by their parsed names. With more entries, the result starts as the
    ''' count of same-kind entries. A scan of those entries in list order then moves the result past
    ''' each one the new name does not sort before, and the first one it does sort before ends the
    ''' scan at that entry's position.
    ''' </summary>
    Public Function funcLocalGetInsertIndexOfListviewItem(_Name As String, _listviewitemtype As CustomListviewItem_A.enumFolderContentType, _currentindex As Integer, _listview As ListView, _list As List(Of CustomListviewItem_A)) As Integer
        Dim intReturnValue As Integer = 0
        Dim lstList As New List(Of CustomListviewItem_A)

        If IsNothing(_listview) = False Then
            '---we gaan items coparen
            If _listview.Items.Count = 0 Then
                intReturnValue = 0
            ElseIf _listview.Items.Count = 1 Then
                Dim _itm As CustomListviewItem_A = CType(_listview.Items(0), CustomListviewItem_A)

                If _listviewitemtype = CustomListviewItem_A.enumFolderContentType.FOLDER And _itm.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE Then
                    intReturnValue = 0

                ElseIf (_listviewitemtype = CustomListviewItem_A.enumFolderContentType.FOLDER And _itm.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER) Or (_listviewitemtype = CustomListviewItem_A.enumFolderContentType.FILE And _itm.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE) Then
                    ' funcParseStringForSorting is applied to both sides, and the existing entry's
                    ' name is taken from the file name of the full path in its Tag rather than
                    ' from its Text.
                    Dim prs_Name As String = funcParseStringForSorting(_Name)

                    Dim prs_itm_Name As String = funcParseStringForSorting(System.IO.Path.GetFileName(CType(_itm.Tag, String)))

                    ' String.Compare with no options uses the current culture and is
                    ' case-sensitive; a tie places the new entry after the existing one.
                    If String.Compare(prs_Name, prs_itm_Name) < 0 Then
                        intReturnValue = 0
                    Else
                        intReturnValue = 1
                    End If

                ElseIf _listviewitemtype = CustomListviewItem_A.enumFolderContentType.FILE And _itm.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER Then
                    intReturnValue = 1

                End If
            Else
                ' Start value: the number of entries of the same kind. It stays the result when
                ' the scan below meets no same-kind entry, e.g. a folder added to a list holding
                ' only files gets 0.
                For Each _itm As CustomListviewItem_A In _listview.Items
                    If _itm.FolderContentType = _listviewitemtype Then
                        intReturnValue += 1
                    End If
                Next

                ' Index is the entry's current position in the ListView. Example: folder A(0),
                ' folder B(1), file p(2), file s(3), and a new file whose parsed name falls
                ' between p and s: the start value is 2, p gives 2+1=3, and s ends the scan with
                ' 3.
                For Each _itm As CustomListviewItem_A In _listview.Items
                    If _itm.FolderContentType = _listviewitemtype Then
                        Dim prs_Name As String = funcParseStringForSorting(_Name)

                        Dim prs_itm_Name As String = funcParseStringForSorting(System.IO.Path.GetFileName(CType(_itm.Tag, String)))

                        If String.Compare(prs_Name, prs_itm_Name) < 0 Then
                            intReturnValue = _itm.Index
                            Exit For

                        ElseIf String.Compare(prs_Name, prs_itm_Name) = 0 Then
                            ' On equal parsed names the extensions break the tie: if the parsed
                            ' names of a new song.flac and an existing song.mp3 are equal, .flac
                            ' compares lower than .mp3, so the new entry takes that entry's
                            ' position.
                            Dim ext1 As String = System.IO.Path.GetExtension(_Name)
                            Dim ext2 As String = System.IO.Path.GetExtension(CType(_itm.Tag, String))

                            If String.Compare(ext1, ext2) < 0 Then
                                intReturnValue = _itm.Index
                                Exit For
                            Else
                                intReturnValue = _itm.Index + 1
                            End If

                        ElseIf String.Compare(prs_Name, prs_itm_Name) > 0 Then
                            intReturnValue = _itm.Index + 1

                        End If
                    End If
                Next
            End If

        ElseIf IsNothing(_list) = False Then
            '---we gaan items coparen
            If _list.Count = 0 Then
                intReturnValue = 0

            ElseIf _list.Count = 1 Then
                Dim _itm As CustomListviewItem_A = CType(_list(0), CustomListviewItem_A)

                If _listviewitemtype = CustomListviewItem_A.enumFolderContentType.FOLDER And _itm.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE Then
                    intReturnValue = 0

                ElseIf (_listviewitemtype = CustomListviewItem_A.enumFolderContentType.FOLDER And _itm.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER) Or (_listviewitemtype = CustomListviewItem_A.enumFolderContentType.FILE And _itm.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE) Then
                    Dim prs_Name As String = funcParseStringForSorting(_Name)

                    Dim prs_itm_Name As String = funcParseStringForSorting(System.IO.Path.GetFileName(CType(_itm.Tag, String)))

                    If String.Compare(prs_Name, prs_itm_Name) < 0 Then
                        intReturnValue = 0
                    Else
                        intReturnValue = 1
                    End If

                ElseIf _listviewitemtype = CustomListviewItem_A.enumFolderContentType.FILE And _itm.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER Then
                    intReturnValue = 1

                End If

            Else
                ' The same scan over the cache, using OriginalIndex as the position and with no
                ' extension tie-break, so equal parsed names put the new entry after the existing
                ' one.
                For Each _itm As CustomListviewItem_A In _list
                    If _itm.FolderContentType = _listviewitemtype Then
                        intReturnValue += 1
                    End If
                Next

                For Each _itm As CustomListviewItem_A In _list
                    If _itm.FolderContentType = _listviewitemtype Then
                        Dim prs_Name As String = funcParseStringForSorting(_Name)

                        Dim prs_itm_Name As String = funcParseStringForSorting(System.IO.Path.GetFileName(CType(_itm.Tag, String)))

                        If String.Compare(prs_Name, prs_itm_Name) < 0 Then
                            intReturnValue = _itm.OriginalIndex
                            Exit For
                        Else
                            intReturnValue = _itm.OriginalIndex + 1
                        End If
                    End If
                Next
            End If
        End If

        ' _currentindex is the entry's own present position, or -1 when it is in no ListView, as
        ' for a fresh item. An entry that is already listed leaves a gap when it moves, so targets
        ' after it shift down by one: from position 2 with a computed target of 5, the result is
        ' 4.
        If intReturnValue > _currentindex And _currentindex <> -1 Then
            intReturnValue -= 1
        End If

        Return intReturnValue
    End Function

    ''' <summary>
    ''' Adds an entry to the folder-contents list for a new file or subfolder. The entry's Name and
    ''' Tag are the full path, which is the key Items.Find matches later. Depending on the active
    ''' filter, the entry is either stored only in the cache as hidden, with an OriginalIndex
    ''' computed against the cache, or inserted into the ListView at its sorted position with a
    ''' clone put in the cache.
    ''' </summary>
    Private Sub FSW_listview_Created(sender As Object, e As FileSystemEventArgs) Handles FSW_listview.Created
        Dim lstitmListviewItem As New CustomListviewItem_A

        ' A DirectoryInfo on the new path tells a folder from a file; a path that is already gone
        ' matches neither and is handled as a file.
        Dim _direc As New DirectoryInfo(e.FullPath)

        If _direc.Exists = True Then
            '---DIRECTORY CREATED
            Dim _file As New System.IO.FileInfo(e.FullPath)

            '---do not create item with same fullpath several times...
            lstitmListviewItem = Nothing

            ' Items.Find matches on the Name key, so a folder whose path is already listed is not
            ' added a second time.
            If lstvwFolderContents.Items.Count > 0 Then
                If lstvwFolderContents.Items.Find(e.FullPath.ToString, False).Length > 0 Then
                    lstitmListviewItem = CType(lstvwFolderContents.Items.Find(e.FullPath.ToString, False)(0), CustomListviewItem_A)
                End If
            End If

            If IsNothing(lstitmListviewItem) = True Then
                lstitmListviewItem = New CustomListviewItem_A

                With lstitmListviewItem
                    .Tag = e.FullPath
                    .Name = e.FullPath
                    .ImageKey = "MuziekDatabaseVerkennerFolder"
                    .Text = e.Name
                    ' The date uses the same HH:mm:ss dd-MM-yyyy format as for files, and the size
                    ' column stays empty for a folder.
                    .SubItems.Add(_file.LastWriteTime.ToString("HH:mm:ss dd-MM-yyyy"))
                    .SubItems.Add("")
                    .SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_FOLDER
                    .FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER
                End With

                ' Under the matched or unmatched filter a folder is not shown, so it goes only
                ' into the cache, with IsShown False.
                If tsbtnShowMatchedFiles.Checked = True Or tsbtnShowUnmatchedFiles.Checked = True Then
                    lstitmListviewItem.OriginalIndex = 0
                    lstitmListviewItem.IsShown = False

                    Dim intCurrentIndex As Integer = 0

                    ' The new item is in no ListView, so its Index is -1 and the final shift in
                    ' funcLocalGetInsertIndexOfListviewItem is skipped.
                    intCurrentIndex = funcLocalGetInsertIndexOfListviewItem(lstitmListviewItem.Text, lstitmListviewItem.FolderContentType, lstitmListviewItem.Index, Nothing, lstMatchedOrUnmatchedListviewItems)

                    lstitmListviewItem.OriginalIndex = intCurrentIndex

                    lstMatchedOrUnmatchedListviewItems.Add(lstitmListviewItem)

                    lstitmListviewItem = Nothing
                Else
                    '---INSERT ITEM BEFORE ADDING...
                    lstitmListviewItem.IsShown = True

                    Dim intCurrentIndex As Integer = 0

                    intCurrentIndex = funcLocalGetInsertIndexOfListviewItem(lstitmListviewItem.Text, lstitmListviewItem.FolderContentType, lstitmListviewItem.Index, lstvwFolderContents, Nothing)

                    If lstvwFolderContents.Items.Count > 0 Then
                        ' The computed position equals Count when the entry belongs last, and then
                        ' it is appended.
                        If intCurrentIndex = lstvwFolderContents.Items.Count Then
                            lstvwFolderContents.Items.Add(lstitmListviewItem)
                        Else
                            lstvwFolderContents.Items.Insert(intCurrentIndex, lstitmListviewItem)
                        End If
                    Else
                        lstvwFolderContents.Items.Add(lstitmListviewItem)
                    End If

                    ' The cache receives a clone, not the item that is shown in the ListView.
                    lstMatchedOrUnmatchedListviewItems.Add(CType(lstitmListviewItem.Clone, CustomListviewItem_A))

                    lstitmListviewItem = Nothing
                End If
            End If

        Else
            '---FILE CREATED
            Dim size As Single
            Dim strFileSize As String = ""
            Dim TimeAndDateLastChanged As String

            Dim _file As New System.IO.FileInfo(e.FullPath)

            ' A file that is gone before this handler runs is listed with size 0 and no date.
            If CheckFileExistence(e.FullPath) = True Then

                ' Size in MB is rounded to four decimals, then cut to two decimals with the
                ' current culture's separator: 3.456789 MB becomes "3,4568" and then "3,45".
                size = Math.Round((_file.Length / 1024 / 1024), 4)
                strFileSize = size.ToString

                strFileSize = (Math.Truncate(CDec(size) * 100) / 100).ToString("0.00")

                TimeAndDateLastChanged = _file.LastWriteTime.ToString("HH:mm:ss dd-MM-yyyy")

                ' Icons are cached in ImageList2 under the extension, so GetIcons runs only for an
                ' extension with no image yet. When no icon comes back, the ImageKey still names
                ' an extension that has no image in the list.
                If ImageList2.Images.ContainsKey(_file.Extension) = False Then

                    Dim iconCollection As Icon() = GetIcons(_file.FullName)

                    If IsNothing(iconCollection(0)) = False Then
                        ImageList2.Images.Add(_file.Extension, iconCollection(0).ToBitmap)
                    End If
                End If

                lstitmListviewItem.ImageKey = _file.Extension

            Else
                strFileSize = "0"
                TimeAndDateLastChanged = ""

            End If

            ' Every new file starts as CHECKED_NO_MATCH, with red text and TrackDurationDone
            ' False.
            With lstitmListviewItem
                .Tag = e.FullPath
                .Name = e.FullPath
                .FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE
                .Text = e.Name
                .SubItems.Add(TimeAndDateLastChanged)
                .SubItems.Add(strFileSize & " MB")
                .SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_NO_MATCH
                .FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE
                .TrackDurationDone = False
                .ForeColor = Color.Red
            End With

            ' Only the matched filter hides a new file; under the unmatched filter it is inserted
            ' and shown, since its status counts as unmatched there.
            If tsbtnShowMatchedFiles.Checked = True Then
                lstitmListviewItem.IsShown = False
                Dim intCurrentIndex As Integer = 0

                intCurrentIndex = funcLocalGetInsertIndexOfListviewItem(lstitmListviewItem.Text, lstitmListviewItem.FolderContentType, lstitmListviewItem.Index, Nothing, lstMatchedOrUnmatchedListviewItems)

                lstitmListviewItem.OriginalIndex = intCurrentIndex

                lstMatchedOrUnmatchedListviewItems.Add(lstitmListviewItem)

                lstitmListviewItem = Nothing

            Else
                lstitmListviewItem.IsShown = True
                Dim intCurrentIndex As Integer = 0

                intCurrentIndex = funcLocalGetInsertIndexOfListviewItem(lstitmListviewItem.Text, lstitmListviewItem.FolderContentType, lstitmListviewItem.Index, lstvwFolderContents, Nothing)

                If lstvwFolderContents.Items.Count > 0 Then
                    If intCurrentIndex = lstvwFolderContents.Items.Count Then
                        lstvwFolderContents.Items.Add(lstitmListviewItem)
                    Else
                        lstvwFolderContents.Items.Insert(intCurrentIndex, lstitmListviewItem)
                    End If
                Else
                    lstvwFolderContents.Items.Add(lstitmListviewItem)
                End If

                lstMatchedOrUnmatchedListviewItems.Add(CType(lstitmListviewItem.Clone, CustomListviewItem_A))

                lstitmListviewItem = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renames the tree node keyed by _OldFullPath. When strFileSystemItemTreeview equals the old
    ''' path, the event is consumed: nothing changes and the field is cleared, so only one event per
    ''' stored path is ignored. The node's Name becomes the new path so that later Find calls by
    ''' that path succeed, and its Tag gets the path through ReturnUniformPad.
    ''' </summary>
    Public Sub subLocalFileSystemWatcherTreeviewRenamed(_OldFullPath As String, _FullPath As String, _Name As String, _FSW_name As String)
        If strFileSystemItemTreeview <> _OldFullPath Then
            If trvwFolders.Nodes.Find(_OldFullPath, True).Length > 0 Then
                Dim tnCurrent As TreeNode = CType(trvwFolders.Nodes.Find(_OldFullPath, True)(0), TreeNode)
                tnCurrent.Tag = ReturnUniformPad(_FullPath)
                tnCurrent.Name = _FullPath

                ' e.Name can hold a relative path, e.g. "Albums\Rock": InStrRev gives 7, and Mid
                ' from position 8 leaves "Rock".
                If _Name.Contains("\") = True Then
                    Dim intLocation As Int16 = CType(InStrRev(_Name, "\"), Int16)

                    _Name = Strings.Mid(_Name, intLocation + 1)
                End If

                tnCurrent.Text = _Name
                ' tmrUpdateFolderName_A is restarted with an empty Tag after each rename.
                tmrUpdateFolderName_A.Tag = Nothing

                tmrUpdateFolderName_A.Enabled = True
            End If
        Else
            strFileSystemItemTreeview = ""
        End If
    End Sub

    ''' <summary>
    ''' Removes the tree node keyed by the deleted path, with the same one-shot skip through
    ''' strFileSystemItemTreeview. Find searches all levels, so a nested folder is found too, and a
    ''' path with no node is ignored.
    ''' </summary>
    Public Sub subLocalFileSystemWatcherTreeviewDeleted(_FullPath As String, _FSW_name As String)
        If strFileSystemItemTreeview <> _FullPath Then
            If trvwFolders.Nodes.Find(_FullPath, True).Length > 0 Then
                Dim _ctn As CustomTreeNode_A

                _ctn = CType(trvwFolders.Nodes.Find(_FullPath, True)(0), CustomTreeNode_A)

                If IsNothing(_ctn) = False Then
                    _ctn.Remove()
                Else
                End If
            Else
            End If
        Else
            strFileSystemItemTreeview = ""
        End If
    End Sub

    ''' <summary>
    ''' Shows a new folder in the tree. A node that already has this key is left alone. Otherwise
    ''' the parent node is looked up by the path up to the last backslash. An expanded parent gets a
    ''' real child node, and a collapsed parent with no children gets one placeholder child tagged
    ''' "TEMP", which makes the TreeView draw an expand button.
    ''' </summary>
    Public Sub subLocalFileSystemWatcherTreeviewCreated(_FullPath As String, _Name As String, _FSW_name As String)
        If strFileSystemItemTreeview <> _FullPath Then
            If trvwFolders.Nodes.Find(_FullPath, True).Length > 0 Then


            Else
                '---we maken een path aan voor de parent...
                Dim intLocation As Int16
                Dim _LocalPath As String

                If _Name.Contains("\") = True Then
                    intLocation = CType(InStrRev(_Name, "\"), Int16)

                    _Name = Strings.Mid(_Name, intLocation + 1)
                End If

                ' Example: "C:\Muziek\Nieuw" has its last backslash at position 10, so the parent
                ' path is the first 9 characters, "C:\Muziek".
                intLocation = CType(InStrRev(_FullPath, "\"), Int16)

                _LocalPath = Strings.Mid(_FullPath, 1, intLocation - 1)

                If trvwFolders.Nodes.Find(_LocalPath, True).Length > 0 Then
                    Dim _ctn As CustomTreeNode_A

                    _ctn = CType(trvwFolders.Nodes.Find(_LocalPath, True)(0), CustomTreeNode_A)

                    If IsNothing(_ctn) = False Then
                        '---if the folder has been expanded, wee need to populate the folder
                        '---with the new subfolder
                        If _ctn.IsExpanded = True Then
                            Dim _node As New CustomTreeNode_A

                            With _node
                                .ImageIndex = 0
                                .Tag = _FullPath
                                .Name = _FullPath
                                .Text = _Name
                                .ImageKey = "MuziekDatabaseVerkennerFolder"
                                .SelectedImageKey = "MuziekDatabaseVerkennerFolder"
                                .Path = _FullPath
                            End With

                            _ctn.Nodes.Add(_node)
                        Else
                            ' A collapsed parent that already has children, real or placeholder,
                            ' is left as it is.
                            If _ctn.Nodes.Count = 0 Then
                                Dim ctn_dummy As New CustomTreeNode_A

                                ctn_dummy.Tag = "TEMP"

                                _ctn.Nodes.Add(ctn_dummy)
                            Else
                            End If
                        End If
                    Else
                    End If
                Else

                End If
            End If
        Else
            strFileSystemItemTreeview = ""
        End If
    End Sub

    ''' <summary>
    ''' Each of the five tree watchers forwards its rename with its own name to the shared routine;
    ''' the delete and create handlers below do the same.
    ''' </summary>
    Private Sub FSW_treeview_1_Renamed(sender As Object, e As RenamedEventArgs) Handles FSW_treeview_1.Renamed
        subLocalFileSystemWatcherTreeviewRenamed(e.OldFullPath, e.FullPath, e.Name, "FSW_treeview_1")
    End Sub

    Private Sub FSW_treeview_2_Renamed(sender As Object, e As RenamedEventArgs) Handles FSW_treeview_2.Renamed
        subLocalFileSystemWatcherTreeviewRenamed(e.OldFullPath, e.FullPath, e.Name, "FSW_treeview_2")
    End Sub

    Private Sub FSW_treeview_3_Renamed(sender As Object, e As RenamedEventArgs) Handles FSW_treeview_3.Renamed
        subLocalFileSystemWatcherTreeviewRenamed(e.OldFullPath, e.FullPath, e.Name, "FSW_treeview_3")
    End Sub

    Private Sub FSW_treeview_4_Renamed(sender As Object, e As RenamedEventArgs) Handles FSW_treeview_4.Renamed
        subLocalFileSystemWatcherTreeviewRenamed(e.OldFullPath, e.FullPath, e.Name, "FSW_treeview_4")
    End Sub

    Private Sub FSW_treeview_5_Renamed(sender As Object, e As RenamedEventArgs) Handles FSW_treeview_5.Renamed
        subLocalFileSystemWatcherTreeviewRenamed(e.OldFullPath, e.FullPath, e.Name, "FSW_treeview_5")
    End Sub

    Private Sub FSW_treeview_1_Deleted(sender As Object, e As FileSystemEventArgs) Handles FSW_treeview_1.Deleted
        subLocalFileSystemWatcherTreeviewDeleted(e.FullPath, "FSW_treeview_1")
    End Sub

    Private Sub FSW_treeview_2_Deleted(sender As Object, e As FileSystemEventArgs) Handles FSW_treeview_2.Deleted
        subLocalFileSystemWatcherTreeviewDeleted(e.FullPath, "FSW_treeview_2")
    End Sub

    Private Sub FSW_treeview_3_Deleted(sender As Object, e As FileSystemEventArgs) Handles FSW_treeview_3.Deleted
        subLocalFileSystemWatcherTreeviewDeleted(e.FullPath, "FSW_treeview_3")
    End Sub

    Private Sub FSW_treeview_4_Deleted(sender As Object, e As FileSystemEventArgs) Handles FSW_treeview_4.Deleted
        subLocalFileSystemWatcherTreeviewDeleted(e.FullPath, "FSW_treeview_4")
    End Sub

    Private Sub FSW_treeview_5_Deleted(sender As Object, e As FileSystemEventArgs) Handles FSW_treeview_5.Deleted
        subLocalFileSystemWatcherTreeviewDeleted(e.FullPath, "FSW_treeview_5")
    End Sub

    Private Sub FSW_treeview_1_Created(sender As Object, e As FileSystemEventArgs) Handles FSW_treeview_1.Created
        subLocalFileSystemWatcherTreeviewCreated(e.FullPath, e.Name, "FSW_treeview_1")
    End Sub

    Private Sub FSW_treeview_2_Created(sender As Object, e As FileSystemEventArgs) Handles FSW_treeview_2.Created
        subLocalFileSystemWatcherTreeviewCreated(e.FullPath, e.Name, "FSW_treeview_2")
    End Sub

    Private Sub FSW_treeview_3_Created(sender As Object, e As FileSystemEventArgs) Handles FSW_treeview_3.Created
        subLocalFileSystemWatcherTreeviewCreated(e.FullPath, e.Name, "FSW_treeview_3")
    End Sub

    Private Sub FSW_treeview_4_Created(sender As Object, e As FileSystemEventArgs) Handles FSW_treeview_4.Created
        subLocalFileSystemWatcherTreeviewCreated(e.FullPath, e.Name, "FSW_treeview_4")
    End Sub

    Private Sub FSW_treeview_5_Created(sender As Object, e As FileSystemEventArgs) Handles FSW_treeview_5.Created
        subLocalFileSystemWatcherTreeviewCreated(e.FullPath, e.Name, "FSW_treeview_5")
    End Sub

    ''' <summary>
    ''' Runs on a BackgroundWorker thread; the file sync status is worked out by
    ''' subLocalGetFileSyncStatusParallel, called with no argument.
    ''' </summary>
    Private Sub bgwGetFileSyncStatus_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwGetFileSyncStatus.DoWork
        subLocalGetFileSyncStatusParallel(Nothing)
    End Sub

    Private Sub bgwGetFolderSyncStatus_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwGetFolderSyncStatus.DoWork
        ' e.Argument is expected to be the CustomTreeNode_A that was passed to RunWorkerAsync;
        ' CType throws for any other type.
        Dim _ctn As CustomTreeNode_A = CType(e.Argument, CustomTreeNode_A)

        subLocalGetFolderSyncStatusParallel(_ctn)
    End Sub

    ''' <summary>
    ''' Applies a status filter to the folder-contents list in three passes. First, every hidden
    ''' item in the cache that is not deleted is put back, restoring the full list, and the cache is
    ''' emptied. Next, each listed item gets IsShown for the filter, its OriginalIndex is set to its
    ''' current Index, and it is added to the cache. Last, items that fail the filter are removed
    ''' from the ListView but stay in the cache for the next call. With "all", nothing is hidden or
    ''' removed.
    ''' </summary>
    Public Sub subLocalSelectMatchedOrUnmatchedFiles(_SelectType As String)
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        If _SelectType = "matched" Then
            tsslAction.Text = "Uitvoeren actie om alleen gekoppelde bestanden te tonen ..."
            StatusStrip1.Refresh()
        ElseIf _SelectType = "unmatched" Then
            tsslAction.Text = "Uitvoeren actie om alleen niet gekoppelde bestanden te tonen ..."
            StatusStrip1.Refresh()
        ElseIf _SelectType = "missing" Then
            tsslAction.Text = "Uitvoeren actie om alleen ontbrekende bestanden te tonen ..."
            StatusStrip1.Refresh()
        ElseIf _SelectType = "unmatched_missing" Then
            tsslAction.Text = "Uitvoeren actie om ontbrekende en niet gekoppelde bestanden te tonen ..."
            StatusStrip1.Refresh()
        ElseIf _SelectType = "all" Then
            tsslAction.Text = "Uitvoeren actie om alle bestanden te tonen ..."
            StatusStrip1.Refresh()
        End If

        '---flash back listview
        lstvwFolderContents.BeginUpdate()

        ' The previous call filled the cache in ascending Index order, so inserting each item at
        ' its OriginalIndex in turn rebuilds the former order; an index past the end appends
        ' instead.
        For Each itm As CustomListviewItem_A In lstMatchedOrUnmatchedListviewItems
            If itm.IsShown = False And itm.IsFileDeleted = False Then
                '---HERSTEL DIE ITEMS...
                itm.IsShown = True

                If itm.OriginalIndex > lstvwFolderContents.Items.Count Then
                    lstvwFolderContents.Items.Add(itm)
                Else
                    lstvwFolderContents.Items.Insert(itm.OriginalIndex, itm)
                End If
            End If
        Next
        '---leegmaken van geheugencache...
        lstMatchedOrUnmatchedListviewItems.Clear()

        ' Filter table: matched shows ALBUMCOVER and AUDIO_MATCH; unmatched shows AUDIO_NO_MATCH
        ' and NO_MATCH; missing shows AUDIO_MISSING; unmatched_missing shows both the unmatched
        ' and the missing statuses. Folders are hidden under every filter except "all", and any
        ' other status keeps its IsShown.
        For Each itm As CustomListviewItem_A In lstvwFolderContents.Items
            If itm.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_ALBUMCOVER Or itm.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH Then
                If _SelectType = "matched" Then
                    itm.IsShown = True


                ElseIf _SelectType = "unmatched" Then
                    itm.IsShown = False


                ElseIf _SelectType = "missing" Then
                    itm.IsShown = False


                ElseIf _SelectType = "unmatched_missing" Then
                    itm.IsShown = False

                End If

            ElseIf itm.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_NO_MATCH Or itm.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_NO_MATCH Then
                If _SelectType = "matched" Then
                    itm.IsShown = False


                ElseIf _SelectType = "unmatched" Then
                    itm.IsShown = True


                ElseIf _SelectType = "missing" Then
                    itm.IsShown = False


                ElseIf _SelectType = "unmatched_missing" Then
                    itm.IsShown = True

                End If

            ElseIf itm.SyncStatus = CustomListviewItem_A.enumSyncStatus.AUDIO_MISSING Then
                If _SelectType = "matched" Then
                    itm.IsShown = False


                ElseIf _SelectType = "unmatched" Then
                    itm.IsShown = False


                ElseIf _SelectType = "missing" Then
                    itm.IsShown = True


                ElseIf _SelectType = "unmatched_missing" Then
                    itm.IsShown = True

                End If

            ElseIf itm.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_FOLDER And (_SelectType = "matched" Or _SelectType = "unmatched" Or _SelectType = "missing" Or _SelectType = "unmatched_missing") Then
                itm.IsShown = False


            End If

            '---the originalindex of the items may have being changed during earlier sorting
            '---so we need to reset it to the correct value before we can use the FUNCTION funcLocalGetInsertIndexOfListviewItem
            '---to accurately determine where to add or re-insert the items into lstvwFolderContents
            itm.OriginalIndex = itm.Index

            '---added the files back into the cache with the new originalindex
            lstMatchedOrUnmatchedListviewItems.Add(itm)
        Next

        ' Removes what the previous pass hid. Those items stay in the cache with IsShown False,
        ' which is what the restore loop looks for on the next call. The loop runs over a copy,
        ' so no item is skipped when the one before it is removed.
        For Each itm As CustomListviewItem_A In lstvwFolderContents.Items.Cast(Of CustomListviewItem_A).ToList()
            ' Same table as the IsShown pass above, applied here by removing items; both must be
            ' kept in step when a status or filter is added.
            If itm.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_ALBUMCOVER Or itm.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH Then
                If _SelectType = "matched" Then
                    '---DO NOTHING


                ElseIf _SelectType = "unmatched" Then
                    itm.Remove()

                ElseIf _SelectType = "missing" Then
                    itm.Remove()

                ElseIf _SelectType = "unmatched_missing" Then
                    itm.Remove()

                End If

            ElseIf itm.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_NO_MATCH Or itm.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_NO_MATCH Then

                If _SelectType = "matched" Then
                    itm.Remove()

                ElseIf _SelectType = "unmatched" Then

                ElseIf _SelectType = "missing" Then
                    itm.Remove()

                ElseIf _SelectType = "unmatched_missing" Then

                End If

            ElseIf itm.SyncStatus = CustomListviewItem_A.enumSyncStatus.AUDIO_MISSING Then
                If _SelectType = "matched" Then
                    itm.Remove()

                ElseIf _SelectType = "unmatched" Then
                    itm.Remove()

                ElseIf _SelectType = "missing" Then

                ElseIf _SelectType = "unmatched_missing" Then

                End If

            ElseIf itm.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_FOLDER And (_SelectType = "matched" Or _SelectType = "unmatched" Or _SelectType = "missing" Or _SelectType = "unmatched_missing") Then
                itm.Remove()

            End If
        Next
        lstvwFolderContents.EndUpdate()


        ' Case Is = 0, Is > 1 gives the plural text, e.g. "0 items." or "12 items.", and one entry
        ' gives "1 item".
        Select Case lstvwFolderContents.Items.Count
            Case Is = 0, Is > 1
                tsslCountOfItems.Text = lstvwFolderContents.Items.Count & " items."

            Case Is = 1
                tsslCountOfItems.Text = "1 item"

        End Select

        tsslAction.Text = ""

        ' Scrolls the first selected entry back into view, since the list may have shifted around
        ' it.
        If lstvwFolderContents.SelectedItems.Count > 0 Then
            lstvwFolderContents.SelectedItems(0).EnsureVisible()
        End If

        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Clicking the menu item toggles the matched filter. When it is on, all four toolbar buttons
    ''' and menu items are cleared and the full list is restored; otherwise only the matched pair is
    ''' checked. In these handlers the tsbtn and tsmi of each filter are set together, and the
    ''' create handler reads the tsbtn states.
    ''' </summary>
    Private Sub tsmiSelectMatchedFiles_Click(sender As Object, e As EventArgs) Handles tsmiShowMatchedFiles.Click
        If tsmiShowMatchedFiles.Checked = True Then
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
    ''' Same toggle for the unmatched filter, keyed on the toolbar button. Turning it on first
    ''' clears the selection, so the EnsureVisible step in subLocalSelectMatchedOrUnmatchedFiles has
    ''' nothing to scroll to.
    ''' </summary>
    Private Sub tsbtnUnmatchedFiles_Click(sender As Object, e As EventArgs) Handles tsbtnShowUnmatchedFiles.Click
        If tsbtnShowUnmatchedFiles.Checked = True Then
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

            tsbtnShowUnmatchedFiles.Checked = True
            tsmiShowUnmatchedFiles.Checked = True

            tsbtnShowMissingAudioFiles.Checked = False
            tsmiShowMissingAudioFiles.Checked = False

            tsbtnShowUnmatchedAndMissingFiles.Checked = False
            tsmiShowUnmatchedAndMissingFiles.Checked = False

            subLocalSelectMatchedOrUnmatchedFiles("unmatched")


        End If
    End Sub

End Class
