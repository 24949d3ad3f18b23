Imports System.ComponentModel
Imports System.IO
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_411
    Inherits System.Windows.Forms.Form

#Region "Declarations"
    ''' <summary>
    ''' The source folders (TBL_009) that exist on disk, as stored in the database.
    ''' </summary>
    Private lstBronMappen As List(Of String)
    Private intControlMargin As Integer = 5
    ''' <summary>
    ''' "treeview" or "listview": the view that had the focus last.
    ''' </summary>
    Private strFocusedObject As String = ""
    Private blTabKeyPressed As Boolean
    Private blShiftTabKeyPressed As Boolean
    Private trnPreviousDragOverNode As CustomTreeNode_A
    Private intAlbumOrTrackIDCurrentlySelected As Integer
    Private lstvcSelectedListviewtems As ListView.SelectedListViewItemCollection

    Delegate Sub dlgGetFolderSyncStatus(ByVal _treenode As CustomTreeNode_A)
#End Region

    Public Sub New()
        InitializeComponent()

        lstHDAItems = New List(Of class_HDA_File_Item)
        lstHDAFolders = New List(Of class_HDA_Folder_Item)
        lstAlbumsCovers = New List(Of class_AlbumCover)
        lstAllFiles = New List(Of String)
        lstClipboard = New List(Of class_clipboard)
        lstMatchedOrUnmatchedListviewItems = New List(Of CustomListviewItem_A)
        lstFolderNavigation = New List(Of String)
        lstOfCutItems = New List(Of Integer)
        lstBronMappen = New List(Of String)
        intFolderNavigationIndex = -1
    End Sub

#Region "Form events"
    Private Sub Frm_411_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        subLocalEnableOrDisableFileSystemWatchers(False)
        subLocalSaveLayOutSettings()
    End Sub
#End Region

#Region "Events of the search and path boxes"
    ''' <summary>
    ''' With the magnifier shown, lists the files of the selected folder and its subfolders whose
    ''' name contains the search text; otherwise the search is cleared and the folder shown again.
    ''' </summary>
    Private Sub btnSearchForFiles_Click(sender As Object, e As EventArgs) Handles btnSearchForFiles.Click
        Dim ctnSelectedNode As CustomTreeNode_A = CType(trvwFolders.SelectedNode, CustomTreeNode_A)
        If IsNothing(ctnSelectedNode) Then Exit Sub

        If CStr(btnSearchForFiles.Image.Tag) = "Magnifier" Then
            If txtFileSearch.Text.Length = 0 Or ctnSelectedNode.IsRootNode Then Exit Sub

            ' The search spans the subfolders, so the tracks of the subfolders are loaded too.
            subGetHarddiskAudioFileList(True, ctnSelectedNode.Tag)
            subGetAlbumCoverList()
            subGetFolderContents(ctnSelectedNode, txtFileSearch.Text, True, False)
            lstMatchedOrUnmatchedListviewItems.Clear()

            If bgwGetFileSyncStatus.IsBusy = False Then
                bgwGetFileSyncStatus.RunWorkerAsync()
            End If

            btnSearchForFiles.Image = New Bitmap(16, 16)
            btnSearchForFiles.Image.Tag = "Clear"
            ToolTip1.SetToolTip(btnSearchForFiles, "Zoekresultaat wissen")
            subUpdateStatusTrip()
            tsslAction.Text = lstvwFolderContents.Items.Count & " bestand(en) gevonden met '" & txtFileSearch.Text & "'."
        Else
            ' The magnifier comes back first, so emptying the search box reloads nothing twice.
            btnSearchForFiles.Image = My.Resources.MuziekDatabaseVerkennerSearch_16
            btnSearchForFiles.Image.Tag = "Magnifier"
            ToolTip1.SetToolTip(btnSearchForFiles, "Bestanden zoeken")
            subLocalHandleAfterSelect(ctnSelectedNode)
        End If
    End Sub

    Private Sub txtFileSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFileSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            If btnSearchForFiles.Enabled Then btnSearchForFiles_Click(btnSearchForFiles, EventArgs.Empty)
        End If
    End Sub

    Private Sub txtFileSearch_TextChanged(sender As Object, e As EventArgs) Handles txtFileSearch.TextChanged
        Dim ctnSelectedNode As CustomTreeNode_A = CType(trvwFolders.SelectedNode, CustomTreeNode_A)

        If IsNothing(btnSearchForFiles.Image) = False Then
            If CStr(btnSearchForFiles.Image.Tag) <> "Magnifier" Then
                btnSearchForFiles.Image = My.Resources.MuziekDatabaseVerkennerSearch_16
                btnSearchForFiles.Image.Tag = "Magnifier"
                ToolTip1.SetToolTip(btnSearchForFiles, "Bestanden zoeken")
                ' An emptied search box shows the whole folder again.
                If txtFileSearch.Text.Length = 0 And IsNothing(ctnSelectedNode) = False Then
                    subLocalHandleAfterSelect(ctnSelectedNode)
                End If
            End If
        End If

        If txtFileSearch.Text.Length > 0 And IsNothing(ctnSelectedNode) = False Then
            btnSearchForFiles.Enabled = Not ctnSelectedNode.IsRootNode
        Else
            btnSearchForFiles.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enter opens the typed folder in the tree, loading the folders on the way. A folder that does
    ''' not exist or lies outside the source folders is reported and the path box restored.
    ''' </summary>
    Private Sub txtFullPath_KeyUp(sender As Object, e As KeyEventArgs) Handles txtFullPath.KeyUp
        If e.KeyCode <> Keys.Enter Then Exit Sub

        Dim ctnFound As CustomTreeNode_A = funcLocalFindOrLoadTreeNode(ReturnReverseUniformPad(txtFullPath.Text))

        If IsNothing(ctnFound) = False Then
            trvwFolders.SelectedNode = ctnFound
            ctnFound.EnsureVisible()
        Else
            CustomMessagebox(Me.Text, Me, "De map '" & txtFullPath.Text & "' bestaat niet of ligt niet in een bronmap.", Mod_Foutafhandeling.enumButtonType.TypeOK, Mod_Foutafhandeling.enumIconType.TypeWarning)
            Dim ctnSelectedNode As CustomTreeNode_A = CType(trvwFolders.SelectedNode, CustomTreeNode_A)
            If IsNothing(ctnSelectedNode) = False Then
                If ctnSelectedNode.IsRootNode Then
                    txtFullPath.Text = ctnSelectedNode.Text
                Else
                    txtFullPath.Text = ctnSelectedNode.Path
                End If
            End If
        End If
    End Sub

    Private Function funcLocalIsPathBelow(ByVal _Path As String, ByVal _Folder As String) As Boolean
        Return _Path.StartsWith(_Folder & "\", StringComparison.OrdinalIgnoreCase) Or
               _Path.StartsWith(_Folder & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Finds the node of a folder, expanding the nodes from its source folder down when it is not
    ''' loaded yet. Returns Nothing for a folder outside the source folders or not on disk.
    ''' </summary>
    Private Function funcLocalFindOrLoadTreeNode(ByVal _Path As String) As CustomTreeNode_A
        If _Path.Length = 0 Or trvwFolders.Nodes.Count = 0 Then Return Nothing

        Dim arrFound As TreeNode() = trvwFolders.Nodes.Find(_Path, True)
        If arrFound.Length > 0 Then Return CType(arrFound(0), CustomTreeNode_A)

        For Each ctnBronmap As CustomTreeNode_A In trvwFolders.Nodes(0).Nodes
            If funcLocalIsPathBelow(_Path, ctnBronmap.Name) Then
                Dim ctnCurrent As CustomTreeNode_A = ctnBronmap
                Do
                    ctnCurrent.Expand()
                    Dim ctnNext As CustomTreeNode_A = Nothing
                    For Each ctnChild As CustomTreeNode_A In ctnCurrent.Nodes
                        If String.Equals(ctnChild.Name, _Path, StringComparison.OrdinalIgnoreCase) Then Return ctnChild
                        If funcLocalIsPathBelow(_Path, ctnChild.Name) Then ctnNext = ctnChild
                    Next
                    If IsNothing(ctnNext) Then Return Nothing
                    ctnCurrent = ctnNext
                Loop
            End If
        Next
        Return Nothing
    End Function
#End Region

#Region "Events of the treeview and listview"
    ''' <summary>
    ''' Loads the subfolders of a node the first time it opens: its only child is then the "TEMP"
    ''' placeholder. Each subfolder with subfolders of its own gets such a placeholder too.
    ''' </summary>
    Private Sub trvwFolders_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs) Handles trvwFolders.BeforeExpand
        Dim ctnNode As CustomTreeNode_A = CType(e.Node, CustomTreeNode_A)

        If ctnNode.IsRootNode Then Exit Sub

        If ctnNode.Nodes.Count = 1 AndAlso CStr(ctnNode.Nodes(0).Tag) = "TEMP" Then
            ctnNode.Nodes.Clear()

            Try
                Dim diFolder As New DirectoryInfo(CStr(ctnNode.Tag))
                Dim arrSubFolders As DirectoryInfo() = diFolder.GetDirectories()
                Array.Sort(arrSubFolders, New FolderNameComparer)

                For Each diSubFolder As DirectoryInfo In arrSubFolders
                    Dim ctnSubFolder As New CustomTreeNode_A
                    ctnSubFolder.ImageIndex = 0
                    ctnSubFolder.Tag = ReturnUniformPad(diSubFolder.FullName)
                    ctnSubFolder.Name = diSubFolder.FullName
                    ctnSubFolder.Text = diSubFolder.Name
                    ctnSubFolder.ImageKey = "MuziekDatabaseVerkennerFolder"
                    ctnSubFolder.SelectedImageKey = "MuziekDatabaseVerkennerFolder"
                    ctnSubFolder.Path = diSubFolder.FullName

                    If diSubFolder.GetDirectories().Length > 0 Then
                        Dim ctnTemp As New CustomTreeNode_A
                        ctnTemp.Tag = "TEMP"
                        ctnSubFolder.Nodes.Add(ctnTemp)
                    End If

                    ctnNode.Nodes.Add(ctnSubFolder)
                Next
            Catch ex As UnauthorizedAccessException
            Catch ex As IOException
            End Try

            subGetHarddiskAudioFolderList(ReturnUniformPad(CStr(ctnNode.Tag)))
            If bgwGetFolderSyncStatus.IsBusy = False Then
                bgwGetFolderSyncStatus.RunWorkerAsync(ctnNode)
            End If
        End If
    End Sub

    ''' <summary>
    ''' SelectedIndexChanged handles single selections only; a click on a multi-selection updates
    ''' the toolbar and details here.
    ''' </summary>
    Private Sub lstvwFolderContents_Click(sender As Object, e As EventArgs) Handles lstvwFolderContents.Click
        If lstvwFolderContents.SelectedItems.Count > 1 Then
            subLocalHandleListviewClick()
        End If
        subUpdateStatusTrip()
    End Sub

    ''' <summary>
    ''' A right click on the empty part of the list makes the shown folder the paste target.
    ''' </summary>
    Private Sub lstvwFolderContents_MouseUp(sender As Object, e As MouseEventArgs) Handles lstvwFolderContents.MouseUp
        subLocalSetToolbarButtons()

        If e.Button = MouseButtons.Right And lstvwFolderContents.SelectedItems.Count = 0 Then
            Dim ctnSelectedNode As CustomTreeNode_A = CType(trvwFolders.SelectedNode, CustomTreeNode_A)
            If IsNothing(ctnSelectedNode) = False AndAlso ctnSelectedNode.IsRootNode = False Then
                Dim lviPasteTarget As New CustomListviewItem_A
                lviPasteTarget.FilePath = ReturnUniformPad(ctnSelectedNode.Path)
                tsmiFilePaste.Tag = lviPasteTarget
            End If
        End If
    End Sub
#End Region

#Region "Events of the context menu of the listview"
    Private Sub tsmiFileDelete_Click(sender As Object, e As EventArgs) Handles tsmiFileDelete.Click
        For Each lviItem As CustomListviewItem_A In lstvwFolderContents.Items
            If lviItem.IsBronMap Then
                ErrorHandling(30110, "MuziekDatabase Verkenner", Me, "")
                Exit Sub
            End If
        Next

        subLocalDeleteListviewItem(False, False)
        subUpdateStatusTrip()
    End Sub

    Private Sub tsmiFolderNew_Click(sender As Object, e As EventArgs) Handles tsmiFolderNew.Click
        subLocalEnableOrDisableFileSystemWatchers(False)
        subLocalCreateFolder("Listview")
        subLocalEnableOrDisableFileSystemWatchers(True)
    End Sub

    Private Sub tsmiVernieuwen_Click(sender As Object, e As EventArgs) Handles tsmiVernieuwen.Click
        subRefreshFolderContents()
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Deletes the selected files and folders from disk (recycle bin unless _DeletePermanently) and
    ''' removes them from the list, and folders from the tree. Cancelling a confirmation stops the
    ''' deletion at that item. Rows of missing audio files have nothing on disk and are skipped.
    ''' </summary>
    Sub subLocalDeleteListviewItem(Optional _NoConfirmation As Boolean = False, Optional _DeletePermanently As Boolean = False)
        Dim uioOption As FileIO.UIOption = FileIO.UIOption.AllDialogs
        Dim rcoOption As FileIO.RecycleOption = FileIO.RecycleOption.SendToRecycleBin
        Dim lstDeletedItems As New List(Of CustomListviewItem_A)
        Dim intFirstIndex As Integer = -1

        If _NoConfirmation Then uioOption = FileIO.UIOption.OnlyErrorDialogs
        If _DeletePermanently Then rcoOption = FileIO.RecycleOption.DeletePermanently

        For Each lviItem As CustomListviewItem_A In lstvwFolderContents.SelectedItems
            If lviItem.IsBronMap = False And lviItem.SyncStatus <> CustomListviewItem_A.enumSyncStatus.AUDIO_MISSING Then
                Try
                    ' The watchers skip the event of a path this form changes itself.
                    strFileSystemItemListview = CStr(lviItem.Tag)

                    If lviItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER Then
                        strFileSystemItemTreeview = CStr(lviItem.Tag)
                        My.Computer.FileSystem.DeleteDirectory(CStr(lviItem.Tag), uioOption, rcoOption, FileIO.UICancelOption.ThrowException)

                        Dim arrNodes As TreeNode() = trvwFolders.Nodes.Find(CStr(lviItem.Tag), True)
                        If arrNodes.Length > 0 Then arrNodes(0).Remove()
                    Else
                        My.Computer.FileSystem.DeleteFile(CStr(lviItem.Tag), uioOption, rcoOption, FileIO.UICancelOption.ThrowException)
                    End If

                    If intFirstIndex = -1 Then intFirstIndex = lviItem.Index
                    lstDeletedItems.Add(lviItem)
                Catch ex As OperationCanceledException
                    Exit For
                Catch ex As Exception
                    CustomMessagebox(Me.Text, Me, ex.Message, Mod_Foutafhandeling.enumButtonType.TypeOK, Mod_Foutafhandeling.enumIconType.TypeError)
                    Exit For
                End Try
            End If
        Next

        For Each lviItem As CustomListviewItem_A In lstDeletedItems
            lstAllFiles.Remove(CStr(lviItem.Tag))
            lviItem.Remove()
        Next

        ' The row that took the place of the first deleted one becomes the selection.
        If lstDeletedItems.Count > 0 Then
            lstvwFolderContents.SelectedItems.Clear()
            If lstvwFolderContents.Items.Count > 0 Then
                lstvwFolderContents.Items(Math.Min(intFirstIndex, lstvwFolderContents.Items.Count - 1)).Selected = True
            Else
                subInitializeAlbumOrTrackDetails(CustomListviewItem_A.enumFolderContentType.FILE, CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the watchers of the list and of the source folders on or off. Watchers without a
    ''' (still existing) folder stay off.
    ''' </summary>
    Sub subLocalEnableOrDisableFileSystemWatchers(ByVal _Enable As Boolean)
        For Each fswWatcher As FileSystemWatcher In New FileSystemWatcher() {FSW_listview, FSW_treeview_1, FSW_treeview_2, FSW_treeview_3, FSW_treeview_4, FSW_treeview_5}
            If _Enable = False Then
                fswWatcher.EnableRaisingEvents = False
            ElseIf fswWatcher.Path.Length > 0 AndAlso Directory.Exists(fswWatcher.Path) Then
                fswWatcher.EnableRaisingEvents = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' The pseudo-root shows the source folders as rows; they can be opened but not changed.
    ''' </summary>
    Sub subLocalPopulateListviewWithBronMappen()
        lstvwFolderContents.Items.Clear()
        lstAllFiles.Clear()

        For Each strBronmap As String In lstBronMappen
            Dim lviBronmap As New CustomListviewItem_A
            Dim diBronmap As New DirectoryInfo(strBronmap)

            lviBronmap.Tag = ReturnReverseUniformPad(strBronmap)
            lviBronmap.Name = ReturnReverseUniformPad(strBronmap)
            lviBronmap.Text = ReturnReverseUniformPad(strBronmap)
            lviBronmap.ImageKey = "MuziekDatabaseVerkennerFolder"
            lviBronmap.SubItems.Add(diBronmap.LastWriteTime.ToString("HH:mm:ss dd-MM-yyyy"))
            lviBronmap.SubItems.Add("")
            lviBronmap.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER
            lviBronmap.IsBronMap = True
            lviBronmap.FilePath = ReturnUniformPad(strBronmap)

            lstvwFolderContents.Items.Add(lviBronmap)
        Next
    End Sub

    ''' <summary>
    ''' Marks a file that was deleted on disk in the cache of rows hidden by a filter, so the filter
    ''' does not bring it back.
    ''' </summary>
    Sub subLocalUpdatelstMatchedOrUnmatchedListviewItems(ByVal _FullPath As String)
        For Each lviItem As CustomListviewItem_A In lstMatchedOrUnmatchedListviewItems
            If lviItem.Name = _FullPath Then
                lviItem.IsFileDeleted = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads the selected folder again from disk and database (F5, Vernieuwen), adding tree nodes
    ''' for new subfolders. A search in progress is cleared.
    ''' </summary>
    Sub subRefreshFolderContents()
        Dim ctnSelectedNode As CustomTreeNode_A = CType(trvwFolders.SelectedNode, CustomTreeNode_A)
        If IsNothing(ctnSelectedNode) Then Exit Sub

        If ctnSelectedNode.IsRootNode Then
            subLocalPopulateListviewWithBronMappen()
        Else
            subGetHarddiskAudioFolderList(ReturnUniformPad(CStr(ctnSelectedNode.Tag)))
            subGetHarddiskAudioFileList(False, CStr(ctnSelectedNode.Tag))
            subGetAlbumCoverList()
            subGetFolderContents(ctnSelectedNode, "", False, True)
            subLocalGetMissingAudiofiles()
            lstMatchedOrUnmatchedListviewItems.Clear()

            If bgwGetFileSyncStatus.IsBusy = False Then
                bgwGetFileSyncStatus.RunWorkerAsync()
            End If
        End If

        If CStr(btnSearchForFiles.Image.Tag) <> "Magnifier" Then
            btnSearchForFiles.Image = My.Resources.MuziekDatabaseVerkennerSearch_16
            btnSearchForFiles.Image.Tag = "Magnifier"
            txtFileSearch.Text = ""
        End If

        tsbtnShowMatchedFiles.Checked = False
        tsmiShowMatchedFiles.Checked = False
        tsbtnShowUnmatchedFiles.Checked = False
        tsmiShowUnmatchedFiles.Checked = False
        tsbtnShowMissingAudioFiles.Checked = False
        tsmiShowMissingAudioFiles.Checked = False
        tsbtnShowUnmatchedAndMissingFiles.Checked = False
        tsmiShowUnmatchedAndMissingFiles.Checked = False

        subUpdateStatusTrip()
    End Sub

    Sub subLocalRealTimeUpdateAttributeChangedQuality(_QualityNew As String, _EntityType As String, _EditingAlbumOrTrackID As Integer)
        Select Case _EntityType
            Case "ALBUM"
                If intAlbumOrTrackIDCurrentlySelected = _EditingAlbumOrTrackID Then
                    lblKwaliteit.Text = _QualityNew
                End If
            Case "TRACK"
                If intAlbumOrTrackIDCurrentlySelected = _EditingAlbumOrTrackID Then
                    lblKwaliteit.Text = _QualityNew
                End If
        End Select
    End Sub
#End Region

#Region "Classes"
    Partial Class CustomTreeNode_A
        ''' <summary>
        ''' True for a path of the history that is this node's folder or lies below it.
        ''' </summary>
        Public Function funcIsInBackWardNavigationList(ByVal _Path As String) As Boolean
            If IsNothing(_Path) Then Return False
            Return String.Equals(_Path, Me.Name, StringComparison.OrdinalIgnoreCase) Or
                   _Path.StartsWith(Me.Name & "\", StringComparison.OrdinalIgnoreCase) Or
                   _Path.StartsWith(Me.Name & IO.Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>
        ''' Predicate for RemoveAll: the same paths as funcIsInBackWardNavigationList.
        ''' </summary>
        Public Function subLocalRemoveInBackwardNavigationList(ByVal _Path As String) As Boolean
            Return funcIsInBackWardNavigationList(_Path)
        End Function
    End Class

    Partial Class class_HDA_File_Item
        Public SPECIFIC_ID As Integer
    End Class

    Partial Class FileNameComparer_FilenameDown
        ''' <summary>
        ''' Descending by name, the extension ignored: the reverse of FileNameComparer_FilenameUp.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                Implements System.Collections.IComparer.Compare
            Dim fileinfo1 As IO.FileInfo = CType(x, IO.FileInfo)
            Dim fileinfo2 As IO.FileInfo = CType(y, IO.FileInfo)

            Return -String.Compare(IO.Path.GetFileNameWithoutExtension(fileinfo1.Name), IO.Path.GetFileNameWithoutExtension(fileinfo2.Name))
        End Function
    End Class

    Class FileNameComparer_FileModifiedDateUp
        Implements IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                Implements System.Collections.IComparer.Compare
            Return Date.Compare(CType(x, IO.FileInfo).LastWriteTime, CType(y, IO.FileInfo).LastWriteTime)
        End Function
    End Class

    Class FileNameComparer_FileModifiedDateDown
        Implements IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                Implements System.Collections.IComparer.Compare
            Return Date.Compare(CType(y, IO.FileInfo).LastWriteTime, CType(x, IO.FileInfo).LastWriteTime)
        End Function
    End Class

    Class FileNameComparer_FileSizeUp
        Implements IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                Implements System.Collections.IComparer.Compare
            Return CType(x, IO.FileInfo).Length.CompareTo(CType(y, IO.FileInfo).Length)
        End Function
    End Class

    Class FileNameComparer_FileSizeDown
        Implements IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                Implements System.Collections.IComparer.Compare
            Return CType(y, IO.FileInfo).Length.CompareTo(CType(x, IO.FileInfo).Length)
        End Function
    End Class
#End Region

End Class
