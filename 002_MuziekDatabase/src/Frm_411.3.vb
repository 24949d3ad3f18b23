' Renames folders and files shown in a folder tree and a folder-contents list, and keeps the disk,
' both views, the open audio player and the database paths in agreement. A folder rename calls
' funcRenameFolder, updates the tree node and list item that carry the old path, and then rewrites
' the stored album and track location prefixes with SQL built for either MySQL or the Access-style
' syntax. When blFolderBeingCreated is set, both folder methods only rebuild the path under the
' parent folder, and the tree variant then creates the directory. File renames come from the
' list's AfterLabelEdit handler: an audio file that the player is playing is refused, and
' otherwise playlist entries follow the new path, while any other file renames matching album
' cover image names. After a committed edit the handler clears the shared edit flags, starts
' timers with the edited item in their Tag and re-runs the list click handling.
Imports System.IO
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_411
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cleared at the end of AfterLabelEdit, whether the label was committed or the edit was
    ''' cancelled.
    ''' </summary>
    Private blListviewItemCurrentlyBeingEdited As Boolean
    ''' <summary>
    ''' Chooses the new-folder branch in both folder rename methods, and AfterLabelEdit clears it
    ''' once a label is committed.
    ''' </summary>
    Private blFolderBeingCreated As Boolean
    ''' <summary>
    ''' Holds the list item that was just edited so the timers started in AfterLabelEdit can act on
    ''' it.
    ''' </summary>
    Private lstviListviewItemToBeRenamed As CustomListviewItem_A
    ''' <summary>
    ''' AfterLabelEdit resets this only when a label is committed, not when the edit is cancelled.
    ''' </summary>
    Private blDoNotGetFolderContents As Boolean
    ''' <summary>
    ''' Looked up again on each audio rename by scanning the open forms, and stays Nothing when no
    ''' player form is open.
    ''' </summary>
    Private frmAudioPlayer As Frm_013
    ''' <summary>
    ''' Full path of the edited item before the rename, recorded in AfterLabelEdit for both folders
    ''' and files.
    ''' </summary>
    Private strFileSystemItemListview As String
    ''' <summary>
    ''' Set to True after every AfterLabelEdit, including cancelled edits.
    ''' </summary>
    Private blFileRenamed As Boolean

    ''' <summary>
    ''' After a successful folder rename from the list, timer A gets the tree's selected node in its
    ''' Tag and timer B gets the edited list item.
    ''' </summary>
    Friend WithEvents tmrUpdateFolderName_A As System.Windows.Forms.Timer
    Friend WithEvents tmrUpdateFolderName_B As System.Windows.Forms.Timer

    ''' <summary>
    ''' Works on the first selected list item, so at least one item must be selected. Returns False
    ''' only when funcRenameFolder gives back an empty path, and the new-folder branch always
    ''' returns True.
    ''' </summary>
    Public Function funcExcuteRenameFolderInListview(ByVal _NewFolderName As String) As Boolean
        Dim strFolderNameNew As String
        Dim strFolderNameOld As String

        funcExcuteRenameFolderInListview = True
        If blFolderBeingCreated = True Then
            ' The item's Tag holds the full folder path, so its parent is the folder that receives
            ' the new name.
            Dim objDirectoryInfo As IO.DirectoryInfo = System.IO.Directory.GetParent(lstvwFolderContents.SelectedItems(0).Tag())

            strFolderNameOld = CStr(lstvwFolderContents.SelectedItems(0).Tag)
            ' For example, Tag "D:\Muziek\Map1" and the name "Live" give "D:\Muziek\Live".
            strFolderNameNew = objDirectoryInfo.FullName & "\" & _NewFolderName
            lstvwFolderContents.SelectedItems(0).Tag = strFolderNameNew
            lstvwFolderContents.SelectedItems(0).Name = strFolderNameNew
            ' Find matches nodes by Name at every tree level, and node Names hold the unpadded
            ' path while Tags hold the ReturnUniformPad form.
            If trvwFolders.Nodes.Find(strFolderNameOld, True).Length > 0 Then  'Update TreeView Folder
                With DirectCast(trvwFolders.Nodes.Find(strFolderNameOld, True)(0), CustomTreeNode_A)
                    .Tag = ns_Functions.ReturnUniformPad(strFolderNameNew)
                    .Name = strFolderNameNew
                    .Text = _NewFolderName
                    ' The node is given the normal folder icon now that the new folder has its
                    ' final name.
                    .ImageKey = "MuziekDatabaseVerkennerFolder"
                    .SelectedImageKey = "MuziekDatabaseVerkennerFolder"
                End With
            End If
        Else
            strFolderNameOld = CStr(lstvwFolderContents.SelectedItems(0).Tag)
            ' funcRenameFolder renames on disk and returns the new full path, or an empty string
            ' when the rename did not happen.
            strFolderNameNew = funcRenameFolder(CStr(lstvwFolderContents.SelectedItems(0).Tag), _NewFolderName, Me)
            If Not strFolderNameNew.Length = 0 Then
                lstvwFolderContents.SelectedItems(0).Tag = CStr(strFolderNameNew)
                If trvwFolders.Nodes.Find(strFolderNameOld, True).Length > 0 Then  'Update TreeView Folder
                    With DirectCast(trvwFolders.Nodes.Find(strFolderNameOld, True)(0), CustomTreeNode_A)
                        .Tag = ns_Functions.ReturnUniformPad(strFolderNameNew)
                        .Name = strFolderNameNew
                        .Text = _NewFolderName
                    End With
                End If
                ' The database is changed only after the disk rename succeeded, and both calls
                ' replace the old path prefix with the new one.
                Call subLocalUpdateDatabaseAlbumLocation(strFolderNameOld, strFolderNameNew)
                Call subLocalUpdateDatabaseTrackLocation(strFolderNameOld, strFolderNameNew)
            Else
                funcExcuteRenameFolderInListview = False
            End If
        End If
    End Function
    ''' <summary>
    ''' Same two branches as the list variant, but the folder comes from the tree node, and the node
    ''' Tag is stored with a trailing backslash.
    ''' </summary>
    Public Function funcExcuteRenameFolderInTreeview(ByVal _NewFolderName As String, ByRef _TreeNode As CustomTreeNode_A, _
                                           ByRef _ListviewItem As System.Windows.Forms.ListViewItem) As Boolean
        Dim strFolderNameNew As String
        Dim strFolderNameOld As String

        funcExcuteRenameFolderInTreeview = True
        If blFolderBeingCreated = True Then
            ' The node Tag is used as a path here, and its parent folder receives the new name.
            Dim objDirectoryInfo As IO.DirectoryInfo = System.IO.Directory.GetParent(_TreeNode.Tag)

            strFolderNameOld = ns_Functions.ReturnReverseUniformPad(_TreeNode.Tag)
            strFolderNameNew = objDirectoryInfo.FullName & "\" & _NewFolderName
            ' In the new-folder branch the list item is renamed only when it shows the same folder
            ' as the node, that is, when their Tags are equal.
            If Not IsNothing(_ListviewItem) AndAlso _ListviewItem.Tag = _TreeNode.Tag Then
                If Not IsNothing(_ListviewItem) Then
                    _ListviewItem.Text = _NewFolderName
                    _ListviewItem.Tag = strFolderNameNew
                    _ListviewItem.Name = strFolderNameNew
                End If
            End If
            ' The node Tag gets a trailing backslash, while Name keeps the path without one.
            _TreeNode.Tag = strFolderNameNew & "\"
            _TreeNode.Name = strFolderNameNew
            ' Only this branch creates the directory on disk, after its final name is known.
            My.Computer.FileSystem.CreateDirectory(strFolderNameNew)
        Else
            strFolderNameOld = _TreeNode.Tag
            strFolderNameNew = funcRenameFolder(_TreeNode.Tag, _NewFolderName, Me)
            If Not strFolderNameNew.Length = 0 Then
                _TreeNode.Tag = strFolderNameNew & "\"
                _TreeNode.Name = strFolderNameNew
                ' In the rename branch, any list item that is passed in is updated, without
                ' comparing Tags.
                If Not IsNothing(_ListviewItem) Then
                    _ListviewItem.Text = _NewFolderName
                    _ListviewItem.Tag = strFolderNameNew
                    _ListviewItem.Name = strFolderNameNew
                End If
                Call subLocalUpdateDatabaseAlbumLocation(strFolderNameOld, strFolderNameNew)
                Call subLocalUpdateDatabaseTrackLocation(strFolderNameOld, strFolderNameNew)
            Else
                funcExcuteRenameFolderInTreeview = False
            End If
        End If
    End Function
    ''' <summary>
    ''' Both paths are given a trailing backslash before the exact-match UPDATE, so
    ''' "D:\Muziek\Album" matches a stored "D:\Muziek\Album\". Rows stored for this folder and
    ''' for its subfolders change; the old path prefix is replaced by the new one.
    ''' </summary>
    Public Sub subLocalUpdateDatabaseAlbumLocation(ByVal _LocationOld As String, ByVal _LocationNew As String)
        Dim strQuery As String

        ' The trailing backslash makes the prefix match whole folder names, so renaming
        ' "D:\Muziek\Album" does not also touch rows under "D:\Muziek\Album2\".
        If Not Microsoft.VisualBasic.Right(_LocationOld, 1) = "\" Then
            _LocationOld = _LocationOld & "\"
        End If

        If Not Microsoft.VisualBasic.Right(_LocationNew, 1) = "\" Then
            _LocationNew = _LocationNew & "\"
        End If
        ' Any server type other than "MySQL" gets the Access-style statement.
        If pub_DB_Server_Type = "MySQL" Then
            ' With old "D:\Muziek\Album\" (16 characters), LEFT(...,16) selects the rows, and
            ' SUBSTRING(...,17) keeps the tail, such as "CD1\", which is appended to the new
            ' prefix.
            strQuery = "UPDATE TBL_502 SET TBL_502.HDA_LOCATIE = CONCAT(" & funcLocalQuoteLiteral(_LocationNew) & ", SUBSTRING(TBL_502.HDA_LOCATIE, " & (_LocationOld.Length + 1) & ")) WHERE LEFT(TBL_502.HDA_LOCATIE, " & _LocationOld.Length & ") = " & funcLocalQuoteLiteral(_LocationOld)
        Else
            ' Access-style SQL joins strings with & and uses the 1-based MID, so the same offsets
            ' apply.
            strQuery = "UPDATE TBL_502 SET TBL_502.HDA_LOCATIE = " & funcLocalQuoteLiteral(_LocationNew) & " & MID(TBL_502.HDA_LOCATIE, " & (_LocationOld.Length + 1) & ") WHERE LEFT(TBL_502.HDA_LOCATIE, " & _LocationOld.Length & ") = " & funcLocalQuoteLiteral(_LocationOld)
        End If
        ' The return value of qryRunSQL is not examined here.
        Call qryRunSQL(strQuery, pub_DB_Server_Type, "Not specified")
    End Sub
    ''' <summary>
    ''' Wraps a value in double quotes for use as a SQL literal.
    ''' </summary>
    Private Function funcLocalQuoteLiteral(ByVal _Value As String) As String
        ' For MySQL, EscapeString escapes quotes and backslashes, so a path such as "D:\Muziek"
        ' survives MySQL's backslash escapes in string literals.
        If pub_DB_Server_Type = "MySQL" Then
            Return Chr(34) & Global.MySql.Data.MySqlClient.MySqlHelper.EscapeString(_Value) & Chr(34)
        End If
        ' Otherwise each embedded double quote is doubled, which is the Access way of escaping it
        ' inside a double-quoted literal.
        Return Chr(34) & Replace(_Value, Chr(34), Chr(34) & Chr(34)) & Chr(34)
    End Function
    ''' <summary>
    ''' Works like subLocalUpdateDatabaseAlbumLocation, but rewrites the track file locations in
    ''' TBL_503, and each statement ends with a semicolon.
    ''' </summary>
    Public Sub subLocalUpdateDatabaseTrackLocation(ByVal _LocationOld As String, ByVal _LocationNew As String)
        Dim strQuery As String

        If Not Microsoft.VisualBasic.Right(_LocationOld, 1) = "\" Then
            _LocationOld = _LocationOld & "\"
        End If

        If Not Microsoft.VisualBasic.Right(_LocationNew, 1) = "\" Then
            _LocationNew = _LocationNew & "\"
        End If
        If pub_DB_Server_Type = "MySQL" Then
            strQuery = "UPDATE TBL_503 SET TBL_503.HDA_BESTAND_LOCATIE = CONCAT(" & funcLocalQuoteLiteral(_LocationNew) & ", SUBSTRING(TBL_503.HDA_BESTAND_LOCATIE, " & (_LocationOld.Length + 1) & ")) WHERE LEFT(TBL_503.HDA_BESTAND_LOCATIE, " & _LocationOld.Length & ") = " & funcLocalQuoteLiteral(_LocationOld) & ";"
        Else
            strQuery = "UPDATE TBL_503 SET TBL_503.HDA_BESTAND_LOCATIE = " & funcLocalQuoteLiteral(_LocationNew) & " & MID(TBL_503.HDA_BESTAND_LOCATIE, " & (_LocationOld.Length + 1) & ") WHERE LEFT(TBL_503.HDA_BESTAND_LOCATIE, " & _LocationOld.Length & ") = " & funcLocalQuoteLiteral(_LocationOld) & ";"
        End If
        Call qryRunSQL(strQuery, pub_DB_Server_Type, "Not specified")
    End Sub
    ''' <summary>
    ''' _FileNameNew is a bare file name including its extension. Returns True whenever the disk
    ''' rename succeeded, even if funcRenameFileUpdateDatabase returns a value other than 0 to 2.
    ''' </summary>
    Public Function funcLocalRenameAudioFile(ByVal _FilePathAndNameOld As String, ByVal _FileNameNew As String, ByRef _listviewitem As System.Windows.Forms.ListViewItem) As Boolean
        Dim blIsAudiofile As Boolean
        Dim strNewFileName As String
        Dim objFileInfo As IO.FileInfo
        Dim i As Integer
        Dim blFileInUse As Boolean
        Dim frmCh As Form
        Dim objPlaylistItem As Frm_013.classPlaylistItem

        ' Files that funcBassNetCheckAudioFile does not accept as audio take the album-cover
        ' branch below.
        blIsAudiofile = funcBassNetCheckAudioFile(_FilePathAndNameOld)
        If blIsAudiofile = True Then
            blFileInUse = False
            frmAudioPlayer = Nothing
            ' If several open forms are named Frm_013, the last one found is used.
            For Each frmCh In Application.OpenForms
                If frmCh.Name = "Frm_013" Then
                    frmAudioPlayer = frmCh
                End If
            Next
            If Not IsNothing(frmAudioPlayer) Then
                ' A case-sensitive comparison with the full old path decides whether the file is
                ' in use.
                If frmAudioPlayer.interface_strCurrentlyPlayingAudioFileName = _FilePathAndNameOld Then
                    blFileInUse = True
                End If
            End If

            If Not blFileInUse Then
                ' The watchers are off only around the disk rename and are switched back on
                ' whatever funcRenameFile returned.
                Call subLocalEnableOrDisableFileSystemWatchers(False)
                strNewFileName = funcRenameFile(_FilePathAndNameOld, _FileNameNew, Me, True)
                Call subLocalEnableOrDisableFileSystemWatchers(True)
                If strNewFileName.Length <> 0 Then
                    ' All three handled results update the list item in the same way, and any
                    ' other result leaves it showing the old name.
                    Select Case funcRenameFileUpdateDatabase(strNewFileName, _FilePathAndNameOld)
                        Case 0
                            objFileInfo = My.Computer.FileSystem.GetFileInfo(strNewFileName)
                            _listviewitem.Tag = objFileInfo.FullName
                            _listviewitem.Text = objFileInfo.Name
                        Case 1
                            objFileInfo = My.Computer.FileSystem.GetFileInfo(strNewFileName)
                            _listviewitem.Tag = objFileInfo.FullName
                            _listviewitem.Text = objFileInfo.Name
                        Case 2
                            objFileInfo = My.Computer.FileSystem.GetFileInfo(strNewFileName)
                            _listviewitem.Tag = objFileInfo.FullName
                            _listviewitem.Text = objFileInfo.Name
                    End Select
                    funcLocalRenameAudioFile = True
                Else
                    funcLocalRenameAudioFile = False
                End If

                ' The player is updated only after a successful rename, both its playlist items
                ' and the rows of its track list.
                If Not IsNothing(frmAudioPlayer) AndAlso strNewFileName.Length <> 0 Then
                    For Each objPlaylistItem In frmAudioPlayer.interface_ListPlaylistItems
                        If objPlaylistItem.FileName = _FilePathAndNameOld Then
                            objPlaylistItem.FileName = strNewFileName
                        End If
                    Next
                    ' Each track-list row keeps a classPlaylistItem in its Tag. Rows with TrackID
                    ' 0 show the file name, so their text is refreshed from the new name without
                    ' its extension.
                    For i = 0 To frmAudioPlayer.lstvHDATracks.Items.Count - 1
                        Dim objPlaylistItemNew As New Frm_013.classPlaylistItem
                        objPlaylistItemNew = frmAudioPlayer.lstvHDATracks.Items(i).Tag
                        If objPlaylistItemNew.FileName = _FilePathAndNameOld Then
                            objPlaylistItemNew.FileName = strNewFileName
                            If objPlaylistItemNew.TrackID = 0 Then
                                frmAudioPlayer.lstvHDATracks.Items(i).Text = System.IO.Path.GetFileNameWithoutExtension(_FileNameNew)
                            End If
                        End If
                    Next
                End If
            Else
                funcLocalRenameAudioFile = False
                Call ErrorHandling(30080, Me.Text, Me, "")
            End If
        Else
            ' This branch takes the old path from the selected list item, not from
            ' _FilePathAndNameOld.
            Dim objCustomListviewItem As New CustomListviewItem_A
            objCustomListviewItem = lstvwFolderContents.SelectedItems(0)
            strNewFileName = funcRenameFile(objCustomListviewItem.Tag, _FileNameNew, Me, True)
            If strNewFileName.Length <> 0 Then
                ' The cover update receives the new bare name, the old full path and the item's
                ' AlbumID.
                Call subLocalUpdateDatabaseAlbumCover(_FileNameNew, objCustomListviewItem.Tag, objCustomListviewItem.AlbumID)
                objFileInfo = My.Computer.FileSystem.GetFileInfo(strNewFileName)
                _listviewitem.Tag = objFileInfo.FullName
                _listviewitem.Text = objFileInfo.Name
                funcLocalRenameAudioFile = True
            Else
                funcLocalRenameAudioFile = False
            End If
        End If
    End Function
    ''' <summary>
    ''' Finds the images in the album's image collection whose IMAGE_NAME equals the old file name,
    ''' ignoring case, and stores _FileNameNew as given in each of them.
    ''' </summary>
    Public Sub subLocalUpdateDatabaseAlbumCover(ByVal _FileNameNew As String, ByVal _FileNameOld As String, ByVal _AlbumID As Integer)
        Dim strQuery As String
        Dim objOutputLookup As New qryOutputLookUp
        Dim objOutputDataSet As New qryOutputDataSet
        Dim strAlbumCoverNameOld As String
        Dim strAlbumCoverNameNew As String
        Dim objFileInfoOld As FileInfo
        Dim objFileInfoNew As FileInfo
        Dim intReturnValue As Integer
        Dim shtReturnValue As Short

        objFileInfoOld = My.Computer.FileSystem.GetFileInfo(_FileNameOld)
        objFileInfoNew = My.Computer.FileSystem.GetFileInfo(_FileNameNew)
        ' Only the name part of the old path is compared, because IMAGE_NAME is matched against a
        ' bare file name.
        strAlbumCoverNameOld = objFileInfoOld.Name
        strAlbumCoverNameNew = _FileNameNew
        ' Both queries compare uppercase text, using UCASE for MDB and UPPER for MySQL, so
        ' differences in case still match.
        If pub_DB_Server_Type = "MDB" Then
            strQuery = "SELECT TBL_041.IMAGE_ID " _
                & "FROM TBL_041 INNER JOIN TBL_502 " _
                & "ON TBL_041.IMAGE_COLLECTION_ID = TBL_502.IMAGE_COLLECTION_ID " _
                & "WHERE TBL_502.ALBUM_ID = " & _AlbumID & " AND UCASE(TBL_041.IMAGE_NAME) = " & funcLocalQuoteLiteral(strAlbumCoverNameOld.ToUpper)
        ElseIf pub_DB_Server_Type = "MySQL" Then
            strQuery = "SELECT TBL_041.IMAGE_ID " _
                & "FROM TBL_041 INNER JOIN TBL_502 " _
                & "ON TBL_041.IMAGE_COLLECTION_ID = TBL_502.IMAGE_COLLECTION_ID " _
                & "WHERE TBL_502.ALBUM_ID = " & _AlbumID & " AND UPPER(TBL_041.IMAGE_NAME) = " & funcLocalQuoteLiteral(strAlbumCoverNameOld.ToUpper)
        End If
        ' Result code 0 means success, 1 marks the database connection as lost, and 2 leaves
        ' everything unchanged.
        objOutputDataSet = qryGetDataSet(strQuery, blConnectStatus, pub_DB_Server_Type, "Not specified")
        Select Case objOutputDataSet.intReturnvalue
            Case 0
                If objOutputDataSet.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each objDataRow As DataRow In objOutputDataSet.dsResults.Tables(0).Rows
                        ' One UPDATE is run for each matching IMAGE_ID.
                        strQuery = "UPDATE TBL_041 SET TBL_041.IMAGE_NAME = " & funcLocalQuoteLiteral(strAlbumCoverNameNew) & " WHERE TBL_041.IMAGE_ID = " & objDataRow.Item("IMAGE_ID")
                        intReturnValue = qryRunSQL(strQuery, pub_DB_Server_Type, "Not specified")
                        If intReturnValue = 0 Then
                            shtReturnValue = 0
                        ElseIf intReturnValue > 0 Then
                            shtReturnValue = 2
                        End If
                    Next
                Else
                    shtReturnValue = 1
                End If
                objOutputDataSet.dsResults.Dispose()
            Case 1
                blDatabaseConnectionLost = True
            Case 2
        End Select
    End Sub
    ''' <summary>
    ''' WinForms passes a Label of Nothing when the edit is cancelled, and setting e.CancelEdit puts
    ''' the old text back after a failed rename.
    ''' </summary>
    Private Sub lstvwFiles_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles lstvwFolderContents.AfterLabelEdit
        Dim objListviewItem As CustomListviewItem_A
        Dim blResponse As Boolean

        objListviewItem = lstvwFolderContents.SelectedItems(0)

        ' Ctrl+X is assigned before the branches, and the other menu shortcuts are assigned after
        ' them.
        tsmiFileCut.ShortcutKeys = Keys.Control + Keys.X
        If Not IsNothing(e.Label) Then
            If objListviewItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER Then 'Folder renaming
                ' Records the folder path before the rename changes the item's Tag.
                strFileSystemItemListview = lstvwFolderContents.SelectedItems(0).Tag
                If funcExcuteRenameFolderInListview(e.Label) Then
                    lstviListviewItemToBeRenamed = lstvwFolderContents.SelectedItems(0)
                    ' The timers are started only when the folder rename succeeded.
                    tmrUpdateFolderName_B.Tag = objListviewItem
                    tmrUpdateFolderName_B.Enabled = True
                    tmrUpdateFolderName_A.Tag = trvwFolders.SelectedNode
                    tmrUpdateFolderName_A.Enabled = True
                Else
                    e.CancelEdit = True
                End If
            ElseIf objListviewItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE Then 'Audiofile renaming
                Dim strExtension As String
                Dim strFileSystemItem As String

                strFileSystemItem = lstvwFolderContents.SelectedItems(0).Tag
                ' The original extension is appended to the typed label, so "Song.mp3" edited to
                ' "Intro" becomes "Intro.mp3".
                strExtension = System.IO.Path.GetExtension(strFileSystemItem)
                strFileSystemItemListview = strFileSystemItem
                blResponse = funcLocalRenameAudioFile(strFileSystemItem, e.Label & strExtension, objListviewItem)
                If blResponse Then
                Else    'The renaming failed
                    e.CancelEdit = True
                End If
                ' The file-name timer starts whether or not the rename succeeded.
                lstviListviewItemToBeRenamed = lstvwFolderContents.SelectedItems(0)
                tmrUpdateFileName_A.Enabled = True
            End If
            ' These flags are cleared only after a committed label.
            blListviewItemCurrentlyBeingEdited = False
            blFolderBeingCreated = False
            blDoNotGetFolderContents = False
        Else
            ' For a cancelled edit the timer still starts, but blFolderBeingCreated and
            ' blDoNotGetFolderContents keep their values.
            lstviListviewItemToBeRenamed = lstvwFolderContents.SelectedItems(0)
            tmrUpdateFileName_A.Enabled = True
            blListviewItemCurrentlyBeingEdited = False

        End If

        ' These shortcuts are assigned on every path, after the label edit has been handled.
        tsmiFileDelete.ShortcutKeys = Keys.Delete
        tsmiFileRename.ShortcutKeys = Keys.F2
        tsmiVernieuwen.ShortcutKeys = Keys.F5
        tsmiFileCopy.ShortcutKeys = Keys.Control + Keys.C
        tsmiFilePaste.ShortcutKeys = Keys.Control + Keys.V
        tsmiFileSelectAll.ShortcutKeys = Keys.Control + Keys.A
        blFileRenamed = True
        ' The list click handling runs after every edit, whether it was committed or cancelled.
        Call subLocalHandleListviewClick()
    End Sub
    ''' <summary>
    ''' Looks for another list item whose Tag path equals the given item's, ignoring case, and
    ''' merges the two into one matched item.
    ''' </summary>
    Public Sub subLocalCheckUnmatchedAndMissingAudioFile(ByRef _ListviewItem As CustomListviewItem_A)
        For Each objListviewItem As CustomListviewItem_A In lstvwFolderContents.Items
            If objListviewItem IsNot _ListviewItem And objListviewItem.Tag.ToString.ToUpper = _ListviewItem.Tag.ToString.ToUpper Then
                Dim objListviewItemMissingAudio As New CustomListviewItem_A
                Dim objListviewItemMissingAlbumEntry As New CustomListviewItem_A

                ' Whichever item of the pair is AUDIO_MISSING supplies the database IDs and is
                ' then removed, and the other item keeps the file.
                If objListviewItem.SyncStatus = CustomListviewItem_A.enumSyncStatus.AUDIO_MISSING Then
                    objListviewItemMissingAudio = _ListviewItem
                    objListviewItemMissingAlbumEntry = objListviewItem
                ElseIf _ListviewItem.SyncStatus = CustomListviewItem_A.enumSyncStatus.AUDIO_MISSING Then
                    objListviewItemMissingAudio = objListviewItem
                    objListviewItemMissingAlbumEntry = _ListviewItem
                End If
                objListviewItemMissingAudio.ForeColor = Color.Green
                objListviewItemMissingAudio.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH
                ' The remaining item takes the path held in the removed entry's Tag as its Name.
                objListviewItemMissingAudio.Name = objListviewItemMissingAlbumEntry.Tag
                objListviewItemMissingAudio.ArtiestID = objListviewItemMissingAlbumEntry.ArtiestID
                objListviewItemMissingAudio.AlbumID = objListviewItemMissingAlbumEntry.AlbumID
                objListviewItemMissingAudio.TrackID = objListviewItemMissingAlbumEntry.TrackID
                objListviewItemMissingAudio.TrackDuration = ""
                objListviewItemMissingAudio.TrackDurationDone = False
                Dim strTrackDuration As String = ""
                ' The duration is read from the entry's path, which is the same file because the
                ' Tags matched.
                strTrackDuration = funcGetTrackDuration(objListviewItemMissingAlbumEntry.Tag)
                If strTrackDuration.Length > 0 Then
                    objListviewItemMissingAudio.TrackDuration = strTrackDuration
                    objListviewItemMissingAudio.TrackDurationDone = True
                Else
                    objListviewItemMissingAudio.TrackDuration = ""
                    ' TrackDurationDone is True even when no duration was found, so an empty
                    ' result still counts as done.
                    objListviewItemMissingAudio.TrackDurationDone = True
                End If
                ' The entry is removed, and the merged item is selected and focused before the
                ' click handling refreshes the view.
                objListviewItemMissingAlbumEntry.Remove()
                objListviewItemMissingAudio.Selected = True
                objListviewItemMissingAudio.Focused = True

                Call subLocalHandleListviewClick()
            End If
        Next
    End Sub

End Class
