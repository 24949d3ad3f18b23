' Code-behind for adding a hard-disk audio album and for moving a Discogs release between folders.
' The user picks audio files through a file dialog or by dragging them onto lblHint. Each file is
' checked against the source folders, then the radio buttons send the list either to file-name
' import, which fills dgvFNI_HarddiskAudio, or to tag reading, which fills lstvSelectedAudioFiles.
' Both paths add their results to the shared lstOfTracks. Each handler collects one warning code
' in intListIndex, and a final Select Case turns that code into the warning text and the btnNext
' state. funcPreValidations gates the file-name import option.
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the current release to the folder named in cbDiscogsFolder and returns the new folder
    ''' id, or -1 when the Discogs update fails. Both this form's cursor and Frm_000's cursor show a
    ''' wait cursor for the whole call.
    ''' </summary>
    Public Function funcLocalDiscogsMoveFolder() As Integer
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        Dim blUpdateSucces As Boolean

        'Stel vast welke status van toepassing is
        Dim blIsInCollection As Boolean
        ' If dsCurrentDiscogsState matches none of the three cases, both flags keep their default
        ' False, the same as Unknown.
        Dim blIsInWantlist As Boolean
        ' These flags are not used by the Discogs call itself. They are only passed to
        ' funcSynchronizeWithDiscogs after a successful update.
        Select Case dsCurrentDiscogsState
            Case enumDiscogsState.Unknown
                blIsInCollection = False
                blIsInWantlist = False
            Case enumDiscogsState.InCollection
                blIsInCollection = True
                blIsInWantlist = False
            Case enumDiscogsState.Wanted
                blIsInCollection = False
                blIsInWantlist = True
        End Select

        'Zoek de folder_id op die hoort bij de geselecteerde mapnaam
        Dim intNewDiscogsFolderID As Integer
        ' Looks up the folder id by exact name. If several folders share a name, the last match
        ' wins. If none matches, intNewDiscogsFolderID stays 0.
        For Each clDCF As class_DiscogsCollectionFolders In lstDiscogsCollectionFolders
            If clDCF.name = cbDiscogsFolder.Text Then
                intNewDiscogsFolderID = clDCF.id
            End If
        Next

        Dim intRating As Short = 0 'Confirm that there is no rating added

        ' Passes both the old folder id (intDiscogsFolderID) and the new one, together with a
        ' rating of 0, through the rating-change call.
        blUpdateSucces = funcDiscogsChangeRatingOfRelease(intDiscogsReleaseCode, strConsumerKey, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, strGlobalDiscogsUserName, intDiscogsFolderID, intNewDiscogsFolderID, intRating, intDiscogsInstanceID)

        Dim intResult As Integer
        If blUpdateSucces = True Then
            'Update gelukt
            intDiscogsFolderID = intNewDiscogsFolderID
            intDiscogsTableIndex = funcSynchronizeWithDiscogs(intDiscogsTableIndex, intDiscogsID, intDiscogsReleaseCode, intDiscogsFolderID, intDiscogsInstanceID, blIsInCollection, blIsInWantlist, "CREATE", Me)
            intResult = intNewDiscogsFolderID
        Else
            ' -1 tells the caller that the move failed. On this path intDiscogsFolderID and the
            ' synchronised table are left as they were.
            intResult = -1
        End If

        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
        Return intResult
    End Function

    ''' <summary>
    ''' Normalises the recording date when the field loses focus. An empty field is skipped, so it
    ''' raises no error.
    ''' </summary>
    Private Sub txtAlbumOpnameDatum_Leave(sender As System.Object, e As System.EventArgs) Handles txtAlbumOpnameDatum.Leave
        If txtAlbumOpnameDatum.Text <> "" Then
            txtAlbumOpnameDatum.Text = DoDeleteHaakje(txtAlbumOpnameDatum.Text)
            txtAlbumOpnameDatum.Text = funcConvertDate(txtAlbumOpnameDatum.Text)

            ' funcConvertDate gives an empty string for input it cannot convert. In that case the
            ' field is left empty and error 30262 is shown.
            If txtAlbumOpnameDatum.Text = "" Then
                ErrorHandling(30262, Me.Text, Me, "")
            End If
        End If
    End Sub

    Private Sub txtAlbumOpnameDatum_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtAlbumOpnameDatum.TextChanged
        ' Re-runs the album tab layout on every keystroke, using the details tab page's name.
        OpmaakTabControlAlbum(tpgAlbumDetails.Name)
    End Sub

    ''' <summary>
    ''' Handles both a double-click on the hint label and the "select audio file" menu item. The
    ''' shape matches lblHint_DragDrop, but the warning codes differ: here 2 means some or all files
    ''' lie outside a source folder, and import results map to 3, 4 and 5.
    ''' </summary>
    Private Sub lblHint_DoubleClick(sender As System.Object, e As System.EventArgs) Handles lblHint.DoubleClick, tsmiSelectAudioFile.Click

        Dim lstFileNames As New List(Of String)
        Dim intListIndex As Short = 0

        Dim strStartFolder As String = funcLocalGetFirstBronmap()

        OpenFileDialog1.InitialDirectory = strStartFolder
        Dim dlgDialoogVenster As New DialogResult
        Dim blFilesSelectedCorrectly As Boolean = True
        dlgDialoogVenster = OpenFileDialog1.ShowDialog()
        ' When the dialog is cancelled, intListIndex stays 0. The warning is then hidden and
        ' btnNext is enabled.
        If dlgDialoogVenster = DialogResult.OK Then

            For Each strFileWithPath As String In OpenFileDialog1.FileNames

                'Als HDA-album nieuw is, dan mogen er nog geen bestanden gesleept zijn
                If blWizardCompleteren = False Then
                    ' Only checked while not completing an existing album, and only the folder of
                    ' each selected file is tested. A False result sets code 1.
                    If funcCheckIfFolderIsKnownHDAAlbum(ReturnUniformPad(System.IO.Path.GetDirectoryName(strFileWithPath)), 0) = False Then
                        intListIndex = 1
                    End If
                End If

                'Alle gesleepte bestanden moeten in bronmap(pen) staan!
                If DoCheckFolderIsPartOfBronMap(strFileWithPath) = False Then
                    ' Later assignments overwrite earlier ones. For example, a file outside the
                    ' source folders gives 2, and an import result of 1 for the remaining files
                    ' then replaces it with 3.
                    intListIndex = 2
                    blFilesSelectedCorrectly = False
                Else
                    lstFileNames.Add(strFileWithPath)
                End If
            Next

            ' Sorting orders the accepted paths alphabetically before import, so the track order
            ' follows the file names.
            lstFileNames.Sort()

            If rbHDAAlbumBNI.Checked = True Then
                'Selected from bestandsnaamimport
                Dim intSuccesFIN As Short = funcLocalExecuteDragAndDropFileNameImport2(lstFileNames)
                ' Maps the import result: 1 (some files not audio) becomes 3, and 2 (no files are
                ' audio) becomes 4. A result of 0 leaves the earlier code in place.
                If intSuccesFIN = 1 Then
                    intListIndex = 3
                End If
                If intSuccesFIN = 2 Then
                    intListIndex = 4
                End If

                ' The disc count starts at 1 and is raised to the highest value in the grid's Disc
                ' column. For example, rows with discs 1, 1, 2, 3 give 3.
                intHarddiskAudioAlbumCountOfDiscs = 1

                'Neem de grootste gekozen Discnummer als aantal schijven 
                For Each dgvRow As DataGridViewRow In dgvFNI_HarddiskAudio.Rows
                    If CInt(dgvRow.Cells(0).Value) > intHarddiskAudioAlbumCountOfDiscs Then
                        intHarddiskAudioAlbumCountOfDiscs = CInt(dgvRow.Cells(0).Value)
                    End If
                Next

            ElseIf rbHDAAlbumTags.Checked = True Then
                ' Unlike the file-name path, tag import is skipped entirely when no file passed
                ' the source-folder check.
                If lstFileNames.Count > 0 Then
                    'Selected from tags
                    Dim intSuccesFIN As Short
                    intSuccesFIN = funcLocalExecuteDragAndDropTags(lstFileNames)
                    ' Tag results map 1, 2, 3 to codes 3, 4, 5. Result 3 means at least one file
                    ' had no artist or title tag.
                    If intSuccesFIN = 1 Then
                        intListIndex = 3
                    End If
                    If intSuccesFIN = 2 Then
                        intListIndex = 4
                    End If
                    If intSuccesFIN = 3 Then
                        intListIndex = 5
                    End If
                End If
            End If

            'Vul artiest en titel in waar mogelijk met info uit de mapnaam
            subLocalGetAlbumArtistAndTitleFromFolderName()

            ' Enables Next once both artist and title text boxes hold text. The Select Case below
            ' can still disable it again, depending on the code.
            If txtSelectAudioFilesAlbumArtist.Text.Length > 0 And txtSelectAudioFilesAlbumTitle.Text.Length > 0 _
                And (txtSelectAudioFilesAlbumArtist.Text.Length > 0 Or txtSelectAudioFilesAlbumTitle.Text.Length > 0) Then
                btnNext.Enabled = True
            End If
        End If

        'Toon een waarschuwing
        Select Case intListIndex
            ' Codes 0 and 3 leave Next enabled, because some usable files remain. Every other code
            ' disables it.
            Case 0
                pbWarning.Visible = False
                lblWarning.Visible = False
                btnNext.Enabled = True
            Case 1
                pbWarning.Visible = True
                lblWarning.Visible = True
                btnNext.Enabled = False
                lblWarning.Text = "Dit harddiskaudio-album bestaat al! Je kunt dit niet nogmaals toevoegen!"
            Case 2
                ' The same code 2 gets different wording depending on whether any file was
                ' accepted at all.
                If lstFileNames.Count = 0 Then
                    pbWarning.Visible = True
                    lblWarning.Visible = True
                    btnNext.Enabled = False
                    lblWarning.Text = "Alle geselecteerde bestanden staan niet in een bronmap!"
                Else
                    pbWarning.Visible = True
                    lblWarning.Visible = True
                    btnNext.Enabled = False
                    lblWarning.Text = "Eén of meerdere geselecteerde bestanden staat niet in een bronmap!"
                End If
            Case 3
                pbWarning.Visible = True
                lblWarning.Visible = True
                btnNext.Enabled = True
                lblWarning.Text = "Tenminste één geselecteerd bestand is geen audiobestand!"
            Case 4
                pbWarning.Visible = True
                lblWarning.Visible = True
                btnNext.Enabled = False
                lblWarning.Text = "Alle geselecteerde bestanden zijn geen audiobestand!"
            Case 5
                pbWarning.Visible = True
                lblWarning.Visible = True
                btnNext.Enabled = False
                lblWarning.Text = "Tenminste één geselecteerd bestand bevat geen tags!"
        End Select

    End Sub

    ''' <summary>
    ''' Returns a bit mask of the missing file-name import settings: 1 when hard-disk audio
    ''' configuration is incomplete, 2 when the section discriminator is empty, and 4 when the
    ''' import sequence is neither 1 nor 2. For example, an empty discriminator with sequence 3
    ''' gives 2 + 4 = 6.
    ''' </summary>
    Public Function funcPreValidations() As Integer
        'Retourneer case

        Dim intValidations As Integer = 0

        If blGlobalHDA_ConfigComplete = False Then
            intValidations = 1
        End If

        If strGlobalBNI_SectionDiscriminator.Length = 0 Then
            intValidations = intValidations + 2
        End If

        ' Both tests must fail, so only the values 1 and 2 count as valid.
        If Not intGlobalBNI_ImportSequence = 1 And Not intGlobalBNI_ImportSequence = 2 Then
            intValidations = intValidations + 4
        End If

        Return intValidations
    End Function

    Private Sub rbHDAAlbumBNI_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbHDAAlbumBNI.CheckedChanged
        Dim intOptcode As Short = 0

        If rbHDAAlbumBNI.Checked = True Then
            intOptcode = funcPreValidations()

            ' Any value above 1 means the discriminator or sequence setting is missing. A result
            ' of exactly 1 (configuration incomplete only) takes the else branch instead and shows
            ' the drop hint without prompting.
            If intOptcode > 1 Then

                If CustomMessagebox(Me.Text, Me, "Niet alle noodzakelijke instellingen voor bestandsnaamimport zijn opgegeven. Wil je dit nu doen? Klik dan op 'Ja'.", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                    'Als een sectiescheider moet worden bewerkt het venster zoeken en op de voorgrond plaatsen
                    Dim blFormIsOpen As Boolean = False
                    ' Searches the open forms by name, so a settings window that is already open
                    ' is reused rather than opened a second time.
                    For Each fm As Form In Application.OpenForms
                        If fm.Name = "Frm_804" Then
                            blFormIsOpen = True
                        End If
                    Next

                    If blFormIsOpen = False Then
                        Me.Cursor = Cursors.WaitCursor
                        Dim loadForm As New Frm_804
                        ' ShowDialog blocks until Frm_804 closes, so the cursors are reset only
                        ' after the user has finished editing the settings.
                        loadForm.ShowDialog() 'Loads the form in the foreground

                        'Eindverwerking
                        Me.Cursor = Cursors.Arrow
                        Frm_000.Cursor = Cursors.Arrow
                    Else
                        Application.OpenForms("Frm_804").BringToFront()
                    End If
                End If

            Else
                ' Hides both result views and brings the hint label to the front, so the next drop
                ' or double-click lands on lblHint.
                lstvSelectedAudioFiles.Visible = False
                dgvFNI_HarddiskAudio.Visible = False

                lblHint.Visible = True
                lblHint.BackColor = SystemColors.AppWorkspace
                dgvFNI_HarddiskAudio.SendToBack()
                lstvSelectedAudioFiles.SendToBack()
                lblHint.BringToFront()
            End If
            ' Next is enabled whenever this option becomes checked, including after the settings
            ' prompt.
            btnNext.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Switching to tag import hides both result views and shows the drop hint again. It does not
    ''' clear lstOfTracks or the list view items.
    ''' </summary>
    Private Sub rbHDAAlbumTags_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbHDAAlbumTags.CheckedChanged
        If rbHDAAlbumTags.Checked = True Then
            lstvSelectedAudioFiles.Visible = False
            dgvFNI_HarddiskAudio.Visible = False

            lblHint.Visible = True
            lblHint.BringToFront()
            btnNext.Enabled = True
        End If
    End Sub

    Private Sub tsmiDeleteSelectedAudioFile_Click(sender As System.Object, e As System.EventArgs) Handles tsmiDeleteSelectedAudioFile.Click
        ' The selection is copied to a list first, because items are removed from the list view
        ' inside the loop.
        For Each lviSelected As ListViewItem In lstvSelectedAudioFiles.SelectedItems.Cast(Of ListViewItem).ToList
            ' Matches the track by its uniform directory and its file name, the same way tag
            ' import stores them. Only the first match is removed, and a missing match (-1) leaves
            ' lstOfTracks untouched.
            Dim intDeleteID As Integer = lstOfTracks.FindIndex(Function(lst) lst.strAudioFilePath = ReturnUniformPad(System.IO.Path.GetDirectoryName(lviSelected.Tag)) AndAlso lst.strAudioFileName = lviSelected.Text)
            If intDeleteID >= 0 Then lstOfTracks.RemoveAt(intDeleteID)
            lstvSelectedAudioFiles.Items.Remove(lviSelected)
        Next
    End Sub

    Private Sub lblHint_DragEnter(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles lblHint.DragEnter
        ' Accepts Windows file drops and also selections dragged from a ListView. For any other
        ' data, Effect is left unchanged.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        ElseIf e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub

    ''' <summary>
    ''' Builds one path array from either drag source, then runs the same checks as the dialog
    ''' handler. Here, however, 2 means some files are outside the source folders, 3 means all of
    ''' them are, and import results shift to 4, 5 and 6.
    ''' </summary>
    Private Sub lblHint_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles lblHint.DragDrop
        Dim lstFileNames As New List(Of String)
        Dim frlFileRows As String() = Nothing
        Dim intListIndex As Short = 0

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            frlFileRows = e.Data.GetData(DataFormats.FileDrop)

        ElseIf e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) Then
            'Store the list of selected files
            Dim lstFROL_Temp As New List(Of String)
            ' Dragged list view items are read as CustomListviewItem_A. Only those marked as FILE
            ' are kept, and their Tag is taken as the full path.
            Dim lviSelectedSourceCollection As ListView.SelectedListViewItemCollection = e.Data.GetData(GetType(ListView.SelectedListViewItemCollection))
            Dim dropItemList As ListView.SelectedListViewItemCollection = CType(e.Data.GetData(GetType(ListView.SelectedListViewItemCollection)), ListView.SelectedListViewItemCollection)

            'Alleen audio (geen pictogram?) bestanden comitteren
            Dim lviCIA_Source As CustomListviewItem_A
            For Each lviCIA_Source In lviSelectedSourceCollection
                If lviCIA_Source.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE Then
                    lstFROL_Temp.Add(lviCIA_Source.Tag)
                End If
            Next

            ' A selection that holds no FILE items gives an empty array. The Length test below
            ' then skips all processing, including the warning update.
            frlFileRows = lstFROL_Temp.ToArray
        End If

        Dim intSuccesFIN As Short

        If Not frlFileRows.Length = 0 Then
            'Als HDA-album nieuw is, dan mogen er nog geen bestanden gesleept zijn
            If blWizardCompleteren = False Then
                ' Unlike the dialog handler, only the folder of the first dropped file is tested
                ' here.
                If funcCheckIfFolderIsKnownHDAAlbum(ReturnUniformPad(System.IO.Path.GetDirectoryName(frlFileRows(0))), 0) = False Then
                    intListIndex = 1
                End If
            End If

            'Loop door alle gesleepte bestanden
            Dim intMaxNr As Integer = frlFileRows.Length - 1
            For intIndex As Integer = 0 To intMaxNr
                If Not DoCheckFolderIsPartOfBronMap(frlFileRows(intIndex)) Then
                    intListIndex = 2
                Else
                    lstFileNames.Add(frlFileRows(intIndex))
                End If
            Next

            ' Overrides code 2 when no dropped file at all lies inside a source folder.
            If lstFileNames.Count = 0 Then
                intListIndex = 3 'Alle geselecteerde bestanden staan niet in een bronmap!
            End If

            'Er zijn geldige bestanden om onder handen te nemen
            If lstFileNames.Count > 0 Then
                lstFileNames.Sort()

                If rbHDAAlbumBNI.Checked = True Then
                    'Selected from bestandsnaamimport
                    intSuccesFIN = funcLocalExecuteDragAndDropFileNameImport2(lstFileNames)
                    ' File-name import results 1 and 2 map to warning codes 4 and 5.
                    If intSuccesFIN = 1 Then
                        intListIndex = 4
                    End If
                    If intSuccesFIN = 2 Then
                        intListIndex = 5
                    End If

                    ' Recomputes the disc count from the grid's Disc column, in the same way as
                    ' the dialog handler.
                    intHarddiskAudioAlbumCountOfDiscs = 1

                    'Neem de grootste gekozen Discnummer als aantal schijven 
                    For Each dgvRow As DataGridViewRow In dgvFNI_HarddiskAudio.Rows
                        If CInt(dgvRow.Cells(0).Value) > intHarddiskAudioAlbumCountOfDiscs Then
                            intHarddiskAudioAlbumCountOfDiscs = CInt(dgvRow.Cells(0).Value)
                        End If
                    Next

                ElseIf rbHDAAlbumTags.Checked = True Then
                    'Selected from tags
                    intSuccesFIN = funcLocalExecuteDragAndDropTags(lstFileNames)
                    ' Tag import results 1, 2 and 3 map to warning codes 4, 5 and 6.
                    If intSuccesFIN = 1 Then
                        intListIndex = 4
                    End If
                    If intSuccesFIN = 2 Then
                        intListIndex = 5
                    End If
                    If intSuccesFIN = 3 Then
                        intListIndex = 6
                    End If
                End If


                'Vul artiest en titel in waar mogelijk met info uit de mapnaam
                subLocalGetAlbumArtistAndTitleFromFolderName()

            End If

            'Toon een waarschuwing
            Select Case intListIndex
                ' Only code 4 keeps Next enabled among the warnings, because some audio files were
                ' still accepted.
                Case 0
                    pbWarning.Visible = False
                    lblWarning.Visible = False
                    btnNext.Enabled = True
                Case 1
                    pbWarning.Visible = True
                    lblWarning.Visible = True
                    btnNext.Enabled = False
                    lblWarning.Text = "Dit harddiskaudio-album bestaat al! Je kunt dit niet nogmaals toevoegen!"
                Case 2
                    pbWarning.Visible = True
                    lblWarning.Visible = True
                    btnNext.Enabled = False
                    lblWarning.Text = "Eén of meerdere geselecteerde bestanden staat niet in een bronmap! (30008)"
                Case 3
                    pbWarning.Visible = True
                    lblWarning.Visible = True
                    btnNext.Enabled = False
                    lblWarning.Text = "Alle geselecteerde bestanden staan niet in een bronmap!"
                Case 4
                    pbWarning.Visible = True
                    lblWarning.Visible = True
                    btnNext.Enabled = True
                    lblWarning.Text = "Tenminste één geselecteerd bestand is geen audiobestand!"
                Case 5
                    pbWarning.Visible = True
                    lblWarning.Visible = True
                    btnNext.Enabled = False
                    lblWarning.Text = "Alle geselecteerde bestanden zijn geen audiobestand!"
                Case 6
                    pbWarning.Visible = True
                    lblWarning.Visible = True
                    btnNext.Enabled = False
                    lblWarning.Text = "Tenminste één geselecteerd bestand bevat geen tags!"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' File-name import: keeps the audio files, splits each file name into sections, turns the
    ''' sections into tracks, and rebuilds the grid. Return values: 0 means no problem, 1 means rows
    ''' were built but some files were not audio, and 2 means no rows were built and some files were
    ''' not audio.
    ''' </summary>
    Public Function funcLocalExecuteDragAndDropFileNameImport2(ByVal _ListOfFiles As List(Of String)) As Short
        'Bestandsnaamimport
        Dim blCheckIfContainsIncorrectFiles As Boolean = False
        For intIndex As Integer = 0 To _ListOfFiles.Count - 1
            ' FileInfo.ToString yields the path as it was given, and that path is what the audio
            ' check receives.
            Dim lviFile As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(_ListOfFiles(intIndex))
            If funcBassNetCheckAudioFile(lviFile.ToString) = True Then
                lblHint.Visible = False
                dgvFNI_HarddiskAudio.Visible = True

                ' lstHDAFilesSelectedByUser is appended to and not cleared here, so files accepted
                ' in earlier calls are processed again below.
                lstHDAFilesSelectedByUser.Add(lviFile.FullName)
            Else
                blCheckIfContainsIncorrectFiles = True
            End If
        Next

        Dim lstSections As List(Of String) = New List(Of String)
        Dim intIndexNoSection As Integer = 0
        ' The section list is rebuilt from scratch on each call, from every file in
        ' lstHDAFilesSelectedByUser.
        lstFNIAllSections.Clear()
        For Each value As String In lstHDAFilesSelectedByUser
            lstSections = funcFNIGetSections(value, System.IO.Path.GetFileNameWithoutExtension(value))
            ' A file whose name yields no sections is counted in intIndexNoSection and gets no
            ' track.
            If IsNothing(lstSections) = False Then
                lstFNIAllSections.Add(lstSections)
            Else
                intIndexNoSection = intIndexNoSection + 1
            End If
        Next

        If lstFNIAllSections.Count > 0 Then
            ' lstOfTracks is replaced only when at least one file produced sections. Otherwise the
            ' previous tracks stay and fill the grid below.
            lstOfTracks = funcFNIGetInfoFromSections(lstFNIAllSections, blAlbumIsHDA)
        End If

        'Bepaal of kolommen eventueel al of niet in gebruik zijn
        Dim blUitvoering As Boolean = False
        ' These flags record which optional fields hold a value in at least one track, so empty
        ' columns are not created.
        Dim blTrefwoord As Boolean = False
        Dim blTrackinfo As Boolean = False
        Dim blTaal As Boolean = False
        Dim blKwaliteit As Boolean = False
        Dim blJaar As Boolean = False
        Dim blGenre As Boolean = False
        'Toon alleen de kolommen waarvoor tenminste één track een waarde heeft
        For Each rcItem As ClassFileNameImport In lstOfTracks
            If rcItem.strUitvoering.Length > 0 Then
                blUitvoering = True
            End If
            If rcItem.strTrefwoord.Length > 0 Then
                blTrefwoord = True
            End If
            If rcItem.strTrackInfo.Length > 0 Then
                blTrackinfo = True
            End If
            If rcItem.strTaal.Length > 0 Then
                blTaal = True
            End If
            If rcItem.strKwaliteit.Length > 0 Then
                blKwaliteit = True
            End If
            If rcItem.strJaar.Length > 0 Then
                blJaar = True
            End If
            If rcItem.strGenre.Length > 0 Then
                blGenre = True
            End If
        Next

        'Verwijder kolommen
        dgvFNI_HarddiskAudio.Rows.Clear()
        ' Columns are rebuilt on every import, because the set of optional columns can change
        ' between imports.
        dgvFNI_HarddiskAudio.Columns.Clear()

        ' Column order is fixed: Disc, Track, Artiest and Titel in columns 0 to 3, then the
        ' optional columns in the order Uitvoering, Genre, Jaar, Kwaliteit, Taal, Trackinfo,
        ' Trefwoord. The row loop below must follow the same order.
        Dim newColumn As DataGridViewColumn
        newColumn = New DataGridViewTextBoxColumn()
        newColumn.HeaderText = "Disc"
        dgvFNI_HarddiskAudio.Columns.Add(newColumn)
        newColumn = New DataGridViewTextBoxColumn()
        newColumn.HeaderText = "Track"
        dgvFNI_HarddiskAudio.Columns.Add(newColumn)
        newColumn = New DataGridViewTextBoxColumn()
        newColumn.HeaderText = "Artiest"
        dgvFNI_HarddiskAudio.Columns.Add(newColumn)
        newColumn = New DataGridViewTextBoxColumn()
        newColumn.HeaderText = "Titel"
        dgvFNI_HarddiskAudio.Columns.Add(newColumn)
        If blUitvoering = True Then
            newColumn = New DataGridViewTextBoxColumn()
            newColumn.HeaderText = "Uitvoering"
            dgvFNI_HarddiskAudio.Columns.Add(newColumn)
        End If
        If blGenre = True Then
            newColumn = New DataGridViewTextBoxColumn()
            newColumn.HeaderText = "Genre"
            dgvFNI_HarddiskAudio.Columns.Add(newColumn)
        End If
        If blJaar = True Then
            newColumn = New DataGridViewTextBoxColumn()
            newColumn.HeaderText = "Jaar"
            dgvFNI_HarddiskAudio.Columns.Add(newColumn)
        End If
        If blKwaliteit = True Then
            newColumn = New DataGridViewTextBoxColumn()
            newColumn.HeaderText = "Kwaliteit"
            dgvFNI_HarddiskAudio.Columns.Add(newColumn)
        End If
        If blTaal = True Then
            newColumn = New DataGridViewTextBoxColumn()
            newColumn.HeaderText = "Taal"
            dgvFNI_HarddiskAudio.Columns.Add(newColumn)
        End If
        If blTrackinfo = True Then
            newColumn = New DataGridViewTextBoxColumn()
            newColumn.HeaderText = "Trackinfo"
            dgvFNI_HarddiskAudio.Columns.Add(newColumn)
        End If
        If blTrefwoord = True Then
            newColumn = New DataGridViewTextBoxColumn()
            newColumn.HeaderText = "Trefwoord"
            dgvFNI_HarddiskAudio.Columns.Add(newColumn)
        End If

        Dim intDGR As Short = 0
        For Each clTrack As ClassFileNameImport In lstOfTracks
            ' Optional values start at column 4 and use one column each, only when present. For
            ' example, with only Genre and Taal present, Genre goes in cell 4 and Taal in cell 5.
            Const intFirstIndexColumn As Short = 4
            dgvFNI_HarddiskAudio.Rows.Add()
            ' The callers read column 0 back to find the largest disc number.
            dgvFNI_HarddiskAudio.Rows(intDGR).Cells(0).Value = clTrack.intDiscNumber 'Disc
            dgvFNI_HarddiskAudio.Rows(intDGR).Cells(1).Value = clTrack.intTrackNumber 'Track
            dgvFNI_HarddiskAudio.Rows(intDGR).Cells(2).Value = clTrack.strArtiest 'Artiest
            dgvFNI_HarddiskAudio.Rows(intDGR).Cells(3).Value = clTrack.strTitel 'Titel
            Dim intIndex As Short = intFirstIndexColumn
            If blUitvoering = True Then
                dgvFNI_HarddiskAudio.Rows(intDGR).Cells(intIndex).Value = clTrack.strUitvoering 'Uitvoering
                intIndex = intIndex + 1
            End If
            If blGenre = True Then
                dgvFNI_HarddiskAudio.Rows(intDGR).Cells(intIndex).Value = clTrack.strGenre 'Genre
                intIndex = intIndex + 1
            End If
            If blJaar = True Then
                dgvFNI_HarddiskAudio.Rows(intDGR).Cells(intIndex).Value = clTrack.strJaar 'Jaar
                intIndex = intIndex + 1
            End If
            If blKwaliteit = True Then
                dgvFNI_HarddiskAudio.Rows(intDGR).Cells(intIndex).Value = clTrack.strKwaliteit 'Kwaliteit
                intIndex = intIndex + 1
            End If
            If blTaal = True Then
                dgvFNI_HarddiskAudio.Rows(intDGR).Cells(intIndex).Value = clTrack.strTaal 'Taal
                intIndex = intIndex + 1
            End If
            If blTrackinfo = True Then
                dgvFNI_HarddiskAudio.Rows(intDGR).Cells(intIndex).Value = clTrack.strTrackInfo 'Trackinfo
                intIndex = intIndex + 1
            End If
            If blTrefwoord = True Then
                dgvFNI_HarddiskAudio.Rows(intDGR).Cells(intIndex).Value = clTrack.strTrefwoord 'Trefwoord
                intIndex = intIndex + 1
            End If

            intDGR = intDGR + 1
        Next

        ' Column widths are fitted to every cell after the rows are filled.
        dgvFNI_HarddiskAudio.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        ' The result depends on the grid rows, not on lstOfTracks. When no rows were built and
        ' every file was audio, the function returns 0.
        If dgvFNI_HarddiskAudio.Rows.Count > 0 Then
            If blCheckIfContainsIncorrectFiles = True Then
                Return 1 'Bestand van ander type gedetecteerd
            Else
                Return 0 'Geen foutmelding 
            End If
        Else
            If blCheckIfContainsIncorrectFiles = True Then
                Return 2 'Alle geselecteerde bestanden zijn geen audiobestand!
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Tag import: each audio file is added to lstvSelectedAudioFiles, and each file with both an
    ''' artist and a title tag becomes a track in lstOfTracks. Return values: 0 means no problem, 1
    ''' means some files were not audio, 2 means no file was audio, and 3 means at least one audio
    ''' file lacked an artist or title tag.
    ''' </summary>
    Public Function funcLocalExecuteDragAndDropTags(ByVal _ListOfFiles As List(Of String)) As Short
        'Vul Harddiskaudio-bestandsnamenlijst met gettags
        Dim intResult As Short = 0
        Dim lstNewItems As New List(Of ListViewItem)
        'Tags
        For intIndex As Integer = 0 To _ListOfFiles.Count - 1
            ' Non-audio files are skipped silently here. They are only counted later, through the
            ' difference between _ListOfFiles and lstNewItems.
            Dim lviFile As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(_ListOfFiles(intIndex))
            If funcBassNetCheckAudioFile(lviFile.ToString) = True Then
                lblHint.Visible = False
                lstvSelectedAudioFiles.Visible = True


                Dim lviNewChildItem As New System.Windows.Forms.ListViewItem

                lviNewChildItem.Text = lviFile.Name
                ' The full path is stored in the item's Tag. The delete handler and the loop below
                ' rebuild the directory and file name from it.
                lviNewChildItem.Tag = lviFile.ToString

                lstvSelectedAudioFiles.Items.Add(lviNewChildItem)
                lstNewItems.Add(lviNewChildItem)
            End If
        Next

        ' First fits the column to its content, then widens it to the visible area if it is
        ' narrower, so short names still fill the row.
        lstvSelectedAudioFiles.Columns(0).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        If lstvSelectedAudioFiles.Columns(0).Width < lstvSelectedAudioFiles.DisplayRectangle.Width Then lstvSelectedAudioFiles.Columns(0).Width = lstvSelectedAudioFiles.DisplayRectangle.Width

        'Zet de bestanden in volgorde aan de hand van tags
        If lstNewItems.Count > 0 Then
            'Check if the number of files dragged is the same as the accepted number of files
            If _ListOfFiles.Count <> lstNewItems.Count Then
                'Incorrect amount of files
                intResult = 1 'Tenminste één geselecteerd bestand is geen audiobestand!
            End If

            ' The sort happens before tracks are built, so each item's Index below is its position
            ' after sorting. That position includes items left from earlier imports.
            lstvSelectedAudioFiles.Sort()

            'Maak een collectieobject aan met de namen van de geselecteerde bestanden
            For Each lviFile As ListViewItem In lstNewItems
                ' Each accepted item gets a new ClassFileNameImport. A file that fails the plugin
                ' check or the tag check is not added.
                Dim rciNew As New ClassFileNameImport
                Dim strDirectoryOfFile As String = ReturnUniformPad(System.IO.Path.GetDirectoryName(lviFile.Tag))
                Dim strFileName As String = System.IO.Path.GetFileName(lviFile.Tag)

                ' Tags are read only when the plugin handles report success. Otherwise no track is
                ' created and intResult is left unchanged.
                If bnphGlobalBassNetPluginHandles.blOK = True Then
                    If funcBassNetCheckAudioFile(lviFile.Tag) = True Then
                        Dim bntcTags As New BassNetTagCollection
                        Dim blContainsUnicodeCharacters As Boolean = False

                        'Check if filename contains Unicode characters
                        If HasUnicode(strFileName) = True Then
                            blContainsUnicodeCharacters = True
                        Else
                            blContainsUnicodeCharacters = False
                        End If

                        ' bnlafrX is a form-level field. Its intID is used for both the properties
                        ' and the tag calls, and it is released below whether or not the tags were
                        ' usable.
                        bnlafrX = funcBassNetLoadAudioFile(lviFile.Tag)
                        Dim bnAudioFileProperties As New BassNetAudioProperties
                        bnAudioFileProperties = funcBassNetGetAudioProperties(bnlafrX.intID, lviFile.Tag)
                        bntcTags = funcBassNetGetTags(lviFile.Tag, bnlafrX.intID)
                        ' Both artist and title must be non-empty after NZ_str, so a file with
                        ' only one of them gives result 3.
                        If NZ_str(bntcTags.strTagArtist, "").Length > 0 And NZ_str(bntcTags.strTagTitle, "").Length > 0 Then
                            rciNew.strArtiest = bntcTags.strTagArtist
                            rciNew.strTitel = bntcTags.strTagTitle
                            ' The track number comes from the sorted list position, not from any
                            ' track tag. For example, index 0 gives track 1.
                            rciNew.intTrackNumber = lviFile.Index + 1
                            rciNew.strTrackInfo = bntcTags.strTagComment
                            rciNew.intTrackID = 0
                            rciNew.intDiscNumber = 1
                            ' Disc 1 times 100 plus the zero-based row index, so index 4 gives 104
                            ' and index 12 gives 112. The disc number is always 1 on this path.
                            rciNew.intSortDiscAndTrackNumber = 100 + lviFile.Index
                            rciNew.blIsHDA = True
                            rciNew.strAudioFilePath = strDirectoryOfFile
                            rciNew.strAudioFileName = strFileName
                            ' Directory and file name are joined by plain string concatenation,
                            ' without adding a separator.
                            rciNew.strLastWriteTime = System.IO.File.GetLastWriteTime(rciNew.strAudioFilePath & rciNew.strAudioFileName).ToString("HH:mm:ss dd-MM-yyyy")

                            Dim fltFileSizeMB As Single
                            Dim strFileSize As String = ""
                            Dim di As System.IO.FileInfo = New System.IO.FileInfo(rciNew.strAudioFilePath & rciNew.strAudioFileName)
                            ' Converts bytes to megabytes and rounds to four decimals. For
                            ' example, 3,300,000 bytes gives 3.1471.
                            fltFileSizeMB = Math.Round(di.Length / 1024 / 1024, 4)

                            strFileSize = fltFileSizeMB.ToString
                            ' Keeps two decimals, cut off rather than rounded, with the current
                            ' culture's decimal separator, so "3,1416" becomes "3,14 MB".
                            strFileSize = (Math.Truncate(CDec(fltFileSizeMB) * 100) / 100).ToString("0.00") & " MB"
                            rciNew.strFileSize = strFileSize
                            rciNew.blFileNameContainsUnicodeChars = blContainsUnicodeCharacters
                            rciNew.strTrackTijd = bnAudioFileProperties.strTime
                            rciNew.strGenre = bntcTags.strTagGenre
                            rciNew.strJaar = bntcTags.strTagYear

                            'The track meets the requirements
                            'Place it in the final list
                            lstOfTracks.Add(rciNew)
                            ' Set once at least one track has been built from tags.
                            blExterneGegevensSuccesvolOpgehaald = True
                        Else
                            'No artist or track title 
                            intResult = 3 'Tenminste één geselecteerd bestand bevat geen tags!
                        End If

                        ' Frees the audio handle loaded above, including on the branch that found
                        ' no artist or title.
                        funcBassNetFreeAudioFile(bnlafrX.intID)
                    End If
                End If
            Next
        Else
            ' Code 2 also applies when _ListOfFiles is empty, because then no items were accepted.
            intResult = 2 'Alle geselecteerde bestanden zijn geen audiobestand!
        End If

        ' Code 3 is assigned inside the loop after code 1, so it replaces 1 when both conditions
        ' occur.
        Return intResult
    End Function

End Class
