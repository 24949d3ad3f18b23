' Shows database details for the album folders and audio files in a folder browser, and opens the
' related artist, album and audio player forms. Context-menu handlers pass either a
' CustomListviewItem_A or a CustomTreeNode_A to shared routines. Those routines read the artist or
' album ID from the object and either bring an open MDI child with the same ID to the front or
' create a new one under Frm_000. Track details and durations are cached on the list item through
' DatabaseDetailsFetched and TrackDurationDone, so selecting the same item again skips the query.
' The timer handlers turn themselves off on their first tick, so each runs once per enable; the
' item to act on comes from the timer's Tag or from a form-level field.
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_411
    Inherits System.Windows.Forms.Form

#Region "Class level declarations"

    ''' <summary>
    ''' One-shot timers whose Tag holds the CustomListviewItem_A to select and edit; their Tick
    ''' handlers read it back.
    ''' </summary>
    Friend WithEvents tmrShiftTab As System.Windows.Forms.Timer
    Friend WithEvents tmrTab As System.Windows.Forms.Timer
    ''' <summary>
    ''' The lbl* labels hold values and the lblLabel* labels hold captions;
    ''' subInitializeAlbumOrTrackDetails shows or hides each caption together with its value.
    ''' </summary>
    Friend WithEvents lblTracktijd As System.Windows.Forms.Label
    Friend WithEvents lblLabelTracktijd As System.Windows.Forms.Label
    Friend WithEvents lblKwaliteit As System.Windows.Forms.Label
    Friend WithEvents lblUitvoering As System.Windows.Forms.Label
    Friend WithEvents lblTitel As System.Windows.Forms.Label
    Friend WithEvents lblArtiest As System.Windows.Forms.Label
    Friend WithEvents lblAudioBestandDuur As System.Windows.Forms.Label
    Friend WithEvents lblLabelAudioBestandDuur As System.Windows.Forms.Label
    Friend WithEvents lblGenre As System.Windows.Forms.Label
    Friend WithEvents lblLabelGenre As System.Windows.Forms.Label
    Friend WithEvents lblComponist As System.Windows.Forms.Label
    Friend WithEvents lblLabelComponist As System.Windows.Forms.Label
    Friend WithEvents lblJaar As System.Windows.Forms.Label

#End Region

#Region "Methods"
    ''' <summary>
    ''' When both arguments are given, the list item wins over the tree node. If neither is given or
    ''' the ID is 0, nothing happens and the cursors are left alone. Otherwise the ID is mapped
    ''' through GetAliasArtiestID. A 0 result falls back to the artist found through the track (list
    ''' item) or the album (tree node), which is mapped again. Only a final 0 reports error 30210.
    ''' </summary>
    Public Sub subLocalOpenFormArtistInfo(ByVal _lstviX As CustomListviewItem_A, ByVal _trndX As CustomTreeNode_A)
        Dim intArtist_ID_ As Integer
        Dim intTemp_Artist_ID As Integer
        Dim objOutputLookUp As New qryOutputLookUp


        If Not IsNothing(_lstviX) Then
            intArtist_ID_ = _lstviX.ArtiestID
        ElseIf Not IsNothing(_trndX) Then
            intArtist_ID_ = _trndX.ArtiestID
        Else
            intArtist_ID_ = 0
        End If

        ' An artist ID of 0 means no artist is linked, so the whole lookup is skipped.
        If intArtist_ID_ <> 0 Then
            Cursor = Cursors.WaitCursor
            Frm_000.Cursor = Cursors.WaitCursor
            System.Threading.Thread.Sleep(50)

            intTemp_Artist_ID = GetAliasArtiestID(intArtist_ID_, pub_DB_Server_Type)

            ' VB's And evaluates both sides, which is harmless here because IsNothing accepts
            ' Nothing.
            If intTemp_Artist_ID = 0 And Not IsNothing(_lstviX) Then

                Dim objClassTextboxSuggestionListArtist As New classTextboxSuggestionListArtist
                ' The "TRACK" or "ALBUM" argument tells GetArtiestFromAlbumOrTrack which kind of
                ' ID it gets: list items pass TrackID, tree nodes pass AlbumID.
                objClassTextboxSuggestionListArtist = GetArtiestFromAlbumOrTrack(_lstviX.TrackID, pub_DB_Server_Type, "TRACK")
                intTemp_Artist_ID = GetAliasArtiestID(objClassTextboxSuggestionListArtist.ARTIEST_ID, pub_DB_Server_Type)
            ElseIf intTemp_Artist_ID = 0 And Not IsNothing(_trndX) Then
                Dim objClassTextboxSuggestionListArtist As New classTextboxSuggestionListArtist
                objClassTextboxSuggestionListArtist = GetArtiestFromAlbumOrTrack(_trndX.AlbumID, pub_DB_Server_Type, "ALBUM")
                intTemp_Artist_ID = GetAliasArtiestID(objClassTextboxSuggestionListArtist.ARTIEST_ID, pub_DB_Server_Type)

            End If

            If intTemp_Artist_ID <> 0 Then
                Dim blFormFound As Boolean = False
                ' A form counts as a match only if both its Name and its artist ID match, so each
                ' artist gets at most one window from here and different artists get separate
                ' windows.
                For Each objForm As Form In Application.OpenForms
                    If objForm.Name = "Frm_325" Then
                        Dim Frm_325_Instance As Frm_325

                        Frm_325_Instance = CType(objForm, Frm_325)

                        If Frm_325_Instance.interface_intArtiestID = intTemp_Artist_ID Then
                            Frm_325_Instance.BringToFront()
                            blFormFound = True
                            Exit For
                        End If

                    End If
                Next

                If blFormFound = False Then
                    Dim objArtiestForm_325 As New Frm_325
                    ' A new artist form opens in Edit mode as an MDI child of Frm_000, with this
                    ' form registered as its caller.
                    objArtiestForm_325.interface_FormMode = enumFormMode.Edit
                    objArtiestForm_325.interface_intArtiestID = intTemp_Artist_ID
                    objArtiestForm_325.interface_frmCallingForm = Me
                    objArtiestForm_325.MdiParent = Frm_000
                    objArtiestForm_325.Show()
                End If
                ' The cursors are reset on both the found and not-found paths.
                Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
            Else
                Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                Call ErrorHandling(30210, Me.Text, Me, "")

            End If
        End If
    End Sub

    ''' <summary>
    ''' At least one item must be selected, because SelectedItems(0) throws on an empty selection.
    ''' </summary>
    Private Sub tsmiFileArtistInfo_Click(sender As System.Object, e As System.EventArgs) Handles tsmiFileArtistInfo.Click
        Dim atiFolder As New CustomListviewItem_A

        ' Fetching the item from Items by its own index gives the same object as SelectedItems(0),
        ' cast to CustomListviewItem_A.
        atiFolder = CType(lstvwFolderContents.Items.Item(lstvwFolderContents.SelectedItems(0).Index), CustomListviewItem_A)

        subLocalOpenFormArtistInfo(atiFolder, Nothing)

    End Sub

    ''' <summary>
    ''' Runs once after an in-place rename. The old full path comes from Tag; the new one is built
    ''' from the folder text and the edited item text. Work is done only when the two differ and the
    ''' old file has an extension: the extension is put back on the text, the item is moved to keep
    ''' name order, and the audio file check runs again.
    ''' </summary>
    Private Sub tmrUpdateFileName_Tick(sender As Object, e As EventArgs) Handles tmrUpdateFileName_A.Tick
        Dim strOldFileName As String
        Dim strNewFileName As String
        Dim strFileNameWithoutExtension As String
        Dim strFileName As String
        Dim strExtension As String
        Dim intNewIndex As Integer

        ' Turning the timer off first makes this a one-shot handler.
        tmrUpdateFileName_A.Enabled = False

        strOldFileName = System.IO.Path.GetFullPath(lstviListviewItemToBeRenamed.Tag)
        ' The edited text usually lacks the extension, because tmrUpdateFileName_B_Tick removed it
        ' before editing started.
        strNewFileName = System.IO.Path.GetFullPath(ReturnUniformPad(txtFullPath.Text) + lstviListviewItemToBeRenamed.Text)
        strFileNameWithoutExtension = System.IO.Path.GetFileNameWithoutExtension(lstviListviewItemToBeRenamed.Tag)
        strFileName = System.IO.Path.GetFileName(lstviListviewItemToBeRenamed.Tag)
        strExtension = System.IO.Path.GetExtension(lstviListviewItemToBeRenamed.Tag)

        ' Example: Tag "C:\Muziek\a.mp3" and edited text "b" give "C:\Muziek\b" against
        ' "C:\Muziek\a.mp3". They differ, so the text becomes "b.mp3". Keeping the name "a" still
        ' differs here, because the extension is absent from the new path.
        If strOldFileName <> strNewFileName Then
            If strExtension.Length > 0 Then
                ' Re-append the extnsion at the end of the modified filename for the listview item. This is to ensure that the filename in the listviewitem is equal to the real filename.
                lstviListviewItemToBeRenamed.Text = lstviListviewItemToBeRenamed.Text + strExtension
                '
                If sortColumn = 0 Or sortColumn = -1 Then
                    ' funcLocalGetInsertIndexOfListviewItem finds the target index from the new
                    ' text, the content type and the item's current index.
                    intNewIndex = funcLocalGetInsertIndexOfListviewItem(lstviListviewItemToBeRenamed.Text, lstviListviewItemToBeRenamed.FolderContentType,
                                                                        lstviListviewItemToBeRenamed.Index, lstvwFolderContents, Nothing)

                    If intNewIndex <> lstviListviewItemToBeRenamed.Index Then
                        ' Clearing the selection first means only the moved item ends up selected.
                        lstvwFolderContents.SelectedItems.Clear()

                        ' The flag is True only while the item is removed, re-inserted and
                        ' reselected, and is reset right after.
                        blPasteViaRightMouseClick = True
                        ' Remove the listviewitem from the (current) position ...
                        lstvwFolderContents.Items.Remove(lstviListviewItemToBeRenamed)
                        ' Re-insert the listviewitem to the new position ...
                        lstvwFolderContents.Items.Insert(intNewIndex, lstviListviewItemToBeRenamed)
                        '
                        lstviListviewItemToBeRenamed.EnsureVisible()
                        lstviListviewItemToBeRenamed.Selected = True
                        lstviListviewItemToBeRenamed.Focused = True
                        blPasteViaRightMouseClick = False
                    End If
                End If

                ' This check runs for every changed path that has an extension, whether or not the
                ' item was moved.
                subLocalCheckUnmatchedAndMissingAudioFile(lstviListviewItemToBeRenamed)

            End If
        Else
            ' Filename not changed AND NOT renamed -> no action required.
        End If
    End Sub
    ''' <summary>
    ''' Runs once before editing starts. If the selected item's text contains the extension from its
    ''' Tag path, the text is set to the bare file name; then the label edit begins. A selected item
    ''' is required.
    ''' </summary>
    Private Sub tmrUpdateFileName_B_Tick(sender As Object, e As EventArgs) Handles tmrUpdateFileName_B.Tick
        Dim strExtension As String
        Dim strFileNameWithoutExtension As String
        Dim strFileName As String
        Dim blExtensionFound As Boolean = False
        Dim objSender As CustomListviewItem_A

        tmrUpdateFileName_B.Enabled = False

        objSender = CType(lstvwFolderContents.SelectedItems(0), CustomListviewItem_A)

        ' Remove the filename extension out of the textbox when starting to rename the listview item.
        ' When using tagnames as labeltexts this is very clarifying for End-Users. This will not affect the tagname while saving the
        ' image file.
        strExtension = System.IO.Path.GetExtension(objSender.Tag)
        strFileName = System.IO.Path.GetFileName(objSender.Tag)
        strFileNameWithoutExtension = System.IO.Path.GetFileNameWithoutExtension(objSender.Tag)

        ' InStr matches the extension anywhere in the text, not only at the end. An empty
        ' extension also counts as found, because InStr returns 1 for an empty search string.
        If InStr(objSender.Text, strExtension) > 0 Then
            blExtensionFound = True
        Else
            blExtensionFound = False
        End If

        If blExtensionFound = True Then
            ' The new text comes from the Tag path, not from trimming the displayed text, so a
            ' label showing tag values is replaced by the real file name.
            lstvwFolderContents.SelectedItems(0).Text = System.IO.Path.GetFileNameWithoutExtension(lstvwFolderContents.SelectedItems(0).Tag)
        Else
            ' Extension not found in text. Don't remove the extension.
        End If

        lstvwFolderContents.SelectedItems(0).BeginEdit()
    End Sub
    ''' <summary>
    ''' Passing Nothing as the list item makes subLocalOpenFormArtistInfo use the tree node, with
    ''' the album-based fallback.
    ''' </summary>
    Private Sub tsmiFolderArtistInfo_Click(sender As System.Object, e As System.EventArgs) Handles tsmiFolderArtistInfo.Click

        subLocalOpenFormArtistInfo(Nothing, CType(trvwFolders.SelectedNode, CustomTreeNode_A))

    End Sub
    Private Sub tsmiFolderAlbumInfo_Click(sender As System.Object, e As System.EventArgs) Handles tsmiFolderAlbumInfo.Click
        '********************************************************************************************
        ' Description:  The function displays the form with album details.
        '
        ' Parameters:   - 
        '
        ' Returns:      - 
        '
        ' Changes:      - 
        '********************************************************************************************

        subLocalOpenFormAlbumInfo(Nothing, CType(trvwFolders.SelectedNode, CustomTreeNode_A))
    End Sub
    ''' <summary>
    ''' Same precedence rules as subLocalOpenFormArtistInfo, but the ID is not alias-mapped and no
    ''' error is shown. An album ID of 0 simply does nothing.
    ''' </summary>
    Public Sub subLocalOpenFormAlbumInfo(ByVal _lstviX As CustomListviewItem_A, ByVal _trndX As CustomTreeNode_A)
        '********************************************************************************************
        ' Description:  The function displays the form with album details.
        '
        ' Parameters:   - 
        '
        ' Returns:      - 
        '
        ' Changes:      - 
        '********************************************************************************************
        Dim intAlbumID As Integer

        If Not IsNothing(_lstviX) Then
            intAlbumID = _lstviX.AlbumID
        ElseIf Not IsNothing(_trndX) Then
            intAlbumID = _trndX.AlbumID
        Else
            intAlbumID = 0
        End If


        If intAlbumID <> 0 Then
            Me.Cursor = Cursors.WaitCursor
            Frm_000.Cursor = Cursors.WaitCursor
            System.Threading.Thread.Sleep(50)

            Dim blFormFound As Boolean = False
            For Each objForm As Form In Application.OpenForms
                ' A window is reused only if its Name is "Frm_243" and it already shows this album
                ' ID.
                If objForm.Name = "Frm_243" Then
                    Dim frmAlbumDocument As Frm_243

                    frmAlbumDocument = CType(objForm, Frm_243)

                    If frmAlbumDocument.interface_intAlbumID = intAlbumID Then
                        frmAlbumDocument.BringToFront()
                        blFormFound = True
                        Exit For
                    End If

                End If
            Next

            If blFormFound = False Then
                Dim objAlbumForm_243 As New Frm_243
                objAlbumForm_243.interface_intAlbumID = intAlbumID
                objAlbumForm_243.interface_frmCallingForm = Me
                objAlbumForm_243.MdiParent = Frm_000
                objAlbumForm_243.Show()
            End If

            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow

        End If
    End Sub
    Private Sub tsmiFileAlbumInfo_Click(sender As System.Object, e As System.EventArgs) Handles tsmiFileAlbumInfo.Click
        '********************************************************************************************
        ' Description:  The function displays the album information, for a selected album track, in Frm_243.
        '
        ' Parameters:   - 
        '
        ' Returns:      - 
        '
        ' Changes:      - 
        '********************************************************************************************

        subLocalOpenFormAlbumInfo(CType(lstvwFolderContents.SelectedItems(0), CustomListviewItem_A), Nothing)
    End Sub
    ''' <summary>
    ''' An empty result, or a failed query, reports error 30043. The cursors are set to Arrow on
    ''' both paths.
    ''' </summary>
    Public Sub subLocalPlayAlbum(ByVal _trndX As CustomTreeNode_A)
        '********************************************************************************************
        ' Description:  The procedure collects all tracks for a selected album and stores the track_id for each track in a list.
        '               The list is passed as parameter to the Audioplayer, where after the Audioplayer will start automatically playing
        '               each audiotrack.
        '
        ' Parameters:   - 
        '
        ' Returns:      - 
        '
        ' Changes:      - 
        '********************************************************************************************
        Dim lstPlaylistItems As New List(Of Frm_013.classPlaylistItem)
        Dim objOutputData As New qryOutputDataSet
        Dim strSelect As String
        Dim rowX As DataRow
        Dim objPlaylistItem As Frm_013.classPlaylistItem

        ' Ordering by DISC_OR_SIDE and then TRACKNUMMER plays the tracks in physical order. For
        ' example, disc 1 tracks 1–10 come before disc 2 track 1.
        strSelect = "SELECT TBL_503.TRACK_ID FROM TBL_503 " _
                    & "WHERE TBL_503.ALBUM_ID = " & _trndX.AlbumID & " " _
                    & "ORDER BY TBL_503.DISC_OR_SIDE, TBL_503.TRACKNUMMER;"

        ' A non-zero intReturnvalue leaves the list empty, which leads to the error branch below.
        objOutputData = qryGetDataSet(strSelect, blConnectStatus, pub_DB_Server_Type, "Not specified")

        If objOutputData.intReturnvalue = 0 Then
            If objOutputData.dsResults.Tables(0).Rows.Count > 0 Then
                For Each rowX In objOutputData.dsResults.Tables(0).Rows
                    objPlaylistItem = New Frm_013.classPlaylistItem
                    objPlaylistItem.TrackID = CInt(rowX("TRACK_ID"))
                    ' FileName is left empty, so each playlist item is identified only by TrackID.
                    objPlaylistItem.FileName = ""

                    lstPlaylistItems.Add(objPlaylistItem)
                Next
            End If
        End If

        ' Single document interface. It is not possible to start a second instance of Frm_013.
        If lstPlaylistItems.Count > 0 Then
            ' The form-level frmAudioPlayer is reset so that afterwards it refers to an open
            ' Frm_013 if there is one; if several match, the last one wins.
            frmAudioPlayer = Nothing

            For Each objForm As Form In Application.OpenForms
                If objForm.Name = "Frm_013" Then
                    frmAudioPlayer = CType(objForm, Frm_013)
                End If
            Next

            If Not IsNothing(frmAudioPlayer) Then
                ' An open player gets its list replaced and StartUp(False). A new player is shown
                ' first and then gets StartUp(True).
                frmAudioPlayer.interface_ListPlaylistItems = lstPlaylistItems
                frmAudioPlayer.StartUp(False)
            Else
                frmAudioPlayer = New Frm_013
                frmAudioPlayer.interface_ListPlaylistItems = lstPlaylistItems
                ' Prevent rendering problems:
                frmAudioPlayer.TopLevel = False
                frmAudioPlayer.MdiParent = Frm_000
                frmAudioPlayer.Show()
                frmAudioPlayer.StartUp(True)

            End If

            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
        Else
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            Call ErrorHandling(30043, Me.Text, Me, "")

        End If
    End Sub

    ''' <summary>
    ''' SelectedNode is converted implicitly to the CustomTreeNode_A parameter, so the node must be
    ''' of that type.
    ''' </summary>
    Private Sub tsmiFolderAfspelen_Click(sender As System.Object, e As EventArgs) Handles tsmiFolderAfspelen.Click

        subLocalPlayAlbum(trvwFolders.SelectedNode)

    End Sub
    ''' <summary>
    ''' If the item in Tag is not the first selected item, the selection is moved to it. For
    ''' example, with index 4 selected and Tag at index 5, the selection is cleared, 5 is selected,
    ''' and editing starts on 5.
    ''' </summary>
    Private Sub tmrShiftTab_Tick(sender As Object, e As EventArgs) Handles tmrShiftTab.Tick
        Dim objSender As CustomListviewItem_A

        tmrShiftTab.Enabled = False

        objSender = CType(tmrShiftTab.Tag, CustomListviewItem_A)

        If objSender.Index <> lstvwFolderContents.SelectedItems(0).Index Then
            lstvwFolderContents.SelectedItems.Clear()

            lstvwFolderContents.Items(objSender.Index).Selected = True
        End If

        lstvwFolderContents.Focus()
        objSender.BeginEdit()

    End Sub
    ''' <summary>
    ''' Same behaviour as tmrShiftTab_Tick; the two differ only in which timer was started.
    ''' </summary>
    Private Sub tmrTab_Tick(sender As Object, e As EventArgs) Handles tmrTab.Tick
        Dim objSender As CustomListviewItem_A

        tmrTab.Enabled = False

        objSender = CType(tmrTab.Tag, CustomListviewItem_A)

        If objSender.Index <> lstvwFolderContents.SelectedItems(0).Index Then
            lstvwFolderContents.SelectedItems.Clear()

            lstvwFolderContents.Items(objSender.Index).Selected = True
        End If

        lstvwFolderContents.Focus()
        objSender.BeginEdit()
    End Sub
    ''' <summary>
    ''' When the status is CHECKED_NO_MATCH nothing changes, so the labels keep their previous
    ''' content. Otherwise all value labels are cleared. FILE shows the composer, track time and
    ''' duration rows and puts Genre at Top 90. FOLDER hides those rows. Any other type only gets
    ''' the labels cleared.
    ''' </summary>
    Public Sub subInitializeAlbumOrTrackDetails(_Type As CustomListviewItem_A.enumFolderContentType, _SyncStatus As CustomListviewItem_A.enumSyncStatus)
        If _SyncStatus <> CustomListviewItem_A.enumSyncStatus.CHECKED_NO_MATCH Then
            lblArtiest.Text = ""
            lblTitel.Text = ""
            lblUitvoering.Text = ""
            lblComponist.Text = ""
            lblGenre.Text = ""
            lblKwaliteit.Text = ""
            lblJaar.Text = ""
            lblTracktijd.Text = ""
            lblAudioBestandDuur.Text = ""

            If _Type = CustomListviewItem_A.enumFolderContentType.FILE Then
                lblLabelComponist.Visible = True
                lblComponist.Visible = True
                lblLabelTracktijd.Visible = True
                lblTracktijd.Visible = True
                lblLabelAudioBestandDuur.Visible = True
                lblAudioBestandDuur.Visible = True
                lblLabelGenre.Top = 90
                lblGenre.Top = 90
            ElseIf _Type = CustomListviewItem_A.enumFolderContentType.FOLDER Then
                lblLabelComponist.Visible = False
                lblComponist.Visible = False
                lblLabelTracktijd.Visible = False
                lblTracktijd.Visible = False
                lblLabelAudioBestandDuur.Visible = False
                lblAudioBestandDuur.Visible = False
                ' Genre moves into the composer's slot. The composer label is only hidden and
                ' never moved, so its Top stays a fixed anchor; the FILE branch restores Genre to
                ' 90.
                lblLabelGenre.Top = lblLabelComponist.Top
                lblGenre.Top = lblComponist.Top
            End If
        End If
    End Sub


    ''' <summary>
    ''' Details are shown only when the currently selected item has the requested track ID, so a
    ''' late call for an item that is no longer selected does nothing apart from logging. With a
    ''' list item, its duration is also worked out and cached. With only a track ID, the selected
    ''' item is used and the duration label is left alone.
    ''' </summary>
    Public Sub subLocalGetTrackDetails(ByVal _lstviX As CustomListviewItem_A, ByVal _TrackID As Integer)

        Dim _lstviX2 As CustomListviewItem_A
        Dim objOutputDataSet As New qryOutputDataSet
        Dim strSelect As String
        Dim intTrackID As Integer
        Dim blProceed As Boolean = False
        Dim objStopWatch As Stopwatch = Stopwatch.StartNew
        Dim blDataRetrievedFromCache As Boolean = False

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        ' With nothing selected, _lstviX2 stays Nothing and blProceed stays False.
        If lstvwFolderContents.SelectedItems.Count > 0 Then
            _lstviX2 = CType(lstvwFolderContents.SelectedItems(0), CustomListviewItem_A)
        End If

        ' Example: the call is for track 7 but track 12 is now selected, so blProceed stays False.
        If Not IsNothing(_lstviX2) Then
            If Not IsNothing(_lstviX) Then
                ' User is navigating using the FolderView listview. 
                If _lstviX2.TrackID = _lstviX.TrackID Then
                    blProceed = True
                End If
            Else
                ' User is navigating using the FileView listview.               
                If _lstviX2.TrackID = _TrackID Then
                    blProceed = True
                End If
            End If
        End If

        If blProceed = True Then
            If Not IsNothing(_lstviX) Then
                ' Calculate the audio file duration.
                If _lstviX.TrackDurationDone = True Then
                    ' Duration has already been calculated. Skip to the next step.
                    lblAudioBestandDuur.Text = _lstviX.TrackDuration
                Else
                    ' Duration not calculated yet so do it.
                    Dim strTrackDuration As String

                    strTrackDuration = ""

                    ' After a database fetch, AudioTime is preferred. funcGetTrackDuration reads
                    ' the file only when AudioTime is Nothing and the Tag path is not empty.
                    ' Without a fetch, the file is always read.
                    If _lstviX.DatabaseDetailsFetched = True Then
                        If Not IsNothing(_lstviX.AudioTime) Then
                            strTrackDuration = _lstviX.AudioTime

                        Else
                            ' Only when the track duration was not in the database, search for it via BASS
                            If _lstviX.Tag.ToString.Length > 0 Then
                                strTrackDuration = funcGetTrackDuration(_lstviX.Tag)
                            End If
                        End If
                    Else

                        strTrackDuration = funcGetTrackDuration(_lstviX.Tag)

                    End If

                    ' TrackDurationDone is set even when the result is empty, so a failed duration
                    ' lookup is not retried on later selections.
                    If strTrackDuration.Length > 0 Then
                        _lstviX.TrackDuration = strTrackDuration
                        _lstviX.TrackDurationDone = True
                    Else
                        _lstviX.TrackDuration = ""
                        _lstviX.TrackDurationDone = True
                    End If

                    lblAudioBestandDuur.Text = _lstviX.TrackDuration

                End If

                intTrackID = _lstviX.TrackID

            Else
                ' In this path the selected item becomes the target, so later caching and label
                ' filling act on it.
                intTrackID = _TrackID
                _lstviX = _lstviX2
            End If

            ' A DatabaseDetailsFetched item reuses its stored fields and sends no query.
            If _lstviX.DatabaseDetailsFetched = True Then
                ' Data already retrieved from database, so no need to fetch again.
                blDataRetrievedFromCache = True
            Else
                blDataRetrievedFromCache = False
                ' The INNER JOINs require an artist, a title and a genre for the track. The RIGHT
                ' JOINs keep the track when the quality, composer or performance is missing.
                strSelect = "SELECT TBL_503.TRACK_ID, TBL_101.ARTIEST_ID, TBL_101.ARTIEST, TBL_102.TITEL, TBL_503.TRACKJAAR, TBL_103.COMPONIST, TBL_104.GENRE, TBL_503.TRACKTIJD, TBL_503.UITVOERING_ID, " _
                            & "TBL_106.KWALITEIT, TBL_113.UITVOERING " _
                            & "FROM TBL_113 RIGHT JOIN (TBL_103 RIGHT JOIN (TBL_106 RIGHT JOIN (TBL_104 INNER JOIN (TBL_102 INNER JOIN (TBL_101 INNER JOIN TBL_503 ON TBL_101.ARTIEST_ID = TBL_503.ARTIEST_ID) " _
                            & "ON TBL_102.TITEL_ID = TBL_503.TITEL_ID) ON TBL_104.GENRE_ID = TBL_503.GENRE_ID) ON TBL_106.KWALITEIT_ID = TBL_503.KWALITEIT_ID) ON TBL_103.COMPONIST_ID = TBL_503.COMPONIST_ID) " _
                            & "ON TBL_113.UITVOERING_ID = TBL_503.UITVOERING_ID " _
                            & "WHERE TBL_503.TRACK_ID = " & intTrackID

                objOutputDataSet = qryGetDataSet(strSelect, blConnectStatus, pub_DB_Server_Type, "Not specified")

                ' Get data from database.
                Select Case objOutputDataSet.intReturnvalue
                    ' Only a successful query that returns a row sets DatabaseDetailsFetched. With
                    ' zero rows the flag stays False, so the next selection queries again.
                    Case Is = 0
                        ' Succesful; proceed

                        If objOutputDataSet.dsResults.Tables(0).Rows.Count > 0 Then
                            Dim rowX As DataRow

                            rowX = objOutputDataSet.dsResults.Tables(0).Rows(0)

                            ' Store the track details into the variables ...
                            _lstviX.Artiest = CStr(rowX("ARTIEST"))
                            _lstviX.Titel = CStr(rowX("TITEL"))
                            _lstviX.Uitvoering = NZ_str(rowX("UITVOERING"), "")
                            _lstviX.Componist = NZ_str(rowX("COMPONIST"), "")
                            _lstviX.Genre = CStr(rowX("GENRE"))
                            _lstviX.Jaar = NZ_str(rowX("TRACKJAAR"), "")
                            _lstviX.Kwaliteit = NZ_str(rowX("KWALITEIT"), "")
                            _lstviX.TrackTime = ConvertTrackDurationFromIntegerToString(NZ_int(rowX("TRACKTIJD"), 0))

                            _lstviX.DatabaseDetailsFetched = True

                        End If
                        objOutputDataSet.dsResults.Dispose()

                    ' After an exception the labels below show whatever the item already held.
                    Case Is = 1
                        ' Exception thrown
                        blDatabaseConnectionLost = True

                    Case Is = 2
                        ' No records selected -> Exit
                End Select

            End If

            ' Display the variables
            lblArtiest.Text = Replace(_lstviX.Artiest, "&", "&&")
            lblTitel.Text = Replace(_lstviX.Titel, "&", "&&")
            lblUitvoering.Text = Replace(_lstviX.Uitvoering, "&", "&&")
            lblComponist.Text = Replace(_lstviX.Componist, "&", "&&")
            lblGenre.Text = Replace(_lstviX.Genre, "&", "&&")
            lblJaar.Text = _lstviX.Jaar
            lblKwaliteit.Text = Replace(_lstviX.Kwaliteit, "&", "&&")
            lblTracktijd.Text = _lstviX.TrackTime

            If Not IsNothing(_lstviX2) Then
                ' If the artist shown differs from the artist of the selected item, the
                ' lstHDAItems entry with the selected item's SPECIFIC_ID takes the shown artist's
                ' ID.
                If _lstviX.ArtiestID <> _lstviX2.ArtiestID Then
                    Dim objFound_CustomHDAfile As class_HDA_File_Item

                    objFound_CustomHDAfile = lstHDAItems.Find(Function(lookup As class_HDA_File_Item) (lookup.SPECIFIC_ID = _lstviX2.SPECIFIC_ID))
                    objFound_CustomHDAfile.ARTIEST_ID = _lstviX.ArtiestID
                End If
            Else
                If Not IsNothing(_lstviX) Then
                    If _lstviX.ArtiestID <> _lstviX.ArtiestID Then
                        Dim objFound_CustomHDAfile As class_HDA_File_Item

                        objFound_CustomHDAfile = lstHDAItems.Find(Function(lookup As class_HDA_File_Item) (lookup.SPECIFIC_ID = _lstviX.SPECIFIC_ID))
                        objFound_CustomHDAfile.ARTIEST_ID = _lstviX.ArtiestID
                    End If
                End If
            End If
        End If

        ' The timed span covers the whole call, including the duration lookup and the query.
        objStopWatch.Stop()

        If blDataRetrievedFromCache = True Then
            WriteToLog("", "Frm_411.subLocalGetTrackDetails", CInt(objStopWatch.ElapsedMilliseconds),
                   "Trackdetails fetched for track with TRACK_ID = " & intTrackID & " from cache.", False)

        Else
            WriteToLog("", "Frm_411.subLocalGetTrackDetails", CInt(objStopWatch.ElapsedMilliseconds),
           "Trackdetails fetched for track with TRACK_ID = " & intTrackID & " from database.", False)
        End If

        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' The album ID comes from the item if one is given, otherwise from the parameter. The album
    ''' row is written straight to the labels without caching, and the composer, track time and
    ''' duration are cleared. If no row comes back, the labels are left as they were.
    ''' </summary>
    Public Sub subLocalGetAlbumDetails(ByVal _lstviX As CustomListviewItem_A, ByVal _AlbumID As Integer)
        Dim objOutputDataSet As New qryOutputDataSet
        Dim strSelect As String
        Dim intAlbumID As Integer

        If Not IsNothing(_lstviX) Then

            intAlbumID = _lstviX.AlbumID

        Else
            intAlbumID = _AlbumID
        End If

        ' The INNER JOINs require a genre, a title and an artist for the album; the RIGHT JOINs
        ' allow a missing quality or performance.
        strSelect = "SELECT TBL_502.ALBUM_ID, TBL_101.ARTIEST, TBL_102.TITEL, " _
                    & "TBL_502.UITVOERING_ID, TBL_104.GENRE, TBL_106.KWALITEIT, TBL_502.MEDIUMJAAR, " _
                    & "TBL_113.UITVOERING " _
                    & "FROM TBL_113 RIGHT JOIN (TBL_106 RIGHT JOIN (TBL_101 INNER JOIN (TBL_102 INNER JOIN " _
                    & "(TBL_104 INNER JOIN TBL_502 ON TBL_104.GENRE_ID = TBL_502.GENRE_ID) ON TBL_102.TITEL_ID = TBL_502.TITEL_ID) " _
                    & "ON TBL_101.ARTIEST_ID = TBL_502.ARTIEST_ID) ON TBL_106.KWALITEIT_ID = TBL_502.KWALITEIT_ID) " _
                    & "ON TBL_113.UITVOERING_ID = TBL_502.UITVOERING_ID " _
                    & "WHERE TBL_502.ALBUM_ID = " & intAlbumID

        objOutputDataSet = qryGetDataSet(strSelect, blConnectStatus, pub_DB_Server_Type, "Not specified")

        Select Case objOutputDataSet.intReturnvalue
            Case Is = 0
                ' Succesful; proceed

                If objOutputDataSet.dsResults.Tables(0).Rows.Count > 0 Then
                    Dim rowX As DataRow

                    ' If several rows came back, the last row's values would remain on the labels.
                    For Each rowX In objOutputDataSet.dsResults.Tables(0).Rows
                        ' You want only one record ...

                        lblArtiest.Text = Replace(CStr(rowX("ARTIEST")), "&", "&&")
                        lblTitel.Text = Replace(CStr(rowX("TITEL")), "&", "&&")
                        lblUitvoering.Text = Replace(NZ_str(rowX("UITVOERING"), ""), "&", "&&")
                        lblComponist.Text = ""
                        lblGenre.Text = Replace(CStr(rowX("GENRE")), "&", "&&")
                        lblJaar.Text = NZ_str(rowX("MEDIUMJAAR"), "")
                        lblKwaliteit.Text = Replace(NZ_str(rowX("KWALITEIT"), ""), "&", "&&")
                        lblTracktijd.Text = ""
                        lblAudioBestandDuur.Text = ""
                    Next
                End If
                objOutputDataSet.dsResults.Dispose()

            ' Setting blDatabaseConnectionLost is the only response to an exception here; the
            ' labels are not touched.
            Case Is = 1
                ' Exception thrown
                blDatabaseConnectionLost = True

            Case Is = 2
                ' No records selected -> Exit
        End Select
    End Sub

#End Region


End Class
