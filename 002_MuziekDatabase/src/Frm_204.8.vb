' Supports an album form's wizard and hard-disk album handling. It fills a list view with a
' hard-disk album's tracks and sends the existing files to the Frm_013 audio player, reusing an
' open player if there is one. It renames an audio file and keeps the database and the player's
' lists pointing at the new path. It reads and writes the file's tags through TagLib. Each wizard
' group box's VisibleChanged handler centres the box, resets its choices, sets Back/Next, and sets
' the progress value from the last entry of strScenario. The shared state includes strHDAPath and
' strHDAFileName, frmAudioPlayer, strScenario, comMediumtype and intMediumNummer.
#Region "Imports"
Imports System.IO
Imports System.Data.SqlClient
Imports System.Web
Imports System.Security.Cryptography
Imports System.Configuration
Imports MySql.Data.MySqlClient
Imports TagLib
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

#End Region

Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Columns 2 and 1 are sized to their content first because column 0 takes whatever client
    ''' width is left: a 500-pixel client with columns of 120 and 80 leaves 300 for column 0.
    ''' </summary>
    Sub OpmaakFolderInhoud()
        lstvFolderInhoud.Columns(2).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lstvFolderInhoud.Columns(1).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lstvFolderInhoud.Columns(0).Width = lstvFolderInhoud.ClientRectangle.Width - lstvFolderInhoud.Columns(1).Width - lstvFolderInhoud.Columns(2).Width
    End Sub
    ''' <summary>
    ''' The user cannot change this box, because every click puts the state back to blAlbumIsHDA, so
    ''' it only reflects that flag.
    ''' </summary>
    Private Sub chkIsHDA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIsHDA.Click
        'Keep checkbox in previous state
        chkIsHDA.Checked = blAlbumIsHDA
    End Sub

    ''' <summary>
    ''' Appends one row per entry of lstOfTracks without clearing lstvFolderInhoud first. The row
    ''' Tag holds the bare file name, which btnPlayAlbum_Click later joins to the album folder to
    ''' build a full path.
    ''' </summary>
    Sub subLocalGetHDAAlbumTracks()
        Dim blLocalEvenRow As Boolean = True
        With lstOfTracks
            For Each objItem As ClassFileNameImport In lstOfTracks
                Dim lvtmp As New ListViewItem
                lvtmp.Tag = objItem.strAudioFileName
                ' Every row gets the same Name, "0", so rows cannot be told apart by Name.
                lvtmp.Name = Convert.ToString(0)
                lvtmp.ImageKey = "AudioFile"
                lvtmp.Text = objItem.strAudioFileName
                lvtmp.SubItems.Add(objItem.strLastWriteTime)
                lvtmp.SubItems.Add(objItem.strFileSize)
                If blLocalEvenRow Then
                    lvtmp.BackColor = clrUnEvenRow
                Else lvtmp.BackColor = clrEvenRow
                End If
                lstvFolderInhoud.Items.Add(lvtmp)
                blLocalEvenRow = Not blLocalEvenRow
                lvtmp = Nothing
            Next
        End With
    End Sub


    ''' <summary>
    ''' Builds a playlist from the rows whose files still exist in the folder shown in
    ''' lblAlbumHDALocation, then hands the list to the Frm_013 audio player, either one already
    ''' open or a new one.
    ''' </summary>
    Private Sub btnPlayAlbum_Click(ByVal sender As System.Object, _
                           ByVal e As System.EventArgs) Handles btnPlayAlbum.Click

        Dim listPlaylistItems As New List(Of Frm_013.classPlaylistItem)

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        Threading.Thread.Sleep(50)

        ' If the folder is missing, no playlist is built: the cursors are restored and
        ' ErrorHandling reports it.
        If CheckFolderExistence(lblAlbumHDALocation.Text) Then
            For Each objItem As ListViewItem In lstvFolderInhoud.Items
                ' Rows whose file is no longer on disk are skipped silently, so the playlist can
                ' be shorter than the list view.
                If CheckFileExistence(ReturnUniformPad(lblAlbumHDALocation.Text) & objItem.Tag) Then
                    Dim objPlaylistItem As New Frm_013.classPlaylistItem
                    ' TrackID 0 marks a file-only item with no database track;
                    ' funcLocalRenameAudioFile relies on this to decide which player rows get
                    ' their text renamed.
                    objPlaylistItem.TrackID = 0
                    objPlaylistItem.FileName = ReturnUniformPad(lblAlbumHDALocation.Text) & objItem.Tag
                    listPlaylistItems.Add(objPlaylistItem)
                End If
            Next

            ' With no existing files the player is not touched and only the cursors are reset.
            If listPlaylistItems.Count > 0 Then
                frmAudioPlayer = Nothing

                'If the audio player is already open then do not load the form again
                For Each openFrms As Form In Application.OpenForms
                    ' Open forms are matched by Name; if more than one matched, the last one found
                    ' would be used.
                    If openFrms.Name = "Frm_013" Then frmAudioPlayer = DirectCast(openFrms, Frm_013)
                Next


                'Check if frmAudioPlayer is set by the previous statement
                'If it is set, activate the form
                'If not, load the form
                If Not (IsNothing(frmAudioPlayer)) Then
                    ' An open player has its playlist replaced and is restarted with
                    ' StartUp(False) rather than being created again.
                    frmAudioPlayer.interface_ListPlaylistItems = listPlaylistItems
                    frmAudioPlayer.StartUp(False)
                Else
                    ' A new player gets the playlist before Show and StartUp(True), so the list is
                    ' in place when start-up runs. It is made an MDI child of Frm_000.
                    frmAudioPlayer = New Frm_013
                    frmAudioPlayer.interface_ListPlaylistItems = listPlaylistItems
                    frmAudioPlayer.TopLevel = False
                    frmAudioPlayer.MdiParent = Frm_000
                    frmAudioPlayer.Show()
                    frmAudioPlayer.StartUp(True)
                End If

            End If
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
        Else
            'Directory does not exist
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ErrorHandling(30286, Me.Text, Me, "")
        End If

    End Sub
    ''' <summary>
    ''' Runs the shared audio check in _Mod_BassNet on _File and reflects the outcome on the form.
    ''' On success the name is shown in normal colour and renaming is allowed. On failure the
    ''' property labels are emptied and renaming is disabled. The property labels are not filled
    ''' here.
    ''' </summary>
    Function funcBassNetCheckAudioFileLocal(ByVal _File As String) As Boolean

        ''####################################################################################################################
        ''INFORMATIE:
        ''Gebruik:
        ''Gebruik dit om de audiofile-proporties uit te lezen.
        ''####################################################################################################################

        If _Mod_BassNet.funcBassNetCheckAudioFile(_File) = True Then
            lblAudioFileName.ForeColor = SystemColors.ControlText
            btnRenameAudioFile.Enabled = True

            funcBassNetCheckAudioFileLocal = True
        Else
            ' The name is shown in red only when there is a name to show; an empty label keeps the
            ' normal colour.
            If lblAudioFileName.Text <> "" Then lblAudioFileName.ForeColor = Color.Red _
            Else lblAudioFileName.ForeColor = SystemColors.ControlText
            lblAudioFileType.Text = ""
            lblAudioFileGrootte.Text = ""
            lblAudioFileBitrate.Text = ""
            lblAudioFileMode.Text = ""
            lblAudioFileBitrateMode.Text = ""
            lblAudioFileFrequentie.Text = ""
            btnRenameAudioFile.Enabled = False

            funcBassNetCheckAudioFileLocal = False
        End If

    End Function
    ''' <summary>
    ''' Asks for a new name in Frm_601 and renames the current file, keeping its old extension. For
    ''' example, strHDAFileName "Song.mp3" with the typed name "New" passes strHDAPath + "Song.mp3"
    ''' and "New.mp3" to funcLocalRenameAudioFile.
    ''' </summary>
    Private Sub btnRenameAudioFile_Click(ByVal sender As Object, _
                           ByVal e As System.EventArgs) Handles btnRenameAudioFile.Click

        Dim blTmp As Boolean
        Dim strFilePath As String
        Dim strFileNameNew As String
        Dim strFilePathNew As String

        '#########################################################################################################################
        'Uitleg
        '    GET THE NEW FILE NAME
        'Bericht + Return tekstvak
        '    RENAME FILE
        'IF rename-file succeeds THEN
        '    UPDATE DATABASE
        '        IF success THEN
        '            OK
        '        END IF
        'ELSE 
        '    niets DOEN
        'END IF
        '#########################################################################################################################

        '#########################################################################################################################
        'Get the new album file name
        '#########################################################################################################################
        Dim frmTmp As New Frm_601
        DoCenterPopupForm(frmTmp, Me)
        frmTmp.strReturnItem = System.IO.Path.GetFileNameWithoutExtension(strHDAFileName)
        frmTmp.strReturnItemType = "RENAME_AUDIOFILE"
        frmTmp.ShowDialog()

        If frmTmp.DialogResult = DialogResult.OK Then
            ' strHDAPath is joined to the file name by plain concatenation, with no separator
            ' added here.
            strFilePath = strHDAPath + strHDAFileName
            strFileNameNew = frmTmp.strReturnItem + System.IO.Path.GetExtension(strHDAFileName)
            strFilePathNew = strHDAPath + frmTmp.strReturnItem + System.IO.Path.GetExtension(strHDAFileName)

            '#########################################################################################################################
            'New name has been set
            '#########################################################################################################################

            blTmp = funcLocalRenameAudioFile(strFilePath, strFileNameNew)

        End If
    End Sub

    ''' <summary>
    ''' Renames an audio file only if it passes the audio check and is not the file Frm_013 is
    ''' playing. It then updates the database, patches the paths in the open player, and refreshes
    ''' strHDAPath, strHDAFileName and the label. It returns True only when the file itself was
    ''' renamed, whatever the database outcome.
    ''' </summary>
    Function funcLocalRenameAudioFile(ByVal _FilePathAndNameOld As String, _
                                ByVal _FileNameNew As String) As Boolean

        Dim blReturn As Boolean
        Dim strReturnNewFilePath As String = ""
        Dim blLocalRenameResult As Boolean

        '#########################################################################################################################
        'Uitleg
        '    RENAME FILE
        'IF rename-file succeeds THEN
        '    UPDATE DATABASE
        '        IF success THEN
        '            OK
        '        END IF
        'ELSE 
        '    niets DOEN
        'END IF
        '#########################################################################################################################

        'Kijk eerst na of de file wel bestaat      
        blReturn = funcBassNetCheckAudioFile(_FilePathAndNameOld)

        ' When the audio check fails the method returns False without any message.
        If blReturn Then
            'Dan moet ik eerst kijken of het bestand al dan niet momenteel gespeeld wordt in de audioplayer
            'Daartoe wordt ik genoodzaakt het volgende uit te lezen

            Dim blLocalIsBeingPlayed As Boolean = False

            'If the audio player is already open then Get the Aplayer 
            frmAudioPlayer = Nothing
            ' The player is looked up again here because frmAudioPlayer may point to a form closed
            ' since it was last set.
            For Each openFrms As Form In Application.OpenForms
                If openFrms.Name = "Frm_013" Then frmAudioPlayer = DirectCast(openFrms, Frm_013)
            Next

            'Check if frmAudioPlayer is set by the previous statement
            If Not (IsNothing(frmAudioPlayer)) Then
                ' This is an exact string comparison of full paths, so the same file written
                ' differently is not seen as playing.
                If frmAudioPlayer.interface_strCurrentlyPlayingAudioFileName = _FilePathAndNameOld Then _
                blLocalIsBeingPlayed = True
            End If

            If blLocalIsBeingPlayed = False Then

                strReturnNewFilePath = funcRenameFile(_FilePathAndNameOld, _FileNameNew, Me, True)

                If strReturnNewFilePath.Length <> 0 Then 'File rename was succesfull
                    ' Code 0 is silent, 1 means no hard-disk track matched the file, and 2 means
                    ' the database was not updated; any other value shows nothing. In every case
                    ' the rename itself counts as successful.
                    Select Case funcRenameFileUpdateDatabase(strReturnNewFilePath, _FilePathAndNameOld)
                        Case 0 ' Database  rename succeeded
                        Case 1
                            CustomMessagebox(Me.Text, Me, "Het bestand is succesvol hernoemd maar er bestaat geen harddiskaudio-track voor dit bestand in de database!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                        Case 2
                            CustomMessagebox(Me.Text, Me, "Het bestand is succesvol hernoemd de database maar de database is niet bijgewerkt!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                    End Select

                    blLocalRenameResult = True
                Else
                    blLocalRenameResult = False
                End If

                ' Both the player's playlist and its lstvHDATracks rows are updated, so neither
                ' keeps pointing at the old path.
                If Not (IsNothing(frmAudioPlayer)) AndAlso strReturnNewFilePath.Length <> 0 Then 'IF frmAudioplayer is geladen THEN
                    'ListPlaylistItems verwerken
                    For Each _PlaylistItem As Frm_013.classPlaylistItem In frmAudioPlayer.interface_ListPlaylistItems
                        ' Items are changed in place, so the player keeps the same objects with
                        ' the new path.
                        If _PlaylistItem.FileName = _FilePathAndNameOld Then _PlaylistItem.FileName = strReturnNewFilePath
                    Next

                    'lstvHDATracks verwerken
                    For intLocalIteration As Integer = 0 To frmAudioPlayer.lstvHDATracks.Items.Count - 1
                        Dim _PlaylistItem As New Frm_013.classPlaylistItem
                        ' Each row Tag must hold a classPlaylistItem, or DirectCast throws.
                        _PlaylistItem = DirectCast(frmAudioPlayer.lstvHDATracks.Items(intLocalIteration).Tag, Frm_013.classPlaylistItem)

                        If _PlaylistItem.FileName = _FilePathAndNameOld Then
                            _PlaylistItem.FileName = strReturnNewFilePath
                            ' Only file-only rows (TrackID 0) show the file name, so only they get
                            ' the new name without its extension; rows backed by a database track
                            ' keep their text.
                            If _PlaylistItem.TrackID = 0 Then
                                frmAudioPlayer.lstvHDATracks.Items(intLocalIteration).Text = System.IO.Path.GetFileNameWithoutExtension(_FileNameNew)
                            End If
                        End If
                    Next
                End If

            Else
                ' A file that is playing is left untouched and reported through ErrorHandling.
                blLocalRenameResult = False
                ErrorHandling(30080, Me.Text, Me, "")
            End If
            'ELSE: bestand bestaat ni
        Else
            blLocalRenameResult = False
        End If

        If blLocalRenameResult = True Then
            ' Storing the new folder and name means later tag reads and writes act on the renamed
            ' file.
            strHDAPath = ReturnUniformPad(Path.GetDirectoryName(strReturnNewFilePath))
            strHDAFileName = Path.GetFileName(strReturnNewFilePath)
            ' "&" is doubled because a Label otherwise treats it as a mnemonic marker: "Rock &
            ' Roll.mp3" would lose its ampersand. Setting Text also raises TextChanged, which
            ' re-lays out the track tab page.
            lblAudioFileName.Text = Replace(strHDAPath, "&", "&&") + Replace(strHDAFileName, "&", "&&")
        End If

        Return blLocalRenameResult

    End Function
    ''' <summary>
    ''' The tag boxes are emptied before the file is opened, so they are blank even when the file is
    ''' not audio and its tags are left as they were.
    ''' </summary>
    Private Sub btnVerwijderenTags_Click(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles btnVerwijderenTags.Click

        Dim file As TagLib.File
        txtTagArtiest.Text = ""
        txtTagTitel.Text = ""
        txtTagOndertitel.Text = ""
        txtTagComponist.Text = ""
        txtTagGenre.Text = ""
        txtTagJaar.Text = ""
        txtTagAlbumArtiest.Text = ""
        txtTagAlbumTitel.Text = ""
        txtTagTrackNummer.Text = ""
        txtTagComment.Text = ""

        file = TagLib.File.Create(strHDAPath + strHDAFileName)

        ' The test is exact equality, so a file reporting audio together with another media type
        ' is not changed.
        If file.Properties.MediaTypes = MediaTypes.Audio Then

            file.RemoveTags(TagTypes.AllTags)
            file.Save()

        End If
    End Sub
    ''' <summary>
    ''' Copies the track and album fields into the tag boxes and writes them at once.
    ''' txtTagOndertitel is neither filled here nor written by funcLocalSaveTags.
    ''' </summary>
    Private Sub btnKopierenTrackGegevensNaarTags_Click(ByVal sender As Object, _
                                                   ByVal e As System.EventArgs) Handles btnKopierenTrackGegevensNaarTags.Click

        Dim intArtiestID As Integer

        intArtiestID = DoLookUp("ARTIEST_ID", "TBL_502", "ALBUM_ID = " & intAlbumID)

        txtTagArtiest.Text = txtTrackArtist.Text
        txtTagTitel.Text = txtTrackTitle.Text
        txtTagComponist.Text = txtTrackComposer.Text
        txtTagGenre.Text = txtTrackGenre.Text
        txtTagJaar.Text = txtTrackJaar.Text
        txtTagAlbumArtiest.Text = txtAlbumArtist.Text
        txtTagAlbumTitel.Text = txtAlbumTitle.Text
        txtTagTrackNummer.Text = txtTrackNummer.Text
        txtTagComment.Text = rtxtTrackInformatie.Text

        ' On success the message differs from the one btnOpslaanTags_Click shows after a plain
        ' save.
        If funcLocalSaveTags() = False Then ErrorHandling(30025, Me.Text, Me, "") Else ErrorHandling(30027, Me.Text, Me, "")

    End Sub
    Private Sub btnOpslaanTags_Click(ByVal sender As Object, _
                           ByVal e As System.EventArgs) Handles btnOpslaanTags.Click

        If funcLocalSaveTags() = False Then ErrorHandling(30025, Me.Text, Me, "") Else ErrorHandling(30026, Me.Text, Me, "")

    End Sub
    ''' <summary>
    ''' Opens the current file and, only when its media type is exactly Audio, writes each tag box
    ''' into the TagLib tag before saving. It returns False for a non-audio file, for a year or
    ''' track number that will not convert, or when Save throws. An early return leaves the file
    ''' unsaved even though some tag fields were already set in memory.
    ''' </summary>
    Function funcLocalSaveTags() As Boolean

        Dim file As TagLib.File = TagLib.File.Create(strHDAPath + strHDAFileName)

        If file.Properties.MediaTypes = MediaTypes.Audio Then

            '#########################################################################################################################
            'GATHER THE NECESSARY INFO
            '#########################################################################################################################

            Dim arrStr1() As String = New String() {txtTagArtiest.Text}
            ' Each box becomes a single-element array, so "A; B" is stored as one performer, and
            ' an empty box stores one empty string.
            file.Tag.Performers = arrStr1
            file.Tag.Title = txtTagTitel.Text
            file.Tag.Composers = New String() {txtTagComponist.Text}
            file.Tag.Genres = New String() {txtTagGenre.Text}
            ' An empty box gives Nothing, which is 0 for the numeric Year property. CInt throws on
            ' text that is not a whole number; that is caught and returns False.
            If Len(txtTagJaar.Text) = 0 Then
                file.Tag.Year = Nothing
            Else
                Try
                    file.Tag.Year = CInt(txtTagJaar.Text)
                Catch
                    Return False
                End Try
            End If

            Dim arrStr As String() = New String() {txtTagAlbumArtiest.Text}
            file.Tag.AlbumArtists = arrStr
            file.Tag.Album = txtTagAlbumTitel.Text
            If Len(txtTagTrackNummer.Text) = 0 Then
                ' As with Year, Nothing becomes 0 for the numeric Track property.
                file.Tag.Track = Nothing
            Else
                ' The text is converted implicitly to the numeric Track property: "7" gives 7,
                ' while text such as "7/12" is caught and returns False.
                Try
                    file.Tag.Track = txtTagTrackNummer.Text
                Catch
                    Return False
                End Try
            End If
            file.Tag.Comment = txtTagComment.Text

            ' A failing Save, for example on a locked file, is caught and reported as False
            ' instead of throwing to the caller.
            Try
                '#########################################################################################################################
                'SAVE TAGS
                '#########################################################################################################################
                file.Save()
                funcLocalSaveTags = True
            Catch
                funcLocalSaveTags = False
            End Try
        Else
            funcLocalSaveTags = False
        End If



    End Function
    ''' <summary>
    ''' Re-lays out the track file-details tab page whenever the shown file name changes, including
    ''' after a rename.
    ''' </summary>
    Private Sub lblAudioFileName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAudioFileName.TextChanged
        OpmaakTabControlTrack(tpgTrackBestandsGegevens.Name)
    End Sub
    ''' <summary>
    ''' Both boxes share one Font instance built from the global editor settings. Font sets the
    ''' control's font, and SelectionFont sets it at the insertion point so new typed text uses it
    ''' too.
    ''' </summary>
    Sub subLocalInitializeRichTextBoxes()
        Dim fntFont As New Font(strGlobalTxtEditor_Font, strGlobalTxtEditor_FontSize)

        rtxtAlbumInformatie.ForeColor = Color.FromName(strGlobalTxtEditor_FontColor)
        rtxtAlbumInformatie.Font = fntFont
        rtxtAlbumInformatie.SelectionFont = fntFont

        rtxtTrackInformatie.ForeColor = Color.FromName(strGlobalTxtEditor_FontColor)
        rtxtTrackInformatie.Font = fntFont
        rtxtTrackInformatie.SelectionFont = fntFont
    End Sub
    ''' <summary>
    ''' When the account is authorised, it fetches the release for intDiscogsReleaseCode and loads
    ''' album fields, images and tracks into form state. It then marks the external data as fetched
    ''' and enables Next. Otherwise the tab page is removed.
    ''' </summary>
    Sub subLocalInitalizeDiscogsAspects()

        If blGlobalDiscogsAuthorizedForAccount = True Then
            Dim objDiscogsReleaseDetails As New class_DiscogsReleaseDetails

            rbExterneGegevens.Checked = True
            blExterneGegevensSuccesvolOpgehaald = True
            btnNext.Enabled = True

            objDiscogsReleaseDetails = funcDiscogsGetReleaseDetails(intDiscogsReleaseCode)
            myAlbumArtistData.strArtist = objDiscogsReleaseDetails.strAlbumArtiest
            strAlbumTitel = objDiscogsReleaseDetails.strAlbumTitel
            strAlbumGenre = objDiscogsReleaseDetails.strAlbumGenre
            strAlbumInformatie = objDiscogsReleaseDetails.strAlbumInformation
            strAlbumJaar = objDiscogsReleaseDetails.strAlbumJaar

            Select Case intGlobalDiscogsDownloadImages
                Case 0 'Niextra downloads
                Case 1 ' 0_CoverFileOnly
                    ' Setting 1 appends only the first image to the existing lstImage; setting 2
                    ' replaces lstImage with the release's own list object, and 0 adds nothing.
                    If objDiscogsReleaseDetails.lstOfAlbumImages.Count > 0 Then lstImage.Add(objDiscogsReleaseDetails.lstOfAlbumImages(0))
                Case 2 'All available album images
                    lstImage = objDiscogsReleaseDetails.lstOfAlbumImages
            End Select

            ' lstOfTracks is replaced here; subLocalGetHDAAlbumTracks later reads it to fill the
            ' folder list.
            lstOfTracks = objDiscogsReleaseDetails.lstOfReleaseTracks

            ' The release code is written to the box only in the Unknown state; the tab page is
            ' then processed for the current state either way.
            If dsCurrentDiscogsState = enumDiscogsState.Unknown Then txtDiscogsReleaseCode.Text = intDiscogsReleaseCode
            subLocalProcesTabpageDiscogs(dsCurrentDiscogsState)
        Else
            TabControlAlbum.Controls.Remove(tpgAlbumDiscogs)
        End If
    End Sub
    ''' <summary>
    ''' Runs only when the box becomes visible. It clears the medium type and number and disables
    ''' Next until cbMediumType_DropDownClosed finds a valid type and number. The last scenario step
    ''' decides the layout: after "D_0" or "B_0_1" the album is forced into the collection, so that
    ''' radio is hidden and the controls move up.
    ''' </summary>
    Private Sub gbSelectMediumTypeAndNumber_VisibleChanged(ByVal sender As System.Object, _
                                                        ByVal e As System.EventArgs) Handles gbInCollection.VisibleChanged

        If gbInCollection.Visible = True Then


            '#########################################################################################################################
            'Intializations handles
            '#########################################################################################################################
            btnNext.Enabled = False
            cbMediumType.Items.Clear()
            comMediumtype = Nothing
            txtMediumNummer.Text = ""
            intMediumNummer = 0

            'Folllowing condition only happens IF the album + tracks have been initialized by the user or by Discogs
            If strScenario.Item(strScenario.Count - 1) = "D_0" Or strScenario.Item(strScenario.Count - 1) = "B_0_1" Then 'Dit is de enige manier waarop beide useless elements kunnen worden verwijderd
                rbInCollectionTrue.Visible = False
                rbInCollectionTrue.Checked = True
                rbInCollectionFalse.Checked = False
                Label12.Top = 56
                cbMediumType.Top = 52
                Label13.Top = 84
                txtMediumNummer.Top = 80
                btnGetAvailableMediumtypeNummers.Top = 77
                gbInCollection.Height = 115
            Else
                rbInCollectionTrue.Checked = False ' in collection = True
                rbInCollectionFalse.Checked = False ' in collection = False
                cbMediumType.Enabled = False
                txtMediumNummer.Enabled = False
                btnGetAvailableMediumtypeNummers.Enabled = False
            End If

            gbInCollection.Left = 0
            ' The box is centred vertically above btnNext. With btnNext.Top 400 and height 115,
            ' (400 - 115) / 2 is 142.5, which the Integer Top rounds to 142.
            gbInCollection.Top = (btnNext.Top - gbInCollection.Height) / 2
            gbInCollection.Left = (Me.ClientSize.Width - gbInCollection.Width) / 2

            ' Back is enabled only when strScenario holds an earlier step to return to.
            If strScenario.Count > 1 Then
                btnBack.Enabled = True
                btnNext.Text = "Volgende"
                btnCancel.Enabled = True
            Else
                btnBack.Enabled = False
                btnNext.Text = "Volgende"
                btnCancel.Enabled = True
            End If

            prgbProgress.Visible = False

            ' The bar is hidden, but its value is still set per scenario; steps not listed leave
            ' the value unchanged.
            Select Case strScenario.Item(strScenario.Count - 1)
                Case "B_0_1"
                    prgbProgress.Value = 2
                Case "A_0"
                    prgbProgress.Value = 1
                Case "D_0"
                    prgbProgress.Value = 4
            End Select

        End If

    End Sub
    Private Sub gbTrackInformatie_VisibleChanged(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) Handles gbTagsOrBNI.VisibleChanged

        ' Centres the tags-or-database choice, clears both options, and keeps Next disabled until
        ' one is picked.
        If gbTagsOrBNI.Visible = True Then

            gbTagsOrBNI.Left = 0
            gbTagsOrBNI.Top = (btnNext.Top - gbTagsOrBNI.Height) / 2
            gbTagsOrBNI.Left = (Me.ClientSize.Width - gbTagsOrBNI.Width) / 2

            rbHDAAlbumBNI.Checked = False
            rbHDAAlbumTags.Checked = False

            If strScenario.Count > 1 Then
                btnBack.Enabled = True
                btnNext.Enabled = False
                btnNext.Text = "Volgende"
                btnCancel.Enabled = True
            Else
                btnBack.Enabled = False
                btnNext.Enabled = False
                btnNext.Text = "Volgende"
                btnCancel.Enabled = True
            End If


            prgbProgress.Visible = False
            prgbProgress.Value = 3

        End If

    End Sub

    Private Sub gbSelectAlbum_VisibleChanged(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles gbSelectAlbum.VisibleChanged

        ' Centres the album search, resets intAlbumID to 0 so no earlier album stays selected, and
        ' puts focus on the artist search box.
        If gbSelectAlbum.Visible = True Then

            '#########################################################################################################################
            'Intializations handles
            '#########################################################################################################################

            Me.Cursor = Cursors.WaitCursor
            Frm_000.Cursor = Cursors.WaitCursor

            '#########################################################################################################################
            'INITIALISATIES
            '#########################################################################################################################

            Dim strSql As String = ""

            'UI Initiatie
            gbSelectAlbum.Left = 0
            gbSelectAlbum.Top = (btnNext.Top - gbSelectAlbum.Height) / 2
            gbSelectAlbum.Left = (Me.ClientSize.Width - gbSelectAlbum.Width) / 2
            btnNext.Enabled = False

            'Variables Initiatie
            intAlbumID = 0

            If strScenario.Count > 1 Then
                btnBack.Enabled = True
                btnNext.Text = "Volgende"
                btnCancel.Enabled = True
            Else
                btnBack.Enabled = False
                btnNext.Text = "Volgende"
                btnCancel.Enabled = True
            End If

            prgbProgress.Visible = False

            Select Case strScenario.Item(strScenario.Count - 1)
                Case "F_0"
                    prgbProgress.Value = 0
            End Select

            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow

            'Setting the focus of the message box
            txtSearchForAlbumToBeCompletedArtist.Focus()
        End If

    End Sub
    Private Sub gbSelectAlbumType_VisibleChanged(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) Handles gbSelectAlbumType.VisibleChanged

        '#########################################################################################################################
        'Always initialize the elements
        'Initialisaties
        '- gbSelectAlbumType
        '    - Lable bericht
        '    - rbPhysicalAlbum
        '    - rbHarddiskAudioAlbum
        '- btnBack
        '- prgbProgress
        '#########################################################################################################################

        If gbSelectAlbumType.Visible = True Then

            'UI Initiatie
            gbSelectAlbumType.Left = 0
            gbSelectAlbumType.Top = (btnNext.Top - gbSelectAlbumType.Height) / 2
            gbSelectAlbumType.Left = (Me.ClientSize.Width - gbSelectAlbumType.Width) / 2
            btnNext.Enabled = False
            rbPhysicalAlbum.Checked = False
            rbHarddiskAudioAlbum.Checked = False

            If strScenario.Count > 1 Then
                btnBack.Enabled = True
                btnNext.Text = "Volgende"
                btnCancel.Enabled = True
            Else
                btnBack.Enabled = False
                btnNext.Text = "Volgende"
                btnCancel.Enabled = True
            End If

            'Variables Initiatie
            rbPhysicalAlbum.Checked = False
            rbHarddiskAudioAlbum.Checked = False

            prgbProgress.Value = 0
            prgbProgress.Visible = False
        End If


    End Sub
    Private Sub rbHarddiskAudioAlbum_CheckedChanged(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles rbHarddiskAudioAlbum.CheckedChanged

        ' Both CheckedChanged handlers only ever enable Next. Clearing both buttons in the
        ' VisibleChanged handler raises these events with neither branch true, so Next stays
        ' disabled.
        If rbHarddiskAudioAlbum.Checked = True Then
            btnNext.Enabled = True
        ElseIf rbPhysicalAlbum.Checked = True Then
            btnNext.Enabled = True
        End If

    End Sub
    Private Sub rbPhysicalAlbum_CheckedChanged(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles rbPhysicalAlbum.CheckedChanged

        If rbHarddiskAudioAlbum.Checked = True Then
            btnNext.Enabled = True
        ElseIf rbPhysicalAlbum.Checked = True Then
            btnNext.Enabled = True
        End If

    End Sub
    Private Sub gbSelectDataRetrievalMethod_VisibleChanged(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles gbDataSourceExternalOrManual.VisibleChanged

        ' Also resets blExterneGegevensSuccesvolOpgehaald and rbExterneGegevens, which
        ' subLocalInitalizeDiscogsAspects sets, so showing this box afterwards clears that earlier
        ' choice.
        If gbDataSourceExternalOrManual.Visible = True Then

            '#########################################################################################################################
            'Intializations handles
            '#########################################################################################################################

            gbDataSourceExternalOrManual.Left = 0
            gbDataSourceExternalOrManual.Top = (btnNext.Top - gbDataSourceExternalOrManual.Height) / 2
            gbDataSourceExternalOrManual.Left = (Me.ClientSize.Width - gbDataSourceExternalOrManual.Width) / 2
            btnNext.Enabled = False

            'Set the state of the buttons
            rbExterneGegevens.Checked = False
            rbHandmatig.Checked = False
            blExterneGegevensSuccesvolOpgehaald = False
            blGetDataMethodIsManual = False

            rbExterneGegevens.Checked = False
            rbHandmatig.Checked = False


            '#########################################################################################################################
            'Initialize the buttons and the form
            '#########################################################################################################################

            If strScenario.Count > 1 Then
                btnBack.Enabled = True
                btnNext.Text = "Volgende"
                btnCancel.Enabled = True
            Else
                btnBack.Enabled = False
                btnNext.Text = "Volgende"
                btnCancel.Enabled = True
            End If

            prgbProgress.Visible = False

            ' The progress value depends on the scenario step: "A_1" gives 4, "A_2" gives 2 and
            ' "B_0" gives 3.
            Select Case strScenario.Item(strScenario.Count - 1)
                Case "A_1"
                    prgbProgress.Value = 4
                Case "A_2"
                    prgbProgress.Value = 2
                Case "B_0"
                    prgbProgress.Value = 3

            End Select

        End If
    End Sub
    ''' <summary>
    ''' Proposes the next medium number for the chosen type and loads that type's properties. Next
    ''' is enabled only when the properties loaded with a nonzero ID and the number is nonzero.
    ''' </summary>
    Private Sub cbMediumType_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbMediumType.DropDownClosed

        Dim intMediumTypeId As Integer
        If Len(cbMediumType.Text) > 0 Then
            intMediumTypeId = GetMediumTypeID(cbMediumType.Text, pub_DB_Server_Type)
            ' The number is the highest MEDIUMNUMMER plus one, counted within the type when the
            ' global setting is on, otherwise over all rows. For example, a highest value of 7
            ' gives 8, and no rows gives 0 + 1 = 1.
            If (blGlobalMediumnummerPerMediumtype = True) Then intMediumNummer = NZ_int(GetMax("MEDIUMNUMMER", "TBL_502", "MEDIUMTYPE_ID = " & intMediumTypeId), 0) + 1 Else intMediumNummer = NZ_int(GetMax("MEDIUMNUMMER", "TBL_502", ""), 0) + 1
            txtMediumNummer.Text = CStr(intMediumNummer)

            'Store de eigenschappen van het medium in een "der"variable
            comMediumtype = GetMediumtypePropertiesNEW(intMediumTypeId)
            If Not IsNothing(comMediumtype) Then
                ' For a hard-disk type with a known album, the disc count comes from that album's
                ' stored discs instead of the type's default.
                If comMediumtype.Type = enumMediumType.Harddisk And intAlbumID <> 0 Then
                    comMediumtype.CountOfDiscsOrSides = funcGetHarddiskAudioAlbumCountOfDiscs(intAlbumID)
                End If
            End If

            btnGetAvailableMediumtypeNummers.Enabled = True
        Else
            ' An empty selection clears the type and number, which keeps Next disabled below.
            comMediumtype = Nothing
            intMediumNummer = 0
            txtMediumNummer.Text = ""
            btnGetAvailableMediumtypeNummers.Enabled = False
        End If

        If Not IsNothing(comMediumtype) Then
            If (comMediumtype.ID <> 0 And intMediumNummer <> 0) Then
                btnNext.Enabled = True
            Else
                btnNext.Enabled = False
            End If
        Else
            btnNext.Enabled = False
        End If
    End Sub

End Class
