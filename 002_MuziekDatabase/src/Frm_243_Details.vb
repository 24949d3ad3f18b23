' Code-behind for an album detail form: toolbar handlers for the rich-text album notes, playback
' of the album's tracks in an audio player form, film type and title selection, clean-up of the
' Discogs release code and the recording date when those fields are left, renaming of audio files,
' and picking the main album image. The play handler builds its playlist from the items in
' lstvFolderInhoud, whose Name holds a track ID and whose Tag holds a file path. The image
' handlers share caicX and rely on cmsImageCollection.Tag holding the clicked PictureBox. Edits to
' tracked fields end with a call to OpmaakTabControl, passing the name of the affected tab page.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_243
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read only when playing: when True, the player receives txtHDALocatie's text as its different
    ''' location; when False, it gets an empty location and the flag off.
    ''' </summary>
    Private blUseNewHDALocation As Boolean
    ''' <summary>
    ''' Holds the numeric value of the Discogs code after the Leave handler has stripped it to
    ''' digits; it is left unchanged when that check fails.
    ''' </summary>
    Private intDiscogsReleaseCode As Integer
    ''' <summary>
    ''' Either an already open form named "Frm_013" or a new one created as an MDI child of Frm_000,
    ''' so that playback reuses an open player.
    ''' </summary>
    Private frmAudioPlayer As Frm_013
    ''' <summary>
    ''' Image collection whose lstAlbumImages entries carry the IsMainImage and DatabaseAction flags
    ''' that the image handlers update.
    ''' </summary>
    Private caicX As class_AlbumImageCollection

    Friend WithEvents rtxtAlbumInformatie As System.Windows.Forms.RichTextBox
    Friend WithEvents pbMainAlbumImage As System.Windows.Forms.PictureBox
    Friend WithEvents txtHDALocatie As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Each item's Name is a track ID that must convert with CInt, and its Tag is the full path of
    ''' the audio file; the play and rename handlers depend on both.
    ''' </summary>
    Friend WithEvents lstvFolderInhoud As System.Windows.Forms.ListView
    Friend WithEvents tscbFont1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tscbFontSize1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripColorPicker2 As OfficePickers.ColorPicker.ToolStripColorPicker
    Friend WithEvents tsbBold1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbItalic1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbUnderline1 As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Applies the font and the size together, so closing either combo reapplies both; an empty
    ''' size box falls back to size 8.
    ''' </summary>
    Private Sub tscbFont1_DropDownClosed(sender As Object, e As EventArgs) Handles tscbFont1.DropDownClosed
        Dim FontSize As Single
        Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        If Len(tscbFontSize1.Text) = 0 Then
            FontSize = 8
        Else
            ' The size text must convert to a Single under the current culture; for example "12"
            ' gives 12.
            FontSize = CType(tscbFontSize1.Text, Single)
        End If

        ' The helper's result replaces the whole Rtf of the box, so it has to return the complete
        ' document and not only the selection.
        rtxtAlbumInformatie.Rtf = funcRTFChangeFontOfSelectedText(rtxtAlbumInformatie, tscbFont1.Text, FontSize)

        Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Same steps as the font handler, so whichever combo changed, the current font name and size
    ''' are sent as a pair.
    ''' </summary>
    Private Sub tscbFontSize1_DropDownClosed(sender As Object, e As EventArgs) Handles tscbFontSize1.DropDownClosed
        Dim FontSize As Single
        Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        If Len(tscbFontSize1.Text) = 0 Then
            FontSize = 8
        Else
            FontSize = CType(tscbFontSize1.Text, Single)
        End If

        rtxtAlbumInformatie.Rtf = funcRTFChangeFontOfSelectedText(rtxtAlbumInformatie, tscbFont1.Text, FontSize)

        Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub

    Private Sub ToolStripColorPicker2_SelectedColorChanged(sender As Object, e As EventArgs) Handles ToolStripColorPicker2.SelectedColorChanged
        ' Sets only the colour of the current selection (or of text typed at the caret); the text
        ' itself is not rebuilt.
        rtxtAlbumInformatie.SelectionColor = ToolStripColorPicker2.Color
    End Sub

    Private Sub tsbBold1_Click(sender As Object, e As EventArgs) Handles tsbBold1.Click
        ' Bold, italic and underline share one helper, told apart by the action string; the button
        ' is passed along with the size text.
        DoRTFChangeFontStyle(rtxtAlbumInformatie, tsbBold1, tscbFontSize1.Text, "ToBold")
    End Sub

    Private Sub tsbItalic1_Click(sender As Object, e As EventArgs) Handles tsbItalic1.Click
        DoRTFChangeFontStyle(rtxtAlbumInformatie, tsbItalic1, tscbFontSize1.Text, "ToItalic")
    End Sub

    Private Sub tsbUnderline1_Click(sender As Object, e As EventArgs) Handles tsbUnderline1.Click
        DoRTFChangeFontStyle(rtxtAlbumInformatie, tsbUnderline1, tscbFontSize1.Text, "ToUnderline")
    End Sub

    Private Sub tsbBullets_Click(sender As Object, e As EventArgs) Handles tsbBullets.Click

        ' Sets the indent to 20 pixels on every click, before toggling bullets for the selection.
        rtxtAlbumInformatie.BulletIndent = 20
        If rtxtAlbumInformatie.SelectionBullet = False Then
            rtxtAlbumInformatie.SelectionBullet = True
        Else
            rtxtAlbumInformatie.SelectionBullet = False
        End If

    End Sub

    Private Sub tsbCut_Click(sender As Object, e As EventArgs) Handles tsbCut.Click
        rtxtAlbumInformatie.Cut()
    End Sub

    Private Sub tsbCopy_Click(sender As Object, e As EventArgs) Handles tsbCopy.Click
        rtxtAlbumInformatie.Copy()
    End Sub

    Private Sub tsbPaste_Click(sender As Object, e As EventArgs) Handles tsbPaste.Click
        ' Pastes through the local routine instead of calling RichTextBox.Paste.
        subLocalDoPasteText()
    End Sub

    Private Sub tsbUndo1_Click(sender As Object, e As EventArgs) Handles tsbUndo1.Click
        ' After undoing, the toolbar is synced to the text at the caret, and the buttons are then
        ' enabled from CanUndo and CanRedo so they match the remaining history.
        ns_Functions.DoRTFUndo(rtxtAlbumInformatie)
        subReInitalizeRTF(rtxtAlbumInformatie, tscbFont1, tscbFontSize1, tsbBold1, tsbItalic1, tsbUnderline1, ToolStripColorPicker2)
        tsbUndo1.Enabled = rtxtAlbumInformatie.CanUndo
        tsbRedo1.Enabled = rtxtAlbumInformatie.CanRedo
    End Sub

    Private Sub tsbRedo1_Click(sender As Object, e As EventArgs) Handles tsbRedo1.Click
        ' Mirrors undo: redo, sync the toolbar, then refresh both buttons.
        ns_Functions.DoRTFRedo(rtxtAlbumInformatie)
        subReInitalizeRTF(rtxtAlbumInformatie, tscbFont1, tscbFontSize1, tsbBold1, tsbItalic1, tsbUnderline1, ToolStripColorPicker2)
        tsbUndo1.Enabled = rtxtAlbumInformatie.CanUndo
        tsbRedo1.Enabled = rtxtAlbumInformatie.CanRedo
    End Sub

    ''' <summary>
    ''' Builds a playlist from the list items whose files still exist and hands it to an open player
    ''' or to a new one. For example, 12 items with 2 missing files give 10 playlist items.
    ''' </summary>
    Private Sub btnPlayAlbum_Click(sender As Object, e As EventArgs) Handles btnPlayAlbum.Click
        Dim tpliLocal As Frm_013.classPlaylistItem
        Dim plilistLocal As New List(Of Frm_013.classPlaylistItem)

        Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        ' Blocks the UI thread for 50 ms after switching both forms to the wait cursor.
        Thread.Sleep(50)
        ' The album folder must exist; otherwise error 30286 is shown and no playlist is built.
        If CheckFolderExistence(txtHDALocatie.Text) = True Then

            For Each lvlItem As ListViewItem In lstvFolderInhoud.Items
                ' Items whose Tag path is missing are skipped without a message.
                If CheckFileExistence(CType(lvlItem.Tag, String)) = True Then
                    tpliLocal = New Frm_013.classPlaylistItem
                    ' Only the track ID is passed; FileName stays empty.
                    tpliLocal.TrackID = CInt(lvlItem.Name)
                    tpliLocal.FileName = ""
                    plilistLocal.Add(tpliLocal)
                End If
            Next

            ' If no file exists at all, error 30016 is shown and no player form is touched.
            If plilistLocal.Count > 0 Then


                frmAudioPlayer = Nothing
                ' Forms are matched by Name; if several are named "Frm_013", the last one found is
                ' used.
                For Each O As System.Windows.Forms.Form In Application.OpenForms
                    If O.Name = "Frm_013" Then
                        frmAudioPlayer = CType(O, Frm_013)
                    End If
                Next

                ' An open player gets the playlist and location, then StartUp(False). A new one
                ' gets them before it is made a non-top-level MDI child of Frm_000, shown, and
                ' started with StartUp(True).
                If Not IsNothing(frmAudioPlayer) Then
                    frmAudioPlayer.interface_ListPlaylistItems = plilistLocal
                    If blUseNewHDALocation = True Then
                        frmAudioPlayer.interface_blUseDifferentLocation = True
                        frmAudioPlayer.interface_strDifferentLocation = txtHDALocatie.Text
                    Else
                        frmAudioPlayer.interface_blUseDifferentLocation = False
                        frmAudioPlayer.interface_strDifferentLocation = ""
                    End If
                    frmAudioPlayer.StartUp(False)
                Else
                    frmAudioPlayer = New Frm_013

                    If blUseNewHDALocation = True Then
                        frmAudioPlayer.interface_blUseDifferentLocation = True
                        frmAudioPlayer.interface_strDifferentLocation = txtHDALocatie.Text
                    Else
                        frmAudioPlayer.interface_blUseDifferentLocation = False
                        frmAudioPlayer.interface_strDifferentLocation = ""
                    End If
                    frmAudioPlayer.interface_ListPlaylistItems = plilistLocal
                    frmAudioPlayer.TopLevel = False
                    frmAudioPlayer.MdiParent = Frm_000
                    frmAudioPlayer.Show()
                    frmAudioPlayer.StartUp(True)
                End If
                Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
            Else
                Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30016, Text, Me, "")
            End If
        Else
            Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ErrorHandling(30286, Text, Me, "")
        End If
    End Sub

    ''' <summary>
    ''' Reacts to the film type: empty text clears and disables title, year and edit. The Tag holds
    ''' the last type processed, so titles are reloaded only when the type really changes.
    ''' </summary>
    Private Sub cbFilmType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbFilmType.SelectedIndexChanged
        Dim sqlString As String
        Dim sqlStringFilmType As String = ""

        If (cbFilmType.Text.Length <= 0) Then
            intFilmID = 0
            cbFilmTitel.Text = ""
            txtFilmJaar.Text = ""
            cbFilmTitel.Enabled = False
            txtFilmJaar.Enabled = False
            btnFilmEdit.Enabled = False
        Else
            cbFilmTitel.Enabled = True
            txtFilmJaar.Enabled = True
        End If

        ' Any change of type drops the chosen film (intFilmID 0) and its title and year, since
        ' they belong to the old type.
        If cbFilmType.Tag <> cbFilmType.Text Then
            intFilmID = 0
            cbFilmTitel.Text = ""
            txtFilmJaar.Text = ""
            btnFilmEdit.Enabled = False

            cbFilmType.Tag = cbFilmType.Text

            If cbFilmType.Text.Length > 0 Then
                ' Maps the displayed type to its database code; text outside these four leaves the
                ' code empty, so the query filters on an empty FILMTYPE.
                Select Case cbFilmType.Text
                    Case "Film"
                        sqlStringFilmType = "FILM"
                    Case "TV-serie"
                        sqlStringFilmType = "TVSERIE"
                    Case "Musical"
                        sqlStringFilmType = "MUSICAL"
                    Case "(Rock)opera"
                        sqlStringFilmType = "OPERA"
                End Select
                sqlString = "SELECT TBL_111.FILM_NAAM FROM TBL_111 WHERE TBL_111.FILMTYPE = '" & sqlStringFilmType & "' ORDER BY TBL_111.FILM_NAAM;"
                subPopulateComboBoxAutoCompleteSource(cbFilmTitel, sqlString)
                ' An empty entry at index 0 gives the title list a blank choice at the top.
                cbFilmTitel.Items.Insert(0, "")
            End If
        End If
        ' Runs on every call, whether or not the type changed.
        OpmaakTabControl(tpgDetails.Name)
    End Sub

    ''' <summary>
    ''' Opens the film dialog in Add mode with the type preset from the combo; an empty or unknown
    ''' type defaults to FILM.
    ''' </summary>
    Private Sub btnFilmAdd_Click(sender As Object, e As EventArgs) Handles btnFilmAdd.Click
        Dim frmFilmEvent As New Frm_604
        Dim sqlString As String

        Select Case cbFilmType.Text
            Case "Film"
                frmFilmEvent.interface_strFilmType = "FILM"
            Case "TV-serie"
                frmFilmEvent.interface_strFilmType = "TVSERIE"
            Case "Musical"
                frmFilmEvent.interface_strFilmType = "MUSICAL"
            Case "(Rock)opera"
                frmFilmEvent.interface_strFilmType = "OPERA"
            Case Else
                frmFilmEvent.interface_strFilmType = "FILM"
        End Select

        frmFilmEvent.interface_intFilmID = 0
        frmFilmEvent.interface_strFilmNaam = ""
        frmFilmEvent.interface_strFilmJaar = ""
        frmFilmEvent.interface_FormMode = enumFormMode.Add
        DoCenterPopupForm(frmFilmEvent, Me)

        frmFilmEvent.ShowDialog()

        ' On OK, titles are reloaded for the type the dialog returned, which may differ from the
        ' combo, and that code is mapped back to its display text.
        If frmFilmEvent.DialogResult = DialogResult.OK Then
            intFilmID = frmFilmEvent.interface_intFilmID
            sqlString = "SELECT TBL_111.FILM_NAAM FROM TBL_111 WHERE TBL_111.FILMTYPE = '" & frmFilmEvent.interface_strFilmType & "' ORDER BY TBL_111.FILM_NAAM;"
            subPopulateComboBoxAutoCompleteSource(cbFilmTitel, sqlString)
            cbFilmTitel.Items.Insert(0, "")

            intFilmID = frmFilmEvent.interface_intFilmID

            ' If setting the type text raises the type handler, that handler clears title and
            ' year, so they are assigned after this.
            Select Case frmFilmEvent.interface_strFilmType
                Case "FILM"
                    cbFilmType.Text = "Film"
                Case "TVSERIE"
                    cbFilmType.Text = "TV-serie"
                Case "MUSICAL"
                    cbFilmType.Text = "Musical"
                Case "OPERA"
                    cbFilmType.Text = "(Rock)opera"
            End Select

            cbFilmTitel.Text = frmFilmEvent.interface_strFilmNaam
            txtFilmJaar.Text = frmFilmEvent.interface_strFilmJaar
            cbFilmType.Enabled = True
            cbFilmTitel.Enabled = True
            txtFilmJaar.Enabled = True
            btnFilmEdit.Enabled = True
            ' Records the accepted title in its Tag, as the type combo does for its type.
            cbFilmTitel.Tag = cbFilmTitel.Text
        Else
            ' When cancelled with no film chosen yet, only the type can be edited.
            If intFilmID = 0 Then
                cbFilmType.Enabled = True
                cbFilmTitel.Enabled = False
                txtFilmJaar.Enabled = False
                btnFilmEdit.Enabled = False
            End If
        End If
    End Sub

    Private Sub txtDiscogsReleaseCode_TextChanged(sender As Object, e As EventArgs) Handles txtDiscogsReleaseCode.TextChanged
        ' Refreshes the Discogs tab page on every keystroke.
        OpmaakTabControl(tpgDiscogs.Name)
    End Sub

    ''' <summary>
    ''' Keeps only the characters the numeric check accepts. For example, "r12,345" becomes "12345"
    ''' and intDiscogsReleaseCode becomes 12345; text with no digits gives error 30050. Text
    ''' containing a lowercase "m" is rejected with error 30274 before any stripping. A digit string
    ''' beyond the Integer range makes CInt throw.
    ''' </summary>
    Private Sub txtDiscogsReleaseCode_Leave(sender As Object, e As EventArgs) Handles txtDiscogsReleaseCode.Leave
        If Len(txtDiscogsReleaseCode.Text) > 0 Then
            If InStr(txtDiscogsReleaseCode.Text, "m") = 0 Then
                Dim t1 As String
                Dim t2 As Integer
                Dim lngi As Integer
                'testen of inhoud cijfers en delen daarvan tijdelijk opslaan in variable t1
                t1 = ""
                t2 = Len(txtDiscogsReleaseCode.Text)
                For lngi = 1 To t2
                    If CheckOpNumeriekeInput(Mid(txtDiscogsReleaseCode.Text, lngi, 1), False) = True Then
                        t1 = t1 & Mid(txtDiscogsReleaseCode.Text, lngi, 1)
                    End If
                Next lngi
                'variable check op inhoud text?
                If Len(t1) > 0 Then
                    'Check ok : opgeslagen waarde plaatsen in tektbox
                    txtDiscogsReleaseCode.Text = t1
                    intDiscogsReleaseCode = CInt(t1)
                Else
                    'Check nok : check foutafhandeling
                    ErrorHandling(30050, Text, Me, "")
                End If
            Else
                'Check nok : check foutafhandeling
                Cursor = Cursors.Arrow
                ErrorHandling(30274, Text, Me, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides all three Discogs panels, then shows and fills the panel for the given state; a state
    ''' not listed leaves all three hidden.
    ''' </summary>
    Sub subLocalProcesTabpageDiscogs(_DiscogsState As enumDiscogsState)
        pnlDiscogsInCollection.Visible = False
        pnlDiscogsUnknown.Visible = False
        pnlDiscogsWanted.Visible = False

        Select Case _DiscogsState
            Case enumDiscogsState.Unknown
                pnlDiscogsUnknown.Visible = True
                pnlDiscogsUnknown.Dock = DockStyle.Fill
            Case enumDiscogsState.InCollection
                pnlDiscogsInCollection.Visible = True
                pnlDiscogsInCollection.Dock = DockStyle.Fill
            Case enumDiscogsState.Wanted
                pnlDiscogsWanted.Visible = True
                pnlDiscogsWanted.Dock = DockStyle.Fill
        End Select
    End Sub

    ''' <summary>
    ''' An empty box is skipped. Otherwise the text passes through DoDeleteHaakje and then
    ''' funcConvertDate, and an empty result means the date was not accepted (error 30262).
    ''' </summary>
    Private Sub txtOpnameDatum_Leave(sender As Object, e As EventArgs) Handles txtOpnameDatum.Leave
        If txtOpnameDatum.Text <> "" Then
            txtOpnameDatum.Text = DoDeleteHaakje(txtOpnameDatum.Text)
            txtOpnameDatum.Text = CType(funcConvertDate(txtOpnameDatum.Text), String)
            If txtOpnameDatum.Text = "" Then
                ErrorHandling(30262, Text, Me, "")
            End If
        End If
    End Sub

    Private Sub txtOpnameDatum_TextChanged(sender As Object, e As EventArgs) Handles txtOpnameDatum.TextChanged
        OpmaakTabControl(tpgDetails.Name)
    End Sub

    Private Sub cmsAudioFile_Opening(sender As Object, e As CancelEventArgs) Handles cmsAudioFile.Opening
        ' Renaming works on a single file, so the item is enabled only when exactly one row is
        ' selected.
        If lstvFolderInhoud.SelectedItems.Count = 1 Then
            tsmiRenameAudioFile.Enabled = True
        Else
            tsmiRenameAudioFile.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Renames the selected file, then stores the returned path in the item's Tag and shows only
    ''' its file name, so later playback and renames use the new path. The item's Name is passed as
    ''' the track ID.
    ''' </summary>
    Private Sub tsmiRenameAudioFile_Click(sender As Object, e As EventArgs) Handles tsmiRenameAudioFile.Click
        Dim _FileName As String = CStr(lstvFolderInhoud.SelectedItems(0).Tag)
        Dim _NewFilePath As String = funcRenameAudioFile(_FileName, Me, CInt(lstvFolderInhoud.SelectedItems(0).Name), True)
        lstvFolderInhoud.SelectedItems(0).Tag = _NewFilePath
        lstvFolderInhoud.SelectedItems(0).Text = Path.GetFileName(_NewFilePath)
    End Sub

    ''' <summary>
    ''' Ensures one main image: clears the flag on the previous main image, resets the visible image
    ''' labels, then marks the image of the PictureBox stored in cmsImageCollection.Tag.
    ''' </summary>
    Private Sub tsmiImageCollectionSetAsMainImage_Click(sender As Object, e As EventArgs) Handles tsmiImageCollectionSetAsMainImage.Click
        Dim _classAlbumImage As New class_AlbumImage
        Dim _PictureBox As New PictureBox
        Dim _stuLabel As New cstmAlbumImageLabel

        'Reset
        For Each _classAlbumImage In caicX.lstAlbumImages
            ' At most one image may be main. Only the previous main image is marked Updated, so
            ' untouched images are not rewritten; one that is still Created stays Created.
            If _classAlbumImage.IsMainImage = True Then
                _classAlbumImage.IsMainImage = False
                If _classAlbumImage.DatabaseAction <> enumDatabaseAction.Created Then
                    _classAlbumImage.DatabaseAction = enumDatabaseAction.Updated
                End If
            End If
        Next

        ' Labels are found by their full type name, and only visible ones are reset.
        For Each _Control As Control In tpgImages.Controls
            If _Control.GetType.ToString = "MuziekDatabase.cstmAlbumImageLabel" Then
                If _Control.Visible = True Then
                    _stuLabel = DirectCast(_Control, cstmAlbumImageLabel)
                    subSetImageCollectionTextbox(_stuLabel, False)
                End If
            End If
        Next

        'nieuw
        _PictureBox = DirectCast(cmsImageCollection.Tag, PictureBox)
        ' The PictureBox's Tag must hold its class_AlbumImage, and its Name must convert to Int16
        ' to locate the matching label.
        _classAlbumImage = DirectCast(_PictureBox.Tag, class_AlbumImage)
        _stuLabel = funcGetImageCollectionLabel(CType(_PictureBox.Name, Int16), tpgImages)
        _classAlbumImage.IsMainImage = True
        ' An image that is still Created must stay Created, so that saving inserts it rather than
        ' updating a row.
        If _classAlbumImage.DatabaseAction <> enumDatabaseAction.Created Then
            _classAlbumImage.DatabaseAction = enumDatabaseAction.Updated
        End If
        subSetImageCollectionTextbox(_stuLabel, True)

        'hoofdafbeelding bijwerken
        pbMainAlbumImage.Image = _PictureBox.Image
        pbMainAlbumImage.SizeMode = _PictureBox.SizeMode
    End Sub

    Private Sub cmsImageCollection_Opening(sender As Object, e As CancelEventArgs) Handles cmsImageCollection.Opening
        Dim _classAlbumImage As New class_AlbumImage
        Dim _PictureBox As PictureBox

        ' cmsImageCollection.Tag must already hold the clicked PictureBox, and that box's Tag a
        ' class_AlbumImage; otherwise DirectCast throws.
        _PictureBox = DirectCast(cmsImageCollection.Tag, PictureBox)
        _classAlbumImage = DirectCast(_PictureBox.Tag, class_AlbumImage)

        If _classAlbumImage.IsMainImage = True Then
            'Set as main: mag niet bij hoofdafbeelding
            tsmiImageCollectionSetAsMainImage.Enabled = False
            'Add Image: mag niet
            tsmiImageCollectionAdd.Enabled = False
            'Verwijder Image: mag wel
            tsmiImageCollectionDelete.Enabled = True
            'Toon Image: mag wel
            tsmiImageCollectionShow.Enabled = True

        ElseIf _classAlbumImage.IsResourceImage = True Then
            'Set as main: mag niet bij resource image
            tsmiImageCollectionSetAsMainImage.Enabled = False
            'Add Image: mag wel bij resource image
            tsmiImageCollectionAdd.Enabled = True
            'Verwijder Image: mag niet bij resource image
            tsmiImageCollectionDelete.Enabled = False
            'Toon Image: mag niet bij resource image
            tsmiImageCollectionShow.Enabled = False
        Else
            'Set as main: mag wel
            tsmiImageCollectionSetAsMainImage.Enabled = True
            'Add Image: mag niet
            tsmiImageCollectionAdd.Enabled = False
            'Verwijder Image: mag wel
            tsmiImageCollectionDelete.Enabled = True
            'Toon Image: mag wel
            tsmiImageCollectionShow.Enabled = True
        End If
    End Sub

    Private Sub btnAlbumImagePrevious_Click(sender As Object, e As EventArgs) Handles btnAlbumImagePrevious.Click
        subLocalAlbumImageBack()
    End Sub

    Private Sub btnAlbumImageNext_Click(sender As Object, e As EventArgs) Handles btnAlbumImageNext.Click
        subLocalAlbumImageForward()
    End Sub

    ''' <summary>
    ''' Returns the zero-based position of an image among the images not marked Deleted, comparing
    ''' by reference. For example, in [A, B(Deleted), C, D], D gives 2. An image not in the list
    ''' gives the count of all non-deleted images.
    ''' </summary>
    Function funcLocalGetImageCounter(_ClassAlbumImage As class_AlbumImage, _ClassAlbumImageCollection As class_AlbumImageCollection) As Int16
        Dim t3 As Int16 = 0
        For Each classAlbumImage As class_AlbumImage In _ClassAlbumImageCollection.lstAlbumImages
            If classAlbumImage Is _ClassAlbumImage Then
                Exit For
            End If
            If classAlbumImage.DatabaseAction <> enumDatabaseAction.Deleted Then
                t3 += 1S
            End If
        Next

        Return t3
    End Function
End Class
