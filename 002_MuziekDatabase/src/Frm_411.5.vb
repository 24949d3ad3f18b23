' Manages folders in an explorer-style form that pairs a folder tree (trvwFolders) with a list of
' the selected folder's contents (lstvwFolderContents), and refreshes the list and toolbar when a
' node is selected. Creating a folder works in three steps: it adds a list item and/or tree node
' under a free "Nieuwe map" name, records the path in strFileSystemItemTreeview, creates the
' directory, and then starts a label edit. trvwFolders_AfterLabelEdit finishes the rename using
' trnTreeNodeToBeModiefied and lstviListviewItemToBeModified, then clears both. Deleting removes
' the directory, the matching list item and tree node, prunes the navigation history, rebuilds its
' drop-down, and reloads contents through subLocalHandleAfterSelect. Menu and button states depend
' on whether a node is a root node, an IsBronMap node, or an ordinary folder.
Imports MuziekDatabase_Enumerations
Imports MuziekDatabase_Models
Imports MuziekDatabase.MuziekDatabase.Functions
Imports System.Data.OleDb
Imports System.IO
Imports Un4seen.Bass
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Threading

Partial Public Class Frm_411
    Inherits System.Windows.Forms.Form

#Region " VARIABLES "


#Region " VARIABLES FOR HANDLING OF WORKING WITH THE TREEVIEW "

    ''' <summary>
    ''' Node whose label is being edited. It is set in BeforeLabelEdit, or by subLocalCreateFolder
    ''' when a folder is created from the tree. trvwFolders_AfterLabelEdit reads it and then resets
    ''' it to Nothing.
    ''' </summary>
    Private trnTreeNodeToBeModiefied As CustomTreeNode_A
    ''' <summary>
    ''' List item that pairs with the node under edit. It is passed to
    ''' funcExcuteRenameFolderInTreeview and cleared in AfterLabelEdit, whatever the outcome of the
    ''' rename.
    ''' </summary>
    Private lstviListviewItemToBeModified As ListViewItem


#End Region

    'VARIABLES USED TO STORE COPY/CUT & PASTE INFORMATION
    Private lstClipboard As List(Of class_clipboard)
    ''' <summary>
    ''' Set True when a tree node is right-clicked, and False on a click with any other button.
    ''' </summary>
    Private blPasteViaRightMouseClick As Boolean

    'VARIABLES TO TEMPORARILY STORE TREENODE OF WHICH TO DELETE THE DIRECTORIES
    Private trnRightMouseClick As CustomTreeNode_A

    ''' <summary>
    ''' Path of the folder this form is about to create, rename or delete. It is always assigned
    ''' before the change on disk is made, so the watcher handling can compare incoming paths
    ''' against it.
    ''' </summary>
    Private strFileSystemItemTreeview As String

    ''' <summary>
    ''' Cleared on every selection of a non-root node in subLocalHandleAfterSelect.
    ''' </summary>
    Private lstMatchedOrUnmatchedListviewItems As List(Of CustomListviewItem_A)

    ''' <summary>
    ''' Folder history shown in the tsbtnddNavFolders drop-down in reverse order. Entries that match
    ''' a deleted folder are removed from it.
    ''' </summary>
    Private lstFolderNavigation As List(Of String)
    ''' <summary>
    ''' Position in lstFolderNavigation. It is lowered by the number of entries removed when a
    ''' folder is deleted, so it keeps pointing past the same remaining entries.
    ''' </summary>
    Private intFolderNavigationIndex As Integer

#End Region

    ''' <summary>
    ''' Controls are declared WithEvents so that the Handles clauses in this class can bind to their
    ''' events.
    ''' </summary>
    Friend WithEvents tsmiFolderArtistInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFolderAlbumInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFolderAfspelen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtnArtiestInfo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnAlbumInfo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnTrackInfo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnAudioPlayer As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnDeleteFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnSelectNothing As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnRenameFileOrFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnNewFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmiSelectNothing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblNotInDatabase As System.Windows.Forms.Label
    Friend WithEvents tsbtnExternalAudioEditor As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmiTrvwPaste As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The watcher's Path follows the selected node, but only for non-root nodes.
    ''' </summary>
    Friend WithEvents FSW_listview As System.IO.FileSystemWatcher
    ''' <summary>
    ''' Started after each selection, unless a previous run is still busy.
    ''' </summary>
    Friend WithEvents bgwGetFileSyncStatus As System.ComponentModel.BackgroundWorker
    Friend WithEvents tsbtnShowMatchedFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnShowUnmatchedFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmiShowMatchedFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiShowUnmatchedFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtnShowMissingAudioFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmiShowMissingAudioFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtnShowUnmatchedAndMissingFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmiShowUnmatchedAndMissingFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtnddNavFolders As System.Windows.Forms.ToolStripDropDownButton

#Region "FUNCTIONS/SUBS/WORKERS/EVENTS FOR CREATING, RENAMING AND DELETING (FILE)FOLDERS IN THE TREEVIEW AND IN THE LISTVIEW"

    ''' <summary>
    ''' Returns only the folder name, not the path. _Location is joined to the name with no
    ''' separator added, so it must already end in one. Example: if "Nieuwe map" and "Nieuwe map
    ''' (1)" exist, the first pass turns the path into "Nieuwe map (1)" with the counter at 2. The
    ''' second pass rebuilds it from the parent as "Nieuwe map (2)" with the counter at 3. That path
    ''' does not exist, so "Nieuwe map (2)" is returned.
    ''' </summary>
    Function subLocalDetermineNewFolderName(ByVal _Location As String) As String

        Dim strNewFolderPath As String
        Dim strNewFolderName As String
        Dim intFolderCounter As Int16 = 1

        strNewFolderName = "Nieuwe map"
        strNewFolderPath = _Location & strNewFolderName

        '# INCREMENT THE NUMBER OF THE NEW FOLDER UNTIL A FOLDER WITH THAT NAME DOES NOT EXIST
        While CheckFolderExistence(strNewFolderPath)
            ' DirectoryInfo is used only to split the candidate path into its parent part and its
            ' last name.
            Dim diExistingFolder As New System.IO.DirectoryInfo(strNewFolderPath)

            If diExistingFolder.Name = "Nieuwe map" Then
                ' The first collision is handled by appending the number directly to the full
                ' "Nieuwe map" path.
                strNewFolderPath = diExistingFolder.FullName & " (" & CStr(CInt(intFolderCounter)) & ")"
                strNewFolderName = "Nieuwe map (" & CStr(CInt(intFolderCounter)) & ")"
            Else
                ' Later collisions cut the current name off the full path to keep the parent, then
                ' append the next numbered name. This prevents suffixes from piling up, as in "(1)
                ' (2)".
                strNewFolderPath = Strings.Left(diExistingFolder.FullName, diExistingFolder.FullName.Length - diExistingFolder.Name.Length) & "Nieuwe map (" & CStr(CInt(intFolderCounter)) & ")"
                strNewFolderName = "Nieuwe map (" & CStr(CInt(intFolderCounter)) & ")"
            End If

            intFolderCounter = intFolderCounter + 1
        End While

        Return strNewFolderName

    End Function

    ''' <summary>
    ''' _SelectedObject must be "Listview" or "Treeview"; any other value does nothing. Both
    ''' branches create the directory on disk before calling BeginEdit, so the rename done in the
    ''' label-edit handlers acts on a folder that already exists.
    ''' </summary>
    Sub subLocalCreateFolder(ByVal _SelectedObject As String)


        Dim strIncrementalFolderName As String


        'IF THE NEW FOLDER IS CREATED IN THE LISTVIEW THE FOLLOWING ACTIONS ARE TAKEN TO COMPLETE THE NEW FOLDER... 
        If _SelectedObject = "Listview" Then

            '# START UNSELECT SELECTED ITEMS
            lstvwFolderContents.SelectedItems.Clear()

            '# CREATE A LISTVIEW ITEM

            Dim lviNewFolder As New CustomListviewItem_A

            '# DETERMINE WHICH NAME TO GIVE TO THE NEW FOLDER
            strIncrementalFolderName = subLocalDetermineNewFolderName(ReturnUniformPad(txtFullPath.Text))

            '# ALTER THE PROPERTIES OF THE NEW LISTVIEWITEM
            lviNewFolder.Tag = ReturnUniformPad(txtFullPath.Text) & strIncrementalFolderName
            ' Name holds the full path so that Items.Find by path (used when renaming and
            ' deleting) can locate the item.
            lviNewFolder.Name = lviNewFolder.Tag
            ' Marking the item as FOLDER lets funcLocalGetInsertIndexOfListviewItem place it by
            ' type as well as by name.
            lviNewFolder.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER

            lviNewFolder.ImageKey = "MuziekDatabaseVerkennerFolder"
            lviNewFolder.Text = strIncrementalFolderName

            ' The subitems are the creation time, formatted as hours:minutes:seconds
            ' day-month-year, followed by an empty column.
            lviNewFolder.SubItems.Add(Now.ToString("HH:mm:ss dd-MM-yyyy"))
            lviNewFolder.SubItems.Add("")

            '# INSERT THE LISTVIEWITEM AT THE RIGHT POSTION, LIKE AN EXPLORER-LIST.  
            Dim intInsertIndex As Integer = 0
            ' The computed index may point past the end of the list. The clamp below caps it at
            ' Count, which makes Insert append the item. Example: with 4 items, an index of 7
            ' becomes 4.
            intInsertIndex = funcLocalGetInsertIndexOfListviewItem(lviNewFolder.Text, lviNewFolder.FolderContentType, lviNewFolder.Index, lstvwFolderContents, Nothing)
            'Insert the item.

            If lstvwFolderContents.Items.Count > 0 Then

                If intInsertIndex > lstvwFolderContents.Items.Count - 1 Then
                    intInsertIndex = lstvwFolderContents.Items.Count
                End If
            End If

            lstvwFolderContents.Items.Insert(intInsertIndex, lviNewFolder)
            lstvwFolderContents.Refresh()

            'IF NEW FOLDER IS CREATED IN A FOLDER THAT DOES NOT EXIST IN THE MAIN TREEVIEW STRUCTURE THEN NORMALLY TREENODE SELECT EVENT IS CALLED BEFORE LISTVIEW EVENT
            'OTHERWISE TREENODE SHOULD EXIST

            If IsNothing(trvwFolders.SelectedNode) Then
                ' When nothing is selected in the tree, the node whose key equals the padded path
                ' of the shown folder is selected. This lets the code below work on the parent
                ' node.
                Dim trnFoundInTreeview As CustomTreeNode_A = trvwFolders.Nodes.Find(ReturnUniformPad(txtFullPath.Text), True)(0)

                If IsNothing(trnFoundInTreeview) = False Then
                    trvwFolders.SelectedNode = trnFoundInTreeview
                End If

            End If

            ' A parent without children gets a collapsed "TEMP" child instead of a real node. This
            ' gives the parent an expand marker without adding the new folder's node here.
            If trvwFolders.SelectedNode.Nodes.Count = 0 Then
                trvwFolders.SelectedNode.Collapse()

                Dim trnTempNode As New CustomTreeNode_A
                trnTempNode.Tag = "TEMP"
                trnTempNode.Text = "TEMP"
                trvwFolders.SelectedNode.Nodes.Add(trnTempNode)
                trvwFolders.SelectedNode.Collapse()
            ElseIf trvwFolders.SelectedNode.IsExpanded = True Then
                'Add TreeviewNode if the selected listview item is a folder:

                Dim trnNewNode As New CustomTreeNode_A

                ' This runs only when the parent already has children and is expanded; a collapsed
                ' parent with children gets no new node here. Tag goes through ReturnUniformPad,
                ' while Name and Path keep the list item's path unchanged.
                trnNewNode.ImageIndex = 0
                trnNewNode.Tag = ReturnUniformPad(lviNewFolder.Tag)
                trnNewNode.Name = lviNewFolder.Tag
                trnNewNode.Text = strIncrementalFolderName

                trnNewNode.ImageKey = "MuziekDatabaseVerkennerFolder"
                trnNewNode.SelectedImageKey = "MuziekDatabaseVerkennerFolder"

                trnNewNode.Path = lviNewFolder.Tag

                ' The new node sits under the tree's selected node, which is taken to be the
                ' folder shown in the list.
                trvwFolders.SelectedNode.Nodes.Add(trnNewNode)

            End If


            '# MAKE LISTVIEWITEM FOCUSED
            lstvwFolderContents.FocusedItem = lviNewFolder

            '' THIS TO MAKE SURE THE FILESYSTEMWATCHER WILL NOT MAKE DOUBLE ENTRIES.
            strFileSystemItemTreeview = lviNewFolder.Tag

            '# CREATE FOLDER
            My.Computer.FileSystem.CreateDirectory(lviNewFolder.Tag)

            '# SELECT THE NEW LISTVIEWITEM
            lstvwFolderContents.Items(lviNewFolder.Index).Selected = True

            '# BEGIN EDITING THE LISTVIEWITEM NAME
            lviNewFolder.BeginEdit()

        ElseIf _SelectedObject = "Treeview" Then

            ' A parent with no children cannot be expanded yet, so it is expanded only after its
            ' first child node has been added.
            Dim blExpandNode As Boolean = False

            ' This flag stays True until after BeginEdit below. trvwFolders_BeforeLabelEdit checks
            ' it, so it does not replace trnTreeNodeToBeModiefied (the new node) with the selected
            ' parent node.
            blDoNotGetFolderContents = True

            '## EXPAND TREEVIEW NODE WHEN NEW FOLDER IS CREATED VIA MENU OR SHORTCUT
            If trvwFolders.SelectedNode.Nodes.Count > 0 Then
                'IF THE TREEVIEWNODE IS COLLAPSED => EXPAND IT IF IT CONTAINS SUBFOLDERS (NODES)
                trvwFolders.SelectedNode.Expand()
            Else
                'IF THE TREEVIEWNODE HAS NO NODES => SET FLAG TO EXPAND THE NODE AFTER A NEW SUBFOLDER IS CREATED
                blExpandNode = True
            End If

            Dim lviNewFolder As CustomListviewItem_A
            Dim trnNewNode As CustomTreeNode_A

            ' When the selected node is the folder shown in the list, the new folder must also
            ' appear as a list item. That item is stored for the rename. Otherwise only a tree
            ' node is made.
            If txtFullPath.Text = trvwFolders.SelectedNode.Tag Then
                '# IF A FOLDER IS CREATED IN THE NEW ROOT FOLDER, FIRST CREATE A LISTVIEW-FOLDER
                lviNewFolder = New CustomListviewItem_A
                ' The free name is looked up in the folder shown in the list. The else branch
                ' looks it up in the selected node's folder.
                strIncrementalFolderName = subLocalDetermineNewFolderName(ReturnUniformPad(txtFullPath.Text))

                lviNewFolder.Tag = ReturnUniformPad(txtFullPath.Text) & strIncrementalFolderName
                lviNewFolder.Name = lviNewFolder.Tag
                lviNewFolder.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER

                lviNewFolder.ImageKey = "MuziekDatabaseVerkennerFolder"
                lviNewFolder.Text = strIncrementalFolderName

                lviNewFolder.SubItems.Add(Now.ToString("HH:mm:ss dd-MM-yyyy"))
                lviNewFolder.SubItems.Add("")

                '# INSERT THE LISTVIEWITEM AT THE RIGHT POSTION, LIKE AN EXPLORER-LIST.  
                Dim intInsertIndex As Integer = 0
                intInsertIndex = funcLocalGetInsertIndexOfListviewItem(lviNewFolder.Text, lviNewFolder.FolderContentType, lviNewFolder.Index, lstvwFolderContents, Nothing)

                'Insert the item.

                If lstvwFolderContents.Items.Count > 0 Then

                    ' This uses the same clamp as in the list branch, so Insert never gets an
                    ' index above Count.
                    If intInsertIndex > lstvwFolderContents.Items.Count - 1 Then
                        intInsertIndex = lstvwFolderContents.Items.Count
                    End If

                End If

                lstvwFolderContents.Items.Insert(intInsertIndex, lviNewFolder)

                ' This hands the list item to trvwFolders_AfterLabelEdit, which renames it
                ' together with the node.
                lstviListviewItemToBeModified = lviNewFolder

            Else
                '# IF A FOLDER IS CREATED IN A NON-ROOT-FOLDER -> CUSTOMTREENODE_A
                strIncrementalFolderName = subLocalDetermineNewFolderName(ReturnUniformPad(trvwFolders.SelectedNode.Tag))
            End If

            trnNewNode = New CustomTreeNode_A

            '# ALTER THE PROPERTIES OF THE NEW TREENODE
            trnNewNode.ImageIndex = 0
            ' Tag, Name and Path all become the padded parent path plus the new name, which keeps
            ' Find by Name consistent with the path created on disk.
            trnNewNode.Tag = ReturnUniformPad(trvwFolders.SelectedNode.Tag) & strIncrementalFolderName
            trnNewNode.Name = trnNewNode.Tag
            trnNewNode.Text = strIncrementalFolderName

            trnNewNode.ImageKey = "MuziekDatabaseVerkennerFolder"
            trnNewNode.SelectedImageKey = "MuziekDatabaseVerkennerFolder"

            trnNewNode.Path = ReturnUniformPad(trvwFolders.SelectedNode.Tag) & strIncrementalFolderName

            trvwFolders.SelectedNode.Nodes.Add(trnNewNode)

            ' This is the deferred expand for a parent that had no children before this call.
            If blExpandNode = True Then
                trvwFolders.SelectedNode.Expand()
            End If

            ' This is read back in AfterLabelEdit once the user confirms the new name.
            trnTreeNodeToBeModiefied = trnNewNode

            '' THIS TO MAKE SURE THE FILESYSTEMWATCHER WILL NOT MAKE DOUBLE ENTRIES.
            strFileSystemItemTreeview = trnNewNode.Tag

            '# CREATE THE FOLDER
            My.Computer.FileSystem.CreateDirectory(ReturnUniformPad(trvwFolders.SelectedNode.Tag) & strIncrementalFolderName)

            '# BEGIN EDITING THE TREENODE NAME
            trnNewNode.BeginEdit()

            ' BeginEdit only starts the edit. The rename itself completes later in
            ' trvwFolders_AfterLabelEdit, after this flag is already False.
            blDoNotGetFolderContents = False


        End If

    End Sub
    ''' <summary>
    ''' Context-menu entry for creating a folder under the selected tree node.
    ''' </summary>
    Private Sub tsmiNewFolderTrvw_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiTrvwNewFolder.Click
        subLocalCreateFolder("Treeview")
    End Sub


    ''' <summary>
    ''' e.Label is Nothing when the edit is cancelled. In that case only the reset at the end runs,
    ''' so the stored items and blFolderBeingCreated are cleared either way.
    ''' </summary>
    Private Sub trvwFolders_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles trvwFolders.AfterLabelEdit

        If Not IsNothing(e.Label) Then

            Dim strTreeNodeName As String = e.Node.Name
            ' e.Node.Name still holds the old path here, because the new label has not been
            ' applied yet.
            strFileSystemItemTreeview = e.Node.Name

            Dim trnFoundTreeNode As New CustomTreeNode_A
            ' When the selected node is the folder shown in the list, that node is the one to
            ' update.
            If trvwFolders.SelectedNode.Tag = txtFullPath.Text Then
                trnFoundTreeNode = trvwFolders.SelectedNode
                txtFullPath.Text = e.Node.Name
            Else
                ' Otherwise the node for the shown folder is looked up by the reverse-padded path.
                ' If none is found, trnFoundTreeNode remains the empty node created above.
                If trvwFolders.Nodes.Find(ReturnReverseUniformPad(txtFullPath.Text), True).Length > 0 Then
                    trnFoundTreeNode = trvwFolders.Nodes.Find(ReturnReverseUniformPad(txtFullPath.Text), True)(0)
                End If

                ' The list item keyed by the selected node's Name is handed to
                ' tmrUpdateFolderName_B through its Tag, and the timer is started.
                If lstvwFolderContents.Items.Find(trvwFolders.SelectedNode.Name, False).Length > 0 Then
                    Dim lviFoundListviewItemB As CustomListviewItem_A = lstvwFolderContents.Items.Find(trvwFolders.SelectedNode.Name, False)(0)
                    tmrUpdateFolderName_B.Tag = lviFoundListviewItemB
                    tmrUpdateFolderName_B.Enabled = True
                End If


            End If

            '# EXECUTE RENAME CHANGES (FOLDERS)
            If funcExcuteRenameFolderInTreeview(e.Label, trnTreeNodeToBeModiefied, lstviListviewItemToBeModified) = False Then
                ' A False result from funcExcuteRenameFolderInTreeview cancels the edit, so the
                ' node keeps its old label.
                e.CancelEdit = True
            Else

                ' Both timers receive their items through Tag. The updates therefore happen on a
                ' later tick, not inside this label-edit event.
                tmrUpdateFolderName_A.Tag = trnFoundTreeNode
                tmrUpdateFolderName_A.Enabled = True

                If lstvwFolderContents.Items.Find(e.Node.Name, False).Length > 0 Then
                    Dim lviFoundListviewItemB As CustomListviewItem_A = lstvwFolderContents.Items.Find(e.Node.Name, False)(0)
                    tmrUpdateFolderName_B.Tag = lviFoundListviewItemB
                    tmrUpdateFolderName_B.Enabled = True

                End If

            End If

        Else

        End If

        'MAKE THE VARIABLES OF THE ITEMS TO BE MODIFIED NOTHING AGAIN
        trnTreeNodeToBeModiefied = Nothing
        lstviListviewItemToBeModified = Nothing

        ' Cleared on every exit, so the next BeforeLabelEdit looks up the list item again.
        blFolderBeingCreated = False

    End Sub


    ''' <summary>
    ''' There are three cases. A root node that is not IsBronMap disables everything. An IsBronMap
    ''' node that is not root allows only a new folder. An ordinary folder allows editing. A node
    ''' that is both root and IsBronMap matches no branch and keeps the states from the previous
    ''' opening.
    ''' </summary>
    Private Sub cmsTreeviewItem_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsTreeviewItem.Opening
        Dim trnTreeNode As CustomTreeNode_A = trvwFolders.SelectedNode

        If trnTreeNode.IsRootNode = True And trnTreeNode.IsBronMap = False Then
            tsmiTrvwCut.Enabled = False
            tsmiTrvwCopy.Enabled = False
            tsmiTrvwPaste.Enabled = False
            tsmiTrvwDelete.Enabled = False
            tsmiTrvwRename.Enabled = False
            tsmiTrvwNewFolder.Enabled = False
            tsmiFolderAlbumInfo.Enabled = False
            tsmiFolderArtistInfo.Enabled = False
            tsmiFolderAfspelen.Enabled = False
        ElseIf trnTreeNode.IsRootNode = False And trnTreeNode.IsBronMap = True Then
            tsmiTrvwCut.Enabled = False
            tsmiTrvwCopy.Enabled = False
            tsmiTrvwPaste.Enabled = False
            tsmiTrvwDelete.Enabled = False
            tsmiTrvwRename.Enabled = False
            tsmiTrvwNewFolder.Enabled = True
            tsmiFolderAlbumInfo.Enabled = False
            tsmiFolderArtistInfo.Enabled = False
            tsmiFolderAfspelen.Enabled = False
        ElseIf trnTreeNode.IsRootNode = False And trnTreeNode.IsBronMap = False Then
            tsmiTrvwCut.Enabled = True
            tsmiTrvwCopy.Enabled = True
            tsmiTrvwPaste.Enabled = True
            tsmiTrvwDelete.Enabled = True
            tsmiTrvwRename.Enabled = True
            tsmiTrvwNewFolder.Enabled = True

            ' The artist and album info entries need both IDs to be non-zero; playing needs only
            ' AlbumID.
            If trnTreeNode.AlbumID <> 0 And trnTreeNode.ArtiestID <> 0 Then
                tsmiFolderAlbumInfo.Enabled = True
                tsmiFolderArtistInfo.Enabled = True
            Else
                tsmiFolderAlbumInfo.Enabled = False
                tsmiFolderArtistInfo.Enabled = False
            End If
            If trnTreeNode.AlbumID <> 0 Then
                tsmiFolderAfspelen.Enabled = True
            Else
                tsmiFolderAfspelen.Enabled = False
            End If

            ' This overrides the True set above: Paste stays enabled only while lstClipboard holds
            ' at least one entry.
            If lstClipboard.Count > 0 Then
                tsmiTrvwPaste.Enabled = True
            Else
                tsmiTrvwPaste.Enabled = False
            End If

        End If


    End Sub

    ''' <summary>
    ''' Root nodes never enter edit mode. BeforeLabelEdit also cancels an edit on them.
    ''' </summary>
    Private Sub tsmiTrvwRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiTrvwRename.Click
        Dim trnSelectedNode As CustomTreeNode_A = trvwFolders.SelectedNode
        If trnSelectedNode.IsRootNode = False Then
            trvwFolders.SelectedNode.BeginEdit()
        End If

    End Sub
    ''' <summary>
    ''' When blDoNotGetFolderContents is True, a node has just been created and
    ''' trnTreeNodeToBeModiefied was already set by subLocalCreateFolder, so it is left alone.
    ''' </summary>
    Private Sub trvwFolders_BeforeLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles trvwFolders.BeforeLabelEdit
        If blDoNotGetFolderContents = False Then
            trnTreeNodeToBeModiefied = trvwFolders.SelectedNode
        End If


        ' FindItemWithText returns the first item whose text begins with the node's text. This is
        ' skipped while blFolderBeingCreated is True, which keeps the item stored at creation.
        If IsNothing(lstvwFolderContents.FindItemWithText(trvwFolders.SelectedNode.Text)) = False And blFolderBeingCreated = False Then
            Dim lviTempListViewItem As ListViewItem = lstvwFolderContents.FindItemWithText(trvwFolders.SelectedNode.Text)
            lstviListviewItemToBeModified = lviTempListViewItem
        End If

        Dim trnSelectedNode As CustomTreeNode_A = e.Node
        If trnSelectedNode.IsRootNode = True Then
            e.CancelEdit = True
        End If

    End Sub

    ''' <summary>
    ''' The two flags choose the dialogs (all dialogs, or only errors) and whether the folder goes
    ''' to the recycle bin or is deleted outright. With ThrowException, cancelling the dialog raises
    ''' an exception. The empty Catch swallows it, so no list, tree or navigation update runs.
    ''' </summary>
    Sub subLocalDeleteTreeviewNode(Optional _NoCorfirmation As Boolean = False, Optional _DeletePermanently As Boolean = False)

        Dim trnDeletedNode As CustomTreeNode_A = trvwFolders.SelectedNode

        ' The node to select afterwards is the previous sibling, or the parent if there is no
        ' previous sibling. It is captured before the node is removed.
        Dim trnPrevNode As CustomTreeNode_A
        If IsNothing(trvwFolders.SelectedNode.PrevNode) = False Then
            trnPrevNode = trvwFolders.SelectedNode.PrevNode
        Else
            trnPrevNode = trvwFolders.SelectedNode.Parent
        End If

        Try

            ' Recorded before DeleteDirectory so the watcher handling already knows this path.
            strFileSystemItemTreeview = trnDeletedNode.Name

            If _NoCorfirmation = False And _DeletePermanently = False Then
                My.Computer.FileSystem.DeleteDirectory(trnDeletedNode.Name, FileIO.UIOption.AllDialogs, FileIO.RecycleOption.SendToRecycleBin,
                                                           FileIO.UICancelOption.ThrowException)

            ElseIf _NoCorfirmation = True And _DeletePermanently = False Then

                My.Computer.FileSystem.DeleteDirectory(trnDeletedNode.Name, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin,
                                                          FileIO.UICancelOption.ThrowException)

            ElseIf _NoCorfirmation = True And _DeletePermanently = True Then
                My.Computer.FileSystem.DeleteDirectory(trnDeletedNode.Name, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently,
                                                          FileIO.UICancelOption.ThrowException)
            ElseIf _NoCorfirmation = False And _DeletePermanently = True Then
                My.Computer.FileSystem.DeleteDirectory(trnDeletedNode.Name, FileIO.UIOption.AllDialogs, FileIO.RecycleOption.DeletePermanently,
                                                          FileIO.UICancelOption.ThrowException)
            End If


            ' The list item keyed by the deleted path is removed only if the list is showing it.
            If lstvwFolderContents.Items.Find(trnDeletedNode.Name, False).Length > 0 Then
                Dim lviTempListviewItem As ListViewItem = lstvwFolderContents.Items.Find(trnDeletedNode.Name, False)(0)
                lviTempListviewItem.Remove()
            End If

            trnDeletedNode.Remove()
            trvwFolders.SelectedNode = trnPrevNode


            '# CHECK HOW MANY FOLDERS MATCH WITH THE DELETED TREEVIEWNODE 
            Dim intAantalMatchenBackwardNavigationList As Int16 = lstFolderNavigation.FindAll(AddressOf trnDeletedNode.funcIsInBackWardNavigationList).Count

            ' The number of matches is taken before RemoveAll, so the index drops by exactly the
            ' number of entries removed. Example: index 5 with 2 matches becomes 3.
            If intAantalMatchenBackwardNavigationList > 0 Then
                lstFolderNavigation.RemoveAll(AddressOf trnDeletedNode.subLocalRemoveInBackwardNavigationList)
                intFolderNavigationIndex = intFolderNavigationIndex - intAantalMatchenBackwardNavigationList
            End If

            ' The drop-down shows a reversed copy of lstFolderNavigation; the list itself keeps
            ' its order.
            Dim lstReversedFolderNavigation As New List(Of String)

            lstReversedFolderNavigation.AddRange(lstFolderNavigation)
            lstReversedFolderNavigation.Reverse()


            tsbtnddNavFolders.DropDownItems.Clear()

            For Each strTempFolderNavigation As String In lstReversedFolderNavigation
                tsbtnddNavFolders.DropDownItems.Add(strTempFolderNavigation)
            Next

            Dim intDropDownIndex As Int16 = 0

            ' Each drop-down item's Tag holds its position, 0 to n-1, in the rebuilt drop-down.
            For Each tssiDropdownItem As ToolStripDropDownItem In tsbtnddNavFolders.DropDownItems
                tssiDropdownItem.Tag = intDropDownIndex
                intDropDownIndex = intDropDownIndex + 1

            Next

            ' Reloads the list and the toolbar for the newly selected node.
            subLocalHandleAfterSelect(trnPrevNode)

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Only ordinary folders are deleted, with full dialogs and the recycle bin. Root is checked
    ''' before IsBronMap, so a node that is both gets the root-node error.
    ''' </summary>
    Private Sub tsmiTrvwDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiTrvwDelete.Click


        '# CHECK IF THE USER IS ALLOWED TO DELETE
        Dim trnTreeNode As CustomTreeNode_A = trvwFolders.SelectedNode
        If trnTreeNode.IsRootNode = False And trnTreeNode.IsBronMap = False Then

            '## REMOVE TREENODE  
            subLocalDeleteTreeviewNode(False, False)

        ElseIf trnTreeNode.IsRootNode = True Then
            Dim frmOwner As Form
            frmOwner = Me
            ErrorHandling(30111, "MuziekDatabase Verkenner", frmOwner, "")
        ElseIf trnTreeNode.IsBronMap = True Then
            Dim frmOwner As Form
            frmOwner = Me
            ErrorHandling(30110, "MuziekDatabase Verkenner", frmOwner, "")
        End If
    End Sub


    ''' <summary>
    ''' Root nodes fill the list through subLocalPopulateListviewWithBronMappen with a fixed header.
    ''' Other nodes load, in this order: the audio folder list, the file list, the album covers, the
    ''' folder contents, and then the missing audio files. Afterwards it updates the count, the
    ''' button states, the watcher path and the path box, starts the sync-status worker, and selects
    ''' and focuses the first item.
    ''' </summary>
    Sub subLocalHandleAfterSelect(ByVal _TreeNode As CustomTreeNode_A)

        ' This takes the tree's current selection, not _TreeNode. After a delete, the two are the
        ' same.
        trnRightMouseClick = trvwFolders.SelectedNode
        txtFileSearch.Text = ""

        btnSearchForFiles.Image = My.Resources.MuziekDatabaseVerkennerSearch_16
        ' The image's Tag records which icon the search button shows.
        btnSearchForFiles.Image.Tag = "Magnifier"
        btnSearchForFiles.Refresh()
        btnSearchForFiles.Enabled = False

        If _TreeNode.IsRootNode = True Then
            subLocalPopulateListviewWithBronMappen()
            lstvwFolderContents.HeaderStyle = ColumnHeaderStyle.Nonclickable
        Else
            '## RESET THE LISTVIEW HEADER SO IT CAN BE SORTED
            lstvwFolderContents.HeaderStyle = ColumnHeaderStyle.Clickable

            '## LOAD FOLDERCONTENT IF NODE IS NOT A ROOT NODE
            subGetHarddiskAudioFolderList(ReturnUniformPad(_TreeNode.Tag))
            ' Unlike the folder-list call above, this passes the node's Tag without padding.
            subGetHarddiskAudioFileList(False, _TreeNode.Tag)
            subGetAlbumCoverList()

            subGetFolderContents(_TreeNode, "", False, False)

            subLocalGetMissingAudiofiles()
            lstMatchedOrUnmatchedListviewItems.Clear()

        End If


        Dim intUitvoering = lstvwFolderContents.Items.Count

        ' 0 and anything above 1 use the plural form. Example: 0 gives "0 items.", 1 gives "1
        ' item", 3 gives "3 items.".
        Select Case intUitvoering
            Case 0, Is > 1
                tsslCountOfItems.Text = lstvwFolderContents.Items.Count & " items."
            Case 1
                tsslCountOfItems.Text = "1 item"

        End Select

        lstvwFolderContents.Refresh()

        'RESET TEXT IN ACTION STATUS LABEL
        tsslAction.Text = ""

        '# UNCHECK THE SHOW MATCHED AND/OR UNMATCHED RELATED BUTTONS AND CORRESPONDING MENU-ITEMS
        tsbtnShowMatchedFiles.Checked = False
        ' The matched and unmatched filters are unchecked because the list was just reloaded
        ' unfiltered.
        tsmiShowMatchedFiles.Checked = False
        tsbtnShowUnmatchedFiles.Checked = False
        tsmiShowUnmatchedFiles.Checked = False

        If _TreeNode.IsRootNode = True Then
            tsbtnNewFolder.Enabled = False
        Else
            tsbtnNewFolder.Enabled = True
        End If

        ' On root nodes, selection and filter commands are disabled because the list holds no
        ' files to act on.
        If _TreeNode.IsRootNode = True Then
            tsbtnSelectAll.Enabled = False
            tsmiFileSelectAll.Enabled = False
            tsbtnSelectNothing.Enabled = False
            tsmiSelectNothing.Enabled = False

            tsbtnShowMatchedFiles.Enabled = False
            tsmiShowMatchedFiles.Enabled = False
            tsbtnShowUnmatchedFiles.Enabled = False
            tsmiShowUnmatchedFiles.Enabled = False

            tsbtnShowMissingAudioFiles.Enabled = False
            tsmiShowMissingAudioFiles.Enabled = False
            tsbtnShowUnmatchedAndMissingFiles.Enabled = False
            tsmiShowUnmatchedAndMissingFiles.Enabled = False

        Else
            tsbtnSelectAll.Enabled = True
            tsmiFileSelectAll.Enabled = True
            tsbtnSelectNothing.Enabled = True
            tsmiSelectNothing.Enabled = True

            tsbtnShowMatchedFiles.Enabled = True
            tsmiShowMatchedFiles.Enabled = True
            tsbtnShowUnmatchedFiles.Enabled = True
            tsmiShowUnmatchedFiles.Enabled = True

            tsbtnShowMissingAudioFiles.Enabled = True
            tsmiShowMissingAudioFiles.Enabled = True
            tsbtnShowUnmatchedAndMissingFiles.Enabled = True
            tsmiShowUnmatchedAndMissingFiles.Enabled = True

        End If

        If _TreeNode.IsRootNode = False Then
            ' Root nodes have no folder path, so the watcher keeps its previous Path for them.
            FSW_listview.Path = _TreeNode.Tag
        End If

        If _TreeNode.IsRootNode = True Then
            ' Root nodes show their Text in the path box; other nodes show their Path.
            txtFullPath.Text = _TreeNode.Text
        Else
            txtFullPath.Text = _TreeNode.Path
        End If

        ' Checking IsBusy prevents RunWorkerAsync from being called while a run is in progress, so
        ' a quick change of selection does not start a second run.
        If bgwGetFileSyncStatus.IsBusy = False Then
            bgwGetFileSyncStatus.RunWorkerAsync()
        End If

        '# SELECT FIRST LISTVIEWITEM IN LISTVIEW COLLECTION IF ANY ITEMS ARE INSERTED
        If lstvwFolderContents.Items.Count > 0 Then
            lstvwFolderContents.Items(0).Selected = True
        End If

        '# SET THE FOCUS ON THE LISTVIEW IF IT HAS ITEMS, OTHERWISE ON THE TREEVIEW
        If lstvwFolderContents.Items.Count > 0 Then
            lstvwFolderContents.Focus()
        Else
            trvwFolders.Focus()
        End If

    End Sub

    ''' <summary>
    ''' A right click only selects the node. The flag is True only while SelectedNode is assigned,
    ''' so handlers that check it see it set during that change. Any other button resets the detail
    ''' pane and toolbar, and sets button states by node type and album image.
    ''' </summary>
    Private Sub trvwFolders_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trvwFolders.NodeMouseClick

        If e.Button = Windows.Forms.MouseButtons.Right Then
            blPasteViaRightMouseClick = True
            blDoNotGetFolderContents = True
            trvwFolders.SelectedNode = e.Node 'WHEN user right-click instead of left-click, the e.node (the node where the user click on) will become selected.
            blDoNotGetFolderContents = False

        Else
            '# RESET FLAG
            blPasteViaRightMouseClick = False

            ' The detail pane is reset as for a folder before the buttons are set for the clicked
            ' node.
            subInitializeAlbumOrTrackDetails(CustomListviewItem_A.enumFolderContentType.FOLDER, CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH)
            '## RESET AND DISABLE TOOLBAR BUTTONS
            tsbtnArtiestInfo.Enabled = False
            tsbtnAlbumInfo.Enabled = False
            tsbtnTrackInfo.Enabled = False
            tsbtnAudioPlayer.Enabled = False
            tsbtnExternalAudioEditor.Enabled = False
            tsbtnCut.Enabled = False
            tsbtnCopy.Enabled = False
            tsbtnPaste.Enabled = False

            '## SPECIFIC OPTIONS FOR ROOTNODES AND BRONMAP-FOLDERS
            Dim trnTreeNode As CustomTreeNode_A = e.Node

            ' Node-type rules match the tree context menu: nothing for a root node, only a new
            ' folder for an IsBronMap node, and everything for other folders.
            If trnTreeNode.IsRootNode = True And trnTreeNode.IsBronMap = False Then
                '### NO OPERATIONS ALLOWED FOR ROOT NODES
                tsbtnDeleteFile.Enabled = False
                tsbtnRenameFileOrFolder.Enabled = False
                tsbtnNewFolder.Enabled = False
            ElseIf trnTreeNode.IsRootNode = False And trnTreeNode.IsBronMap = True Then
                '### NO OPERATIONS ALLOWED FOR BRONMAP NODES EXCEPT CREATING A NEW FOLDER
                tsbtnDeleteFile.Enabled = False
                tsbtnRenameFileOrFolder.Enabled = False
                tsbtnNewFolder.Enabled = True
            Else
                '### ALL OPERATIONS ALLOWED FOR OTHER FOLDERS
                tsbtnDeleteFile.Enabled = True
                tsbtnRenameFileOrFolder.Enabled = True
                tsbtnNewFolder.Enabled = True
            End If

            Dim snFolders As CustomTreeNode_A = e.Node
            ' The album image key marks a folder known as an album. Any other key shows
            ' lblNotInDatabase on top, filling the pane.
            If snFolders.ImageKey = "icnHarddiskAudioAlbum" Then

                lblNotInDatabase.Visible = False
                tsbtnArtiestInfo.Enabled = True
                tsbtnAlbumInfo.Enabled = True
                ' Track info stays off here because a folder click never selects a single track.
                tsbtnTrackInfo.Enabled = False  ' WILL BE FIRED AFTER SELECTING A TRACK IN TREEVIEW ALBUM-CHILD.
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

        End If

    End Sub

#End Region


End Class
