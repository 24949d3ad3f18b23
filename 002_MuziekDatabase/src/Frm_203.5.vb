Imports Bass.Net
Imports MuziekDatabase.MuziekDatabase.Functions
Imports System.ComponentModel
Imports System.IO

Partial Public Class Frm_203
    Inherits System.Windows.Forms.Form

    Dim strHDAFileNameOld As String

    Dim frmAudioPlayer As Frm_013              'System audio player
    Dim intEditingTrackID As Integer

    Friend WithEvents tsmiKnippen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiKopiëren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiVerwijderen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAllesSelecteren As System.Windows.Forms.ToolStripMenuItem

#Region "Rich (textbox) text stuff"
    'Helperfunctions that control the selected text in the rich textbox as a property
    Private Sub rtxtTrackInformatie_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtxtTrackInformatie.SelectionChanged

        'Disable clipboard functions of no text is selected (knippen, kopiëren, verwijderen), and the same with the toolstrip equivalents
        If rtxtTrackInformatie.SelectionLength = 0 Then
            tsmiKnippen.Enabled = False
            tsmiKopiëren.Enabled = False
            tsmiVerwijderen.Enabled = False
            tsbCut.Enabled = False
            tsbCopy.Enabled = False
        Else
            tsmiKnippen.Enabled = True
            tsmiKopiëren.Enabled = True
            tsmiVerwijderen.Enabled = True
            tsbCut.Enabled = True
            tsbCopy.Enabled = True
        End If

    End Sub

    Private Sub rtxtTrackInformatie_TextChanged(sender As Object, e As EventArgs) Handles rtxtTrackInformatie.TextChanged
        ' The tab header is marked only when the box's emptiness differs from blContainsBiography.
        ' That happens when existing text is cleared, or when text is typed into a box that
        ' started empty. Edits that keep a non-empty box non-empty do not mark it here.
        If rtxtTrackInformatie.TextLength = 0 Then
            'Disable select all
            tsmiAllesSelecteren.Enabled = False

            If blContainsBiography Then
                'Sub change form title to bold if changes are made to textbox with content
                Call OpmaakTabControl(tpgTrackinfo.Name)
            End If
        Else
            'Give the user the option to select all in the trackinformation box
            tsmiAllesSelecteren.Enabled = True

            If Not blContainsBiography Then
                'Sub change form title to bold if changes are made to textbox with content
                Call OpmaakTabControl(tpgTrackinfo.Name)
            End If
        End If

    End Sub


    Private Sub txtIntro_TextChanged(sender As Object, e As EventArgs) Handles txtIntro.TextChanged
        'Change tab header
        Call OpmaakTabControl(tpgDetails1.Name)
    End Sub

    Private Sub txtEinde_TextChanged(sender As Object, e As EventArgs) Handles txtEinde.TextChanged
        'Change tab header
        Call OpmaakTabControl(tpgDetails1.Name)
    End Sub


    Private Sub tscbFont1_DropDownClosed(sender As Object, e As System.EventArgs) Handles tscbFont1.DropDownClosed
        'The rtf content can only be changed if SelectedRTF content is manipulated, so set this text
        '(or the leading and trailing spaces if no text is selected) to the selected font.
        'NOTE: undohistory will be maintained when manipulating SelectedRTF property
        Dim sngFontSize As Single
        Dim strFont As String

        ' Both this form and Frm_000 show the wait cursor, and both are set back to the arrow at
        ' the end.
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor


        ' Obtain the selected font in the combobox
        strFont = tscbFont1.Text

        ' Obtain the selected fontsize in the combobox
        If Len(tscbFontSize1.Text) = 0 OrElse Not Single.TryParse(tscbFontSize1.Text, sngFontSize) Then
            ' An empty or non-numeric size box falls back to 8.
            sngFontSize = 8
        Else
            sngFontSize = CSng(tscbFontSize1.Text)
        End If

        'Change the font of the selected text
        Me.rtxtTrackInformatie.Rtf = funcRTFChangeFontOfSelectedText(Me.rtxtTrackInformatie, strFont, sngFontSize)

        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Sub
    Private Sub tscbFontSize1_DropDownClosed(sender As Object, e As System.EventArgs) Handles tscbFontSize1.DropDownClosed
        'The rtf content can only be changed if SelectedRTF content is manipulated, so set this text
        '(or the leading and trailing spaces if no text is selected) to the selected fontsize.
        'NOTE: undohistory will be maintained when manipulating SelectedRTF property
        Dim sngFontSize As Single
        Dim strFont As String

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        ' Obtain the selected font in the combobox
        strFont = tscbFont1.Text

        ' Obtain the selected fontsize in the combobox
        If Len(tscbFontSize1.Text) = 0 OrElse Not Single.TryParse(tscbFontSize1.Text, sngFontSize) Then
            sngFontSize = 8
        Else
            sngFontSize = CSng(tscbFontSize1.Text)
        End If

        'Change the fontsize of the selected text
        Me.rtxtTrackInformatie.Rtf = funcRTFChangeFontOfSelectedText(Me.rtxtTrackInformatie, strFont, sngFontSize)

        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Sub


    Private Sub ToolStripColorPicker2_SelectedColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripColorPicker2.SelectedColorChanged
        ' The colour is set directly through SelectionColor, without rebuilding the Rtf as the
        ' font handlers do.
        Me.rtxtTrackInformatie.SelectionColor = Me.ToolStripColorPicker2.Color
    End Sub

    Private Sub tsbBold1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbBold1.Click
        Call DoRTFChangeFontStyle(Me.rtxtTrackInformatie, Me.tsbBold1, Me.tscbFontSize1.Text, "ToBold")
    End Sub
    Private Sub tsbItalic1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbItalic1.Click
        Call DoRTFChangeFontStyle(Me.rtxtTrackInformatie, Me.tsbItalic1, Me.tscbFontSize1.Text, "ToItalic")
    End Sub
    Private Sub tsbUnderline1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbUnderline1.Click
        Call DoRTFChangeFontStyle(Me.rtxtTrackInformatie, Me.tsbUnderline1, Me.tscbFontSize1.Text, "ToUnderline")
    End Sub
    Private Sub tsbBullets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbBullets.Click

        ' BulletIndent is set again on every click, before the bullet state of the selection is
        ' flipped.
        Me.rtxtTrackInformatie.BulletIndent = 20

        If Me.rtxtTrackInformatie.SelectionBullet = False Then
            Me.rtxtTrackInformatie.SelectionBullet = True
        Else
            Me.rtxtTrackInformatie.SelectionBullet = False
        End If
    End Sub
    Private Sub tsbCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbCut.Click
        rtxtTrackInformatie.Cut()
    End Sub
    Private Sub tsbCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbCopy.Click
        rtxtTrackInformatie.Copy()
    End Sub
    Private Sub tsbPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbPaste.Click

        subLocalDoPasteText()

    End Sub
    Private Sub tsbUndo1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbUndo1.Click
        Call DoRTFUndo(rtxtTrackInformatie)
        Call subReInitalizeRTF(rtxtTrackInformatie, tscbFont1, tscbFontSize1, tsbBold1, tsbItalic1, tsbUnderline1, ToolStripColorPicker2)
        ' Button states are read after the undo or redo, so they follow the box's own history.
        tsbUndo1.Enabled = rtxtTrackInformatie.CanUndo
        tsbRedo1.Enabled = rtxtTrackInformatie.CanRedo
    End Sub
    Private Sub tsbRedo1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbRedo1.Click
        Call DoRTFRedo(rtxtTrackInformatie)
        Call subReInitalizeRTF(rtxtTrackInformatie, tscbFont1, tscbFontSize1, tsbBold1, tsbItalic1, tsbUnderline1, ToolStripColorPicker2)
        tsbUndo1.Enabled = rtxtTrackInformatie.CanUndo
        tsbRedo1.Enabled = rtxtTrackInformatie.CanRedo
    End Sub

#End Region

    Private Sub btnPlayTrack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlayTrack.Click

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        Threading.Thread.Sleep(50)

        'Check first that the file exists
        If CheckFileExistence(strHDALocation & strHDAFileName) Then

            'Play the file into the integrated audioplayer

            'Check if frmTreeviewAudioplayer is already running
            frmAudioPlayer = Nothing

            ' The player is found by its form Name. If several forms match, the last one in
            ' OpenForms is used.
            For Each frmTmp As Form In Application.OpenForms
                If frmTmp.Name = "Frm_013" Then
                    frmAudioPlayer = frmTmp
                End If
            Next

            ' A running player gets its playlist replaced by this single track and is started with
            ' StartUp(False). A new player is shown as a child of Frm_000 and started with
            ' StartUp(True).
            If Not IsNothing(frmAudioPlayer) Then

                Dim _List_PlaylistItems As New List(Of Frm_013.classPlaylistItem)
                Dim _thisPlaylistItem As New Frm_013.classPlaylistItem
                _thisPlaylistItem.TrackID = intTrackID
                _thisPlaylistItem.FileName = ""        'Only a trackID should be passed so lookup can be done to database to find the most current filename for this trackID
                _List_PlaylistItems.Add(_thisPlaylistItem)

                frmAudioPlayer.interface_ListPlaylistItems = _List_PlaylistItems
                frmAudioPlayer.StartUp(False)

            Else

                frmAudioPlayer = New Frm_013

                Dim _List_PlaylistItems As New List(Of Frm_013.classPlaylistItem)
                Dim _thisPlaylistItem As New Frm_013.classPlaylistItem
                _thisPlaylistItem.TrackID = intTrackID
                _thisPlaylistItem.FileName = ""        'Only a trackID should be passed so lookup can be done to database to find the most current filename for this trackID
                _List_PlaylistItems.Add(_thisPlaylistItem)

                ' The playlist is assigned before Show and StartUp, so it is in place when the
                ' player starts.
                frmAudioPlayer.interface_ListPlaylistItems = _List_PlaylistItems
                frmAudioPlayer.TopLevel = False
                frmAudioPlayer.MdiParent = Frm_000
                frmAudioPlayer.Show()
                frmAudioPlayer.StartUp(True)

            End If


            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
        Else
            'File doesn't exist
            Me.Cursor = Cursors.Arrow
            ' The cursors are reset before the error is shown, because this path exits early.
            Frm_000.Cursor = Cursors.Arrow

            Call ErrorHandling(30043, Me.Text, Me, "")
            Exit Sub

        End If

    End Sub

    Private Sub cbFilmType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFilmType.SelectedIndexChanged

        If cbFilmType.Text.Length > 0 Then
            cbFilmTitel.Enabled = True
            txtFilmJaar.Enabled = True
        Else
            ' An empty type unlinks the film; intFilmID 0 means no film is linked.
            intFilmID = 0
            cbFilmTitel.Text = ""
            txtFilmJaar.Text = ""
            cbFilmTitel.Enabled = False
            txtFilmJaar.Enabled = False
            btnFilmEdit.Enabled = False
        End If

        ' The Tag holds the type for which the title list was last loaded. The list and the film
        ' link are reset only when the type text differs from it, so reselecting the same type
        ' keeps the chosen title and intFilmID.
        If cbFilmType.Tag <> cbFilmType.Text Then
            'Change in film list
            intFilmID = 0
            cbFilmTitel.Text = ""
            txtFilmJaar.Text = ""
            btnFilmEdit.Enabled = False

            cbFilmType.Tag = cbFilmType.Text

            If cbFilmType.Text.Length > 0 Then

                Dim _sqlQuery As String
                Dim strFilmType As String = ""

                ' Display names map to the FILMTYPE codes used in TBL_111. Any other text leaves
                ' strFilmType empty, and the query then filters on an empty type.
                Select Case cbFilmType.Text
                    Case "Film"
                        strFilmType = "FILM"
                    Case "Musical"
                        strFilmType = "MUSICAL"
                    Case "(Rock)opera"
                        strFilmType = "OPERA"
                    Case "TV-serie"
                        strFilmType = "TVSERIE"
                    Case Else
                End Select

                _sqlQuery = "SELECT TBL_111.FILM_NAAM" & _
                            " FROM TBL_111" & _
                            " WHERE TBL_111.FILMTYPE = '" & strFilmType & "'" & _
                            " ORDER BY TBL_111.FILM_NAAM;"
                subPopulateComboBoxAutoCompleteSource(cbFilmTitel, _sqlQuery)

                ' The blank first entry is inserted after the list is filled, so the user can
                ' choose an empty title.
                cbFilmTitel.Items.Insert(0, "")
            End If


        End If

        ' The header is marked on every call, also when the type did not change.
        Call OpmaakTabControl(tpgDetails1.Name)
    End Sub

    Private Sub btnFilmAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilmAdd.Click

        Dim _frm404 As New Frm_604
        Select Case cbFilmType.Text
            Case "Film"
                _frm404.interface_strFilmType = "FILM"
            Case "TV-serie"
                _frm404.interface_strFilmType = "TVSERIE"
            Case "Musical"
                _frm404.interface_strFilmType = "MUSICAL"
            Case "(Rock)opera"
                _frm404.interface_strFilmType = "OPERA"
            ' With no type or an unknown type, the new entry defaults to FILM.
            Case Else
                _frm404.interface_strFilmType = "FILM"
        End Select
        _frm404.interface_intFilmID = 0
        _frm404.interface_strFilmNaam = ""
        _frm404.interface_strFilmJaar = ""
        _frm404.interface_FormMode = enumFormMode.Add
        Call DoCenterPopupForm(_frm404, Me)
        _frm404.ShowDialog()
        'Add a new Filmtype to the database



        If _frm404.DialogResult = Windows.Forms.DialogResult.OK Then

            intFilmID = _frm404.interface_intFilmID

            'Change with form attributes
            Dim _sqlQuery As String
            _sqlQuery = "SELECT TBL_111.FILM_NAAM" & _
                        " FROM TBL_111" & _
                        " WHERE TBL_111.FILMTYPE = '" & _frm404.interface_strFilmType & "'" & _
                        " ORDER BY TBL_111.FILM_NAAM;"
            subPopulateComboBoxAutoCompleteSource(cbFilmTitel, _sqlQuery)

            cbFilmTitel.Items.Insert(0, "")

            intFilmID = _frm404.interface_intFilmID
            ' Codes map back to the display names used in cbFilmType_SelectedIndexChanged. If this
            ' assignment changes the type, that handler clears the title, the year and intFilmID
            ' whenever the text differs from cbFilmType.Tag. The order of the assignments around
            ' this point therefore matters.
            Select Case _frm404.interface_strFilmType
                Case "FILM"
                    cbFilmType.Text = "Film"
                Case "TVSERIE"
                    cbFilmType.Text = "TV-serie"
                Case "MUSICAL"
                    cbFilmType.Text = "Musical"
                Case "OPERA"
                    cbFilmType.Text = "(Rock)opera"
                Case Else
            End Select
            intFilmID = _frm404.interface_intFilmID

            ' Title and year are set after the type, so a reset triggered by the type change
            ' cannot blank them.
            cbFilmTitel.Text = _frm404.interface_strFilmNaam
            txtFilmJaar.Text = _frm404.interface_strFilmJaar

            cbFilmType.Enabled = True
            cbFilmTitel.Enabled = True
            txtFilmJaar.Enabled = True
            btnFilmEdit.Enabled = True

            cbFilmTitel.Tag = cbFilmTitel.Text

        Else
            'Cancel from Film
            If intFilmID <> 0 Then
                'There is already a valid Filmtitle
                cbFilmType.Enabled = True
                ' A non-zero intFilmID means a film is still linked, so its fields stay editable
                ' after a cancel.
                cbFilmTitel.Enabled = True
                txtFilmJaar.Enabled = True
                btnFilmEdit.Enabled = True
            Else
                'There isn't a Filmtitle yet selected
                cbFilmType.Enabled = True
                cbFilmTitel.Enabled = False
                txtFilmJaar.Enabled = False
                btnFilmEdit.Enabled = False
            End If
        End If

    End Sub

    Private Sub btnRenameAudioFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRenameAudioFile.Click

        Dim _frm601 As Frm_601

        strHDAFileNameOld = strHDAFileName

        _frm601 = New Frm_601
        Call DoCenterPopupForm(_frm601, Me)

        'Remove extension, the calling form will take care of that and give it back before renaming
        _frm601.strReturnItem = Path.GetFileNameWithoutExtension(strHDAFileName)
        _frm601.strReturnItemType = "RENAME_AUDIOFILE"
        _frm601.ShowDialog()

        If _frm601.DialogResult = Windows.Forms.DialogResult.OK Then

            'Rename the file only if the file exists
            Dim _strPathAndFileNameOld As String
            Dim _FileNameOld As String
            Dim _FileNameNew As String
            Dim _strPathAndFileNameNew As String
            Dim _blnRename As Boolean

            _strPathAndFileNameOld = strHDALocation & strHDAFileName
            ' The extension always comes from the current file. For example, "Old.mp3" renamed to
            ' "New" gives "New.mp3".
            _FileNameNew = _frm601.strReturnItem & Path.GetExtension(strHDAFileName)
            _strPathAndFileNameNew = strHDALocation & _frm601.strReturnItem & Path.GetExtension(strHDAFileName)

            _blnRename = funcLocalRenameAudioFile(_strPathAndFileNameOld, _FileNameNew)


            If _blnRename Then
            Else
                'Existing harddiskaudio file (with the same filename) was found in the database so don't rename
            End If

        End If

    End Sub

    Public Function funcLocalRenameAudioFile(ByVal _FilePathAndNameOld As String, ByVal _FileNameNew As String) As Boolean

        Dim _blnCheckFileExistence As Boolean
        Dim _strFilePathAndNameNew As String = ""

        _blnCheckFileExistence = funcBassNetCheckAudioFile(_FilePathAndNameOld)

        If _blnCheckFileExistence Then

            'Check if the file is still being played
            'If the audiofile is being played then stop playing the file
            Dim _blnCheck As Boolean = False

            'Check if frmTreeviewAudioplayer is already running
            frmAudioPlayer = Nothing

            For Each frmTmp As Form In Application.OpenForms
                If frmTmp.Name = "Frm_013" Then
                    frmAudioPlayer = frmTmp
                End If
            Next

            If Not IsNothing(frmAudioPlayer) Then
                ' The old full path is compared as a string with the player's current file. On a
                ' match the rename is refused.
                If frmAudioPlayer.interface_strCurrentlyPlayingAudioFileName = _FilePathAndNameOld Then _blnCheck = True
            End If

            If _blnCheck = False Then
                'File is not being played by audio player, so it can be renamed

                'FILE
                _strFilePathAndNameNew = funcRenameFile(_FilePathAndNameOld, _FileNameNew, Me, True)
                ' An empty string from funcRenameFile means the file was not renamed on disk, and
                ' the function returns False.
                If _strFilePathAndNameNew.Length > 0 Then
                    'File has been renamed on the disk
                    'Rename value in database

                    Select Case funcRenameFileUpdateDatabase(_strFilePathAndNameNew, _FilePathAndNameOld)
                        Case 0
                            'Everything OK
                        Case 1
                            Call Mod_Foutafhandeling.CustomMessagebox(Me.Text, Me, "Het bestand is succesvol hernoemd maar er bestaat geen harddiskaudio-track voor dit bestand in de database!", Mod_Foutafhandeling.enumButtonType.TypeOK, Mod_Foutafhandeling.enumIconType.TypeInformation)
                        Case 2
                            Call Mod_Foutafhandeling.CustomMessagebox(Me.Text, Me, "Het bestand is succesvol hernoemd de database maar de database is niet bijgewerkt!", Mod_Foutafhandeling.enumButtonType.TypeOK, Mod_Foutafhandeling.enumIconType.TypeInformation)
                        Case Else
                    End Select
                    funcLocalRenameAudioFile = True
                Else
                    funcLocalRenameAudioFile = False
                End If

                'Update data in integrated audioplayer tracklist
                If Not IsNothing(frmAudioPlayer) AndAlso _strFilePathAndNameNew.Length > 0 Then
                    ' Playlist entries holding the old full path are pointed at the new path in
                    ' place.
                    For Each _playlistitem As Frm_013.classPlaylistItem In frmAudioPlayer.interface_ListPlaylistItems
                        If _playlistitem.FileName = _FilePathAndNameOld Then
                            _playlistitem.FileName = _strFilePathAndNameNew
                        End If
                    Next
                    For I As Integer = 0 To frmAudioPlayer.lstvHDATracks.Items.Count - 1
                        Dim _HDAplaylistitem As New Frm_013.classPlaylistItem
                        _HDAplaylistitem = frmAudioPlayer.lstvHDATracks.Items(I).Tag
                        If _HDAplaylistitem.FileName = _FilePathAndNameOld Then
                            _HDAplaylistitem.FileName = _strFilePathAndNameNew
                            'To adjust the activerow text, we need to know if the trackID is henceforth zero
                            If _HDAplaylistitem.TrackID = 0 Then
                                ' Rows with TrackID 0 get the base name without extension as their
                                ' text, e.g. "New" for "New.mp3".
                                frmAudioPlayer.lstvHDATracks.Items(I).Text = Path.GetFileNameWithoutExtension(_FileNameNew)
                            End If
                        End If
                    Next
                End If
            Else
                funcLocalRenameAudioFile = False
                Call ErrorHandling(30080, Me.Text, Me, "")
            End If

        Else
            'File doesn't exist anymore
            funcLocalRenameAudioFile = False
        End If

        If funcLocalRenameAudioFile Then

            'Update form content
            strHDALocation = ReturnUniformPad(Path.GetDirectoryName(_strFilePathAndNameNew))
            strHDAFileName = Path.GetFileName(_strFilePathAndNameNew)

            ' A Label treats & as a mnemonic marker, so each & is doubled to show literally. For
            ' example, "Rock & Roll.mp3" becomes "Rock && Roll.mp3".
            lblAudioFileName.Text = Replace(strHDALocation, "&", "&&") & Replace(strHDAFileName, "&", "&&")

        End If

    End Function


#Region "Textbox Validating - Component en sub-functions"

    Private Sub txtComposer_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtComposer.Validating

        Dim _strComposerName As String = ""
        Dim _ComposerNameRecord As New classTextboxSuggestionListComposer

        ' The Tag holds the last accepted composer name, so an unchanged name skips every lookup.
        ' It must not be Nothing here because ToString is called on it. Once it is "do_refresh",
        ' no typed name matches it, and every later validation goes through the full lookup below.
        If txtComposer.Tag.ToString = txtComposer.Text Then Exit Sub
        If Not txtComposer.Text.Length > 0 Then
            'No composer
            intComponistID = 0
        Else
            ' The comparison ignores case. Typing "bach" over a Tag of "Bach" only changes the
            ' spelling of the existing composer record, and intComponistID is kept.
            If txtComposer.Tag.ToString.ToUpper = txtComposer.Text.ToUpper Then
                'Only a case change
                'NOTE:  do_refresh (tag to refresh tracklisting in the calling form) should only be done when an update of the composer is done
                '       If you would update the tag when changing the case of the composer, all subtracks would be refreshed in the calling form
                '       even the one that need not be refreshed as there were no changes.
                Dim _strErrorText As String = ""

                'Update Composer without creating a new composer
                funcUpdateComposer(txtComposer.Text, intComponistID)
                'Update the calling form with the new composer
                'NOTE: method may not be valid if subtracks are involved and therefore may result in undesirable changes in groupheadings
                Call subLocalUpdateCallingFormAttributeChangedComposer(txtComposer.Tag.ToString, txtComposer.Text, "AllAlbumsAndTracks", intTrackID)
                'Set refresh tag so the calling form can change these attributes accordingly
                txtComposer.Tag = "do_refresh"

            Else
                'Complete change of value or no value in ArtistName

                If txtComposer.Tag.ToString.Length > 0 Then
                    'CREATE NEW COMPOSER (OR HANDLE EXISTING COMPOSER CREATED BEFORE) AND RETURN COMPOSERNAME

                    Dim _strTmpComposerName As String
                    ' This branch runs with a non-empty Tag, meaning the track already had a
                    ' composer. An unknown name goes to Frm_703, which reports back the ID and
                    ' mode it used, instead of the plain yes/no question used when the Tag is
                    ' empty.
                    _strTmpComposerName = DoDeleteHaakje(txtComposer.Text)
                    _strTmpComposerName = DoTekstConversie(_strTmpComposerName, intGlobalTxtConvert_Track_Composer)
                    txtComposer.Text = _strTmpComposerName

                    _ComposerNameRecord = GetComposerID(_strTmpComposerName, Mod_variabelen.pub_DB_Server_Type)

                    ' COMPOSER_ID 0 means no composer exists with the normalised name, so the ID
                    ' sent to Frm_703 as the new ID is always 0.
                    If _ComposerNameRecord.COMPOSER_ID = 0 Then
                        'Show the popupform
                        Dim _frm703 As Frm_703
                        _frm703 = New Frm_703
                        _frm703.interface_Attribute = enumModifyAttribute.COMPOSER
                        _frm703.interface_EntityType = enumEntityType.TRACK
                        'from previous entry
                        _frm703.interface_AttributeOldID = intComponistID
                        'old value from previous entry
                        _frm703.interface_AttributeOldValue = txtComposer.Tag

                        'NEW COMPOSER, NO OLD COMPOSER so no transaction
                        _frm703.interface_AttributeNewID = _ComposerNameRecord.COMPOSER_ID
                        'Name of newly (possible) created composer
                        _frm703.interface_AttributeNewValue = _strTmpComposerName
                        Call DoCenterPopupForm(_frm703, Me)
                        _frm703.ShowDialog()
                        If _frm703.DialogResult = Windows.Forms.DialogResult.OK Then
                            intComponistID = _frm703.interface_AttributeNewID
                            txtComposer.Tag = "do_refresh"

                            Call subLocalUpdateCallingFormAttributeChangedComposer(_frm703.interface_AttributeOldValue, _frm703.interface_AttributeNewValue, _frm703.interface_ModifyMode.ToString, intEditingTrackID)
                        Else
                            'We need to set back to the old value of the composer, no entry is allowed in this textbox while (and after) entering new record
                            txtComposer.Text = txtComposer.Tag
                            ' Cancelling keeps the focus in the textbox. The text is reset to the
                            ' last accepted name first, so the rejected name is not left behind.
                            e.Cancel = True
                            Exit Sub
                        End If
                    Else
                        'Composer found
                        intComponistID = _ComposerNameRecord.COMPOSER_ID
                        txtComposer.Text = _ComposerNameRecord.COMPOSER
                        ' The database spelling goes into both the text and the Tag. They are now
                        ' equal, so no "do_refresh" marker is set and the next validation exits
                        ' early.
                        txtComposer.Tag = _ComposerNameRecord.COMPOSER
                    End If

                Else
                    'UPDATE DATA WITHOUT CREATING A NEW ARTIST

                    Dim _strTmpComposerName As String
                    ' With an empty Tag the track had no composer. A new name therefore becomes
                    ' either an existing composer or one created after the question below.
                    _strTmpComposerName = DoDeleteHaakje(txtComposer.Text)
                    _strTmpComposerName = DoTekstConversie(_strTmpComposerName, intGlobalTxtConvert_Track_Composer)
                    txtComposer.Text = _strTmpComposerName

                    'Check if the (new) composer exists
                    _ComposerNameRecord = GetComposerID(_strTmpComposerName, Mod_variabelen.pub_DB_Server_Type)

                    If _ComposerNameRecord.COMPOSER_ID = 0 Then
                        'Ask the user if the new value should be created in the database
                        If Mod_Foutafhandeling.CustomMessagebox(Me.Text, Me, "De componist " & vbNewLine & _strTmpComposerName & vbNewLine & "bestaat niet, wil je deze componist toevoegen?", Mod_Foutafhandeling.enumButtonType.TypeYesNo, Mod_Foutafhandeling.enumIconType.TypeQuestion) Then
                            'Create new composer and return the composerID (ELSE RETURNS 0)
                            intComponistID = funcCreateComposer(_strTmpComposerName)

                            'Set refresh tag so the calling form can change these attributes accordingly
                            txtComposer.Tag = "do_refresh"
                        Else
                            txtComposer.Text = txtComposer.Tag
                            e.Cancel = True
                        End If
                    Else
                        'Composer found
                        intComponistID = _ComposerNameRecord.COMPOSER_ID
                        txtComposer.Text = _ComposerNameRecord.COMPOSER
                        txtComposer.Tag = _ComposerNameRecord.COMPOSER
                    End If

                End If       'Change in data in textbox above case change only

            End If        'Case change or complete change of Table
        End If
    End Sub

    Private Sub txtArtist_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtArtist.Validating
        Dim _strArtistName As String = ""
        Dim _ArtistNameRecord As New classTextboxSuggestionListArtist

        ' Unlike the composer, there is no early exit on an unchanged Tag. Every validation
        ' normalises the name and looks it up again, and an empty name clears intArtiestID.
        If Not txtArtist.Text.Length > 0 Then
            'No Artist and thus no Orchestra
            intArtiestID = 0
        Else

            _strArtistName = DoDeleteHaakje(txtArtist.Text)
            _strArtistName = DoTekstConversie(_strArtistName, intGlobalTxtConvert_Track_Artist)
            txtArtist.Text = _strArtistName


            _ArtistNameRecord = GetArtistID(_strArtistName, Mod_variabelen.pub_DB_Server_Type)

            If _ArtistNameRecord.ARTIEST_ID = 0 Then

                'Artist is not present in the database so create one OR update a previous created (and thus still in formstack) Artist
                If Mod_Foutafhandeling.CustomMessagebox(Me.Text, Me, "De artiest " & vbNewLine & _strArtistName & vbNewLine & "bestaat niet, wil je deze artiest toevoegen?", Mod_Foutafhandeling.enumButtonType.TypeYesNo, Mod_Foutafhandeling.enumIconType.TypeQuestion) Then
                    Dim _frm325 As New Frm_325
                    _frm325.interface_FormMode = enumFormMode.Add
                    _frm325.interface_strArtistName = _strArtistName
                    _frm325.ShowDialog()
                    If _frm325.DialogResult = Windows.Forms.DialogResult.OK Then
                        intArtiestID = _frm325.interface_intArtiestID
                        _strArtistName = _frm325.interface_strArtistName
                        txtArtist.Text = _frm325.interface_strArtistName

                        'Get genreid from form
                        If Len(txtGenre.Text) = 0 Then
                            intGenreID = _frm325.interface_intGenreID
                            txtGenre.Text = GetGenre(intGenreID, pub_DB_Server_Type)
                        End If


                        txtArtist.Tag = "do_refresh"

                        'Activate saving of orchestra because there was an name change to an already previously valid artistname
                        txtCoverArtist.Tag = "do_refresh"

                    Else
                        'We need to set back to the old value of the artist, no entry is allowed in this textbox while (and after) entering new record
                        txtArtist.Text = txtArtist.Tag

                        e.Cancel = True
                        Exit Sub
                    End If
                Else
                    ' Declining restores the last accepted name and cancels, so an unknown artist
                    ' cannot stay in the textbox.
                    txtArtist.Text = txtArtist.Tag
                    e.Cancel = True
                    Exit Sub
                End If

            Else

                'Artist is present in the databse so get the data
                intArtiestID = _ArtistNameRecord.ARTIEST_ID
                ' The text gets the database spelling, but the Tag is left as it was, unlike in
                ' the composer path.
                txtArtist.Text = _ArtistNameRecord.ARTIEST


            End If
        End If
    End Sub

#End Region


End Class
