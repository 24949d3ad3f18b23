' Saves the track being edited in an album tree, adds placeholder tracks to that tree, and asks
' the user to save unsaved album or track edits when the tree selection moves. ProcessTrackData
' looks up form-level artist, title, genre, quality and language IDs from the text fields. It then
' inserts a new track or updates an existing one, depending on whether the selected tree node
' already carries a database ID. The confirm button saves and then steps the selection to the next
' track, raising a flag so the BeforeSelect handler does not prompt again for the track just
' saved. Placeholder tracks are kept in step between lstOfTracks and the tree through each node's
' ListID.
Imports ADOX
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Math
Imports System.Data.SqlClient
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its text is read after each successful track save into the Uitvoering pair of history fields
    ''' below.
    ''' </summary>
    Friend WithEvents txtTrackUitvoering As TextBox

    ''' <summary>
    ''' Node that was selected before the current change. BeforeSelect compares against it and reads
    ''' its type, state and ID, so it must be set before the first selection change.
    ''' </summary>
    Dim ndPreviouslySelectedNode As cstmTreeNode

    ''' <summary>
    ''' True only while btnTrackBevestig_Click moves the selection after saving, so BeforeSelect
    ''' skips its save prompt for the track just saved.
    ''' </summary>
    Dim blBtnTrackBevestigClicked As Boolean

    ''' <summary>
    ''' Each First/Second pair holds values from the two most recently saved tracks. On each
    ''' successful save the Second value moves to First, and the current field text becomes Second.
    ''' </summary>
    Dim strFirstTrackArtiest As String
    Dim strSecondTrackArtiest As String

    Dim strFirstTrackUitvoering As String
    Dim strSecondTrackUitvoering As String

    Dim strFirstTrackComponist As String
    Dim strSecondTrackComponist As String

    Dim strFirstTrackGenre As String
    Dim strSecondTrackGenre As String

    Dim strFirstTrackTaal As String
    Dim strSecondTrackTaal As String

    ''' <summary>
    ''' Returns False when a check fails and an error message has been shown, and True otherwise,
    ''' including after a successful insert or update.
    ''' </summary>
    Function ProcessTrackData(ByVal blShowConfirmation As Boolean) As Boolean

        ' Both this form and Frm_000 show the wait cursor, and every exit path below sets them
        ' back to the arrow.
        Me.Cursor =  Cursors.WaitCursor 
        Frm_000.Cursor = Cursors.WaitCursor 

        ' intArtiestID starts at 0 on each call and ends up holding the selected node's track ID.
        ' A value of 0 afterwards means the track is new and must be inserted.
        Dim intArtiestID As Integer
        Dim intTitelID As Int16

        Dim blRst As Boolean
        Dim blReturnValue As Boolean

        blReturnValue = True


        If Not IsNothing(trvwAlbum.SelectedNode) Then 
            If intAlbumID <> 0 Then

                ' An empty track number stops the save with error 30174.
                If Len(txtTrackNummer.Text) = 0 Then
                    blRst = True
                Else
                    blRst = False
                End If

                If blRst = False Then
                    Dim ndSelectedTrackAsSpawn As cstmTreeNode
                    ndSelectedTrackAsSpawn = trvwAlbum.SelectedNode


                    ' Only track nodes can be saved here; any other node type falls through to
                    ' error 30058.
                    If ndSelectedTrackAsSpawn.TreeNodeType = cstmTreeNode.EnumTreeNodeType.TRACK Then

                        ' A new placeholder node has AlbumOrTrackID 0, so intArtiestID stays 0 and
                        ' the insert branch is taken below.
                        If intArtiestID = 0 Then
                            If Not IsNothing(ndSelectedTrackAsSpawn.AlbumOrTrackID) Then
                                intArtiestID = ndSelectedTrackAsSpawn.AlbumOrTrackID
                            Else
                                If Not IsNothing(ndSelectedTrackAsSpawn.ListID) Then
                                    intArtiestID = 0
                                    intTitelID = ndSelectedTrackAsSpawn.ListID
                                End If
                            End If
                        End If
                        ' Each form-level ID is looked up from its field text only while it is
                        ' still 0, so an ID already set elsewhere is kept.
                        If intTrackArtiestID = 0 Then
                            Dim clsSuggestionArtist As New classTextboxSuggestionListArtist
                            clsSuggestionArtist = GetArtistID(txtTrackArtist.Text, pub_DB_Server_Type)
                            intTrackArtiestID = clsSuggestionArtist.ARTIEST_ID
                        End If
                        If intTrackTitelID = 0 Then
                            Dim clsSuggestionTitle As New classTextboxSuggestionListTitle
                            clsSuggestionTitle = GetTitleID(txtTrackTitle.Text, pub_DB_Server_Type)
                            intTrackTitelID = clsSuggestionTitle.TITEL_ID
                        End If
                        If intTrackGenreID = 0 Then
                            Dim clsSuggestionGenre As New classTextboxSuggestionListGenre
                            clsSuggestionGenre = GetGenreID(txtTrackGenre.Text, 0, pub_DB_Server_Type)
                            intTrackGenreID = clsSuggestionGenre.GENRE_ID
                        End If
                        If intTrackKwaliteitID = 0 Then
                            Dim clsSuggestionQuality As New classTextboxSuggestionListQuality
                            clsSuggestionQuality = GetQualityID(cbTrackKwaliteit.Text, pub_DB_Server_Type)
                            intTrackKwaliteitID = clsSuggestionQuality.QUALITY_ID
                        End If
                        If intTrackTaalID = 0 Then
                            Dim clsSuggestionLanguage As New classTextboxSuggestionListLanguage
                            clsSuggestionLanguage = GetLanguageID(cbTrackTaal.Text, pub_DB_Server_Type)
                            intTrackTaalID = clsSuggestionLanguage.LANGUAGE_ID
                        End If

                        ' Quality and language are looked up but not required here. Artist, title
                        ' and genre must all resolve to positive IDs and
                        ' funcLocalCheckAttributesTrack must pass, otherwise error 30017 is shown.
                        If intTrackArtiestID > 0 And intTrackTitelID > 0 And intTrackGenreID > 0 Then
                            Dim blCheck As Boolean = funcLocalCheckAttributesTrack()

                            If blCheck = True Then

                                If intArtiestID = 0 Then

                                    Dim intTrackNumber As Int16
                                    Dim intDiscOrSideNumber As Int16


                                    If Len(txtTrackNummer.Text) = 0 Then
                                        intTrackNumber = 0
                                    Else
                                        ' CInt converts the typed number, and text that is not
                                        ' numeric raises a conversion error.
                                        intTrackNumber = CInt(txtTrackNummer.Text)
                                    End If

                                    intDiscOrSideNumber = funcLocalDiscOrSideNumber()


                                    ' Inserts the track and returns its new TRACK_ID. That ID is
                                    ' used to save credits and audio fragments and is stored on
                                    ' the node, so later saves of this node take the update path.
                                    intTrackID = DoSaveTrackGegevens(intTrackArtiestID, intTrackTitelID, intAlbumID, comMediumtype.ID, intMediumNummer, intTrackNumber,
                                                           txtTrackJaar.Text, intTrackComponistID, intTrackGenreID, ConvertTrackDurationFromStringToInteger(txtTrackTijd.Text), DoDeleteHaakje(rtxtTrackInformatie.Rtf),
                                                           intTrackUitvoeringID, intDiscOrSideNumber, chkTrackGeremasterd.Checked, chkTrackNummer1.Checked,
                                                           chkTrackCover.Checked, intCoverArtiestID, intCoverTitelID, txtTrackCoverJaar.Text, chkTrackEigenSchijf.Checked,
                                                           txtTrackEigenSchijfDatum.Text, chkInVerzameling.Checked, intTrackKwaliteitID, intTrackCreditVerzamelingID,
                                                           txtTrackTrefwoord.Text, chkTrackSingleVersie.Checked, chkTrackNieuweVersie.Checked, chkTrackOngemasterd.Checked, False,
                                                           txtTrackIntro.Text, txtTrackEinde.Text, chkTrack1.Checked, chkTrack2.Checked, chkTrack3.Checked,
                                                           chkTrack4.Checked, chkTrack5.Checked, False, blAlbumIsHDA, strHDAPath, strHDAFileName, intTrackTaalID, intSoundID, intTrackFilmID, intUserRatingTrack, intTrackMuziekUitgeverID, cbTrackMood.Text)

                                    'Credits opslaan
                                    subSaveAlbumOrTrackCredits(intTrackID, intTrackCreditVerzamelingID, lstTrackCredits, "TRACK")

                                    'Audio fragmenten opslaan
                                    subLocalSaveAudioFragmenten()

                                    Dim ndCurrentTrack As cstmTreeNode

                                    ndCurrentTrack = trvwAlbum.SelectedNode
                                    ' Marking the node EXISTING with its new ID makes the next
                                    ' BeforeSelect check compare against the database instead of
                                    ' asking to save a new track.
                                    ndCurrentTrack.DatabaseState = cstmTreeNode.enumDatabaseState.EXISTING
                                    ndCurrentTrack.AlbumOrTrackID = intTrackID

                                    ' Keeps the track-number prefix of the label. In "5. Artiest -
                                    ' Titel" the second character is a dot, so 3 characters "5. "
                                    ' are kept. In "12. Artiest - Titel" 4 characters "12. " are
                                    ' kept. The artist and title from the fields are then
                                    ' appended.
                                    If Mid(ndCurrentTrack.Text, 2, 1) = "." Then
                                        ndCurrentTrack.Text = Mid(ndCurrentTrack.Text, 1, 3) & txtTrackArtist.Text & " - " & txtTrackTitle.Text
                                    Else
                                        ndCurrentTrack.Text = Mid(ndCurrentTrack.Text, 1, 4) & txtTrackArtist.Text & " - " & txtTrackTitle.Text
                                    End If

                                    ndCurrentTrack.Artist = txtTrackArtist.Text
                                    ndCurrentTrack.Title = txtTrackTitle.Text
                                    ' Green marks a saved track, against the red used for unsaved
                                    ' placeholders.
                                    ndCurrentTrack.ForeColor = System.Drawing.Color.Green

                                Else

                                    ' Existing track: updates its row, then saves credits and
                                    ' audio fragments under intTrackID as the insert branch does.
                                    subLocalUpdateTrackGegevens()
                                    subSaveAlbumOrTrackCredits(intTrackID, intTrackCreditVerzamelingID, lstTrackCredits, "TRACK")
                                    subLocalSaveAudioFragmenten()
                                    Dim ndCurrentTrack As cstmTreeNode
                                    ndCurrentTrack = trvwAlbum.SelectedNode
                                    ndCurrentTrack.DatabaseState = cstmTreeNode.enumDatabaseState.EXISTING
                                    If Mid(ndCurrentTrack.Text, 2, 1) = "." Then
                                        ndCurrentTrack.Text = Mid(ndCurrentTrack.Text, 1, 3) & txtTrackArtist.Text & " - " & txtTrackTitle.Text
                                    Else
                                        ndCurrentTrack.Text = Mid(ndCurrentTrack.Text, 1, 4) & txtTrackArtist.Text & " - " & txtTrackTitle.Text
                                    End If
                                    ndCurrentTrack.Artist = txtTrackArtist.Text
                                    ndCurrentTrack.Title = txtTrackTitle.Text
                                    ndCurrentTrack.ForeColor = System.Drawing.Color.Green

                                End If

                                strFirstTrackArtiest = strSecondTrackArtiest
                                strSecondTrackArtiest = txtTrackArtist.Text

                                strFirstTrackUitvoering = strSecondTrackUitvoering
                                strSecondTrackUitvoering = txtTrackUitvoering.Text

                                strFirstTrackComponist = strSecondTrackComponist
                                strSecondTrackComponist = txtTrackComposer.Text

                                strFirstTrackGenre = strSecondTrackGenre
                                strSecondTrackGenre = txtTrackGenre.Text

                                strFirstTrackTaal = strSecondTrackTaal
                                strSecondTrackTaal = cbTrackTaal.Text

                                ' Cleared only on a successful save, so a failed save leaves the
                                ' track marked as modified.
                                blTrackInformatieModified = False
                            Else
                                Me.Cursor =  Cursors.Arrow 
                                Frm_000.Cursor = Cursors.Arrow 
                                ErrorHandling(30017, Text, Me, "")
                                blReturnValue = False
                            End If
                        Else
                            Me.Cursor =  Cursors.Arrow 
                            Frm_000.Cursor = Cursors.Arrow 
                            ErrorHandling(30017, Text, Me, "")
                            blReturnValue = False
                        End If
                    Else
                        Me.Cursor =  Cursors.Arrow 
                        Frm_000.Cursor = Cursors.Arrow 
                        ErrorHandling(30058, Text, Me, "")
                        blReturnValue = False
                    End If

                    ' Runs whenever a track number was entered, whatever the save result. An album
                    ' flagged INCOMPLEET is cleared once TBL_503 holds at least one track for it.
                    If DoLookUp("INCOMPLEET", "TBL_502", "ALBUM_ID = " & intAlbumID) Then
                        If DoCount("TRACK_ID", "TBL_503", "ALBUM_ID = " & intAlbumID, pub_DB_Server_Type) > 0 Then
                            Dim strSQL2 As String = "UPDATE TBL_502 SET TBL_502.INCOMPLEET = FALSE WHERE TBL_502.ALBUM_ID = " & intAlbumID
                            qryRunSQL(strSQL2, pub_DB_Server_Type, "Frm_204.ProcessTrackData")
                        End If
                    End If

                Else
                    Me.Cursor =  Cursors.Arrow 
                    Frm_000.Cursor = Cursors.Arrow 
                    ErrorHandling(30174, Text, Me, "")
                    blReturnValue = False
                End If

            Else
                ' The album must already have a database ID (intAlbumID nonzero) before tracks can
                ' be saved, otherwise error 30059 is shown.
                Me.Cursor =  Cursors.Arrow 
                Frm_000.Cursor = Cursors.Arrow 
                ErrorHandling(30059, Text, Me, "")
                blReturnValue = False
            End If
        Else
            ' Nothing selected in the tree gives the same error 30058 as a non-track node.
            Me.Cursor =  Cursors.Arrow 
            Frm_000.Cursor = Cursors.Arrow 
            ErrorHandling(30058, Text, Me, "")
            blReturnValue = False
        End If


        Me.Cursor =  Cursors.Arrow 
        Frm_000.Cursor = Cursors.Arrow 

        Return blReturnValue
    End Function

    ''' <summary>
    ''' Saves the selected track and moves to the next one, so tracks can be entered in sequence.
    ''' The return value of ProcessTrackData is not checked, so the selection moves whatever the
    ''' save outcome.
    ''' </summary>
    Private Sub btnTrackBevestig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrackBevestig.Click

        ProcessTrackData(True)

        ' Set before the selection changes so BeforeSelect does not prompt again for the track
        ' just saved, and cleared once the move is done.
        blBtnTrackBevestigClicked = True

        Dim ndCurrentNode As TreeNode
        ndCurrentNode = trvwAlbum.SelectedNode

        ' For the last track of a disc or side, the selection jumps to the first track of the next
        ' disc or side. This happens only if the medium has more than one and that next node has
        ' tracks; otherwise the selection stays. With disc 1 holding 10 tracks, confirming track
        ' 10 selects track 1 of disc 2.
        If ndCurrentNode.Index = ndCurrentNode.Parent.Nodes.Count - 1 Then
            If comMediumtype.CountOfDiscsOrSides > 1 And Not IsNothing(ndCurrentNode.Parent.NextNode) Then
                If ndCurrentNode.Parent.NextNode.Nodes.Count > 0 Then
                    ndCurrentNode.TreeView.SelectedNode = ndCurrentNode.Parent.NextNode.Nodes(0)
                End If
            End If
        Else
            ndCurrentNode.TreeView.SelectedNode = ndCurrentNode.NextNode
        End If

        txtTrackArtist.Focus()

        blBtnTrackBevestigClicked = False

    End Sub

    Private Sub tsmiAddMoreTracks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAddMoreTracks.Click

        ' Frm_242 asks for the number of tracks to add, and nothing is added unless it closes with
        ' OK.
        Dim Frm_242 = New Frm_242
        DoCenterPopupForm(Frm_242, Me)
        Frm_242.ShowDialog()

        If Frm_242.DialogResult = Windows.Forms.DialogResult.OK Then
            subLocalAddTracksToTreeview(Frm_242.interface_intAantalToeTeVoegenTracks)
        End If

    End Sub

    ''' <summary>
    ''' Adds the given number of placeholder tracks under the selected album or disc/side node,
    ''' numbered after its current last track. The selected node needs at least one track child
    ''' whose ListID indexes lstOfTracks.
    ''' </summary>
    Sub subLocalAddTracksToTreeview(ByVal intAantalToeTeVoegenTracks As Int16)

        Dim intDiscOrSideNumber As Int16

        ' The root album node stands for disc 1, and any other selected node supplies its own
        ' DiscOrSide.
        If trvwAlbum.SelectedNode Is trvwAlbum.Nodes(0) Then
            intDiscOrSideNumber = 1
        Else
            Dim ndCurrentDiscOrSide As cstmTreeNode
            ndCurrentDiscOrSide = trvwAlbum.SelectedNode
            intDiscOrSideNumber = ndCurrentDiscOrSide.DiscOrSide
        End If

        Dim ndSelectedTrackAsSpawn As cstmTreeNode
        ndSelectedTrackAsSpawn = trvwAlbum.SelectedNode.LastNode

        Dim intStartingTrackNumber As Int16
        ' Numbering continues from the list entry of the last child. If that is track 12 and three
        ' tracks are added, they become 13, 14 and 15.
        intStartingTrackNumber = lstOfTracks.Item(ndSelectedTrackAsSpawn.ListID).intTrackNumber

        Dim intCurrentTrackNumber As Int16
        intCurrentTrackNumber = intStartingTrackNumber
        intCurrentTrackNumber = intCurrentTrackNumber + 1
        Dim intIndex As Int16
        Dim intCurrentListItem As Int16

        For intIndex = 0 To intAantalToeTeVoegenTracks - 1

            ' Each placeholder gets a list entry first so that its index can be stored as the
            ' node's ListID.
            Dim objTrack = New ClassFileNameImport
            objTrack.intDiscNumber = intDiscOrSideNumber
            objTrack.intTrackNumber = intCurrentTrackNumber
            objTrack.strArtiest = "Artiest"
            objTrack.strTitel = "Titel"
            ' The sort key is disc times 100 plus track, so disc 1 track 12 gives 112.
            objTrack.intSortDiscAndTrackNumber = intDiscOrSideNumber * 100 + intCurrentTrackNumber
            objTrack.blIsHDA = False
            objTrack.strAudioFilePath = ""
            objTrack.strAudioFileName = ""
            lstOfTracks.Add(objTrack)

            Dim ndTreeNode = New cstmTreeNode
            ndTreeNode.TreeNodeType = cstmTreeNode.EnumTreeNodeType.TRACK
            ' CREATED state with AlbumOrTrackID 0 makes ProcessTrackData insert rather than
            ' update, and makes BeforeSelect ask to save a new track.
            ndTreeNode.DatabaseState = cstmTreeNode.enumDatabaseState.CREATED
            ndTreeNode.AlbumOrTrackID = 0
            ndTreeNode.ListID = lstOfTracks.IndexOf(objTrack)
            ndTreeNode.DiscOrSide = intDiscOrSideNumber
            ndTreeNode.Text = CStr(intCurrentTrackNumber) & ". Artiest - Titel"
            ndTreeNode.Artist = "Artiest"
            ndTreeNode.Title = "Titel"
            ndTreeNode.ImageIndex = 2
            ndTreeNode.SelectedImageIndex = 2
            ndTreeNode.ContextMenuStrip = cmsNewTrack
            ' Red marks an unsaved placeholder, which turns green after a save.
            ndTreeNode.ForeColor = Color.Red

            trvwAlbum.SelectedNode.Nodes.Add(ndTreeNode)

            intCurrentTrackNumber = intCurrentTrackNumber + 1
            intCurrentListItem = intCurrentListItem + 1

        Next

    End Sub

    ''' <summary>
    ''' Same as the multi-track menu item, but adds one track without asking for a count.
    ''' </summary>
    Private Sub tsmiAddOneTrack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAddOneTrack.Click

        subLocalAddTracksToTreeview(1)

    End Sub

    ''' <summary>
    ''' Offers to save the album or track being left before the selection moves. The move itself is
    ''' never cancelled, whatever the answer. Nodes are told apart by their text, so moving between
    ''' nodes with identical text prompts nothing.
    ''' </summary>
    Private Sub trvwAlbum_BeforeSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trvwAlbum.BeforeSelect

        ' blSkipCheckIfTrackIsModified set to True turns off all prompts in this handler.
        If blSkipCheckIfTrackIsModified = False And e.Node.Text <> ndPreviouslySelectedNode.Text Then

            If ndPreviouslySelectedNode.TreeNodeType = cstmTreeNode.EnumTreeNodeType.ALBUM Then
                ' No prompt is shown unless artist, title and genre are all filled.
                If Len(txtAlbumArtist.Text) > 0 And Len(txtAlbumTitle.Text) > 0 And Len(txtAlbumGenre.Text) > 0 Then
                    If ndPreviouslySelectedNode.DatabaseState <> cstmTreeNode.enumDatabaseState.CREATED Then
                        If funcLocalCheckIfExistingAlbumIsModified(ndPreviouslySelectedNode.AlbumOrTrackID) = True Then
                            If CustomMessagebox(Text, Me, "Het album is gewijzigd. Wil je deze gegevens nu opslaan?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                                ' blAlbumSaveSucceeded is reset first, so a True value afterwards
                                ' can only come from this save, and only then is
                                ' blAlbumInfoModified cleared.
                                blAlbumSaveSucceeded = False
                                Call ProcessAlbumData(False)
                                If blAlbumSaveSucceeded Then blAlbumInfoModified = False
                                blAlbumDetailsFetched = True
                            End If
                        End If
                    Else
                        If CustomMessagebox(Text, Me, "Het album is nog niet opgeslagen. Wil je het album nu opslaan?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                            blAlbumSaveSucceeded = False
                            Call ProcessAlbumData(False)
                            If blAlbumSaveSucceeded Then blAlbumInfoModified = False
                            blAlbumDetailsFetched = True
                        End If
                    End If
                End If

            ElseIf ndPreviouslySelectedNode.TreeNodeType = cstmTreeNode.EnumTreeNodeType.TRACK Then

                ' Skipped while the confirm button moves the selection, since that track was just
                ' saved. New tracks get a plain save prompt, while existing ones are prompted only
                ' when a change is detected.
                If blBtnTrackBevestigClicked = False And Len(txtTrackArtist.Text) > 0 And Len(txtTrackTitle.Text) > 0 And Len(txtTrackGenre.Text) > 0 Then
                    If ndPreviouslySelectedNode.DatabaseState <> cstmTreeNode.enumDatabaseState.CREATED Then

                        If funcLocalCheckIfExistingTrackIsModified(ndPreviouslySelectedNode.AlbumOrTrackID) = True Then
                            If CustomMessagebox(Text, Me, "De track is gewijzigd. Wil je deze gegevens nu opslaan?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                                Call ProcessTrackData(False)
                            End If
                        End If
                    Else
                        If CustomMessagebox(Text, Me, "De track is nog niet opgeslagen. Wil je de track nu opslaan?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                            Call ProcessTrackData(False)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Class
