' Part of the album entry form: it stores a track's audio fragments in the database, acts on album
' and track credits, fills in film data, checks the track number and deletes tracks from the album
' tree. Audio fragments live in a list view whose item Tag holds the file name and whose second
' sub-item holds the comment. subLocalSaveAudioFragmenten writes that list to TBL_029 under one
' sound ID that is linked to the track row in TBL_503. The credit menu items read the
' ClassTrackCredit stored in the selected credit's Tag and open other forms as MDI children of
' Frm_000. Deleting a track shifts the following tracks' data up one place in both the tree and
' lstOfTracks.
Imports MuziekDatabase.MuziekDatabase.Functions
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions
Imports MuziekDatabase.MySqlClass
Imports TagLib

Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sound ID that links the current track to its rows in TBL_029; 0 means the track has no sound
    ''' ID yet, and subLocalSaveAudioFragmenten assigns or clears it.
    ''' </summary>
    Private intSoundID As Integer
    ''' <summary>
    ''' File names of fragments removed from the list since loading; the save routine reads entries
    ''' from index 0 and stops at the first empty string.
    ''' </summary>
    Private myDeletedAudioFragmenten() As String
    ''' <summary>
    ''' Raised only while a tree node is being removed in tsmiDeleteTrack_Click, so events fired by
    ''' that removal can be told apart from user edits.
    ''' </summary>
    Private blSkipCheckIfTrackIsModified As Boolean

    Friend WithEvents tpgAlbumCredits As TabPage
    Friend WithEvents btnAlbumFilmEdit As Button
    Friend WithEvents btnTrackFilmEdit As Button

#Region "AudioFragment"
    ''' <summary>
    ''' Doubles every double quote so the value can sit inside a double-quoted SQL literal, e.g. a"b
    ''' becomes a""b.
    ''' </summary>
    Private Shared Function SqlTekst(value As Object) As String
        Return Replace(CStr(value), """", """""")
    End Function
    ''' <summary>
    ''' Writes the list view to TBL_029. With no sound ID yet, it allocates one and inserts every
    ''' item. Otherwise it updates or inserts per item and then deletes the names removed earlier.
    ''' An empty list finally removes all rows and unlinks the track. Example: a new track with no
    ''' fragments gets an ID from the first branch, inserts nothing, and the last block deletes,
    ''' nulls SOUND_ID and resets intSoundID to 0.
    ''' </summary>
    Sub subLocalSaveAudioFragmenten()
        Dim strSQL As String
        If intSoundID = 0 Then
            ' The new ID is one above the highest SOUND_ID already stored in TBL_503, and the
            ' track row is pointed at it before any fragment row is inserted.
            intSoundID = ns_Functions.GetMax("SOUND_ID", "TBL_503", "") + 1
            strSQL = "UPDATE TBL_503 SET TBL_503.SOUND_ID = " & intSoundID & " WHERE TBL_503.TRACK_ID = " & intTrackID
            qryRunSQL(strSQL, pub_DB_Server_Type, "Frm_204.subLocalSaveAudioFragmenten")
            For Each lstItem As ListViewItem In lstvAudioFragmenten.Items
                strSQL = "INSERT INTO TBL_029 ( SOUND_ID, SOUND_FILE, SOUND_COMMENT) " &
                    "SELECT " & intSoundID & " AS SOUND_ID, """ & SqlTekst(lstItem.Tag) & Chr(34) & " AS SOUND_FILE, " & Chr(34) & SqlTekst(lstItem.SubItems(1).Text) & Chr(34) & " AS SOUND_COMMENT;"
                qryRunSQL(strSQL, pub_DB_Server_Type, "Frm_204.subLocalSaveAudioFragmenten")
            Next
        Else
            'Toevoegen/wijzigen
            For Each lstItem As ListViewItem In lstvAudioFragmenten.Items
                ' The lookup returns the stored file name only when a row for this sound ID and
                ' file already exists, so equality with the Tag picks an update of the comment
                ' over an insert.
                If ns_Functions.DoLookUp("SOUND_FILE", "TBL_029", "SOUND_ID = " & intSoundID & " AND TBL_029.SOUND_FILE = """ & SqlTekst(lstItem.Tag) & Chr(34)) = lstItem.Tag Then
                    strSQL = "UPDATE TBL_029 SET TBL_029.SOUND_COMMENT = """ & SqlTekst(lstItem.SubItems(1).Text) & """ WHERE TBL_029.SOUND_ID = " & intSoundID & " AND TBL_029.SOUND_FILE = """ & SqlTekst(lstItem.Tag) & Chr(34)
                    qryRunSQL(strSQL, pub_DB_Server_Type, "Frm_204.subLocalSaveAudioFragmenten")
                Else
                    strSQL = "INSERT INTO TBL_029 ( SOUND_ID, SOUND_FILE, SOUND_COMMENT) " &
                    "SELECT " & intSoundID & " AS SOUND_ID, """ & SqlTekst(lstItem.Tag) & Chr(34) & " AS SOUND_FILE, " & Chr(34) & SqlTekst(lstItem.SubItems(1).Text) & Chr(34) & " AS SOUND_COMMENT;"
                    qryRunSQL(strSQL, pub_DB_Server_Type, "Frm_204.subLocalSaveAudioFragmenten")
                End If
            Next

            'Verwijderen 
            Dim intCounter As Integer
            intCounter = 0
            ' Deletes each removed file name in turn; the loop relies on an empty entry marking
            ' the end of the names.
            While myDeletedAudioFragmenten(intCounter) <> ""
                strSQL = "DELETE TBL_029.* " &
                    "FROM TBL_029 " &
                    "WHERE TBL_029.SOUND_ID = " & intSoundID & " AND TBL_029.SOUND_FILE = """ & SqlTekst(myDeletedAudioFragmenten(intCounter)) & """"
                qryRunSQL(strSQL, pub_DB_Server_Type, "Frm_204.subLocalSaveAudioFragmenten")
                intCounter = intCounter + 1
            End While
        End If
        ' Runs after either branch, so a list emptied by the user clears both the fragment rows
        ' and the track's SOUND_ID, and the field returns to 0 for the next save.
        If lstvAudioFragmenten.Items.Count = 0 And intSoundID <> 0 Then
            strSQL = "DELETE TBL_029.* " &
                "FROM TBL_029 " &
                "WHERE TBL_029.SOUND_ID = " & intSoundID
            qryRunSQL(strSQL, pub_DB_Server_Type, "Frm_204.subLocalSaveAudioFragmenten")
            'Tevens de eventueel ingevoegde AUDIO_FRAGMENT ID verwijderen
            strSQL = "UPDATE TBL_503 SET TBL_503.SOUND_ID = null WHERE TBL_503.TRACK_ID = " & intTrackID
            qryRunSQL(strSQL, pub_DB_Server_Type, "Frm_204.subLocalSaveAudioFragmenten")
            intSoundID = 0
        End If
    End Sub
    ''' <summary>
    ''' Sets the context menu state: with a selection every item is enabled; with no selection only
    ''' adding stays enabled, whether or not fragments remain.
    ''' </summary>
    Private Sub cmsAudioFragment_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsAudioFragment.Opening
        If lstvAudioFragmenten.SelectedItems.Count > 0 Then 'Een door de gebruiker geselecteerd audiofragment
            tsmiAudioFragmentOpmerking.Enabled = True
            tsmiAudioFragmentToevoegen.Enabled = True
            tsmiAudioFragmentVerwijderen.Enabled = True
            tsmiAudioFragmentAfspelen.Enabled = True
        Else
            If lstvAudioFragmenten.Items.Count > 0 Then 'Geen geselecteerd, maar wel fragmenten
                tsmiAudioFragmentOpmerking.Enabled = False
                tsmiAudioFragmentToevoegen.Enabled = True
                tsmiAudioFragmentVerwijderen.Enabled = False
                tsmiAudioFragmentAfspelen.Enabled = False
            Else 'Niets geselecteerd en alle fragmenten verwijderd
                tsmiAudioFragmentOpmerking.Enabled = False
                tsmiAudioFragmentToevoegen.Enabled = True
                tsmiAudioFragmentVerwijderen.Enabled = False
                tsmiAudioFragmentAfspelen.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shared by the menu item and the button; after adding, the layout and the track tab's
    ''' formatting are refreshed.
    ''' </summary>
    Private Sub tsmiAudioFragmentToevoegen_Click(sender As Object, e As EventArgs) Handles tsmiAudioFragmentToevoegen.Click, btnAudioFragmentToevoegen.Click
        subLocalAddAudioFragment()
        subLocalUpdateLayoutAudioFragmenten()

        OpmaakTabControlTrack(tpgAudioFragment.Name)
    End Sub
    ''' <summary>
    ''' After removal, the row backgrounds are recomputed because the remaining rows have shifted.
    ''' </summary>
    Private Sub tsmiAudioFragmentVerwijderen_Click(sender As Object, e As EventArgs) Handles tsmiAudioFragmentVerwijderen.Click, btnAudioFragmentVerwijderen.Click
        subLocalDeleteSelectedAudioFragment()
        subLocalUpdateLayoutAudioFragmenten()

        InitializeBackGroundColorForListview(lstvAudioFragmenten)

        OpmaakTabControlTrack(tpgAudioFragment.Name)
    End Sub
    ''' <summary>
    ''' Edits the comment of exactly one selected fragment in a popup; with zero or several selected
    ''' nothing happens.
    ''' </summary>
    Private Sub tsmiAudioFragmentOpmerking_Click(sender As Object, e As EventArgs) Handles tsmiAudioFragmentOpmerking.Click
        'Achtergrond van een audiofragment wijzigen
        If lstvAudioFragmenten.SelectedItems.Count = 1 Then
            Dim f As New Frm_601
            f.strReturnItemType = "AUDIOFRAGMENTCOMMENT"
            f.strReturnItem = lstvAudioFragmenten.SelectedItems(0).SubItems(1).Text
            DoCenterPopupForm(f, Me)
            f.ShowDialog()
            If f.DialogResult = DialogResult.OK Then
                For Each lstItem As ListViewItem In lstvAudioFragmenten.SelectedItems
                    ' The result is cut to 255 characters, and the modified flag marks that the
                    ' fragments need saving.
                    lstItem.SubItems(1).Text = ReturnMaxLengte(f.strReturnItem, 255)
                    blAudioFragmentModified = True
                Next
            End If
        End If
    End Sub
    Private Sub tsmiAudioFragmentAfspelen_Click(sender As Object, e As EventArgs) Handles tsmiAudioFragmentAfspelen.Click, btnAudioFragmentAfspelen.Click
        subLocalPlayAudioFragment()
    End Sub
#End Region

#Region "Credit"
    ''' <summary>
    ''' Opens the artist form for the selected credit's artist. The credit's artist ID is first
    ''' passed through GetAliasArtiestID, and a result of 0 shows error 30126 instead. A selected
    ''' credit is required, since SelectedItems(0) is read.
    ''' </summary>
    Private Sub tsmiAlbumCreditArtiestInfo_Click(sender As Object, e As EventArgs) Handles tsmiAlbumCreditArtiestInfo.Click
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        Dim tmpArtiestID As Integer
        Dim tmpAliasArtistID As Integer
        Dim tmpTrkCredit As New ClassTrackCredit

        tmpTrkCredit = CType(lstvwAlbumCredits.SelectedItems(0).Tag, ClassTrackCredit)
        tmpArtiestID = tmpTrkCredit.ArtistID

        tmpAliasArtistID = ns_Functions.GetAliasArtiestID(tmpArtiestID, pub_DB_Server_Type)
        If tmpAliasArtistID <> 0 Then
            Dim blArtistAlreadyOpened As Boolean
            blArtistAlreadyOpened = False
            ' Looks through open forms for a Frm_325 already showing this artist, brings it
            ' forward and skips creating a second one.
            For Each oForm As Form In Application.OpenForms
                If oForm.Name = "Frm_325" Then
                    Dim oArtistForm As Frm_325
                    oArtistForm = CType(oForm, Frm_325)
                    If oArtistForm.interface_intArtiestID = tmpAliasArtistID Then
                        oArtistForm.BringToFront()
                        blArtistAlreadyOpened = True
                        Exit For
                    End If
                End If
            Next
            If blArtistAlreadyOpened = False Then
                Dim frmNew As New Frm_325
                frmNew.interface_FormMode = enumFormMode.Edit
                frmNew.interface_intArtiestID = tmpAliasArtistID
                frmNew.MdiParent = Frm_000
                frmNew.Show()
            End If

            ' The wait cursor is reset on both branches, before the error dialog on the failure
            ' branch.
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
        Else
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ErrorHandling(30126, Me.Text, Me, "")
        End If
    End Sub
    ''' <summary>
    ''' Opens the album list for the credit's resolved artist only when CheckAlbum reports albums;
    ''' otherwise error 30095, and error 30211 when the artist ID resolves to 0.
    ''' </summary>
    Private Sub tsmiAlbumCreditAlbumsVanDezeArtiest_Click(sender As Object, e As EventArgs) Handles tsmiAlbumCreditAlbumsVanDezeArtiest.Click
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        Dim tmpArtiestID As Integer
        Dim tmpAliasArtistID As Integer
        Dim tmpTrkCredit As New ClassTrackCredit

        tmpTrkCredit = CType(lstvwAlbumCredits.SelectedItems(0).Tag, ClassTrackCredit)
        tmpArtiestID = tmpTrkCredit.ArtistID
        tmpAliasArtistID = ns_Functions.GetAliasArtiestID(tmpArtiestID, pub_DB_Server_Type)

        If tmpAliasArtistID <> 0 Then
            'Bestaan er albums van de artiest?
            If CheckAlbum(tmpAliasArtistID, -1, 0, pub_DB_Server_Type) = True Then
                'Albumscherm toevoegen
                Dim frmNew As New Frm_105
                frmNew.interface_intArtiestID = tmpAliasArtistID
                frmNew.MdiParent = Frm_000
                frmNew.Show()
                Frm_000.Cursor = Cursors.Arrow
                Me.Cursor = Cursors.Arrow
            Else
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30095, Me.Text, Me, "")
            End If
        Else
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ErrorHandling(30211, Me.Text, Me, "")
        End If
    End Sub
    ''' <summary>
    ''' Same flow as the album variant, using CheckTrack and Frm_101; a resolved ID of 0 gives error
    ''' 30212 and no tracks gives 30095.
    ''' </summary>
    Private Sub tsmiAlbumCreditTracksVanDezeArtiest_Click(sender As Object, e As EventArgs) Handles tsmiAlbumCreditTracksVanDezeArtiest.Click
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        Dim tmpArtiestID As Integer
        Dim tmpAliasArtistID As Integer
        Dim tmpTrkCredit As New ClassTrackCredit

        tmpTrkCredit = CType(lstvwAlbumCredits.SelectedItems(0).Tag, ClassTrackCredit)
        tmpArtiestID = tmpTrkCredit.ArtistID
        tmpAliasArtistID = ns_Functions.GetAliasArtiestID(tmpArtiestID, pub_DB_Server_Type)

        If tmpAliasArtistID <> 0 Then
            'Bestaan er tracks van de artiest? 
            If CheckTrack(tmpAliasArtistID, -1, pub_DB_Server_Type) = True Then
                'Trackscherm toevoegen
                'De constructor van Frm_101 vereist 2 eerder geselecteerde items ook als geen van beide is geselecteerd
                Dim frmNew As New Frm_101("", "")
                frmNew.interface_intArtiestID = tmpAliasArtistID
                frmNew.MdiParent = Frm_000
                frmNew.Show()
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
            Else
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30095, Me.Text, Me, "")
            End If
        Else
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ErrorHandling(30212, Me.Text, Me, "")
        End If
    End Sub
    ''' <summary>
    ''' Removes the selected credit from both the list view and its backing list, then recolours
    ''' rows and resizes columns.
    ''' </summary>
    Private Sub tsmiAlbumCreditVerwijderCredit_Click(sender As Object, e As EventArgs) Handles tsmiAlbumCreditDelete.Click, btnAlbumCreditDelete.Click
        subDeleteTrackCreditFromListview(lstvwAlbumCredits, lstAlbumCredits)
        InitializeBackGroundColorForListview(lstvwAlbumCredits)
        subAdjustColumnWidthsOfListviews(lstvwAlbumCredits)

        OpmaakTabControlAlbum(tpgAlbumCredits.Name)
    End Sub
    ''' <summary>
    ''' Album credits pass "ALBUM" and True, while the track variant below passes "TRACK" and False
    ''' to the same routine.
    ''' </summary>
    Private Sub tsmiAlbumCreditToevoegen_Click(sender As Object, e As EventArgs) Handles tsmiAlbumCreditAdd.Click
        'Dit moet Me zijn, niet de naam van het form (Call by value, geen referentie)
        subCreditAddToListview(lstvwAlbumCredits, lstAlbumCredits, Me, "ALBUM", True)
        subAdjustColumnWidthsOfListviews(lstvwAlbumCredits)

        OpmaakTabControlAlbum(tpgAlbumCredits.Name)
    End Sub
    Private Sub tsmiTrackCreditToevoegen_Click(sender As Object, e As EventArgs) Handles tsmiTrackCreditAdd.Click, btntrackCreditAdd.Click
        'Dit moet Me zijn, niet de naam van het form (Call by value, geen referentie)
        subCreditAddToListview(lstvwTrackCredits, lstTrackCredits, Me, "TRACK", False)
        subAdjustColumnWidthsOfListviews(lstvwTrackCredits)

        OpmaakTabControlTrack(tpgCredits.Name)
    End Sub
#End Region

#Region "ControlsEvents"
    Private Sub cbAanschafWinkel_TextChanged(sender As Object, e As EventArgs) Handles cbAanschafWinkel.TextChanged
        OpmaakTabControlAlbum(tpgAlbumDetails.Name)
    End Sub
    ''' <summary>
    ''' Looks up the chosen film by title and type and stores its ID and year. The displayed type is
    ''' mapped to a code, e.g. "TV-serie" becomes "TVSERIE", and any unmatched type keeps the
    ''' default "FILM". Nothing happens while the title is empty.
    ''' </summary>
    Private Sub cbAlbumFilmTitel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbAlbumFilmTitel.SelectedIndexChanged
        Dim strFilmType As String
        Dim tmpFilmData As New class_FilmData

        strFilmType = "FILM"
        If cbAlbumFilmTitel.Text.Length > 0 Then
            Select Case cbAlbumFilmType.Text
                Case "Film"
                    strFilmType = "FILM"
                Case "TV-serie"
                    strFilmType = "TVSERIE"
                Case "Musical"
                    strFilmType = "MUSICAL"
                Case "(Rock)opera"
                    strFilmType = "OPERA"
            End Select
            tmpFilmData = _Mod_Film.FilmInfoGetByDetails(cbAlbumFilmTitel.Text, strFilmType, pub_DB_Server_Type)
            intAlbumFilmID = tmpFilmData.intFilmID
            txtAlbumFilmJaar.Text = tmpFilmData.strFilmYear
            btnAlbumFilmEdit.Enabled = True
            OpmaakTabControlAlbum(tpgAlbumDetails.Name)
        End If
    End Sub
    ''' <summary>
    ''' Track counterpart of the album film handler, filling intTrackFilmID and the track year field
    ''' and enabling the track edit button.
    ''' </summary>
    Private Sub cbTrackFilmTitel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTrackFilmTitel.SelectedIndexChanged
        Dim strFilmType As String
        Dim tmpFilmData As New class_FilmData

        strFilmType = "FILM"
        If cbTrackFilmTitel.Text.Length > 0 Then
            Select Case cbTrackFilmType.Text
                Case "Film"
                    strFilmType = "FILM"
                Case "TV-serie"
                    strFilmType = "TVSERIE"
                Case "Musical"
                    strFilmType = "MUSICAL"
                Case "(Rock)opera"
                    strFilmType = "OPERA"
            End Select
            tmpFilmData = _Mod_Film.FilmInfoGetByDetails(cbTrackFilmTitel.Text, strFilmType, pub_DB_Server_Type)
            intTrackFilmID = tmpFilmData.intFilmID
            txtTrackFilmJaar.Text = tmpFilmData.strFilmYear
            btnTrackFilmEdit.Enabled = True
            OpmaakTabControlTrack(tpgDetails.Name)
        End If
    End Sub
    ''' <summary>
    ''' On leaving the field the text is first passed through DoDeleteHaakje; if the result fails
    ''' the numeric check, error 30050 is shown and the field is cleared.
    ''' </summary>
    Private Sub txtTrackNummer_Leave(sender As Object, e As EventArgs) Handles txtTrackNummer.Leave
        txtTrackNummer.Text = DoDeleteHaakje(txtTrackNummer.Text)
        If CheckOpNumeriekeInput(txtTrackNummer.Text, True) = False Then
            'Waarde aangeven die niet is toegestaan
            ErrorHandling(30050, Me.Text, Me, "")
            txtTrackNummer.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Deletes the selected track by shifting each following track's data one node up while every
    ''' node keeps its own track number, then removing the last node. Example: with tracks 1–4 and
    ''' track 2 selected, node 2 shows the old track 3 numbered 2, node 3 shows the old track 4
    ''' numbered 3, and node 4 is removed. Both branches below do the same work.
    ''' </summary>
    Private Sub tsmiDeleteTrack_Click(sender As Object, e As EventArgs) Handles tsmiDeleteTrack.Click
        Dim parent As TreeNode
        Dim nextnode As TreeNode
        Dim iterNode As cstmTreeNode
        Dim iterNextNode As cstmTreeNode
        Dim currentFile As ClassFileNameImport
        Dim nextFile As ClassFileNameImport

        'Als een track wordt verwijder, moeten ook alle tracks erachter worden hernummer

        parent = trvwAlbum.SelectedNode.Parent
        ' Captured before anything changes, so the track after the removed one is selected
        ' afterwards.
        nextnode = trvwAlbum.SelectedNode.NextNode

        If parent Is trvwAlbum.Nodes(0) Then    'Verwijder track, volgende tracks hernummeren
            iterNode = CType(trvwAlbum.SelectedNode, cstmTreeNode)

            If Not IsNothing(iterNode.NextNode) Then
                Do Until IsNothing(iterNode.NextNode)
                    iterNextNode = CType(iterNode.NextNode, cstmTreeNode)
                    ' ListID gives each node's position in lstOfTracks, so the list entry at that
                    ' position is replaced by the following entry carrying the earlier number.
                    currentFile = lstOfTracks(iterNode.ListID)
                    nextFile = lstOfTracks(iterNextNode.ListID)
                    Dim nummer As Int16
                    nummer = currentFile.intTrackNumber
                    iterNode.Text = nummer & ". " & nextFile.strArtiest & " - " & nextFile.strTitel
                    currentFile = nextFile
                    currentFile.intTrackNumber = nummer
                    lstOfTracks.RemoveAt(iterNode.ListID)
                    lstOfTracks.Insert(iterNode.ListID, currentFile)
                    iterNode = iterNextNode
                Loop
            End If
            blSkipCheckIfTrackIsModified = True
            ' The last node is removed rather than the selected one, because its data has already
            ' moved up one place.
            parent.LastNode.Remove()
            blSkipCheckIfTrackIsModified = False
            trvwAlbum.SelectedNode = nextnode
        Else
            ' Same shift-and-remove as above, for a selected node whose parent is not the tree's
            ' first root node.
            iterNode = CType(trvwAlbum.SelectedNode, cstmTreeNode)
            If Not IsNothing(iterNode.NextNode) Then
                Do Until IsNothing(iterNode.NextNode)
                    iterNextNode = CType(iterNode.NextNode, cstmTreeNode)
                    currentFile = lstOfTracks(iterNode.ListID)
                    nextFile = lstOfTracks(iterNextNode.ListID)
                    Dim nummer As Int16
                    nummer = currentFile.intTrackNumber
                    iterNode.Text = nummer & ". " & nextFile.strArtiest & " - " & nextFile.strTitel
                    currentFile = nextFile
                    currentFile.intTrackNumber = nummer
                    lstOfTracks.RemoveAt(iterNode.ListID)
                    lstOfTracks.Insert(iterNode.ListID, currentFile)
                    iterNode = iterNextNode
                Loop
            End If
            blSkipCheckIfTrackIsModified = True
            parent.LastNode.Remove()
            blSkipCheckIfTrackIsModified = False
            trvwAlbum.SelectedNode = nextnode
        End If
    End Sub

#End Region

End Class
