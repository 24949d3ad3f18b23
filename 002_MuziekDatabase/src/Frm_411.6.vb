' Backs the folder-contents list of a file-browser form: it plays the selected tracks, opens a
' track-detail form, and cuts, copies and pastes audio files. To play, it builds a list of track
' IDs, taken from the database for one folder row or from file paths for file rows, and hands that
' list to an open or newly created Frm_013 child of Frm_000. Cut and copy fill the shared
' lstClipboard with class_clipboard records. Paste then walks that list, moves or copies each file
' into the target directory, updates the database for moved tracks that have a checked sync
' status, and inserts or removes list rows. File system watchers are switched off around a paste,
' and once the paste ends the clipboard is emptied and the paste button disabled.
Imports System.IO
Imports System.ComponentModel
Imports System.Collections.Specialized
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_411
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives the list index of every row selected during a cut, folder rows included.
    ''' </summary>
    Private lstOfCutItems As List(Of Integer)

    ''' <summary>
    ''' Builds a playlist from the selection and hands it to the player form. A lone folder row is
    ''' expanded through TBL_503 into its tracks in track-number order, with only TrackID set. File
    ''' rows are kept only when the path in their Tag exists. An empty result shows error 30043
    ''' instead of opening anything.
    ''' </summary>
    Public Sub subLocalPlayTracks(_lvcol As ListView.SelectedListViewItemCollection)
        Dim strFilename As String = ""
        Dim blFileExists As Boolean = True
        Dim ALBUM_ID As Integer
        Dim lqrOutputLookup As New qryOutputLookUp
        Dim qryOutputTracks As qryOutputDataSet
        Dim strSQLGetTracks As String

        ' Sets the wait cursor on this form and on the MDI parent, then sleeps 50 ms before the
        ' work that may be slow.
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        System.Threading.Thread.Sleep(50)

        Dim lstOfPlaylistItems As New List(Of Frm_013.classPlaylistItem)

        ' Only exactly one selected folder row takes the album route. Any other selection,
        ' including a folder among other rows, goes through the per-item branch, where a row
        ' survives only if CheckFileExistence accepts its Tag.
        If _lvcol.Count = 1 AndAlso DirectCast(_lvcol(0), CustomListviewItem_A).FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER Then
            qryOutputTracks = New qryOutputDataSet
            Dim litem As CustomListviewItem_A = DirectCast(_lvcol(0), CustomListviewItem_A)
            ALBUM_ID = litem.AlbumID

            strSQLGetTracks = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.ALBUM_ID = " & ALBUM_ID & " ORDER BY TBL_503.TRACKNUMMER;"
            ' A non-zero intReturnvalue or zero rows leaves the list empty, which ends in error
            ' 30043 below.
            qryOutputTracks = qryGetDataSet(strSQLGetTracks, blConnectStatus, pub_DB_Server_Type, "Not specified")

            If qryOutputTracks.intReturnvalue = 0 Then
                If qryOutputTracks.dsResults.Tables(0).Rows.Count > 0 Then
                    For Each row As DataRow In qryOutputTracks.dsResults.Tables(0).Rows
                        Dim clsItem As New Frm_013.classPlaylistItem
                        clsItem.TrackID = CInt(row("TRACK_ID"))
                        clsItem.FileName = ""
                        lstOfPlaylistItems.Add(clsItem)
                    Next
                End If
            End If
        Else
            ' The playlist follows the order of the selected-items collection, and rows whose file
            ' is missing are skipped without a message.
            For Each litem As CustomListviewItem_A In _lvcol
                If CheckFileExistence(CStr(litem.Tag)) = True Then
                    Dim clsItem As New Frm_013.classPlaylistItem
                    clsItem.TrackID = litem.TrackID
                    clsItem.FileName = CStr(litem.Tag)
                    lstOfPlaylistItems.Add(clsItem)
                End If
            Next
        End If

        If lstOfPlaylistItems.Count > 0 Then
            ' Clears the shared frmAudioPlayer and then scans Application.OpenForms by Name; if
            ' several forms match, the last one found is used.
            frmAudioPlayer = Nothing

            Dim frm As Form
            For Each frm In Application.OpenForms
                If frm.Name = "Frm_013" Then
                    frmAudioPlayer = CType(frm, Frm_013)
                End If
            Next frm

            ' In both branches the playlist is assigned before StartUp. An open player gets
            ' StartUp(False). A new one is first made a non-top-level MDI child of Frm_000 and
            ' shown, then gets StartUp(True).
            If IsNothing(frmAudioPlayer) = False Then
                frmAudioPlayer.interface_ListPlaylistItems = lstOfPlaylistItems

                frmAudioPlayer.StartUp(False)
            Else
                frmAudioPlayer = New Frm_013

                frmAudioPlayer.interface_ListPlaylistItems = lstOfPlaylistItems

                frmAudioPlayer.TopLevel = False
                frmAudioPlayer.MdiParent = Frm_000
                frmAudioPlayer.Show()

                frmAudioPlayer.StartUp(True)
            End If

            ' The cursor is restored on both outcomes, before the error dialog in the empty case.
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
        Else
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            'There are no items to play
            ErrorHandling(30043, Me.Text, Me, "")
        End If
    End Sub

    Private Sub tsmiSpeelAudiobestand_Click(sender As Object, e As EventArgs) Handles tsmiSpeelAudiobestand.Click
        subLocalPlayTracks(lstvwFolderContents.SelectedItems)
    End Sub

    ''' <summary>
    ''' Opens or raises the detail form for one track. A Nothing row or a TrackID of 0 does nothing.
    ''' Otherwise TBL_503 is checked for the ID: return value 0 with a non-zero result opens the
    ''' form, 0 with a zero result or 2 shows 30128, 1 marks the connection as lost, and any other
    ''' value does nothing.
    ''' </summary>
    Public Sub subLocalOpenFormTrackInfo(_lstviX As CustomListviewItem_A)
        Dim TRACK_ID As Integer
        Dim lqrOutputLookup As New qryOutputLookUp

        If IsNothing(_lstviX) = False Then
            TRACK_ID = _lstviX.TrackID
        Else
            TRACK_ID = 0
        End If

        If TRACK_ID <> 0 Then
            lqrOutputLookup = qryDoLookUp("TRACK_ID", "TBL_503", "TRACK_ID = " & TRACK_ID, blConnectStatus)
            If lqrOutputLookup.intReturnvalue = 0 Then
                ' NZ_int falls back to 0, so an empty lookup result is treated as a track that was
                ' not found.
                If NZ_int(lqrOutputLookup.strResult, 0) <> 0 Then
                    Me.Cursor = Cursors.WaitCursor
                    Frm_000.Cursor = Cursors.WaitCursor
                    System.Threading.Thread.Sleep(50)

                    'Controleren of het form al geopend is:
                    Dim blAlreadyOpen = False
                    Dim frm As Form
                    ' Keeps one detail form per track: an open Frm_203 whose interface_intTrackID
                    ' matches is brought to the front instead of opening a second one.
                    For Each frm In Application.OpenForms
                        If frm.Name = "Frm_203" Then
                            If CType(frm, Frm_203).interface_intTrackID = TRACK_ID Then
                                frm.BringToFront()
                                blAlreadyOpen = True
                                Exit For
                            End If
                        End If
                    Next
                    If blAlreadyOpen = False Then
                        'Open form track info:
                        Dim frmEditTrack As New Frm_203

                        ' The new form gets the same ID as both the viewed and the edited track,
                        ' plus a reference back to this form.
                        frmEditTrack.interface_intTrackID = TRACK_ID
                        frmEditTrack.interface_intEditingTrackID = TRACK_ID
                        frmEditTrack.interface_frmCallingForm = Me
                        frmEditTrack.MdiParent = Frm_000
                        frmEditTrack.Show()
                    End If

                    Me.Cursor = Cursors.Arrow
                    Frm_000.Cursor = Cursors.Arrow
                Else
                    Me.Cursor = Cursors.Arrow
                    Frm_000.Cursor = Cursors.Arrow
                    'Track information can not be found
                    ErrorHandling(30128, Me.Text, Me, "")
                End If
            ElseIf lqrOutputLookup.intReturnvalue = 2 Then
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                'Track information can not be found
                ErrorHandling(30128, Me.Text, Me, "")
            ElseIf lqrOutputLookup.intReturnvalue = 1 Then
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ' Sets the shared connection flags before the 30301 message is raised.
                blDatabaseConnectionLost = True
                blConnectStatus = True
                'Database connection lost. Please restart the program.
                ErrorHandling(30301, Me.Text, Me, "")
            End If
        End If
    End Sub

    Private Sub tsmiTrackInfo_Click(sender As Object, e As EventArgs) Handles tsmiTrackInfo.Click
        ' Needs at least one selected row; only the first selected row is passed on.
        subLocalOpenFormTrackInfo(DirectCast(lstvwFolderContents.SelectedItems(0), CustomListviewItem_A))
    End Sub

    ''' <summary>
    ''' Handles completion of bgwGetFolderSyncStatus by clearing the action text in the status
    ''' strip.
    ''' </summary>
    Private Sub bgwSyncStatus_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgwGetFolderSyncStatus.RunWorkerCompleted
        tsslAction.Text = ""
    End Sub

    ''' <summary>
    ''' Replaces the clipboard with CUT records. The loop reads the list's own SelectedItems; the
    ''' parameter is only checked for Nothing, and when it is Nothing nothing happens, whatever
    ''' _trndX holds.
    ''' </summary>
    Public Sub subLocalActionCut(_lstvicol As ListView.SelectedListViewItemCollection, _trndX As CustomTreeNode_A)
        lstClipboard.Clear()
        If Not IsNothing(_lstvicol) Then
            For Each item As CustomListviewItem_A In lstvwFolderContents.SelectedItems
                If item.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE Then
                    Dim objCB = New class_clipboard
                    objCB.Action = "CUT"
                    objCB.TrackID = item.TrackID
                    objCB.FullName = CStr(item.Tag)
                    objCB.Name = item.Text
                    ' The date and size columns are carried over as display text, so a paste can
                    ' rebuild the row without reading the file again.
                    objCB.LastWriteTime = item.SubItems(1).Text
                    objCB.Size = item.SubItems(2).Text
                    objCB.SyncStatus = item.SyncStatus
                    lstClipboard.Add(objCB)
                    ' Greys out cut file rows until the paste rebuilds or removes them.
                    item.ForeColor = SystemColors.InactiveCaption
                End If

                ' Runs for every selected row, folder rows included, even though only file rows
                ' reach the clipboard.
                lstOfCutItems.Add(item.Index)
            Next
            ' Paste is enabled whenever the collection is not Nothing, even if no file row was
            ' added.
            tsbtnPaste.Enabled = True
        ElseIf Not IsNothing(_trndX) Then
        End If
    End Sub

    ''' <summary>
    ''' Works like a cut but writes COPY records with TrackID 0, leaves row colours unchanged, and
    ''' enables paste only when at least one row is selected.
    ''' </summary>
    Public Sub subLocalActionCopy(_lstvicol As ListView.SelectedListViewItemCollection, _trndX As CustomTreeNode_A)
        lstClipboard.Clear()

        If lstvwFolderContents.SelectedItems.Count > 0 Then
            For Each item As CustomListviewItem_A In lstvwFolderContents.SelectedItems
                If item.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE Then
                    Dim objCB = New class_clipboard
                    objCB.Action = "COPY"
                    objCB.TrackID = 0
                    objCB.FullName = CStr(item.Tag)
                    objCB.Name = item.Text
                    objCB.LastWriteTime = item.SubItems(1).Text
                    objCB.Size = item.SubItems(2).Text
                    objCB.SyncStatus = item.SyncStatus
                    lstClipboard.Add(objCB)
                End If
            Next
            tsbtnPaste.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while a row label is being edited. Otherwise the watchers are turned off, the
    ''' files are pasted, the status strip is updated, and only then are the watchers turned back
    ''' on, so the form's own file changes happen while the watchers are off.
    ''' </summary>
    Public Sub subLocalActionPaste(_TargetDirectory As String)
        If blListviewItemCurrentlyBeingEdited = False Then
            subLocalEnableOrDisableFileSystemWatchers(False)

            subPasteFiles(_TargetDirectory)

            subUpdateStatusTrip()

            subLocalEnableOrDisableFileSystemWatchers(True)
        End If
    End Sub


    Private Sub tsmiFileCut_Click(sender As Object, e As EventArgs) Handles tsmiFileCut.Click
        subLocalActionCut(lstvwFolderContents.SelectedItems, Nothing)
    End Sub

    Private Sub tsmiFilePaste_Click(sender As Object, e As EventArgs) Handles tsmiFilePaste.Click
        Dim blAllowAction As Boolean
        Dim TargetDirectory As String
        Dim litem As CustomListviewItem_A
        ' The target directory is the FilePath of the first selected row, so at least one row must
        ' be selected.
        litem = CType(lstvwFolderContents.SelectedItems(0), CustomListviewItem_A)

        TargetDirectory = litem.FilePath
        ' blAllowAction ends True when any row in the list has IsBronMap set, and True blocks the
        ' paste with error 30109. When the paste goes ahead, the right-click flag is cleared first
        ' so pasted rows are inserted into the list.
        For Each litem In lstvwFolderContents.Items
            If litem.IsBronMap = True Then
                blAllowAction = True
                Exit For
            End If
        Next
        If blAllowAction = False Then
            blPasteViaRightMouseClick = False
            subLocalActionPaste(TargetDirectory)
        Else
            'You can not paste items in the driver folder where this program is started from: 
            ErrorHandling(30109, "MuziekDatabase Verkenner", Me, "")
        End If
    End Sub

    ''' <summary>
    ''' Pastes every clipboard record into _TargetDirectory. intFilesCopied holds the number of
    ''' records, intFilesMissedCounter counts successes, and intFilesNotCopiedCounter counts
    ''' failures. For example, with 5 records and 2 failures these end at 5, 3 and 2.
    ''' </summary>
    Public Sub subPasteFiles(_TargetDirectory As String)
        Dim blPasteSucceeded As Boolean
        Dim strSourceFileName As String
        Dim lviItemToFocus As ListViewItem
        Dim fillstcol As New StringCollection
        Dim blCheckForError As Boolean = False
        Dim blCheckForErrorCommon As Boolean = False
        Dim intFilesMissedCounter As Integer = 0
        Dim intFilesNotCopiedCounter As Integer = 0
        Dim intFilesCopied As Integer = 0
        Dim blcheckIfSourceDirIsCurrentDirTreeview As Boolean

        ' The normalised directory is joined directly to each file name to form the destination
        ' path.
        Dim BASIS_MAP As String = ReturnUniformPad(_TargetDirectory)


        intFilesCopied = lstClipboard.Count

        ' True when the tree's selected node Name equals the path text box; a right-click paste
        ' then still adds rows to the list.
        If trvwFolders.SelectedNode.Name = txtFullPath.Text Then
            blcheckIfSourceDirIsCurrentDirTreeview = True
        Else
            blcheckIfSourceDirIsCurrentDirTreeview = False
        End If

        For Each objCB As class_clipboard In lstClipboard
            ' The wait cursor is set for each record and reset at the end of each pass.
            Me.Cursor = Cursors.WaitCursor
            Frm_000.Cursor = Cursors.WaitCursor
            System.Threading.Thread.Sleep(50)

            If objCB.Action = "CUT" Then
                Dim result As New _Mod_FileSystem.classCopyResult

                Dim strSource As String = objCB.FullName
                strSourceFileName = objCB.Name
                ' On success (intCopyResult 0), the path and name reported by the move are written
                ' back into the record, so the database step and the new row use them.
                result = _Mod_FileSystem.funcMoveFile(strSource, BASIS_MAP & objCB.Name)

                If result.intCopyResult = 0 Then
                    objCB.FullName = result.strFullPath
                    objCB.Name = result.strFilename
                    blCheckForError = True
                Else
                    blCheckForError = False
                End If

                If blCheckForError = True Then
                    ' Only moves with sync status CHECKED_ALBUMCOVER or CHECKED_AUDIO_MATCH update
                    ' the database (new path, old path). A return of 0 counts as success, and 1 or
                    ' 2 count as failure; every other status needs no update.
                    If objCB.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_ALBUMCOVER _
                        Or objCB.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH Then
                        Select Case funcRenameFileUpdateDatabase(BASIS_MAP & objCB.Name, strSource)
                            Case 0
                                blCheckForErrorCommon = True
                            Case 1
                                blCheckForErrorCommon = False
                            Case 2
                                blCheckForErrorCommon = False
                        End Select
                    Else
                        blCheckForErrorCommon = True
                    End If

                    ' If the database update failed, the file is moved back from its new path to
                    ' strSource and counted as not copied, so the disk location matches the
                    ' database again.
                    If blCheckForErrorCommon = True Then
                        intFilesMissedCounter += 1
                        blPasteSucceeded = True
                    Else
                        'Second undo because of database file error.
                        'Undo file move.
                        result = _Mod_FileSystem.funcMoveFile(BASIS_MAP & objCB.Name, strSource)
                        intFilesNotCopiedCounter += 1
                        blPasteSucceeded = False
                    End If
                Else
                    intFilesNotCopiedCounter += 1
                    blPasteSucceeded = False
                End If

            ElseIf objCB.Action = "COPY" Then
                Dim result24 As New _Mod_FileSystem.classCopyResult

                ' A copy has no database step. On success the reported path and name replace the
                ' record's, just as for a move.
                result24 = _Mod_FileSystem.funcCopyFile(objCB.FullName, BASIS_MAP & objCB.Name)
                If result24.intCopyResult = 0 Then
                    objCB.FullName = result24.strFullPath
                    objCB.Name = result24.strFilename
                    intFilesMissedCounter += 1
                    blPasteSucceeded = True
                Else
                    intFilesNotCopiedCounter += 1
                    blPasteSucceeded = False
                End If
            End If

            ' And binds tighter than Or, so a row is added only when the paste succeeded and
            ' either the paste was not a right-click or the source folder is the one shown. For
            ' example, a successful right-click paste into another folder skips this branch and
            ' goes to the ElseIf.
            If blPasteSucceeded = True And blPasteViaRightMouseClick = False Or blPasteSucceeded = True And blcheckIfSourceDirIsCurrentDirTreeview = True Then

                'Audiobestand toevoegen aan listview:
                Dim LstVI As New CustomListviewItem_A
                LstVI.TrackID = objCB.TrackID
                LstVI.Tag = objCB.FullName
                LstVI.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE

                LstVI.Text = objCB.Name
                LstVI.SubItems.Add(objCB.LastWriteTime)
                LstVI.SubItems.Add(objCB.Size)

                'Audio_Bestand heeft een imagekey nodig om het juiste plaatje te laden
                'Die afbeelding is een bestandicoon van het soort audiobestand
                'Hier wordt de extensie gepakt en aan de imagekey gekoppeld
                If ImageList2.Images.ContainsKey(Path.GetExtension(objCB.FullName)) = False Then
                    ' Each extension gets its file icon once and caches it in ImageList2 under the
                    ' extension, which is then used as the row's ImageKey.
                    Dim icon() As Icon = _Mod_FileSystem.GetIcons(objCB.FullName)
                    If Not IsNothing(icon(0)) Then
                        ImageList2.Images.Add(Path.GetExtension(objCB.FullName), icon(0).ToBitmap)
                    End If
                End If
                LstVI.ImageKey = Path.GetExtension(objCB.FullName)

                ' A cut row keeps its status, coloured red for CHECKED_NO_MATCH, green for
                ' CHECKED_AUDIO_MATCH and black otherwise. A copy turns NOT_CHECKED into
                ' CHECKED_AUDIO_NO_MATCH and is always red.
                If objCB.Action = "CUT" Then
                    LstVI.SyncStatus = objCB.SyncStatus
                    Select Case objCB.SyncStatus
                        Case CustomListviewItem_A.enumSyncStatus.CHECKED_NO_MATCH
                            LstVI.ForeColor = Color.Red
                        Case CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH
                            LstVI.ForeColor = Color.Green
                        Case Else
                            LstVI.ForeColor = Color.Black
                    End Select
                ElseIf objCB.Action = "COPY" Then
                    Select Case objCB.SyncStatus
                        Case CustomListviewItem_A.enumSyncStatus.NOT_CHECKED
                            LstVI.SyncStatus = CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_NO_MATCH
                        Case Else
                            LstVI.SyncStatus = objCB.SyncStatus
                    End Select
                    LstVI.ForeColor = Color.Red
                End If


                lstvwFolderContents.SelectedItems.Clear()

                Dim insertindex As Integer = 0
                ' Gets the row's sorted position. LstVI is not in a list yet, so its Index is -1.
                ' An index equal to Count means the row is appended.
                insertindex = funcLocalGetInsertIndexOfListviewItem(LstVI.Text, LstVI.FolderContentType, LstVI.Index, lstvwFolderContents, Nothing)

                If lstvwFolderContents.Items.Count > 0 Then
                    If insertindex = lstvwFolderContents.Items.Count Then
                        lstvwFolderContents.Items.Add(LstVI)
                    Else
                        lstvwFolderContents.Items.Insert(insertindex, LstVI)
                    End If
                Else
                    lstvwFolderContents.Items.Add(LstVI)
                End If

                LstVI.EnsureVisible()
                ' Selection goes through the row's new index, which is valid only after the
                ' insert.
                lstvwFolderContents.Items.Item(LstVI.Index).Selected = True

                lstvwFolderContents.FocusedItem = LstVI
                lviItemToFocus = LstVI

                ' Folder, file and album-cover lists are reloaded for the tree's selected node
                ' after every pasted file. The file sync worker is started only if it is not
                ' already running.
                subGetHarddiskAudioFolderList(ReturnUniformPad(CStr(trvwFolders.SelectedNode.Tag)))
                subGetHarddiskAudioFileList(False, CStr(trvwFolders.SelectedNode.Tag))
                subGetAlbumCoverList()

                If bgwGetFileSyncStatus.IsBusy <> True Then
                    bgwGetFileSyncStatus.RunWorkerAsync()
                End If

                lstvwFolderContents.Focus()
                LstVI = Nothing
            ElseIf blPasteSucceeded = True And blPasteViaRightMouseClick = True Then
                If objCB.Action = "CUT" Then
                    'Remove file from listview
                    Dim litem2 As ListViewItem
                    ' After a right-click cut, the source row is found by its name from before the
                    ' move. Focus moves to the previous row when the source row was last and to
                    ' the next row otherwise, but only when more than one row exists.
                    litem2 = lstvwFolderContents.FindItemWithText(strSourceFileName)
                    If Not IsNothing(litem2) Then
                        If lstvwFolderContents.Items.Count > 1 Then
                            If litem2.Index = lstvwFolderContents.Items.Count - 1 Then
                                lviItemToFocus = lstvwFolderContents.Items(litem2.Index - 1)
                            Else
                                lviItemToFocus = lstvwFolderContents.Items(litem2.Index + 1)
                            End If
                        End If
                        litem2.Remove()
                    End If
                End If
                ' Gives the tree selection back to the node that was right-clicked.
                trvwFolders.SelectedNode = trnRightMouseClick
            End If

            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
        Next

        ' Resets the flag after every paste, so the next paste adds rows by default.
        blPasteViaRightMouseClick = False

        Dim objFirstClipboardItem As class_clipboard
        ' After a cut, judged by the first record, one row is selected: lviItemToFocus if it is
        ' still listed (a removed row has Index -1), otherwise row 0. It is then handled like a
        ' click. An empty list resets the details as for a folder instead.
        If lstClipboard.Count > 0 Then
            objFirstClipboardItem = lstClipboard(0)
            If objFirstClipboardItem.Action = "CUT" Then
                lstvwFolderContents.SelectedItems.Clear()

                If lstvwFolderContents.Items.Count > 0 Then
                    If IsNothing(lviItemToFocus) = False Then
                        If lviItemToFocus.Index <> -1 Then
                            lstvwFolderContents.Items(lviItemToFocus.Index).Selected = True
                        Else
                            lstvwFolderContents.Items(0).Selected = True
                        End If
                    Else
                        lstvwFolderContents.Items(0).Selected = True
                    End If

                    subLocalHandleListviewClick()
                Else
                    subInitializeAlbumOrTrackDetails(CustomListviewItem_A.enumFolderContentType.FOLDER, CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH)
                End If
            End If
        End If

        ' No failures shows no message. A single record that failed gets the singular warning. Two
        ' or more records with at least one failure report a count. The wording, copied or moved,
        ' follows the first record's Action.
        If intFilesNotCopiedCounter = 0 Then
            'No errors occured
            If lstClipboard.Count > 0 Then
                If lstClipboard(0).Action = "COPY" Then
                    'Geen foutmelding nodig
                ElseIf lstClipboard(0).Action = "CUT" Then
                    'Geen foutmelding nodig
                End If
            End If

        ElseIf intFilesNotCopiedCounter = 1 And (intFilesCopied - 1) = 0 Then
            'Only one file is selected to be pasted elswhere.
            'That file is not copied due to an error. 
            If lstClipboard(0).Action = "COPY" Then
                'Foutmelding 'Niet alle items zijn gekopieerd!'
                CustomMessagebox(Me.Text, Me, "Eén bestanden is niet gekopieerd!", Mod_Foutafhandeling.enumButtonType.TypeOK, Mod_Foutafhandeling.enumIconType.TypeWarning)
            ElseIf lstClipboard(0).Action = "CUT" Then
                'Foutmelding 'Niet alle items zijn verplaatst!'
                CustomMessagebox(Me.Text, Me, "Eén bestanden is niet verplaatst!", Mod_Foutafhandeling.enumButtonType.TypeOK, Mod_Foutafhandeling.enumIconType.TypeWarning)
            Else

            End If

        ElseIf intFilesNotCopiedCounter >= 1 And (intFilesCopied - 1) > 0 Then
            'Two or more files are selected to be pasted elswhere.
            'Some files are not pasted due to errors.

            Dim intTotalFilesNotCopied = intFilesCopied - intFilesMissedCounter
            ' The count is records minus successes; with 5 records of which 3 succeeded, the
            ' message reports 2.
            If lstClipboard(0).Action = "COPY" Then
                'Foutmelding 'Niet alle items zijn gekopieerd!'
                CustomMessagebox(Me.Text, Me, intTotalFilesNotCopied & " bestanden zijn niet gekopieerd!", Mod_Foutafhandeling.enumButtonType.TypeOK, Mod_Foutafhandeling.enumIconType.TypeWarning)
            ElseIf lstClipboard(0).Action = "CUT" Then
                'Foutmelding 'Niet alle items zijn verplaatst!'
                CustomMessagebox(Me.Text, Me, intTotalFilesNotCopied & " bestanden zijn niet verplaatst!", Mod_Foutafhandeling.enumButtonType.TypeOK, Mod_Foutafhandeling.enumIconType.TypeWarning)
            Else

            End If
        End If

        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

        ' Every paste empties the clipboard and disables the paste button, so a cut or copy can be
        ' pasted only once.
        lstClipboard.Clear()
        tsbtnPaste.Enabled = False

        lstvwFolderContents.Focus()
    End Sub

    Private Sub tsmiFileCopy_Click(sender As Object, e As EventArgs) Handles tsmiFileCopy.Click
        subLocalActionCopy(lstvwFolderContents.SelectedItems, Nothing)
        ' Needs at least one selected row, whose first row is stored in the paste menu item's Tag.
        tsmiFilePaste.Tag = lstvwFolderContents.SelectedItems(0)
    End Sub

    ''' <summary>
    ''' Ignored on the root node. Ctrl+V pastes into the directory held in the selected node's Name,
    ''' with the watchers off around it as in subLocalActionPaste, and F5 refreshes the folder
    ''' contents.
    ''' </summary>
    Private Sub trvwFolders_KeyUp(sender As Object, e As KeyEventArgs) Handles trvwFolders.KeyUp
        Dim trnx As CustomTreeNode_A

        trnx = CType(trvwFolders.SelectedNode, CustomTreeNode_A)
        If trnx.IsRootNode = False Then
            If e.KeyCode = Keys.V And e.Control = True Then
                subLocalEnableOrDisableFileSystemWatchers(False)

                subPasteFiles(trnx.Name)

                subUpdateStatusTrip()

                subLocalEnableOrDisableFileSystemWatchers(True)
            ElseIf e.KeyCode = Keys.F5 Then
                subRefreshFolderContents()
            End If
        End If
    End Sub

    Public Sub subLocalSelectAll()
        ' blPasteViaRightMouseClick stays True while selection changes in the loop, so any handler
        ' that reads it during those changes sees True; it is False again afterwards.
        blPasteViaRightMouseClick = True
        For Each litem As ListViewItem In lstvwFolderContents.Items
            litem.Selected = True
        Next litem
        blPasteViaRightMouseClick = False


        ' Singular text for one selected row, plural for more, empty for none.
        If lstvwFolderContents.SelectedItems.Count = 1 Then
            tsslCountOfSelectedItems.Text = lstvwFolderContents.SelectedItems.Count & " item geselecteerd"
        ElseIf lstvwFolderContents.SelectedItems.Count > 1 Then
            tsslCountOfSelectedItems.Text = lstvwFolderContents.SelectedItems.Count & " items geselecteerd"
        Else
            tsslCountOfSelectedItems.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same as select-all but deselects every row; the count is then 0, so the status text ends up
    ''' empty.
    ''' </summary>
    Public Sub subLocalSelectNothing()
        blPasteViaRightMouseClick = True
        For Each litem As ListViewItem In lstvwFolderContents.Items
            litem.Selected = False
        Next litem
        blPasteViaRightMouseClick = False

        If lstvwFolderContents.SelectedItems.Count = 1 Then
            tsslCountOfSelectedItems.Text = lstvwFolderContents.SelectedItems.Count & " item geselecteerd"
        ElseIf lstvwFolderContents.SelectedItems.Count > 1 Then
            tsslCountOfSelectedItems.Text = lstvwFolderContents.SelectedItems.Count & " items geselecteerd"
        Else
            tsslCountOfSelectedItems.Text = ""
        End If
    End Sub

    Private Sub tsmiFileSelectAll_Click(sender As Object, e As EventArgs) Handles tsmiFileSelectAll.Click
        subLocalSelectAll()
    End Sub

    ''' <summary>
    ''' On every close of the context menu all its items are enabled again, so any disabling done
    ''' before it opened lasts only while it is shown.
    ''' </summary>
    Private Sub cmsListviewItem_Closed(sender As Object, e As ToolStripDropDownClosedEventArgs) Handles cmsListviewItem.Closed
        tsmiFileArtistInfo.Enabled = True
        tsmiTrackInfo.Enabled = True
        tsmiFileCopy.Enabled = True
        tsmiFileCut.Enabled = True
        tsmiFileDelete.Enabled = True
        tsmiFilePaste.Enabled = True
        tsmiFileRename.Enabled = True
        tsmiFileSelectAll.Enabled = True
        tsmiFolderNew.Enabled = True
    End Sub
End Class
