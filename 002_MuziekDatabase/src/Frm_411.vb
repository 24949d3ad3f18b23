' Builds an explorer-style view of a disk folder and marks which of its files and subfolders are
' linked to records in the music database. subGetFolderContents lists a folder's subfolders and
' files in lstvwFolderContents and can add new subfolders to trvwFolders.
' subGetHarddiskAudioFileList, subGetHarddiskAudioFolderList and subGetAlbumCoverList query
' TBL_503, TBL_502 and TBL_041 through MDB or MySQL and store the rows in the form's in-memory
' lists. The two sync-status methods only search those lists, so the lists must be loaded for the
' same folder first. Matched items turn green and get artist, album or track IDs; unmatched files
' turn red.
Imports System
Imports System.Threading
Imports System.IO
Imports System.Xml.Serialization
Imports System.Data
Imports System.Data.OleDb
Imports ADOX
Imports System.Math
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_411
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column index of the last sort. subGetFolderContents uses it to pick the file comparer: 1
    ''' sorts by modified date, 2 by size, and 0 or below by name.
    ''' </summary>
    Private sortColumn As Integer
    ''' <summary>
    ''' Direction paired with sortColumn. None is treated the same as Ascending when the files are
    ''' sorted.
    ''' </summary>
    Private sortOrder As Windows.Forms.SortOrder
    ''' <summary>
    ''' Track rows from TBL_503, refilled by subGetHarddiskAudioFileList. The file sync check
    ''' searches this list by full path.
    ''' </summary>
    Private lstHDAItems As List(Of class_HDA_File_Item)
    ''' <summary>
    ''' Album folder rows from TBL_502, refilled by subGetHarddiskAudioFolderList. Both sync methods
    ''' search this list by folder path.
    ''' </summary>
    Private lstHDAFolders As List(Of class_HDA_Folder_Item)
    ''' <summary>
    ''' Cover image rows from the TBL_502/TBL_041 join, refilled by subGetAlbumCoverList. The file
    ''' sync check searches this list by full path.
    ''' </summary>
    Private lstAlbumsCovers As List(Of class_AlbumCover)
    ''' <summary>
    ''' Full paths of the files currently shown, rebuilt on each folder load. Files hidden by the
    ''' name filter are left out.
    ''' </summary>
    Private lstAllFiles As List(Of String)

    Friend WithEvents tsslTrackDuration As ToolStripStatusLabel

    ''' <summary>
    ''' Colours each list view item and sets its IDs by looking it up in the in-memory lists. Files
    ''' are checked only while their SyncStatus is NOT_CHECKED, so a second run skips them. Passing
    ''' an item resets it to NOT_CHECKED, which forces that one file to be checked again. Folders
    ''' are rechecked on every run, whatever their status.
    ''' </summary>
    Public Sub subLocalGetFileSyncStatusParallel(Optional ByVal _listviewitem As CustomListviewItem_A = Nothing)
        Dim stpCheckFileStatus As New Stopwatch
        Dim intStateCounter As Integer = 0

        stpCheckFileStatus.Reset()
        stpCheckFileStatus.Start()

        ' This reset runs before any thread switch, so the item is already marked NOT_CHECKED when
        ' the loop reaches it.
        If IsNothing(_listviewitem) = False Then
            _listviewitem.SyncStatus = CustomListviewItem_A.enumSyncStatus.NOT_CHECKED
        End If

        If lstvwFolderContents.Items.Count > 0 Then
            tsslAction.Text = "Controleren of bestand gekoppeld is aan een harddiskaudio-track ..."
            ' Invoke runs the refresh on the thread that owns the status strip, so the new text is
            ' painted before the long loop starts.
            StatusStrip1.Invoke(New MethodInvoker(Sub() StatusStrip1.Refresh()))

            ' When called from another thread, the method queues itself on the UI thread with
            ' BeginInvoke and returns without waiting. The optional item is not passed on, which
            ' is harmless because its reset has already been done.
            If lstvwFolderContents.InvokeRequired = True Then
                Dim d As New Action(Sub() subLocalGetFileSyncStatusParallel())
                lstvwFolderContents.BeginInvoke(d)
            Else
                For Each _item As CustomListviewItem_A In lstvwFolderContents.Items
                    If _item.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE Then
                        If _item.SyncStatus = CustomListviewItem_A.enumSyncStatus.NOT_CHECKED Then
                            'Haalt de lijst op in geheugen
                            Dim _class_HDA_File_Item As New class_HDA_File_Item
                            ' A file matches when the stored location and name, joined directly,
                            ' equal the item's full path. For example, "D:\Muziek\Album\" and
                            ' "01.mp3" give "D:\Muziek\Album\01.mp3". The stored location must
                            ' therefore end with a path separator.
                            _class_HDA_File_Item = lstHDAItems.Find(Function(_txt) _txt.LOCATION & _txt.NAME = _item.Name)

                            If IsNothing(_class_HDA_File_Item) = False Then
                                _item.ForeColor = Color.Green
                                _item.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH
                                _item.ArtiestID = _class_HDA_File_Item.ARTIEST_ID
                                _item.TrackID = _class_HDA_File_Item.TRACK_ID
                            End If

                            ' This cover check runs even after a track match. A file that is both
                            ' a track and an album cover ends up as CHECKED_ALBUMCOVER, with its
                            ' artist and track IDs cleared.
                            Dim _class_AlbumCover As New class_AlbumCover
                            _class_AlbumCover = lstAlbumsCovers.Find(Function(_txt) _txt.HOES_FULL_PATH = _item.Name)

                            If IsNothing(_class_AlbumCover) = False Then
                                ' The path already matched exactly. This extra test compares the
                                ' stored image name with the displayed file name while ignoring
                                ' case.
                                If _class_AlbumCover.HOES.ToUpper = _item.Text.ToUpper Then
                                    _item.ForeColor = Color.Green
                                    _item.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_ALBUMCOVER
                                    _item.ArtiestID = 0
                                    _item.AlbumID = _class_AlbumCover.ALBUM_ID
                                    _item.TrackID = 0
                                End If
                            End If

                            ' Only a file that matched neither a track nor a cover is still
                            ' NOT_CHECKED at this point, so it is marked red as checked without a
                            ' match.
                            If _item.SyncStatus = CustomListviewItem_A.enumSyncStatus.NOT_CHECKED Then
                                _item.ForeColor = Color.Red
                                _item.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_NO_MATCH
                            End If
                            intStateCounter += 1
                        End If
                    ElseIf _item.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER Then
                        Dim _HDA_Folder_Item As New class_HDA_Folder_Item
                        _HDA_Folder_Item = lstHDAFolders.Find(Function(_txt) _txt.LOCATION = _item.Name)

                        If IsNothing(_HDA_Folder_Item) = False Then
                            _item.ForeColor = Color.Green
                            _item.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_FOLDER
                            _item.ArtiestID = _HDA_Folder_Item.ARTIEST_ID
                            _item.AlbumID = _HDA_Folder_Item.ALBUM_ID
                            _item.ImageKey = "icnHarddiskAudioAlbum"
                        Else
                            ' An unlinked folder still counts as checked, but its IDs are zeroed
                            ' and it gets the plain folder icon. Its colour is left unchanged.
                            _item.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_FOLDER
                            _item.ArtiestID = 0
                            _item.AlbumID = 0
                            _item.ImageKey = "MuziekDatabaseVerkennerFolder"
                        End If

                        ' The tree node with the same key is searched through all levels. Tree
                        ' nodes use the full directory path as their Name, so the folder's
                        ' appearance is kept in step between the list view and the tree.
                        If trvwFolders.Nodes.Find(_item.Name, True).Length > 0 Then
                            Dim _treeNode As CustomTreeNode_A = trvwFolders.Nodes.Find(_item.Name, True)(0)
                            If IsNothing(_HDA_Folder_Item) = False Then
                                _treeNode.ForeColor = Color.Green
                                _treeNode.ArtiestID = _HDA_Folder_Item.ARTIEST_ID
                                _treeNode.AlbumID = _HDA_Folder_Item.ALBUM_ID
                                _treeNode.ImageKey = "icnHarddiskAudioAlbum"
                                _treeNode.SelectedImageKey = "icnHarddiskAudioAlbum"
                            Else
                                _treeNode.ForeColor = Color.Black
                                _treeNode.ArtiestID = 0
                                _treeNode.AlbumID = 0
                                _treeNode.ImageKey = "MuziekDatabaseVerkennerFolder"
                                _treeNode.SelectedImageKey = "MuziekDatabaseVerkennerFolder"
                            End If
                        End If
                        intStateCounter += 1
                    End If
                Next
            End If

            tsslAction.Text = ""
            StatusStrip1.Invoke(New MethodInvoker(Sub() StatusStrip1.Refresh()))

            stpCheckFileStatus.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Updates the direct children of a tree node by comparing each child's Path with the album
    ''' folder list. Deeper nodes are not visited. Unmatched children only have their IDs zeroed and
    ''' keep their colour and icon. When called from another thread, it runs synchronously on the
    ''' tree's UI thread through Invoke, with the node passed as the only argument.
    ''' </summary>
    Public Sub subLocalGetFolderSyncStatusParallel(ByVal _treenode As CustomTreeNode_A)
        Dim stpCheckFolderStatus As New Stopwatch
        Dim intStateCounter As Integer = 0
        Dim blStateCheckRequired As Boolean = False

        stpCheckFolderStatus.Reset()
        stpCheckFolderStatus.Start()

        If trvwFolders.InvokeRequired = True Then
            Dim _treenode_ As CustomTreeNode_A = _treenode
            Dim d As New dlgGetFolderSyncStatus(AddressOf subLocalGetFolderSyncStatusParallel)
            trvwFolders.Invoke(d, New Object() {_treenode_})
        Else

            For Each _item As CustomTreeNode_A In _treenode.Nodes
                Dim _HDA_Folder_Item As New class_HDA_Folder_Item
                _HDA_Folder_Item = lstHDAFolders.Find(Function(_txt) _txt.LOCATION = _item.Path)

                If IsNothing(_HDA_Folder_Item) = False Then
                    _item.ForeColor = Color.Green
                    _item.ArtiestID = _HDA_Folder_Item.ARTIEST_ID
                    _item.AlbumID = _HDA_Folder_Item.ALBUM_ID
                    _item.ImageKey = "icnHarddiskAudioAlbum"
                    _item.SelectedImageKey = "icnHarddiskAudioAlbum"
                Else
                    _item.ArtiestID = 0
                    _item.AlbumID = 0
                End If

                intStateCounter += 1
            Next

            stpCheckFolderStatus.Reset()
            stpCheckFolderStatus.Start()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the list of cover images for every album marked IS_HDA, whatever its folder. Each
    ''' entry's HOES_FULL_PATH is the album location followed by the image name, so it can be
    ''' compared with a list view item's full path.
    ''' </summary>
    Public Sub subGetAlbumCoverList()
        Dim _SQLquery As String
        Dim _QryResults As New qryOutputDataSet
        Dim _stpGetAlbumcoverList As New Stopwatch

        _stpGetAlbumcoverList.Start()

        lstAlbumsCovers.Clear()
        _SQLquery = "SELECT TBL_502.ALBUM_ID, TBL_502.HDA_LOCATIE, TBL_041.IMAGE_NAME " &
                         "FROM TBL_502 INNER JOIN TBL_041 ON TBL_502.IMAGE_COLLECTION_ID = TBL_041.IMAGE_COLLECTION_ID WHERE TBL_502.IS_HDA = TRUE;"

        _QryResults = qryGetDataSet(_SQLquery, Mod_variabelen.blConnectStatus, Mod_variabelen.pub_DB_Server_Type, "Not specified")

        ' The query helper reports its outcome through intReturnvalue. With 0 the rows are read,
        ' with 1 the global connection-lost flag is set, and with 2 nothing is done, which leaves
        ' the list empty.
        Select Case _QryResults.intReturnvalue
            Case 0
                If _QryResults.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each dr As DataRow In _QryResults.dsResults.Tables(0).Rows
                        Dim _newAlbumCover As New class_AlbumCover

                        _newAlbumCover.ALBUM_ID = dr("ALBUM_ID")
                        _newAlbumCover.HOES = dr("IMAGE_NAME")
                        _newAlbumCover.HDA_LOCATIE = dr("HDA_LOCATIE")
                        ' For example, HDA_LOCATIE "D:\Muziek\Album\" and IMAGE_NAME "cover.jpg"
                        ' give "D:\Muziek\Album\cover.jpg". This only matches a disk path if the
                        ' stored location ends with a separator.
                        _newAlbumCover.HOES_FULL_PATH = dr("HDA_LOCATIE") & dr("IMAGE_NAME")
                        lstAlbumsCovers.Add(_newAlbumCover)

                    Next
                End If

            Case 1
                blDatabaseConnectionLost = True
            Case 2
        End Select

        _stpGetAlbumcoverList.Stop()
        ' The elapsed time and the number of covers loaded are logged after every run, including
        ' runs where the query failed.
        MuziekDatabase.Functions.ns_Functions.WriteToLog("", "Frm_411.subGetAlbumCoverList", _stpGetAlbumcoverList.ElapsedMilliseconds, "Count of albumcovers: " & lstAlbumsCovers.Count, False)

    End Sub

    ''' <summary>
    ''' Tests whether GDI+ can load the file as an image. The Using block disposes the image at
    ''' once, which releases the lock that Image.FromFile keeps on the file. Only
    ''' OutOfMemoryException is caught, so other errors, such as a missing file, reach the caller.
    ''' </summary>
    Public Function funcIsValidImage(ByVal _Image As String) As Boolean
        Try
            Using img As Image = Image.FromFile(_Image)
                Return True
            End Using
        Catch ex1 As OutOfMemoryException
            ' Image.FromFile throws an OutOfMemoryException
            ' if the file does not have a valid image format or
            ' GDI+ does not support the pixel format of the file.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Replaces lstHDAFolders with every IS_HDA album whose location starts with the given folder.
    ''' This prefix match means albums in nested subfolders are included as well.
    ''' </summary>
    Public Sub subGetHarddiskAudioFolderList(ByVal _Folder As String)
        Dim _SQLquery As String

        lstHDAFolders.Clear()

        _SQLquery = "SELECT TBL_502.ALBUM_ID, TBL_502.ARTIEST_ID, TBL_502.HDA_LOCATIE FROM TBL_502 " &
            "WHERE TBL_502.IS_HDA = TRUE AND TBL_502.HDA_LOCATIE LIKE @Folder;"

        If pub_DB_Server_Type = "MDB" Then
            Dim _MDB_Command As New OleDbCommand(_SQLquery, pub_MDB_DatabaseVerbinding)
            ' The % wildcard is appended so the LIKE comparison becomes a prefix match on the
            ' folder path.
            _MDB_Command.Parameters.AddWithValue("@Folder", _Folder & "%")
            Dim _MDB_Reader As OleDbDataReader = _MDB_Command.ExecuteReader(CommandBehavior.Default)

            If _MDB_Reader.HasRows = True Then
                Do While _MDB_Reader.Read = True
                    Dim _txtFile As New class_HDA_Folder_Item

                    _txtFile.ALBUM_ID = _MDB_Reader("ALBUM_ID")
                    _txtFile.ARTIEST_ID = _MDB_Reader("ARTIEST_ID")
                    _txtFile.LOCATION = _MDB_Reader("HDA_LOCATIE")

                    lstHDAFolders.Add(_txtFile)
                Loop
            End If

            _MDB_Reader.Close()
            _MDB_Command.Dispose()

        ElseIf pub_DB_Server_Type = "MySQL" Then
            Dim _MySQL_Command As New MySql.Data.MySqlClient.MySqlCommand(_SQLquery, pub_MySQL_DatabaseVerbinding)
            ' MySQL treats a backslash in a LIKE pattern as an escape character, so each backslash
            ' in the Windows path is doubled to match literally.
            _MySQL_Command.Parameters.AddWithValue("@Folder", Replace(_Folder, "\", "\\") & "%")
            Dim _MySQL_Reader As MySql.Data.MySqlClient.MySqlDataReader = _MySQL_Command.ExecuteReader(CommandBehavior.Default)

            If _MySQL_Reader.HasRows = True Then
                Do While _MySQL_Reader.Read = True
                    Dim _txtFile As New class_HDA_Folder_Item

                    _txtFile.ALBUM_ID = _MySQL_Reader("ALBUM_ID")
                    _txtFile.ARTIEST_ID = _MySQL_Reader("ARTIEST_ID")
                    _txtFile.LOCATION = _MySQL_Reader("HDA_LOCATIE")

                    lstHDAFolders.Add(_txtFile)
                Loop
            End If

            _MySQL_Reader.Close()
            _MySQL_Command.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Replaces lstHDAItems with the tracks stored for a folder. With _TopLevel the folder and
    ''' everything below it is matched; otherwise only tracks whose location equals the folder
    ''' exactly are matched.
    ''' </summary>
    Public Sub subGetHarddiskAudioFileList(ByVal _TopLevel As Boolean, ByVal _Folder As String)
        Dim _SQLquery As String
        Dim _FolderParameter As String

        lstHDAItems.Clear()

        ' The RIGHT JOIN keeps every track row, even when no performance row matches. In that case
        ' UITVOERING comes back null and is passed through NZ_str with an empty default.
        _SQLquery = "SELECT TBL_503.TRACK_ID, TBL_503.ARTIEST_ID, TBL_503.HDA_BESTAND_LOCATIE, TBL_503.HDA_BESTAND_NAAM, " &
                                    "TBL_503.UITVOERING_ID, TBL_113.UITVOERING" &
                                    " FROM TBL_113 RIGHT JOIN TBL_503 ON TBL_113.UITVOERING_ID = TBL_503.UITVOERING_ID"

        ' The folder goes through ReturnUniformPad, the same function subGetFolderContents applies
        ' to each file's directory. This gives the query parameter the same form as the paths used
        ' in the form.
        _FolderParameter = ReturnUniformPad(_Folder)

        If _TopLevel = True Then
            _SQLquery = _SQLquery & "  WHERE TBL_503.HDA_BESTAND_LOCATIE LIKE @Folder;"
            _FolderParameter = _FolderParameter & "%"
        Else
            _SQLquery = _SQLquery & " WHERE TBL_503.HDA_BESTAND_LOCATIE = @Folder;"
        End If


        If pub_DB_Server_Type = "MDB" Then
            Dim _MDB_Command As New OleDbCommand(_SQLquery, pub_MDB_DatabaseVerbinding)
            _MDB_Command.Parameters.AddWithValue("@Folder", _FolderParameter)
            Dim _MDB_Reader As OleDbDataReader = _MDB_Command.ExecuteReader(CommandBehavior.Default)

            If _MDB_Reader.HasRows = True Then
                Do While _MDB_Reader.Read = True
                    Dim _txtFile As New class_HDA_File_Item

                    _txtFile.TRACK_ID = _MDB_Reader("TRACK_ID")
                    _txtFile.ARTIEST_ID = _MDB_Reader("ARTIEST_ID")
                    _txtFile.LOCATION = _MDB_Reader("HDA_BESTAND_LOCATIE")
                    _txtFile.NAME = _MDB_Reader("HDA_BESTAND_NAAM")
                    _txtFile.UITVOERING = NZ_str(_MDB_Reader("UITVOERING"), "")

                    lstHDAItems.Add(_txtFile)
                Loop
            End If

            _MDB_Reader.Close()
            _MDB_Command.Dispose()

        ElseIf pub_DB_Server_Type = "MySQL" Then
            ' Backslashes are doubled only for the LIKE pattern, because in MySQL a plain =
            ' comparison does not treat the backslash in a parameter value as an escape.
            If _TopLevel = True Then
                _FolderParameter = Replace(_FolderParameter, "\", "\\")
            End If

            Dim _MySQL_Command As New MySql.Data.MySqlClient.MySqlCommand(_SQLquery, pub_MySQL_DatabaseVerbinding)
            _MySQL_Command.Parameters.AddWithValue("@Folder", _FolderParameter)
            Dim _MySQL_Reader As MySql.Data.MySqlClient.MySqlDataReader = _MySQL_Command.ExecuteReader(CommandBehavior.Default)

            If _MySQL_Reader.HasRows = True Then
                Do While _MySQL_Reader.Read = True
                    Dim _txtFile As New class_HDA_File_Item

                    _txtFile.TRACK_ID = _MySQL_Reader("TRACK_ID")
                    _txtFile.ARTIEST_ID = _MySQL_Reader("ARTIEST_ID")
                    _txtFile.LOCATION = _MySQL_Reader("HDA_BESTAND_LOCATIE")
                    _txtFile.NAME = _MySQL_Reader("HDA_BESTAND_NAAM")
                    _txtFile.UITVOERING = NZ_str(_MySQL_Reader("UITVOERING"), "")

                    lstHDAItems.Add(_txtFile)
                Loop
            End If

            _MySQL_Reader.Close()
            _MySQL_Command.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Fills the list view with the folder in _TreeNode.Tag: sorted subfolders first, then files in
    ''' the chosen sort order. A non-empty _FilePattern hides the subfolders and filters the files
    ''' by name. The list view's own sorting is turned off so this order is kept. Sync status is
    ''' left NOT_CHECKED for the sync methods.
    ''' </summary>
    Public Sub subGetFolderContents(ByVal _TreeNode As CustomTreeNode_A, ByVal _FilePattern As String, ByVal _IncludingSubDirs As Boolean, ByVal _ManualRefresh As Boolean)
        Dim _List As New List(Of CustomListviewItem_A)

        Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        Thread.Sleep(50)

        ' The list view and lstAllFiles are emptied together so lstAllFiles always describes the
        ' visible files.
        lstvwFolderContents.Items.Clear()
        lstAllFiles.Clear()

        tsslCountOfSelectedItems.Text = ""
        tsslTrackDuration.Text = ""
        tsslAction.Text = "Ophalen inhoud van de map ..."
        StatusStrip1.Refresh()

        Dim _DirInfo As New DirectoryInfo(_TreeNode.Tag)
        If _DirInfo.Exists = True Then
            Dim _AllSubDirInfo As DirectoryInfo() = _DirInfo.GetDirectories()
            Dim _DirectoryNameComparer As IComparer = New FolderNameComparer
            Array.Sort(_AllSubDirInfo, _DirectoryNameComparer)
            Dim _AllFileInfo As FileInfo()

            ' Subfolders are listed only when no filter pattern is given. A filtered view
            ' therefore shows matching files only.
            If _FilePattern.Length = 0 Then
                For Each _SubDirInfo As DirectoryInfo In _AllSubDirInfo
                    Dim _SubDirItem As New CustomListviewItem_A

                    _SubDirItem.Tag = _SubDirInfo.FullName
                    _SubDirItem.Name = _SubDirInfo.FullName
                    _SubDirItem.ImageKey = "MuziekDatabaseVerkennerFolder"

                    _SubDirItem.Text = _SubDirInfo.Name
                    _SubDirItem.SubItems.Add(_SubDirInfo.LastWriteTime.ToString("HH:mm:ss dd-MM-yyyy"))
                    _SubDirItem.SubItems.Add("")
                    _SubDirItem.SyncStatus = CustomListviewItem_A.enumSyncStatus.NOT_CHECKED
                    _SubDirItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER
                    _List.Add(_SubDirItem)

                    _SubDirItem = Nothing

                    ' On a manual refresh, subfolders created on disk since the tree was built are
                    ' added to the tree. The search key is the full path, as used for every node
                    ' Name.
                    If _ManualRefresh = True Then
                        Dim _foundNodes As TreeNode() = trvwFolders.Nodes.Find(_SubDirInfo.FullName, True)

                        If _foundNodes.Length = 0 Then
                            Dim _newTreeNode As New CustomTreeNode_A
                            _newTreeNode.ImageIndex = 0
                            _newTreeNode.Tag = ReturnUniformPad(_SubDirInfo.FullName)
                            _newTreeNode.Name = _SubDirInfo.FullName
                            _newTreeNode.Text = _SubDirInfo.Name
                            _newTreeNode.ImageKey = "MuziekDatabaseVerkennerFolder"
                            _newTreeNode.SelectedImageKey = "MuziekDatabaseVerkennerFolder"
                            _newTreeNode.Path = _SubDirInfo.FullName

                            ' The new node is added under the currently selected tree node, not
                            ' under _TreeNode. The caller must therefore have selected the node
                            ' whose folder is being shown.
                            Me.trvwFolders.SelectedNode.Nodes.Add(_newTreeNode)
                        End If
                    End If
                Next
            End If

            ' Folders are added before any file is read, so they always appear above the files.
            lstvwFolderContents.Items.AddRange(_List.ToArray)
            _List.Clear()

            If _IncludingSubDirs = True Then
                _AllFileInfo = _DirInfo.GetFiles("*.*", System.IO.SearchOption.AllDirectories)
            Else
                _AllFileInfo = _DirInfo.GetFiles("*.*", System.IO.SearchOption.TopDirectoryOnly)
            End If

            ' A sortColumn above 2 matches no branch and leaves the files in the order GetFiles
            ' returned them.
            If sortColumn > 0 Then
                If sortColumn = 1 Then
                    If sortOrder = Windows.Forms.SortOrder.Ascending Then
                        Dim _FileNameComparer As IComparer = New FileNameComparer_FileModifiedDateUp
                        Array.Sort(_AllFileInfo, _FileNameComparer)
                    ElseIf sortOrder = Windows.Forms.SortOrder.Descending Then
                        Dim _FileNameComparer As IComparer = New FileNameComparer_FileModifiedDateDown
                        Array.Sort(_AllFileInfo, _FileNameComparer)
                    Else
                        Dim _FileNameComparer As IComparer = New FileNameComparer_FileModifiedDateUp
                        Array.Sort(_AllFileInfo, _FileNameComparer)
                    End If
                ElseIf sortColumn = 2 Then
                    If sortOrder = Windows.Forms.SortOrder.Ascending Then
                        Dim _FileNameComparer As IComparer = New FileNameComparer_FileSizeUp
                        Array.Sort(_AllFileInfo, _FileNameComparer)
                    ElseIf sortOrder = Windows.Forms.SortOrder.Descending Then
                        Dim _FileNameComparer As IComparer = New FileNameComparer_FileSizeDown
                        Array.Sort(_AllFileInfo, _FileNameComparer)
                    Else
                        Dim _FileNameComparer As IComparer = New FileNameComparer_FileSizeUp
                        Array.Sort(_AllFileInfo, _FileNameComparer)
                    End If
                End If
            Else
                If sortOrder = Windows.Forms.SortOrder.Ascending Then
                    Dim _FileNameComparer As IComparer = New FileNameComparer_FilenameUp
                    Array.Sort(_AllFileInfo, _FileNameComparer)
                ElseIf sortOrder = Windows.Forms.SortOrder.Descending Then
                    Dim _FileNameComparer As IComparer = New FileNameComparer_FilenameDown
                    Array.Sort(_AllFileInfo, _FileNameComparer)
                Else
                    Dim _FileNameComparer As IComparer = New FileNameComparer_FilenameUp
                    Array.Sort(_AllFileInfo, _FileNameComparer)
                End If
            End If

            ' Built-in sorting is switched off so the list view does not reorder the folders and
            ' files already placed in order.
            lstvwFolderContents.Sorting = Windows.Forms.SortOrder.None

            For Each _fileinfo As FileInfo In _AllFileInfo
                Dim _blAdd As Boolean = False

                If _FilePattern.Length = 0 Then
                    _blAdd = True
                Else
                    ' The pattern is a case-insensitive substring and not a wildcard. For example,
                    ' "mp3" matches both "Song.MP3" and "mp3list.txt".
                    If InStr(_fileinfo.Name.ToUpper, _FilePattern.ToUpper) > 0 Then
                        _blAdd = True
                    Else
                        _blAdd = False
                    End If
                End If

                If _blAdd = True Then
                    Dim _FileSizeStringMultiplied As String = ""
                    Dim _FileSizeString As Single

                    ' Bytes are converted to megabytes, rounded to four decimals. For example,
                    ' 5,000,000 bytes / 1,048,576 = 4.76837 gives 4.7684. This unformatted value
                    ' is what FileSize keeps.
                    _FileSizeString = Math.Round(_fileinfo.Length / 1024 / 1024, 4)
                    _FileSizeStringMultiplied = _FileSizeString.ToString
                    ' This keeps two decimals, cut off rather than rounded, with the current
                    ' culture's decimal separator, so "4,7684" shows as "4,76".
                    _FileSizeStringMultiplied = (Math.Truncate(CDec(_FileSizeString) * 100) / 100).ToString("0.00")

                    Dim _SubFileItem As New CustomListviewItem_A
                    _SubFileItem.Tag = _fileinfo.FullName
                    _SubFileItem.Name = _fileinfo.FullName
                    _SubFileItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE

                    _SubFileItem.Text = _fileinfo.Name
                    _SubFileItem.SubItems.Add(_fileinfo.LastWriteTime.ToString("HH:mm:ss dd-MM-yyyy"))
                    _SubFileItem.FileSize = _FileSizeString
                    _SubFileItem.SubItems.Add(_FileSizeStringMultiplied & " MB")

                    ' Icons are cached in ImageList2 by extension, so GetIcons runs only for the
                    ' first file of each extension. The ImageKey is set even when no icon could be
                    ' added.
                    If ImageList2.Images.ContainsKey(_fileinfo.Extension) = False Then
                        Dim _fileIcons As Icon() = GetIcons(_SubFileItem.Tag)

                        If IsNothing(_fileIcons(0)) = False Then
                            ImageList2.Images.Add(_fileinfo.Extension, _fileIcons(0).ToBitmap)
                        End If
                    End If
                    _SubFileItem.ImageKey = _fileinfo.Extension

                    _SubFileItem.SyncStatus = CustomListviewItem_A.enumSyncStatus.NOT_CHECKED
                    _SubFileItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE
                    _SubFileItem.TrackDurationDone = False
                    ' FilePath holds the file's directory in the same ReturnUniformPad form used
                    ' for the database folder queries.
                    _SubFileItem.FilePath = ReturnUniformPad(_fileinfo.DirectoryName)

                    _List.Add(_SubFileItem)
                    _SubFileItem = Nothing

                    lstAllFiles.Add(_fileinfo.FullName)
                End If
            Next

            lstvwFolderContents.Items.AddRange(_List.ToArray)
        End If

        ' The wait cursor set at the start is reset on this form and on Frm_000. This happens even
        ' when the folder did not exist and nothing was listed.
        Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub
End Class
