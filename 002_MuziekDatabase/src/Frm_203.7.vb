' Part of the track details window: it loads one TBL_503 row into the boxes, lets the user change
' its attributes and credits, and writes them back. Frm_203_Load resets shared state and fills the
' track through subLocalGetTrackDetails before restoring size and tab order, because those later
' steps read values the load sets. Each validated box keeps its loaded text in Tag; a changed text
' is looked up, created or passed to Frm_703, and "do_refresh" in a Tag makes the Enter handlers
' reload suggestions. Saving, deleting and attribute renames report back to the calling window
' when its Name is Frm_101.
Imports System.IO
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_203
    Inherits System.Windows.Forms.Form

#Region "Declaraties"

    Private tpgDragNDrop As TabPage
    Private swFormLoad As New Stopwatch
    ''' <summary>
    ''' Disc/side text exactly as shown after loading, before any edit.
    ''' </summary>
    Private strOriginalDiscSideValue As String = ""
    ''' <summary>
    ''' Number of discs or sides of the track's medium type; it stays 1 when the track has no medium
    ''' type.
    ''' </summary>
    Private intMediumType_CountOfDiscsOrSides As Short
    Private intSoundID As Integer
    ''' <summary>
    ''' Artist and title IDs copied at load time. They decide whether btnOKModifyMultipleTracks is
    ''' shown, and they do not follow later edits of the artist or title boxes.
    ''' </summary>
    Private intMultipleTracksCopyArtiestID As Integer
    Private intMultipleTracksCopyTitelID As Integer

#End Region

#Region "Laden"

    Private Sub Frm_203_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Credits and audio file fields are cleared first, so nothing from an earlier load
        ' survives when the track row is missing or has no file.
        lstTrackCredits = New List(Of ClassTrackCredit)
        strHDALocation = ""
        strHDAFileName = ""
        ' The dispatchers read the Name of the calling window; without one, no window is updated.
        If IsNothing(frmCallingForm) Then frmCallingForm = Me

        cbFilmType.Items.Clear()
        cbFilmType.Items.AddRange(New Object() {"", "Film", "TV-serie", "Musical", "(Rock)opera"})
        ' An empty Tag marks the film type box as having no loaded value.
        cbFilmType.Tag = ""

        ToonUserCheckBoxes()
        ToonEigenSchijf()

        ' Must run before GetArtiestTabPagesOrder and the button check below, which read
        ' blTrackIsHDA and the artist/title IDs that this call sets.
        subLocalGetTrackDetails()

        subInitializeTextEditor(tscbFont1, tscbFontSize1, ToolStripColorPicker2, rtxtTrackInformatie, tsbUndo1, tsbRedo1)
        OpmaakAudioFragmenten()
        OpmaakCollectie()

        ' Restore the size and the order of the tab pages the window had when it was closed.
        Dim _FormSizeAndPosition As ClassFormSizeAndPosition = funcGetFormSizeAndPosition(Me.Name, strHostnameCurrentSystem, strWindowsUser)
        If Not IsNothing(_FormSizeAndPosition) Then
            ' Both sizes positive restores that size, and both -2 maximises the window; any other
            ' stored pair keeps the designer size.
            If _FormSizeAndPosition.Height > 0 And _FormSizeAndPosition.Width > 0 Then
                Me.Height = _FormSizeAndPosition.Height
                Me.Width = _FormSizeAndPosition.Width
            ElseIf _FormSizeAndPosition.Height = -2 And _FormSizeAndPosition.Width = -2 Then
                Me.WindowState = FormWindowState.Maximized
            End If
        End If
        GetArtiestTabPagesOrder(Me.Name, blTrackIsHDA, TabControl1)

        ' The button shows only when at least one other track (TRACK_ID differs) has the same
        ' artist and title. Example: if track 12 has artist 5 and title 8 and track 40 does too,
        ' the count is 1 and the button is visible. If the track row was not found, both IDs are 0
        ' and the button stays hidden.
        btnOKModifyMultipleTracks.Visible = (intMultipleTracksCopyArtiestID <> 0 And intMultipleTracksCopyTitelID <> 0 And
                                             NZ_int(DoCount("TRACK_ID", "TBL_503", "ARTIEST_ID = " & intMultipleTracksCopyArtiestID & " AND TITEL_ID = " & intMultipleTracksCopyTitelID & " AND TRACK_ID <> " & intTrackID, pub_DB_Server_Type), 0) > 0)

        DoFormResize()
        OpmaakTabControl("ALL")

        Me.Text = "Trackdetails: " & txtArtist.Text & " - " & txtTitle.Text

    End Sub

    ''' <summary>
    ''' Reads the TBL_503 row of intTrackID with the names of its attributes into the window.
    ''' </summary>
    Private Sub subLocalGetTrackDetails()

        ' Only the first row is used; when the query fails or finds nothing, the window keeps its
        ' empty boxes and all IDs stay as they were.
        Dim dtTrack As DataTable = funcParameterSelect("SELECT * FROM TBL_503 WHERE TBL_503.TRACK_ID = @TRACK_ID", "Frm_203.subLocalGetTrackDetails", intTrackID)
        If IsNothing(dtTrack) OrElse dtTrack.Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = dtTrack.Rows(0)

        intArtiestID = NZ_int(dr("ARTIEST_ID"), 0)
        intTitelID = NZ_int(dr("TITEL_ID"), 0)
        intUitvoeringID = NZ_int(dr("UITVOERING_ID"), 0)
        intComponistID = NZ_int(dr("COMPONIST_ID"), 0)
        intGenreID = NZ_int(dr("GENRE_ID"), 0)
        intAlbumID = NZ_int(dr("ALBUM_ID"), 0)
        intKwaliteitID = NZ_int(dr("KWALITEIT_ID"), 0)
        intCoverArtiestID = NZ_int(dr("COVERARTIEST_ID"), 0)
        intCoverTitelID = NZ_int(dr("COVERTITEL_ID"), 0)
        intCreditVerzamelingID = NZ_int(dr("CREDITVERZAMELING_ID"), 0)
        intTaalID = NZ_int(dr("TAAL_ID"), 0)
        intMuziekUitgeverID = NZ_int(dr("MUZIEKUITGEVER_ID"), 0)
        intFilmID = NZ_int(dr("FILM_ID"), 0)
        intSoundID = NZ_int(dr("SOUND_ID"), 0)
        intMediumtype_ID = NZ_int(dr("MEDIUMTYPE_ID"), 0)
        ' WAARDERING becomes a Short for the rating control; NULL gives 0.
        intUserRating = CShort(NZ_int(dr("WAARDERING"), 0))
        intMultipleTracksCopyArtiestID = intArtiestID
        intMultipleTracksCopyTitelID = intTitelID

        txtArtist.Text = funcTrackGetName("ARTIEST", "TBL_101", "ARTIEST_ID", intArtiestID)
        txtTitle.Text = funcTrackGetName("TITEL", "TBL_102", "TITEL_ID", intTitelID)
        txtUitvoering.Text = funcTrackGetName("UITVOERING", "TBL_113", "UITVOERING_ID", intUitvoeringID)
        txtComposer.Text = funcTrackGetName("COMPONIST", "TBL_103", "COMPONIST_ID", intComponistID)
        txtGenre.Text = funcTrackGetName("GENRE", "TBL_104", "GENRE_ID", intGenreID)
        cbKwaliteit.Text = funcTrackGetName("KWALITEIT", "TBL_106", "KWALITEIT_ID", intKwaliteitID)
        cbTaal.Text = funcTrackGetName("TAAL", "TBL_108", "TAAL_ID", intTaalID)
        cbMuziekUitgever.Text = funcTrackGetName("MUZIEKUITGEVER", "TBL_112", "MUZIEKUITGEVER_ID", intMuziekUitgeverID)
        txtCoverArtist.Text = funcTrackGetName("ARTIEST", "TBL_101", "ARTIEST_ID", intCoverArtiestID)
        txtCoverTitle.Text = funcTrackGetName("TITEL", "TBL_102", "TITEL_ID", intCoverTitelID)
        cbMood.Text = NZ_str(dr("MOOD"), "")

        If intAlbumID <> 0 Then
            Dim dtAlbum As DataTable = funcParameterSelect("SELECT TBL_502.TITEL_ID FROM TBL_502 WHERE TBL_502.ALBUM_ID = @ALBUM_ID", "Frm_203.subLocalGetTrackDetails", intAlbumID)
            If Not IsNothing(dtAlbum) AndAlso dtAlbum.Rows.Count > 0 Then
                txtAlbum.Text = funcTrackGetName("TITEL", "TBL_102", "TITEL_ID", NZ_int(dtAlbum.Rows(0)("TITEL_ID"), 0))
            End If
        End If

        txtJaar.Text = NZ_str(dr("TRACKJAAR"), "")
        txtTrefwoord.Text = NZ_str(dr("TREFWOORD"), "")
        ' A track number of 0 or NULL is shown as an empty box rather than "0"; the duration is
        ' handled the same way before conversion.
        txtTrack.Text = If(NZ_int(dr("TRACKNUMMER"), 0) = 0, "", CStr(NZ_int(dr("TRACKNUMMER"), 0)))
        txtTijd.Text = If(NZ_int(dr("TRACKTIJD"), 0) = 0, "", ConvertTrackDurationFromIntegerToString(NZ_int(dr("TRACKTIJD"), 0)))
        LabelMediumNummer.Text = If(NZ_int(dr("MEDIUMNUMMER"), 0) = 0, "", CStr(NZ_int(dr("MEDIUMNUMMER"), 0)))
        txtCoverJaar.Text = NZ_str(dr("COVERJAAR"), "")
        txtEigenSchijfDatum.Text = NZ_str(dr("REMSCHIJFDATUM"), "")
        txtIntro.Text = NZ_str(dr("INTRO"), "")
        txtEinde.Text = NZ_str(dr("EINDE"), "")

        chkGeremasterd.Checked = NZ_bl(dr("GEREMASTERD"), False)
        chkOngemasterd.Checked = NZ_bl(dr("ONGEMASTERD"), False)
        chkNummer1.Checked = NZ_bl(dr("NUMMER1"), False)
        chkSingleVersie.Checked = NZ_bl(dr("SINGLEVERSIE"), False)
        chkInVerzameling.Checked = NZ_bl(dr("INVERZAMELING"), False)
        chkCover.Checked = NZ_bl(dr("COVER"), False)
        chkNieuweVersie.Checked = NZ_bl(dr("ORIGINELE_UITVOERING"), False)
        chkEigenSchijf.Checked = NZ_bl(dr("REMSCHIJF"), False)
        ' The own-disc date can only be edited while the own-disc box is checked.
        txtEigenSchijfDatum.Enabled = chkEigenSchijf.Checked
        chk1.Checked = NZ_bl(dr("CHECK_1"), False)
        chk2.Checked = NZ_bl(dr("CHECK_2"), False)
        chk3.Checked = NZ_bl(dr("CHECK_3"), False)
        chk4.Checked = NZ_bl(dr("CHECK_4"), False)
        Chk5.Checked = NZ_bl(dr("CHECK_5"), False)
        ' The cover artist, title and year boxes are open when the track is a cover or a new
        ' version, and all three share one state.
        txtCoverArtist.Enabled = chkCover.Checked Or chkNieuweVersie.Checked
        txtCoverTitle.Enabled = txtCoverArtist.Enabled
        txtCoverJaar.Enabled = txtCoverArtist.Enabled

        srTrack.Value = intUserRating

        Dim strTrackInfo As String = NZ_str(dr("TRACKINFO"), "")
        If IsRTF(strTrackInfo) Then
            rtxtTrackInformatie.Rtf = strTrackInfo
        Else
            rtxtTrackInformatie.Text = strTrackInfo
        End If

        ' Medium type: the type decides the disc/side notation and which fields are shown.
        blTrackIsHDA = NZ_bl(dr("IS_HDA"), False)
        ' Default type from IS_HDA; a known medium type record below overrides it, but an Unknown
        ' type keeps this default.
        strMediumType_Type = If(blTrackIsHDA, enumMediumType.Harddisk.ToString, enumMediumType.Digitaal.ToString)
        intMediumType_CountOfDiscsOrSides = 1
        If intMediumtype_ID <> 0 Then
            Dim _MediumType As ClassOfMediumType = GetMediumtypePropertiesNEW(intMediumtype_ID)
            If Not IsNothing(_MediumType) Then
                LabelMediumType.Text = _MediumType.Name
                If _MediumType.Type <> enumMediumType.Unknown Then strMediumType_Type = _MediumType.Type.ToString
                intMediumType_CountOfDiscsOrSides = CShort(_MediumType.CountOfDiscsOrSides)
            End If
        ElseIf blTrackIsHDA Then
            LabelMediumType.Text = enumMediumType.Harddisk.ToString
        End If
        ' A NULL DISC_OR_SIDE counts as disc or side 1.
        intMediumType_DiscOrSide = CShort(NZ_int(dr("DISC_OR_SIDE"), 1))
        If strMediumType_Type = enumMediumType.Analoog.ToString Then
            ' Analogue media show the side as a letter through the ASCII offset: 1 gives "A", 2
            ' gives "B", and values below 1 are raised to 1 and show "A".
            txtDiscKant.Text = Chr(64 + Math.Max(CInt(intMediumType_DiscOrSide), 1))
        ElseIf intMediumType_CountOfDiscsOrSides > 1 Then
            txtDiscKant.Text = CStr(intMediumType_DiscOrSide)
        Else
            txtDiscKant.Text = ""
        End If
        strOriginalDiscSideValue = txtDiscKant.Text

        ' Film, TV series, musical or opera.
        If intFilmID <> 0 Then
            Dim _FilmData As class_FilmData = FilmInfoGetByID(intFilmID, pub_DB_Server_Type)
            Dim _intFilmID As Integer = intFilmID
            ' Stored film type codes map to the display entries added in Frm_203_Load; an unknown
            ' code leaves the type box as it was.
            Select Case _FilmData.strFilmType
                Case "FILM" : cbFilmType.Text = "Film"
                Case "TVSERIE" : cbFilmType.Text = "TV-serie"
                Case "MUSICAL" : cbFilmType.Text = "Musical"
                Case "OPERA" : cbFilmType.Text = "(Rock)opera"
            End Select
            ' intFilmID is written back from _intFilmID after the boxes are set, so any change
            ' made to it while they are set does not last.
            intFilmID = _intFilmID
            cbFilmTitel.Text = _FilmData.strFilmName
            txtFilmJaar.Text = _FilmData.strFilmYear
            intFilmID = _intFilmID
            btnFilmEdit.Enabled = True
        Else
            ' Without a film, the title and year boxes are disabled and btnFilmEdit keeps its
            ' designer state.
            cbFilmTitel.Enabled = False
            txtFilmJaar.Enabled = False
        End If

        ' Harddisk audio file.
        strHDALocation = NZ_str(dr("HDA_BESTAND_LOCATIE"), "")
        strHDAFileName = NZ_str(dr("HDA_BESTAND_NAAM"), "")
        If blTrackIsHDA And strHDAFileName.Length > 0 Then
            ' A WinForms Label treats a single "&" as a mnemonic marker, so each one is doubled to
            ' show the path literally.
            lblAudioFileName.Text = Replace(strHDALocation & strHDAFileName, "&", "&&")
            ' The file is opened only to read its properties and tags, and
            ' funcBassNetFreeAudioFile is then called with bnlafrX.intID. When the file check
            ' fails, the name stays visible but nothing is read.
            If funcBassNetCheckAudioFileLocal(strHDALocation & strHDAFileName) Then
                subAudioFileLoadLocal(strHDALocation & strHDAFileName)
                subAudioFileGetPropertiesLocal(strHDALocation & strHDAFileName)
                subAudioFileGetTagsLocal()
                funcBassNetFreeAudioFile(bnlafrX.intID)
            End If
        Else
            ' Without a linked hard-disk file, unlinking, renaming and playing are switched off.
            lblAudioFileName.Text = ""
            btnOntkoppelen.Enabled = False
            btnRenameAudioFile.Enabled = False
            btnPlayTrack.Enabled = False
        End If

        GetAudioFragmenten()

        subGetAlbumOrTrackCredits(intCreditVerzamelingID, lstvwTrackCredits, lstTrackCredits, "TRACK")
        subAdjustColumnWidthsOfListviews(lstvwTrackCredits)

        ' The Tag of every validated box holds the text as loaded.
        For Each ctl As Control In New Control() {txtArtist, txtTitle, txtUitvoering, txtComposer, txtGenre, txtCoverArtist, txtCoverTitle, cbKwaliteit, cbTaal, cbMuziekUitgever, cbMood, txtTrefwoord, txtJaar}
            ctl.Tag = ctl.Text
        Next

    End Sub

#End Region

#Region "Opslaan"

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        ' False saves this track only; the other tracks with the same artist and title are left as
        ' they are.
        subLocalSaveTrackDetails(False)

    End Sub

    ''' <summary>
    ''' Saves the track (and with blModifyMultipleTracks also the tracks with the same artist and
    ''' title), updates the window that opened it and closes. A track without artist, title or genre
    ''' is not saved.
    ''' </summary>
    Public Sub subLocalSaveTrackDetails(ByVal blModifyMultipleTracks As Boolean)

        ' Validate the box that still has the focus (Escape does not leave it); Mono has no ContainerControl.Validate.
        If Me.ValidateChildren() = False Then Exit Sub

        ' Both the ID and the text are checked, so a box emptied by the user blocks the save even
        ' when an ID is still set.
        If intArtiestID = 0 Or intTitelID = 0 Or intGenreID = 0 Or txtArtist.Text.Length = 0 Or txtTitle.Text.Length = 0 Or txtGenre.Text.Length = 0 Then
            CustomMessagebox(Me.Text, Me, "Een track moet een artiest, een titel en een genre hebben." & vbNewLine & "De track is niet opgeslagen.", enumButtonType.TypeOK, enumIconType.TypeWarning)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        ' The track row, its audio fragments and its credits are each written for intTrackID.
        DoSaveTrackGegevens()
        DoSaveAudioFragmenten(intTrackID, True, False)
        subSaveAlbumOrTrackCredits(intTrackID, intCreditVerzamelingID, lstTrackCredits, "TRACK")

        If blModifyMultipleTracks Then
            ' Runs after this track is saved, so the other tracks are changed after this track's
            ' own data is stored.
            DoSaveMultipleTrackData()
        End If

        ' Frm_203_Load sets frmCallingForm to Me when no caller was given, so Name can be read
        ' here; in that case it does not match "Frm_101" and no window is updated.
        If frmCallingForm.Name = "Frm_101" Then
            Dim _Frm_101 As Frm_101 = CType(frmCallingForm, Frm_101)
            _Frm_101.subLocalRealTimeUpdateSectionTrackDetails(txtArtist.Text, txtTitle.Text, txtUitvoering.Text, txtComposer.Text, txtGenre.Text, cbKwaliteit.Text, txtTrefwoord.Text, txtTijd.Text, txtJaar.Text, cbTaal.Text, txtTrack.Text, intMediumType_DiscOrSide, chkSingleVersie.Checked, intEditingTrackID)
        End If

        Me.Cursor = Cursors.Arrow
        ' OK tells the caller that the track was saved; deleting uses Abort instead.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Copies the credits of this track to another track: blReplace removes that track's credits
    ''' first, otherwise only artist/role pairs it does not have yet are added.
    ''' </summary>
    Public Sub subLocalSaveTrackCreditsMultipleTracks(ByVal _TrackID As Integer, ByVal blReplace As Boolean)

        ' The target track's credit collection; 0 means it has none yet.
        Dim intCollectionID As Integer = NZ_int(DoLookUp("CREDITVERZAMELING_ID", "TBL_503", "TRACK_ID = " & _TrackID), 0)

        ' Rows in TBL_034 are deleted first, because their subquery finds them through TBL_033,
        ' which would no longer link them once its rows were gone. With no collection there is
        ' nothing to remove.
        If intCollectionID <> 0 And blReplace Then
            funcParameterRun("DELETE FROM TBL_034 WHERE CREDIT_ID IN (SELECT CREDIT_ID FROM TBL_033 WHERE CREDIT_VERZAMELING_ID = @ID)", intCollectionID)
            funcParameterRun("DELETE FROM TBL_033 WHERE CREDIT_VERZAMELING_ID = @ID", intCollectionID)
        End If

        For Each _Credit As ClassTrackCredit In lstTrackCredits
            ' Credits and roles marked Deleted in the window are not copied.
            If _Credit.DatabaseAction = enumDatabaseAction.Deleted Then Continue For
            For Each _Role As classTrackCreditRoleItem In _Credit.ListOfRollen
                If _Role.DatabaseAction = enumDatabaseAction.Deleted Then Continue For
                ' A collection is created only when the first credit is actually copied, so a
                ' track gets none if there is nothing to add. Its ID is one more than the larger
                ' of the two maxima; for example, with 40 in TBL_503 and 42 in TBL_033 it becomes
                ' 43, and the track row is pointed at it.
                If intCollectionID = 0 Then
                    intCollectionID = Math.Max(GetMax("CREDITVERZAMELING_ID", "TBL_503", ""), GetMax("CREDIT_VERZAMELING_ID", "TBL_033", "")) + 1
                    funcParameterRun("UPDATE TBL_503 SET CREDITVERZAMELING_ID = @ID WHERE TRACK_ID = @TRACK_ID", intCollectionID, _TrackID)
                End If
                Dim dtExisting As DataTable = funcParameterSelect("SELECT TBL_034.CREDIT_ID FROM TBL_033 INNER JOIN TBL_034 ON TBL_033.CREDIT_ID = TBL_034.CREDIT_ID WHERE TBL_033.CREDIT_VERZAMELING_ID = @ID AND TBL_034.ARTIEST_ID = @ARTIEST_ID AND TBL_034.ROL_ID = @ROL_ID", "Frm_203.subLocalSaveTrackCreditsMultipleTracks", intCollectionID, _Credit.ArtistID, _Role.RoleID)
                ' An artist/role pair already in the collection is skipped, which keeps a copy
                ' without blReplace from doubling credits.
                If Not IsNothing(dtExisting) AndAlso dtExisting.Rows.Count > 0 Then Continue For
                ' The new credit row is written to TBL_034 and then linked to the collection in
                ' TBL_033.
                Dim intCreditID As Integer = GetMax("CREDIT_ID", "TBL_034", "") + 1
                funcParameterRun("INSERT INTO TBL_034 (CREDIT_ID, ARTIEST_ID, ROL_ID) VALUES (@CREDIT_ID, @ARTIEST_ID, @ROL_ID)", intCreditID, _Credit.ArtistID, _Role.RoleID)
                funcParameterRun("INSERT INTO TBL_033 (CREDIT_VERZAMELING_ID, CREDIT_ID) VALUES (@ID, @CREDIT_ID)", intCollectionID, intCreditID)
            Next
        Next

    End Sub

#End Region

#Region "Verwijderen"

    Private Sub btnTrackDelete_Click(sender As Object, e As EventArgs) Handles btnTrackDelete.Click

        If CustomMessagebox(Me.Text, Me, "Wil je de track " & vbNewLine & txtArtist.Text & " - " & txtTitle.Text & vbNewLine & "verwijderen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
            ' The deleted ID is then removed from the tree of a Frm_101 caller, and Abort tells
            ' the caller the track is gone rather than saved.
            funcTrackDelete(New List(Of Integer) From {intTrackID}, blConnectStatus, pub_DB_Server_Type)
            If frmCallingForm.Name = "Frm_101" Then
                CType(frmCallingForm, Frm_101).subLocalRemoveTrackNodes(New List(Of Integer) From {intTrackID})
            End If
            Me.DialogResult = DialogResult.Abort
            Me.Close()
        End If

    End Sub

#End Region

#Region "Film"

    Private Sub btnFilmEdit_Click(sender As Object, e As EventArgs) Handles btnFilmEdit.Click

        ' The dialog updates the three boxes and intFilmID itself; on success the title becomes
        ' the new Tag so it counts as unchanged.
        If funcFilmEditDialog(Me, cbFilmType, cbFilmTitel, txtFilmJaar, intFilmID) Then
            cbFilmTitel.Tag = cbFilmTitel.Text
            OpmaakTabControl(tpgDetails1.Name)
        End If

    End Sub

#End Region

#Region "Credits"

    Private Sub btnTrackCreditAdd_Click(sender As Object, e As EventArgs) Handles btnTrackCreditAdd.Click
        ' Adding goes through the context-menu handler, so button and menu behave the same.
        tsmiTrackCreditToevoegen_Click(sender, e)
    End Sub

    Private Sub btnTrackCreditEdit_Click(sender As Object, e As EventArgs) Handles btnTrackCreditEdit.Click, tsmiTrackCreditEdit.Click, lstvwTrackCredits.DoubleClick

        ' Editing needs exactly one selected credit, matching the enabled state set in
        ' lstvwTrackCredits_SelectedIndexChanged.
        If lstvwTrackCredits.SelectedItems.Count <> 1 Then Exit Sub
        subCreditEditListview(lstvwTrackCredits, lstTrackCredits, Me, "TRACK", False)
        subAdjustColumnWidthsOfListviews(lstvwTrackCredits)
        OpmaakTabControl(tpgCredits.Name)

    End Sub

    Private Sub lstvwTrackCredits_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstvwTrackCredits.SelectedIndexChanged

        btnTrackCreditEdit.Enabled = (lstvwTrackCredits.SelectedItems.Count = 1)
        tsmiTrackCreditEdit.Enabled = (lstvwTrackCredits.SelectedItems.Count = 1)
        ' Deleting works on one or more selected credits, while editing allows exactly one.
        btnTrackCreditDelete.Enabled = (lstvwTrackCredits.SelectedItems.Count >= 1)

    End Sub

#End Region

#Region "Details"

    ''' <summary>
    ''' Besides the detail check boxes, each text change of the publisher box also runs
    ''' OpmaakTabControl for the details page.
    ''' </summary>
    Private Sub chkDetails_CheckedChanged(sender As Object, e As EventArgs) Handles chkGeremasterd.CheckedChanged, chkNummer1.CheckedChanged, chkOngemasterd.CheckedChanged, chkSingleVersie.CheckedChanged, cbMuziekUitgever.TextChanged
        OpmaakTabControl(tpgDetails1.Name)
    End Sub

    Private Sub cbMood_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbMood.Validating
        cbMood.Text = DoDeleteHaakje(cbMood.Text)
    End Sub

    ''' <summary>
    ''' Intro and end are cleaned when the box is left, because they have no Validating handler.
    ''' </summary>
    Private Sub txtIntro_Leave(sender As Object, e As EventArgs) Handles txtIntro.Leave
        txtIntro.Text = DoDeleteHaakje(txtIntro.Text)
    End Sub

    Private Sub txtEinde_Leave(sender As Object, e As EventArgs) Handles txtEinde.Leave
        txtEinde.Text = DoDeleteHaakje(txtEinde.Text)
    End Sub

    Private Sub cbMuziekUitgever_Enter(sender As Object, e As EventArgs) Handles cbMuziekUitgever.Enter
        ' Suggestions are reloaded only after a publisher was renamed, created or replaced; Tag
        ' then takes the current text so the next validation sees no change.
        If cbMuziekUitgever.Tag = "do_refresh" Then
            subPopulateComboBoxAutoCompleteSource(cbMuziekUitgever, "SELECT TBL_112.MUZIEKUITGEVER FROM TBL_112 ORDER BY TBL_112.MUZIEKUITGEVER;")
            cbMuziekUitgever.Tag = cbMuziekUitgever.Text
        End If
    End Sub

    Private Sub cbMuziekUitgever_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbMuziekUitgever.Validating

        Dim strNewPublisher As String = ""
        Dim objPublisherName As New classTextboxSuggestionListPublisher

        ' An unchanged text does nothing, and an emptied box clears the publisher ID.
        If cbMuziekUitgever.Tag <> cbMuziekUitgever.Text Then
            If cbMuziekUitgever.Text.Length > 0 Then
                ' A change in letter case only (for example "abc" to "Abc") renames the existing
                ' publisher instead of looking up another one.
                If cbMuziekUitgever.Tag.ToString.ToUpper = cbMuziekUitgever.Text.ToUpper Then
                    funcUpdatePublisher(cbMuziekUitgever.Text, intMuziekUitgeverID)
                    cbMuziekUitgever.Tag = "do_refresh"
                Else
                    strNewPublisher = DoDeleteHaakje(cbMuziekUitgever.Text)
                    cbMuziekUitgever.Text = strNewPublisher
                    ' An existing publisher is taken with its stored spelling. When none exists
                    ' and the box had a loaded value, Frm_703 decides how the old value is
                    ' replaced; when it was empty, the user is asked to create one.
                    objPublisherName = GetPublisherID(strNewPublisher, pub_DB_Server_Type)
                    If objPublisherName.PUBLISHER_ID <> 0 Then
                        intMuziekUitgeverID = objPublisherName.PUBLISHER_ID
                        cbMuziekUitgever.Text = objPublisherName.PUBLISHER
                    ElseIf cbMuziekUitgever.Tag.ToString.Length > 0 Then
                        Dim objEditPublisher As New Frm_703
                        objEditPublisher.interface_Attribute = enumModifyAttribute.PUBLISHER
                        objEditPublisher.interface_EntityType = enumEntityType.TRACK
                        objEditPublisher.interface_AttributeOldID = intMuziekUitgeverID
                        objEditPublisher.interface_AttributeOldValue = CStr(cbMuziekUitgever.Tag)
                        ' In this branch the lookup found nothing, so this is always 0 and Frm_703
                        ' supplies the ID.
                        objEditPublisher.interface_AttributeNewID = objPublisherName.PUBLISHER_ID
                        objEditPublisher.interface_AttributeNewValue = strNewPublisher
                        DoCenterPopupForm(objEditPublisher, Me)
                        objEditPublisher.ShowDialog()
                        If objEditPublisher.DialogResult = DialogResult.OK Then
                            intMuziekUitgeverID = objEditPublisher.interface_AttributeNewID
                            cbMuziekUitgever.Tag = "do_refresh"
                        Else
                            ' On cancel the loaded text returns and e.Cancel keeps the focus here,
                            ' which also makes ValidateChildren fail when saving.
                            cbMuziekUitgever.Text = CStr(cbMuziekUitgever.Tag)
                            e.Cancel = True
                        End If
                    Else
                        If CustomMessagebox(Me.Text, Me, "De muziekuitgever " & vbNewLine & strNewPublisher & vbNewLine & "bestaat niet, wil je deze muziekuitgever toevoegen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                            intMuziekUitgeverID = funcCreatePublisher(strNewPublisher)
                            cbMuziekUitgever.Tag = "do_refresh"
                        Else
                            cbMuziekUitgever.Text = CStr(cbMuziekUitgever.Tag)
                            e.Cancel = True
                        End If
                    End If
                End If
            Else
                intMuziekUitgeverID = 0
            End If
        End If

    End Sub

    Private Sub cbKwaliteit_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbKwaliteit.Validating
        ' Same flow as the publisher box, with the text also passed through DoTekstConversie using
        ' the quality setting.
        If cbKwaliteit.Tag = cbKwaliteit.Text Then Exit Sub
        If cbKwaliteit.Text.Length = 0 Then
            intKwaliteitID = 0
            Exit Sub
        End If
        If cbKwaliteit.Tag.ToString.ToUpper = cbKwaliteit.Text.ToUpper Then
            funcUpdateQuality(cbKwaliteit.Text, intKwaliteitID)
            ' After a case-only rename, the calling window is told that all albums and tracks with
            ' the old quality now show the new text.
            subLocalUpdateCallingFormAttributeChangedQuality(CStr(cbKwaliteit.Tag), cbKwaliteit.Text, "AllAlbumsAndTracks", intEditingTrackID)
            cbKwaliteit.Tag = "do_refresh"
            Exit Sub
        End If
        Dim strNewQuality As String = DoTekstConversie(DoDeleteHaakje(cbKwaliteit.Text), intGlobalTxtConvert_Track_Quality)
        cbKwaliteit.Text = strNewQuality
        Dim objNewQuality As classTextboxSuggestionListQuality = GetQualityID(strNewQuality, pub_DB_Server_Type)
        If objNewQuality.QUALITY_ID <> 0 Then
            intKwaliteitID = objNewQuality.QUALITY_ID
            cbKwaliteit.Text = objNewQuality.QUALITY
        ElseIf cbKwaliteit.Tag.ToString.Length > 0 Then
            Dim x As New Frm_703
            x.interface_Attribute = enumModifyAttribute.QUALITY
            x.interface_EntityType = enumEntityType.TRACK
            x.interface_AttributeOldID = intKwaliteitID
            x.interface_AttributeOldValue = CStr(cbKwaliteit.Tag)
            x.interface_AttributeNewID = 0
            x.interface_AttributeNewValue = strNewQuality
            DoCenterPopupForm(x, Me)
            x.ShowDialog()
            If x.DialogResult = DialogResult.OK Then
                intKwaliteitID = x.interface_AttributeNewID
                cbKwaliteit.Tag = "do_refresh"
                ' The mode chosen in Frm_703 is passed on, so the calling window updates as widely
                ' as the change was applied.
                subLocalUpdateCallingFormAttributeChangedQuality(x.interface_AttributeOldValue, x.interface_AttributeNewValue, x.interface_ModifyMode.ToString, intEditingTrackID)
            Else
                cbKwaliteit.Text = CStr(cbKwaliteit.Tag)
                e.Cancel = True
            End If
        ElseIf CustomMessagebox(Me.Text, Me, "De kwaliteit " & vbNewLine & strNewQuality & vbNewLine & "bestaat niet, wil je deze kwaliteit toevoegen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
            intKwaliteitID = funcCreateQuality(strNewQuality)
            cbKwaliteit.Tag = "do_refresh"
        Else
            cbKwaliteit.Text = CStr(cbKwaliteit.Tag)
            e.Cancel = True
        End If
    End Sub

    Private Sub cbTaal_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbTaal.Validating
        ' Unlike quality and publisher, a change in letter case only goes through the same lookup
        ' as any other new text.
        If cbTaal.Tag = cbTaal.Text Then Exit Sub
        If cbTaal.Text.Length = 0 Then
            intTaalID = 0
            Exit Sub
        End If
        Dim strNewLanguage As String = DoTekstConversie(DoDeleteHaakje(cbTaal.Text), intGlobalTxtConvert_Track_Language)
        cbTaal.Text = strNewLanguage
        Dim objNewLanguage As classTextboxSuggestionListLanguage = GetLanguageID(strNewLanguage, pub_DB_Server_Type)
        If objNewLanguage.LANGUAGE_ID <> 0 Then
            intTaalID = objNewLanguage.LANGUAGE_ID
            cbTaal.Text = objNewLanguage.LANGUAGE
        ElseIf cbTaal.Tag.ToString.Length > 0 Then
            Dim x As New Frm_703
            x.interface_Attribute = enumModifyAttribute.LANGUAGE
            x.interface_EntityType = enumEntityType.TRACK
            x.interface_AttributeOldID = intTaalID
            x.interface_AttributeOldValue = CStr(cbTaal.Tag)
            x.interface_AttributeNewID = 0
            x.interface_AttributeNewValue = strNewLanguage
            DoCenterPopupForm(x, Me)
            x.ShowDialog()
            If x.DialogResult = DialogResult.OK Then
                intTaalID = x.interface_AttributeNewID
                cbTaal.Tag = "do_refresh"
                ' The calling window is updated with the mode chosen in Frm_703, as for quality.
                subLocalUpdateCallingFormAttributeChangedLanguage(x.interface_AttributeOldValue, x.interface_AttributeNewValue, x.interface_ModifyMode.ToString, intEditingTrackID)
            Else
                cbTaal.Text = CStr(cbTaal.Tag)
                e.Cancel = True
            End If
        ElseIf CustomMessagebox(Me.Text, Me, "De taal " & vbNewLine & strNewLanguage & vbNewLine & "bestaat niet, wil je deze taal toevoegen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
            intTaalID = funcCreateLanguage(strNewLanguage)
            cbTaal.Tag = "do_refresh"
        Else
            cbTaal.Text = CStr(cbTaal.Tag)
            e.Cancel = True
        End If
    End Sub

    Private Sub txtCoverTitle_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtCoverTitle.Validating

        ' No Tag comparison here: every non-empty text is cleaned, converted and looked up again
        ' on each validation, and no Frm_703 step is offered.
        Dim autTitle As New classTextboxSuggestionListTitle
        If txtCoverTitle.Text.Length > 0 Then
            Dim _strTitle As String = DoDeleteHaakje(txtCoverTitle.Text)
            _strTitle = DoTekstConversie(_strTitle, intGlobalTxtConvert_Track_CoverTitle)
            txtCoverTitle.Text = _strTitle
            autTitle = GetTitleID(_strTitle, pub_DB_Server_Type)
            If autTitle.TITEL_ID = 0 Then
                If CustomMessagebox(Me.Text, Me, "De titel " & vbCrLf & _strTitle & vbCrLf & "bestaat niet, wil je deze titel toevoegen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                    intCoverTitelID = funcCreateTitle(_strTitle)
                    ' Both title boxes read their suggestions from TBL_102, so both are marked to
                    ' reload after a new title is created.
                    txtCoverTitle.Tag = "do_refresh"
                    txtTitle.Tag = "do_refresh"
                Else
                    txtCoverTitle.Text = CStr(txtCoverTitle.Tag)
                    e.Cancel = True
                End If
            Else
                intCoverTitelID = autTitle.TITEL_ID
                txtCoverTitle.Text = autTitle.TITEL
            End If
        Else
            intCoverTitelID = 0
        End If

    End Sub

#End Region

#Region "Autocomplete bij binnenkomen"

    Private Sub txtArtist_Enter(sender As Object, e As EventArgs) Handles txtArtist.Enter
        ' Only TBL_101 names whose ALIAS_ARTIEST_ID matches an ARTIEST_ID in TBL_501 are
        ' suggested; the cover artist box uses the same query.
        subLocalRefreshAutoComplete(txtArtist, "SELECT TBL_101.ARTIEST FROM TBL_101 INNER JOIN TBL_501 ON TBL_101.ALIAS_ARTIEST_ID = TBL_501.ARTIEST_ID ORDER BY TBL_101.ARTIEST")
    End Sub

    Private Sub txtCoverArtist_Enter(sender As Object, e As EventArgs) Handles txtCoverArtist.Enter
        subLocalRefreshAutoComplete(txtCoverArtist, "SELECT TBL_101.ARTIEST FROM TBL_101 INNER JOIN TBL_501 ON TBL_101.ALIAS_ARTIEST_ID = TBL_501.ARTIEST_ID ORDER BY TBL_101.ARTIEST")
    End Sub

    Private Sub txtTitle_Enter(sender As Object, e As EventArgs) Handles txtTitle.Enter
        subLocalRefreshAutoComplete(txtTitle, "SELECT TBL_102.TITEL FROM TBL_102 ORDER BY TBL_102.TITEL;")
    End Sub

    Private Sub txtCoverTitle_Enter(sender As Object, e As EventArgs) Handles txtCoverTitle.Enter
        subLocalRefreshAutoComplete(txtCoverTitle, "SELECT TBL_102.TITEL FROM TBL_102 ORDER BY TBL_102.TITEL;")
    End Sub

    Private Sub txtComposer_Enter(sender As Object, e As EventArgs) Handles txtComposer.Enter
        subLocalRefreshAutoComplete(txtComposer, "SELECT TBL_103.COMPONIST FROM TBL_103 ORDER BY TBL_103.COMPONIST")
    End Sub

    Private Sub txtGenre_Enter(sender As Object, e As EventArgs) Handles txtGenre.Enter
        subLocalRefreshAutoComplete(txtGenre, "SELECT TBL_104.GENRE FROM TBL_104 ORDER BY TBL_104.GENRE;")
    End Sub

    Private Sub txtUitvoering_Enter(sender As Object, e As EventArgs) Handles txtUitvoering.Enter
        subLocalRefreshAutoComplete(txtUitvoering, "SELECT TBL_113.UITVOERING FROM TBL_113 ORDER BY TBL_113.UITVOERING;")
    End Sub

    ''' <summary>
    ''' Reloads the suggestions only after a box was marked "do_refresh"; Tag then becomes the text.
    ''' </summary>
    Private Sub subLocalRefreshAutoComplete(ByVal _TextBox As TextBox, ByVal _SQL As String)
        ' Any other Tag, including the loaded text set by subLocalGetTrackDetails, keeps the
        ' current suggestions, so entering a box does not query the database each time.
        If CStr(_TextBox.Tag) = "do_refresh" Then
            subPopulateTextBoxAutoCompleteSource(_TextBox, _SQL)
            _TextBox.Tag = _TextBox.Text
        End If
    End Sub

#End Region

#Region "Overige"

    Private Sub btnDefaultGenre_Click(sender As Object, e As EventArgs) Handles btnDefaultGenre.Click
        ' The genre of the album the track belongs to.
        If intAlbumID = 0 Then Exit Sub
        ' Does nothing for a track without an album or an album without a genre.
        Dim intAlbumGenreID As Integer = NZ_int(DoLookUp("GENRE_ID", "TBL_502", "ALBUM_ID = " & intAlbumID), 0)
        If intAlbumGenreID <> 0 Then
            intGenreID = intAlbumGenreID
            txtGenre.Text = GetGenre(intGenreID, pub_DB_Server_Type)
            ' Tag is set to the new text, so validation treats the genre as already checked.
            txtGenre.Tag = txtGenre.Text
        End If
    End Sub

    Public Sub OpmaakAudioFragmenten()
        lstvAudioFragmenten.View = View.Details
        lstvAudioFragmenten.FullRowSelect = True
        subAdjustColumnWidthsOfListviews(lstvAudioFragmenten)
    End Sub

    Public Sub subLocalDoPasteText()
        ' The clipboard is pasted into a temporary box first so funcRTFCheckImage can inspect it;
        ' the track text gets the paste only when that check fails. The temporary box is disposed
        ' by Using.
        Using objTemp As New RichTextBox
        If Clipboard.ContainsText Then
            objTemp.Paste()
            If funcRTFCheckImage(objTemp) Then
                ErrorHandling(30140, Me.Text, Me)
            Else
                rtxtTrackInformatie.Paste()
            End If
        End If
        End Using
    End Sub

    Private Sub tsmiKnippen_Click(sender As Object, e As EventArgs) Handles tsmiKnippen.Click
        rtxtTrackInformatie.Cut()
    End Sub

    Private Sub tsmiKopiëren_Click(sender As Object, e As EventArgs) Handles tsmiKopiëren.Click
        rtxtTrackInformatie.Copy()
    End Sub

    Private Sub tsmiVerwijderen_Click(sender As Object, e As EventArgs) Handles tsmiVerwijderen.Click
        rtxtTrackInformatie.SelectedRtf = ""
    End Sub

    Private Sub tsmiAllesSelecteren_Click(sender As Object, e As EventArgs) Handles tsmiAllesSelecteren.Click
        rtxtTrackInformatie.SelectAll()
    End Sub

#End Region

End Class
