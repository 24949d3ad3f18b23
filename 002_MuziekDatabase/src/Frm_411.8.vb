' Drives a two-pane folder explorer: a tree of folders and a list view of folder contents whose
' toolbar state follows the current selection and the pane that last had focus. Toolbar and menu
' handlers use the focused control, or the strFocusedObject value, to route each action to list
' view or tree view helpers. Splitter positions and column widths are saved per host and Windows
' user in TBL_016. Saving deletes and then re-inserts the rows, and loading reads them back by
' key. FileSystemWatcher events keep list items in step with disk. An event whose path equals
' strFileSystemItemListview is not applied to the list.
Imports System.IO

Partial Public Class Frm_411
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds toolbar state from the current list view selection. Only the first selected item
    ''' decides the source-folder case. For other selections, two flags are gathered over all
    ''' selected items, BASS playability and missing audio, and then the code branches on selection
    ''' count. Buttons start from fixed defaults and each branch re-enables what applies.
    ''' </summary>
    Public Sub subLocalHandleListviewClick()

        Dim ModuleNameString As String = "Frm_411.vb/subHandleListviewClick"
        Dim blNoSelectedBronMaps As Boolean
        Dim lstviCurrentSelectedItem As CustomListviewItem_A
        Dim blHasNoMissingMusicFiles As Boolean = True
        'Check audio file bass.net
        Dim SelectedItems As ListView.SelectedListViewItemCollection = lstvwFolderContents.SelectedItems
        ' With no selection, the Else at the end resets the detail panel using the FILE and
        ' CHECKED_AUDIO_MATCH defaults.
        If SelectedItems.Count > 0 Then
            lstviCurrentSelectedItem = CType(SelectedItems.Item(0), CustomListviewItem_A)
            ' A source folder in first position disables every file action. The label is docked to
            ' fill the pane and brought to the front, so it covers the details.
            If lstviCurrentSelectedItem.IsBronMap Then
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
                lblNotInDatabase.Text = "Dit is een bronmap."
                lblNotInDatabase.Dock = DockStyle.Fill
                lblNotInDatabase.Visible = True
                lblNotInDatabase.BringToFront()
            Else
                ' Defaults for ordinary items: info, player and editor stay off until a later
                ' branch proves them usable, while cut, copy and in-place label editing start on.
                tsbtnArtiestInfo.Enabled = False
                tsbtnAlbumInfo.Enabled = False
                tsbtnTrackInfo.Enabled = False
                tsbtnAudioPlayer.Enabled = False
                tsbtnExternalAudioEditor.Enabled = False
                tsbtnCut.Enabled = True
                tsbtnCopy.Enabled = True
                tsbtnRenameFileOrFolder.Enabled = False
                lstvwFolderContents.LabelEdit = True

                Dim blAudioEditorAvailable As Boolean
                'check if external audio editor exists
                If strGlobalExternalAudioEditor.Length > 0 Then
                    blAudioEditorAvailable = True
                Else
                    blAudioEditorAvailable = False
                End If
                Dim blPlayerAvailable As Boolean = True
                ' BassNetAudioFileChecked caches the BASS result per item: 0 not yet checked, 1
                ' playable, -1 not playable. Items still NOT_CHECKED are skipped and leave the
                ' flag True. The loop stops at the first unplayable item. For three files where
                ' the second fails, the first becomes 1, the second -1 and the third stays 0.
                For Each lstvwItem As CustomListviewItem_A In SelectedItems
                    If lstvwItem.SyncStatus <> CustomListviewItem_A.enumSyncStatus.NOT_CHECKED Then
                        If lstvwItem.BassNetAudioFileChecked = 0 Then
                            'checken
                            If Not funcBassNetCheckAudioFile(CStr(lstvwItem.Tag)) Then
                                lstvwItem.BassNetAudioFileChecked = -1 'BASS.net kan het audiobestand niet verwerken
                                blPlayerAvailable = False
                                Exit For
                            Else
                                lstvwItem.BassNetAudioFileChecked = 1 'BASS.net kan het audiobestand wel verwerken
                            End If
                        ElseIf lstvwItem.BassNetAudioFileChecked = -1 Then
                            'BASS.net kan het audiobestand eerder al niet verwerken
                            blPlayerAvailable = False
                            Exit For
                        End If
                    End If
                Next

                ' A single AUDIO_MISSING item anywhere in the selection is enough to block file
                ' operations below.
                Dim blHasMissingMusicFile As Boolean = False
                For Each lstvwItem As CustomListviewItem_A In SelectedItems
                    If lstvwItem.SyncStatus = CustomListviewItem_A.enumSyncStatus.AUDIO_MISSING Then
                        blHasMissingMusicFile = True
                    End If
                Next

                If SelectedItems.Count = 1 Then
                    'getalbumdetails_B_Function if 1 item selected
                    lstviCurrentSelectedItem = CType(SelectedItems.Item(0), CustomListviewItem_A)
                    ' Details are reset for this item's type and status before its track or album
                    ' details are loaded into them.
                    subInitializeAlbumOrTrackDetails(lstviCurrentSelectedItem.FolderContentType, lstviCurrentSelectedItem.SyncStatus)
                    lblNotInDatabase.Visible = False
                    lblNotInDatabase.SendToBack()
                    ' Without an audio file on disk, rename, delete, cut and copy would have
                    ' nothing to act on, so all four stay off.
                    If blHasMissingMusicFile Then
                        tsbtnRenameFileOrFolder.Enabled = False
                        tsbtnDeleteFile.Enabled = False
                        tsbtnCut.Enabled = False
                        tsbtnCopy.Enabled = False
                    Else
                        tsbtnRenameFileOrFolder.Enabled = True
                        tsbtnDeleteFile.Enabled = True
                    End If

                    If lstviCurrentSelectedItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE Then
                        ' Both matched files and database tracks whose audio is missing load track
                        ' details and set intAlbumOrTrackIDCurrentlySelected to the item's
                        ' TrackID. Only a present file enables the player and editor.
                        If lstviCurrentSelectedItem.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH = True Or lstviCurrentSelectedItem.SyncStatus = CustomListviewItem_A.enumSyncStatus.AUDIO_MISSING Then 'lstvwFolderContents_A item has syncstatus (bestand aanwezig + bestand in schijf aanwezig) 
                            subLocalGetTrackDetails(lstviCurrentSelectedItem, 0)
                            intAlbumOrTrackIDCurrentlySelected = lstviCurrentSelectedItem.TrackID
                            lblNotInDatabase.Visible = False
                            tsbtnArtiestInfo.Enabled = True
                            tsbtnAlbumInfo.Enabled = False
                            tsbtnTrackInfo.Enabled = True
                            If blHasMissingMusicFile Then
                                tsbtnAudioPlayer.Enabled = False
                                tsbtnExternalAudioEditor.Enabled = False
                            Else
                                tsbtnAudioPlayer.Enabled = True
                                If blAudioEditorAvailable Then
                                    tsbtnExternalAudioEditor.Enabled = True
                                Else
                                    tsbtnExternalAudioEditor.Enabled = False
                                End If
                            End If
                            tsbtnAudioPlayer.ToolTipText = "Track(s) afspelen"
                            ' Missing audio also turns off in-place renaming, which the defaults
                            ' had turned on.
                            If lstviCurrentSelectedItem.SyncStatus = CustomListviewItem_A.enumSyncStatus.AUDIO_MISSING Then
                                lstvwFolderContents.LabelEdit = False
                            End If
                            ' The file is already a database track, so adding it again is not
                            ' offered.
                            tsmiAddHarddiskaudioTrack.Enabled = False
                        Else
                            ' For files not in the database, the player, editor and add-track menu
                            ' all depend on BASS accepting the file. When BASS rejects it, the
                            ' player stays off from the defaults.
                            If blPlayerAvailable Then
                                tsbtnAudioPlayer.Enabled = True
                                tsbtnAudioPlayer.ToolTipText = "Track(s) afspelen"
                                If blAudioEditorAvailable Then
                                    tsbtnExternalAudioEditor.Enabled = True
                                Else
                                    tsbtnExternalAudioEditor.Enabled = False
                                End If
                            End If
                            If blPlayerAvailable Then
                                tsmiAddHarddiskaudioTrack.Enabled = True
                            Else
                                tsmiAddHarddiskaudioTrack.Enabled = False
                            End If
                            lblNotInDatabase.Text = "Het bestand komt niet voor als harddiskaudio-track in de database."
                            lblNotInDatabase.Dock = DockStyle.Fill
                            lblNotInDatabase.Visible = True
                            lblNotInDatabase.BringToFront()
                        End If
                    ElseIf lstviCurrentSelectedItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER Then
                        ' Folders can't be cut or copied from here. The ImageKey
                        ' "icnHarddiskAudioAlbum" is the marker that this folder is a database
                        ' album, which is the only case that loads album details and enables the
                        ' album buttons.
                        tsbtnCut.Enabled = False
                        tsbtnCopy.Enabled = False
                        If lstviCurrentSelectedItem.ImageKey = "icnHarddiskAudioAlbum" Then
                            subLocalGetAlbumDetails(lstviCurrentSelectedItem, 0)
                            lblNotInDatabase.Visible = False
                            tsbtnArtiestInfo.Enabled = True
                            tsbtnAlbumInfo.Enabled = True
                            tsbtnTrackInfo.Enabled = False
                            tsbtnAudioPlayer.Enabled = True
                            tsbtnAudioPlayer.ToolTipText = "Album afspelen"
                        Else
                            lblNotInDatabase.Text = "De map komt niet voor als harddiskaudio-album in de database."
                            lblNotInDatabase.Dock = DockStyle.Fill
                            lblNotInDatabase.Visible = True
                            lblNotInDatabase.BringToFront()
                        End If
                    End If
                ElseIf SelectedItems.Count > 1 Then
                    tsbtnRenameFileOrFolder.Enabled = False
                    ' If BASS rejected any selected file, the player keeps its disabled default.
                    ' The add-track menu is switched off explicitly in that case.
                    If blPlayerAvailable Then
                        tsbtnAudioPlayer.Enabled = True
                        tsbtnAudioPlayer.ToolTipText = "Track(s) afspelen"
                        tsmiAddHarddiskaudioTrack.Enabled = True
                    Else
                        tsmiAddHarddiskaudioTrack.Enabled = False
                    End If

                    ' One missing audio file disables cut, copy and delete for the whole
                    ' multi-selection.
                    If blHasMissingMusicFile Then
                        tsbtnCut.Enabled = False
                        tsbtnCopy.Enabled = False
                        tsbtnDeleteFile.Enabled = False
                    Else
                        tsbtnCut.Enabled = True
                        tsbtnCopy.Enabled = True
                        tsbtnDeleteFile.Enabled = True
                    End If
                Else '0: geen lstvwFolderContents_A items
                    tsbtnRenameFileOrFolder.Enabled = False
                    tsbtnCut.Enabled = False
                    tsbtnCopy.Enabled = False
                    tsbtnDeleteFile.Enabled = False
                    subInitializeAlbumOrTrackDetails(CustomListviewItem_A.enumFolderContentType.FILE, CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH)
                End If
            End If
        Else
            subInitializeAlbumOrTrackDetails(CustomListviewItem_A.enumFolderContentType.FILE, CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH)
        End If
        ' Returning focus to the list view matters because most toolbar handlers check
        ' lstvwFolderContents.Focused to decide which pane an action applies to.
        If lstvwFolderContents.Items.Count > 0 And lstvwFolderContents.Focused = False Then
            lstvwFolderContents.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The toolbar is rebuilt only for a selection of 0 or 1 item, outside a right-click paste and
    ''' not on the first selection change after a rename. The status strip is always refreshed, and
    ''' blFileRenamed is cleared so only one change is skipped.
    ''' </summary>
    Private Sub lstvwFolderContents_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstvwFolderContents.SelectedIndexChanged
        'SelectedItemlblLocalGetAlbumAndOrArtistDetailsion of tsbtnArtiestInfo, tsbtnAlbumInfo and tsbtnTrackInfo depends on selected item in lstvwFolderContents_A
        If Not blPasteViaRightMouseClick And lstvwFolderContents.SelectedItems.Count < 2 And blFileRenamed = False Then
            subLocalHandleListviewClick()
        End If
        subUpdateStatusTrip()
        blFileRenamed = False
    End Sub

    ''' <summary>
    ''' Loads this form's layout rows for the current host and user. Embedded double quotes are
    ''' doubled so the names stay inside their string literals. Each row's FORMNAAM chooses the
    ''' control, and its POS_TOP column holds the size. A return value of 1 sets
    ''' blDatabaseConnectionLost and 2 just leaves. In both cases the controls keep their current
    ''' sizes.
    ''' </summary>
    Public Sub subLocalGetLayOutSettings()
        Dim strLocalFunctionName As String = "subGetLayOutSettings"

        Dim qryLocalOutput As New qryOutputDataSet
        Dim strLocalQuery As String = "SELECT TBL_016.* FROM TBL_016 WHERE TBL_016.FORMNAAM LIKE 'Frm_411.%' AND TBL_016.HOSTNAME = """ & Replace(strHostnameCurrentSystem, """", """""") & """ AND TBL_016.WIN_USER = """ & Replace(strWindowsUser, """", """""") & """"
        qryLocalOutput = qryGetDataSet(strLocalQuery, blConnectStatus, pub_DB_Server_Type, "Not specified")
        Select Case qryLocalOutput.intReturnvalue
            Case 0
                ' Defaults apply only when no row at all is found. A key with no row among other
                ' rows leaves that one control at its current size.
                If qryLocalOutput.dsResults.Tables(0).Rows.Count > 0 Then
                    Dim dtrRecord As DataRow
                    For Each dtrRecord In qryLocalOutput.dsResults.Tables(0).Rows
                        Select Case dtrRecord("FORMNAAM")
                            Case "Frm_411.Splitter.Vertical"
                                SplitContainer1.SplitterDistance = dtrRecord("POS_TOP")
                            Case "Frm_411.Splitter.Horizontal"
                                SplitContainer2.SplitterDistance = dtrRecord("POS_TOP")
                            Case "Frm_411.Listview.Column0"
                                lstvwFolderContents.Columns.Item(0).Width = dtrRecord("POS_TOP")
                            Case "Frm_411.Listview.Column1"
                                lstvwFolderContents.Columns.Item(1).Width = dtrRecord("POS_TOP")
                            Case "Frm_411.Listview.Column2"
                                lstvwFolderContents.Columns.Item(2).Width = dtrRecord("POS_TOP")
                        End Select
                    Next
                Else
                    ' The defaults place the vertical splitter at 300 and the horizontal one at
                    ' 180 pixels.
                    SplitContainer1.SplitterDistance = 300
                    SplitContainer2.SplitterDistance = 180
                    lstvwFolderContents.Columns(0).AutoResize(ColumnHeaderAutoResizeStyle.None)
                    lstvwFolderContents.Columns(1).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
                    lstvwFolderContents.Columns(2).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                    lstvwFolderContents.Columns(1).AutoResize(ColumnHeaderAutoResizeStyle.None)
                    lstvwFolderContents.Columns(2).AutoResize(ColumnHeaderAutoResizeStyle.None)
                    ' Column 2 is kept at least 100 pixels wide even when its content is narrower.
                    If lstvwFolderContents.Columns(2).Width < 100 Then
                        lstvwFolderContents.Columns(2).Width = 100
                    End If

                    ' Column 0 takes the space left over. A client width of 800 with columns of
                    ' 120 and 100 and a 17-pixel scrollbar gives 800 − 120 − 100 − 17 = 563.
                    lstvwFolderContents.Columns(0).Width = lstvwFolderContents.ClientRectangle.Width - lstvwFolderContents.Columns(1).Width - lstvwFolderContents.Columns(2).Width - SystemInformation.VerticalScrollBarWidth
                End If
                ' The dataset is disposed only on the success path; cases 1 and 2 return before
                ' this line.
                qryLocalOutput.dsResults.Dispose()

            Case 1
                blDatabaseConnectionLost = True
                Exit Sub
            Case 2
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Replaces this form's layout for the current host and user. Deleting every matching row first
    ''' means the loader finds at most one row per key. Each of the five inserts stores its size in
    ''' POS_TOP, with POS_LEFT, WIDTH and HEIGHT set to 0.
    ''' </summary>
    Sub subLocalSaveLayOutSettings()
        'Delete settings from other monitor configurations
        Dim strLocalQuery As String = "DELETE TBL_016.* FROM TBL_016 WHERE TBL_016.FORMNAAM LIKE 'Frm_411.%' AND TBL_016.HOSTNAME = """ & Replace(strHostnameCurrentSystem, """", """""") & """ AND TBL_016.WIN_USER = """ & Replace(strWindowsUser, """", """""") & """"
        qryRunSQL(strLocalQuery, pub_DB_Server_Type, "Not specified")

        ' The inserts quote values with single quotes, so single quotes are doubled here. The
        ' DELETE above uses double-quoted literals and doubles double quotes instead.
        Dim strHostnameSql As String = Replace(strHostnameCurrentSystem, "'", "''")
        Dim strWindowsUserSql As String = Replace(strWindowsUser, "'", "''")

        'Splitter Vertical
        Dim strFieldValues1 As String
        ' With SplitterDistance 300 this yields "'Frm_411.Splitter.Vertical', 300, 0, 0, 0, ",
        ' followed by the quoted host and user.
        strFieldValues1 = "'Frm_411.Splitter.Vertical', " & SplitContainer1.SplitterDistance & ", 0, 0, 0, '" & strHostnameSql & "', '" & strWindowsUserSql & "'"
        strLocalQuery = "INSERT INTO TBL_016 ( FORMNAAM, POS_TOP, POS_LEFT, WIDTH, HEIGHT, HOSTNAME, WIN_USER ) VALUES (" & strFieldValues1 & ");"
        qryRunSQL(strLocalQuery, pub_DB_Server_Type, "Not specified")

        'Splitter Horizontal
        Dim strFieldValues2 As String
        strFieldValues2 = "'Frm_411.Splitter.Horizontal', " & SplitContainer2.SplitterDistance & ", 0, 0, 0, '" & strHostnameSql & "', '" & strWindowsUserSql & "'"
        strLocalQuery = "INSERT INTO TBL_016 ( FORMNAAM, POS_TOP, POS_LEFT, WIDTH, HEIGHT, HOSTNAME, WIN_USER ) VALUES (" & strFieldValues2 & ");"
        qryRunSQL(strLocalQuery, pub_DB_Server_Type, "Not specified")

        'Listview column 0
        Dim strFieldValues3 As String
        strFieldValues3 = "'Frm_411.Listview.Column0', " & lstvwFolderContents.Columns(0).Width & ", 0, 0, 0, '" & strHostnameSql & "', '" & strWindowsUserSql & "'"
        strLocalQuery = "INSERT INTO TBL_016 ( FORMNAAM, POS_TOP, POS_LEFT, WIDTH, HEIGHT, HOSTNAME, WIN_USER ) VALUES (" & strFieldValues3 & ");"
        qryRunSQL(strLocalQuery, pub_DB_Server_Type, "Not specified")

        'Listview column 1
        Dim strFieldValues4 As String
        strFieldValues4 = "'Frm_411.Listview.Column1', " & lstvwFolderContents.Columns(1).Width & ", 0, 0, 0, '" & strHostnameSql & "', '" & strWindowsUserSql & "'"
        strLocalQuery = "INSERT INTO TBL_016 ( FORMNAAM, POS_TOP, POS_LEFT, WIDTH, HEIGHT, HOSTNAME, WIN_USER ) VALUES (" & strFieldValues4 & ");"
        qryRunSQL(strLocalQuery, pub_DB_Server_Type, "Not specified")

        'Listview column 2
        Dim strFieldValues5 As String
        strFieldValues5 = "'Frm_411.Listview.Column2', " & lstvwFolderContents.Columns(2).Width & ", 0, 0, 0, '" & strHostnameSql & "', '" & strWindowsUserSql & "'"
        strLocalQuery = "INSERT INTO TBL_016 ( FORMNAAM, POS_TOP, POS_LEFT, WIDTH, HEIGHT, HOSTNAME, WIN_USER ) VALUES (" & strFieldValues5 & ");"
        qryRunSQL(strLocalQuery, pub_DB_Server_Type, "Not specified")
    End Sub

    ''' <summary>
    ''' Opens only the first selected item's path, taken from its Tag, in the configured editor,
    ''' maximized. At least one item must be selected. A failed start is reported in a message box
    ''' and not thrown.
    ''' </summary>
    Sub subLocalOpenAudioFileInExternalAudioEditor()
        Dim SelectedItem As CustomListviewItem_A = CType(lstvwFolderContents.SelectedItems.Item(0), CustomListviewItem_A)
        Dim startInfoLocal As New ProcessStartInfo
        startInfoLocal.FileName = strGlobalExternalAudioEditor
        ' The path is wrapped in double quotes so that a path containing spaces reaches the editor
        ' as one argument.
        startInfoLocal.Arguments = ("""" & SelectedItem.Tag & """")
        startInfoLocal.WindowStyle = ProcessWindowStyle.Maximized
        Try
            Process.Start(startInfoLocal) 'Opens the file in an audio editor
        Catch ex As Exception
            CustomMessagebox(Me.Text, Me, ex.Message, enumButtonType.TypeOK, enumIconType.TypeError)
        End Try
    End Sub

    Private Sub tsmiOpenInExternalAudioEditor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiOpenInExternalAudioEditor.Click
        subLocalOpenAudioFileInExternalAudioEditor()
    End Sub

    Private Sub tsbtnNewFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnNewFolder.Click
        ' The watchers are turned off while the folder is created so this form's own change is not
        ' handled as an outside event. They are turned back on even when neither pane had focus
        ' and nothing was created.
        subLocalEnableOrDisableFileSystemWatchers(False)
        If lstvwFolderContents.Focused Then
            'Listview contextmenu: Create new folder
            subLocalCreateFolder("Listview")
        ElseIf trvwFolders.Focused Then
            'Treeview contextmenu: Create new folder
            subLocalCreateFolder("Treeview")
        End If
        subLocalEnableOrDisableFileSystemWatchers(True)
    End Sub

    Private Sub trvwFolders_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles trvwFolders.GotFocus
        ' strFocusedObject records the last focused pane; the form's GotFocus handler and the list
        ' view's GotFocus handler read it.
        strFocusedObject = "treeview"
        If IsNothing(trvwFolders.SelectedNode) = False Then
            Dim trnCurrentNode As CustomTreeNode_A = CType(trvwFolders.SelectedNode, CustomTreeNode_A)
            ' A new folder can't be created directly under a root node.
            If trnCurrentNode.IsRootNode Then
                tsbtnNewFolder.Enabled = False
            Else
                tsbtnNewFolder.Enabled = True
            End If
        End If
    End Sub

    Private Sub lstvwFolderContents_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles lstvwFolderContents.GotFocus
        ' When focus moves from the tree to the list view, the toolbar is rebuilt for the list
        ' selection before strFocusedObject is switched.
        If strFocusedObject = "treeview" Then
            If lstvwFolderContents.Focused Then
                subLocalHandleListviewClick()
            End If
        End If
        strFocusedObject = "listview"

        ' New Folder is off when the first selected item is a source folder. With no selection it
        ' keeps its previous state.
        If lstvwFolderContents.SelectedItems.Count > 0 Then
            Dim lstviCurrentSelectedItem As CustomListviewItem_A = CType(lstvwFolderContents.SelectedItems.Item(0), CustomListviewItem_A)
            If lstviCurrentSelectedItem.IsBronMap = False Then
                tsbtnNewFolder.Enabled = True
            Else
                tsbtnNewFolder.Enabled = False
            End If
        End If
    End Sub

    Private Sub trvwFolders_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles trvwFolders.LostFocus
        ' New Folder is disabled only when focus has gone to the form itself, not to another
        ' control.
        If Me.Focused Then tsbtnNewFolder.Enabled = False
    End Sub

    Private Sub tsbtnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnRefresh.Click
        subRefreshFolderContents()
    End Sub

    Private Sub tsbtnRenameFileOrFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnRenameFileOrFolder.Click
        ' The list view starts its own edit mode. In the tree, root nodes are never put into label
        ' edit.
        If lstvwFolderContents.Focused Then
            StartEditModeListviewItem()
        ElseIf trvwFolders.Focused Then
            Dim trnLocalCurrentNode As CustomTreeNode_A = CType(trvwFolders.SelectedNode, CustomTreeNode_A)
            If trnLocalCurrentNode.IsRootNode = False Then
                trvwFolders.SelectedNode.BeginEdit()
            End If
        End If
    End Sub

    Private Sub tsmiSelectNothing_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiSelectNothing.Click
        subLocalSelectNothing()
    End Sub

    Private Sub tsbtnSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnSelectAll.Click
        subLocalSelectAll()
    End Sub

    Private Sub tsbtnSelectNothing_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnSelectNothing.Click
        subLocalSelectNothing()
    End Sub

    Private Sub tsbtnDeleteFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnDeleteFile.Click
        ' Only a list view delete refreshes the status strip here.
        If lstvwFolderContents.Focused Then
            subLocalDeleteListviewItem(False, False)
            subUpdateStatusTrip()
        ElseIf trvwFolders.Focused Then
            subLocalDeleteTreeviewNode(False, False)
        End If
    End Sub

    Private Sub tsbtnArtiestInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnArtiestInfo.Click
        ' Exactly one of the two arguments is filled, depending on the focused pane; the other is
        ' Nothing.
        If lstvwFolderContents.Focused Then
            subLocalOpenFormArtistInfo(CType(lstvwFolderContents.SelectedItems.Item(0), CustomListviewItem_A), Nothing)
        ElseIf trvwFolders.Focused Then
            subLocalOpenFormArtistInfo(Nothing, CType(trvwFolders.SelectedNode, CustomTreeNode_A))
        End If
    End Sub

    Private Sub tsbtnAlbumInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnAlbumInfo.Click
        If lstvwFolderContents.Focused Then
            subLocalOpenFormAlbumInfo(CType(lstvwFolderContents.SelectedItems.Item(0), CustomListviewItem_A), Nothing)
        ElseIf trvwFolders.Focused Then
            subLocalOpenFormAlbumInfo(Nothing, CType(trvwFolders.SelectedNode, CustomTreeNode_A))
        End If
    End Sub

    Private Sub tsbtnTrackInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnTrackInfo.Click
        ' Track info always uses the first selected list item, whichever pane has focus.
        subLocalOpenFormTrackInfo(CType(lstvwFolderContents.SelectedItems.Item(0), CustomListviewItem_A))
    End Sub

    Private Sub tsbtnAudioPlayer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnAudioPlayer.Click
        ' The list view plays every selected item; the tree view plays the album of its selected
        ' node.
        If lstvwFolderContents.Focused Then
            subLocalPlayTracks(lstvwFolderContents.SelectedItems)
        ElseIf trvwFolders.Focused Then
            subLocalPlayAlbum(CType(trvwFolders.SelectedNode, CustomTreeNode_A))
        End If
    End Sub

    Private Sub tsmiTrvwCut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiTrvwCut.Click

    End Sub

    Private Sub tsbtnCut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnCut.Click
        ' Cut and copy work only from the list view; with tree focus these buttons do nothing.
        If lstvwFolderContents.Focused Then
            subLocalActionCut(lstvwFolderContents.SelectedItems, Nothing)
        End If
    End Sub

    Private Sub tsbtnCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnCopy.Click
        If lstvwFolderContents.Focused Then
            subLocalActionCopy(lstvwFolderContents.SelectedItems, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The destination is the FilePath of the first selected list item. Pasting is refused with
    ''' error 30109 whenever the list contains any source folder. blPasteViaRightMouseClick is
    ''' cleared first, so selection changes update the toolbar again.
    ''' </summary>
    Private Sub tsbtnPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnPaste.Click
        Dim lstviCurrentItem As CustomListviewItem_A = CType(lstvwFolderContents.SelectedItems.Item(0), CustomListviewItem_A)
        Dim strDestinationFolderpath As String = lstviCurrentItem.FilePath
        Dim blSourceFolderIsPartOfListview As Boolean
        For Each lstviItem As CustomListviewItem_A In lstvwFolderContents.Items
            If lstviItem.IsBronMap Then
                blSourceFolderIsPartOfListview = True
                Exit For
            End If
        Next
        If blSourceFolderIsPartOfListview = False Then
            blPasteViaRightMouseClick = False
            subLocalActionPaste(strDestinationFolderpath)
        Else
            ErrorHandling(30109, "MuziekDatabase Verkenner", Me, "")
        End If
    End Sub

    Private Sub tsbtnExternalAudioEditor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnExternalAudioEditor.Click
        subLocalOpenAudioFileInExternalAudioEditor()
    End Sub

    Private Sub tsmiTrvwPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiTrvwPaste.Click
        ' The node's Name is used as the destination path. Root nodes are refused with the same
        ' error 30109 as the list view paste.
        Dim trnCurrentNode As CustomTreeNode_A = CType(trvwFolders.SelectedNode, CustomTreeNode_A)
        If trnCurrentNode.IsRootNode = False Then
            subLocalActionPaste(trnCurrentNode.Name)
        Else
            ErrorHandling(30109, "MuziekDatabase Verkenner", Me, "")
        End If
    End Sub

    ''' <summary>
    ''' Runs before the selection moves, so trnRightMouseClick receives the node that was selected
    ''' until now. During a right-click paste it is left unchanged.
    ''' </summary>
    Private Sub trvwFolders_BeforeSelect(ByVal sender As Object, ByVal e As TreeViewCancelEventArgs) Handles trvwFolders.BeforeSelect
        If blPasteViaRightMouseClick = False Then
            trnRightMouseClick = CType(trvwFolders.SelectedNode, CustomTreeNode_A)
        End If
    End Sub

    Private Sub Frm_411_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.GotFocus

        ' When the form itself receives focus, focus is handed back to whichever pane had it last.
        If strFocusedObject = "listview" Then
            lstvwFolderContents.Focus()
        ElseIf strFocusedObject = "treeview" Then
            trvwFolders.Focus()
        End If
    End Sub

    ''' <summary>
    ''' If the old path is not strFileSystemItemListview, the list item is looked up by its old
    ''' path. A visible item is updated in place. When the matched or unmatched filter is on, an
    ''' item that is not visible is updated in lstMatchedOrUnmatchedListviewItems instead.
    ''' </summary>
    Private Sub FSW_listview_Renamed(sender As Object, e As RenamedEventArgs) Handles FSW_listview.Renamed

        Dim lstviLocalItem As CustomListviewItem_A
        If strFileSystemItemListview <> e.OldFullPath.ToString Then 'Weergave in lstvwFolderContents bijwerken
            If lstvwFolderContents.Items.Count > 0 Then
                ' Items.Find matches on the item Name (the key) and not on subitems. Name must
                ' therefore hold the full path, which is why every update below rewrites Name
                ' together with Tag.
                If lstvwFolderContents.Items.Find(e.OldFullPath.ToString, False).Length > 0 Then lstviLocalItem = CType(lstvwFolderContents.Items.Find(e.OldFullPath.ToString, False)(0), CustomListviewItem_A)
            End If
            If IsNothing(lstviLocalItem) = False Then 'Audiofile has been renamed either via taglib or via listview
                lstviLocalItem.Tag = e.FullPath
                lstviLocalItem.Name = e.FullPath
                lstviLocalItem.Text = e.Name
                'Update Database
                If lstviLocalItem.SyncStatus <> CustomListviewItem_A.enumSyncStatus.CHECKED_FOLDER Then lstviLocalItem.SyncStatus = CustomListviewItem_A.enumSyncStatus.NOT_CHECKED
                subLocalGetFileSyncStatusParallel(Nothing)

                'Sortering
                tmrUpdateFolderName_B.Tag = lstviLocalItem
                tmrUpdateFolderName_B.Enabled = True
            ElseIf IsNothing(lstviLocalItem) And tsbtnShowMatchedFiles.Checked = False And tsbtnShowUnmatchedFiles.Checked = False Then 'Folder has been renamed
            ElseIf IsNothing(lstviLocalItem) And (tsbtnShowMatchedFiles.Checked Or tsbtnShowUnmatchedFiles.Checked) Then
                Dim ltvi As CustomListviewItem_A = lstMatchedOrUnmatchedListviewItems.Find(Function(x) x.Name = e.OldFullPath.ToString)
                If IsNothing(ltvi) = False Then
                    ltvi.Tag = e.FullPath
                    ltvi.Name = e.FullPath
                    ltvi.Text = e.Name
                    ' Hidden items are only marked NOT_CHECKED; no sync pass is started for them
                    ' here.
                    ltvi.SyncStatus = CustomListviewItem_A.enumSyncStatus.NOT_CHECKED
                End If
            End If
        Else 'Sourcemap has been renamed, obviously inside windows explorer.
            Dim dirinfo As DirectoryInfo = New DirectoryInfo(e.FullPath)
            ' strFileSystemItemListview is cleared only when no directory exists at the new path.
            If dirinfo.Exists Then
            Else
                strFileSystemItemListview = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Updates name, date and size of a visible item whose file changed. An item not in the list
    ''' view, including one hidden by a filter, is left untouched. A path equal to
    ''' strFileSystemItemListview clears that value and is otherwise ignored.
    ''' </summary>
    Private Sub FSW_listview_Changed(sender As Object, e As FileSystemEventArgs) Handles FSW_listview.Changed

        Dim lstviLocalItem As CustomListviewItem_A
        If strFileSystemItemListview <> e.FullPath.ToString Then
            If lstvwFolderContents.Items.Count > 0 Then
                If lstvwFolderContents.Items.Find(e.FullPath.ToString, False).Length > 0 Then lstviLocalItem = CType(lstvwFolderContents.Items.Find(e.FullPath.ToString, False)(0), CustomListviewItem_A)
            End If
            If IsNothing(lstviLocalItem) = False Then
                Dim strFileSize As String = ""
                Dim FILE_SIZE As Single
                Dim strLastmodified As String
                If Global.MuziekDatabase.MuziekDatabase.Functions.ns_Functions.CheckFileExistence(e.FullPath) = True Then
                    Dim fiLocal As FileInfo = New FileInfo(e.FullPath)

                    ' 3,604,480 bytes / 1024 / 1024 = 3.4375 MB, which the next lines turn into
                    ' "3.43".
                    FILE_SIZE = CSng(Math.Round(fiLocal.Length / 1024 / 1024, 4))
                    strFileSize = FILE_SIZE.ToString
                    ' Keeps two decimals, cut off rather than rounded, with the current culture's
                    ' decimal separator, e.g. "3,4567" becomes "3,45".
                    strFileSize = (Math.Truncate(CDec(FILE_SIZE) * 100) / 100).ToString("0.00")
                    ' The timestamp shows 24-hour time first, then day-month-year.
                    strLastmodified = fiLocal.LastWriteTime.ToString("HH:mm:ss dd-MM-yyyy")

                    'Add fileicon of new file
                    If ImageList2.Images.ContainsKey(fiLocal.Extension) = False Then
                        Dim iconarray() As Icon = GetIcons(fiLocal.FullName)
                        If IsNothing(iconarray(0)) = False Then ImageList2.Images.Add(fiLocal.Extension, iconarray(0).ToBitmap())
                    End If

                    lstviLocalItem.ImageKey = fiLocal.Extension
                Else
                    'Update listview item
                    strFileSize = "0"
                    strLastmodified = ""
                End If
                lstviLocalItem.Tag = e.FullPath
                lstviLocalItem.Name = e.FullPath
                ' The item is always set to FILE, even if it was shown with another content type.
                lstviLocalItem.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE
                lstviLocalItem.Text = e.Name
                lstviLocalItem.SubItems.Item(1).Text = strLastmodified
                lstviLocalItem.SubItems.Item(2).Text = strFileSize & " MB"
            End If
        Else
            strFileSystemItemListview = ""
        End If
    End Sub

    ''' <summary>
    ''' While a filter is on, the hidden list is updated first. The visible item is then removed if
    ''' it is found by its path key.
    ''' </summary>
    Private Sub FSW_listview_Deleted(sender As Object, e As FileSystemEventArgs) Handles FSW_listview.Deleted

        Dim lstviLocalItem As CustomListviewItem_A
        If strFileSystemItemListview <> e.FullPath.ToString Then
            If tsbtnShowMatchedFiles.Checked Or tsbtnShowUnmatchedFiles.Checked Then subLocalUpdatelstMatchedOrUnmatchedListviewItems(e.FullPath.ToString)
            If lstvwFolderContents.Items.Count > 0 Then
                If lstvwFolderContents.Items.Find(e.FullPath.ToString, False).Length > 0 Then lstviLocalItem = CType(lstvwFolderContents.Items.Find(e.FullPath.ToString, False)(0), CustomListviewItem_A)
                If IsNothing(lstviLocalItem) = False Then
                    lstviLocalItem.Remove()
                End If
            End If
        Else
            strFileSystemItemListview = ""
        End If
    End Sub

    ''' <summary>
    ''' Strips a single leading apostrophe and then any directory and extension. "'C:\Music\01
    ''' Song.mp3" becomes "C:\Music\01 Song.mp3" and then "01 Song". An empty string stays empty.
    ''' </summary>
    Public Shared Function funcParseStringForSorting(ByVal _Input As String) As String
        'Declare variables
        Dim _Output As String = _Input
        If Strings.Left(_Output, 1) = "'" Then _Output = Strings.Right(_Output, Len(_Output) - 1)

        _Output = Path.GetFileNameWithoutExtension(_Output)
        Return _Output
    End Function

End Class
