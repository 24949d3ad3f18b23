' Drives a tabbed editor for one track. Checkbox handlers switch dependent cover and own-disc
' fields on and off. A linked audio file can be chosen, unlinked, and have its tags written or
' stripped through TagLib. Form-level state ties these together: intAlbumID, intTitelID and
' intTrackID steer lookups, and the open-file handler sets strHDALocation and strHDAFileName,
' which DoSavetags and the tag-removal handler later open. Handlers that change a page's content
' end by calling OpmaakTabControl with that page's Name, so its caption is padded with spaces
' while the page holds data; "ALL" refreshes every caption at once.
Imports System.IO
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_203
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses the layout in DoAdjustLayout. When set together with a nonzero intAlbumID, it also
    ''' makes btnOpenFile start in the album's stored location and accept only files under it.
    ''' </summary>
    Private blTrackIsHDA As Boolean

    ''' <summary>
    ''' The six flags below are recomputed on every OpmaakTabControl call, whatever page it was
    ''' asked to refresh.
    ''' </summary>
    Private blContainsDetails1 As Boolean
    Private blContainsTrackCredits As Boolean
    Private blContainsBiography As Boolean
    Private blContainsAudioFragmenten As Boolean
    Private blContainsTags As Boolean
    Private blContainsBestandsGegevens As Boolean

    ''' <summary>
    ''' Passed together with lstvwTrackCredits when a credit is deleted, so the list and the list
    ''' view are changed side by side.
    ''' </summary>
    Private lstTrackCredits As List(Of ClassTrackCredit)

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpgDetails1 As System.Windows.Forms.TabPage
    Friend WithEvents tpgTags As System.Windows.Forms.TabPage
    Friend WithEvents txtAlbum As System.Windows.Forms.TextBox
    Friend WithEvents cbKwaliteit As System.Windows.Forms.ComboBox
    Friend WithEvents lblKwaliteit As System.Windows.Forms.Label
    Friend WithEvents lblTijd As System.Windows.Forms.Label
    Friend WithEvents lblTrackNummer As System.Windows.Forms.Label
    Friend WithEvents lblDiscKant As System.Windows.Forms.Label
    Friend WithEvents lblMediumNummer As System.Windows.Forms.Label
    Friend WithEvents LabelMediumType As System.Windows.Forms.Label
    Friend WithEvents lblMediumType As System.Windows.Forms.Label
    Friend WithEvents tpgCredits As System.Windows.Forms.TabPage
    Friend WithEvents tpgTrackinfo As System.Windows.Forms.TabPage
    Friend WithEvents tpgBestandsGegevens As System.Windows.Forms.TabPage
    Friend WithEvents txtFilmJaar As System.Windows.Forms.TextBox
    Friend WithEvents txtTagTrackNummer As System.Windows.Forms.TextBox
    Friend WithEvents txtTagOndertitel As System.Windows.Forms.TextBox
    Friend WithEvents txtTagComment As System.Windows.Forms.TextBox
    Friend WithEvents txtTagComponist As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAlbumTitel As System.Windows.Forms.TextBox
    Friend WithEvents txtTagAlbumArtiest As System.Windows.Forms.TextBox
    Friend WithEvents txtTagGenre As System.Windows.Forms.TextBox
    Friend WithEvents txtTagJaar As System.Windows.Forms.TextBox
    Friend WithEvents txtTagTitel As System.Windows.Forms.TextBox
    Friend WithEvents txtTagArtiest As System.Windows.Forms.TextBox
    Friend WithEvents btnOntkoppelen As System.Windows.Forms.Button
    Friend WithEvents btnOpenFile As System.Windows.Forms.Button
    Friend WithEvents lblAudioFileBitrateMode As System.Windows.Forms.Label
    Friend WithEvents lblAudioFileName As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

#Region " interfaces Forms "

#End Region

#Region " Eigen Afhankelijke "

    ''' <summary>
    ''' Checking cover unchecks chkNieuweVersie, which keeps the two boxes exclusive. That
    ''' programmatic change still raises chkNieuweVersie_CheckedChanged, which refreshes the Details
    ''' caption.
    ''' </summary>
    Private Sub chkCover_Click(sender As Object, e As EventArgs) Handles chkCover.Click

        If chkCover.Checked Then

            txtCoverArtist.Enabled = True
            txtCoverTitle.Enabled = True
            txtCoverJaar.Enabled = True

            chkNieuweVersie.Checked = False

            ' Runs only when a title is known. It prefills the cover title with the track's own
            ' title, then opens the Frm_321 picker only if another TBL_503 row shares TITEL_ID.
            ' Example: title 42 is on tracks 7 and 9 and track 7 is edited, so the count is 1 and
            ' the picker opens.
            If intTitelID <> 0 Then

                intCoverTitelID = intTitelID
                txtCoverTitle.Text = GetTitel(intCoverTitelID, pub_DB_Server_Type)

                Me.Cursor = Cursors.AppStarting
                If DoCount("TRACK_ID", "TBL_503", "TITEL_ID = " & intTitelID & " And TBL_503.TRACK_ID <> " & intTrackID, pub_DB_Server_Type) > 0 Then

                    Dim FormToShow As New Frm_321(intCoverTitelID, intTrackID, "COVER", Me.Tag)
                    FormToShow.interface_frmCallingForm = Me
                    DoCenterPopupForm(FormToShow, Me)
                    FormToShow.ShowDialog()

                    ' Only OK copies the picked artist, title and year; a cancelled picker leaves
                    ' the title prefill and the artist box as they were.
                    If FormToShow.DialogResult = DialogResult.OK Then

                        intCoverArtiestID = FormToShow.interface_intCoverArtiestID
                        txtCoverArtist.Text = GetArtiest(intCoverArtiestID, pub_DB_Server_Type)

                        intCoverTitelID = FormToShow.interface_intCoverTitelID
                        txtCoverTitle.Text = GetTitel(intCoverTitelID, pub_DB_Server_Type)

                        txtCoverJaar.Text = FormToShow.interface_strCoverJaar

                    End If

                End If

                Me.Cursor = Cursors.Arrow

            End If

            txtCoverArtist.Focus()

        Else

            ' Unchecking clears both the texts and the IDs back to 0, so no stale cover IDs remain
            ' behind disabled fields.
            txtCoverArtist.Text = ""
            intCoverArtiestID = 0
            txtCoverTitle.Text = ""
            intCoverTitelID = 0
            txtCoverJaar.Text = ""

            txtCoverArtist.Enabled = False
            txtCoverTitle.Enabled = False
            txtCoverJaar.Enabled = False

        End If

    End Sub

#End Region

#Region " Nieuwe Versie Afhankelijke "

    ''' <summary>
    ''' CheckedChanged also fires when chkCover_Click clears this box in code, not only on user
    ''' clicks.
    ''' </summary>
    Private Sub chkNieuweVersie_CheckedChanged(sender As Object, e As EventArgs) Handles chkNieuweVersie.CheckedChanged

        OpmaakTabControl(tpgDetails1.Name)

    End Sub

    ''' <summary>
    ''' Mirrors chkCover_Click, but needs both intArtiestID and intTitelID to be nonzero, and
    ''' prefills the artist as well as the title from the current track.
    ''' </summary>
    Private Sub chkNieuweVersie_Click(sender As Object, e As EventArgs) Handles chkNieuweVersie.Click

        If chkNieuweVersie.Checked Then

            txtCoverArtist.Enabled = True
            txtCoverTitle.Enabled = True
            txtCoverJaar.Enabled = True

            chkCover.Checked = False

            If intArtiestID <> 0 And intTitelID <> 0 Then

                intCoverArtiestID = intArtiestID
                txtCoverArtist.Text = GetArtiest(intCoverArtiestID, pub_DB_Server_Type)

                intCoverTitelID = intTitelID
                txtCoverTitle.Text = GetTitel(intCoverTitelID, pub_DB_Server_Type)

                Me.Cursor = Cursors.WaitCursor

                If DoCount("TRACK_ID", "TBL_503", "TITEL_ID = " & intTitelID & " And TBL_503.TRACK_ID <> " & intTrackID, pub_DB_Server_Type) > 0 Then

                    Dim FormToShow As New Frm_321(intCoverTitelID, intTrackID, "COVER", Me.Tag)
                    FormToShow.interface_frmCallingForm = Me
                    DoCenterPopupForm(FormToShow, Me)
                    FormToShow.ShowDialog()

                    If FormToShow.DialogResult = DialogResult.OK Then

                        intCoverArtiestID = FormToShow.interface_intCoverArtiestID
                        txtCoverArtist.Text = GetArtiest(intCoverArtiestID, pub_DB_Server_Type)

                        intCoverTitelID = FormToShow.interface_intCoverTitelID
                        txtCoverTitle.Text = GetTitel(intCoverTitelID, pub_DB_Server_Type)

                        txtCoverJaar.Text = FormToShow.interface_strCoverJaar

                    End If

                End If

                ' Restored whether or not the picker was shown or accepted.
                Me.Cursor = Cursors.Arrow

            End If

            txtCoverArtist.Focus()

        Else

            txtCoverArtist.Text = ""
            intCoverArtiestID = 0
            txtCoverTitle.Text = ""
            intCoverTitelID = 0
            txtCoverJaar.Text = ""

            txtCoverArtist.Enabled = False
            txtCoverTitle.Enabled = False
            txtCoverJaar.Enabled = False

        End If

    End Sub

#End Region


    Private Sub chkEigenSchijf_CheckedChanged(sender As Object, e As EventArgs) Handles chkEigenSchijf.CheckedChanged
        OpmaakTabControl(tpgDetails1.Name)
    End Sub

    ''' <summary>
    ''' The date field is usable only while the box is checked; unchecking also empties it, so no
    ''' date stays behind a cleared box.
    ''' </summary>
    Private Sub chkEigenSchijf_Click(sender As Object, e As EventArgs) Handles chkEigenSchijf.Click

        If chkEigenSchijf.Checked Then
            txtEigenSchijfDatum.Enabled = True
            txtEigenSchijfDatum.Focus()
        Else
            txtEigenSchijfDatum.Enabled = False
            txtEigenSchijfDatum.Text = ""
        End If

    End Sub

    Private Sub Frm_203_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        DoFormResize()
    End Sub

    ''' <summary>
    ''' Selecting the Trackinfo page moves the caret straight into the rich text box.
    ''' </summary>
    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click
        If TabControl1.SelectedTab Is tpgTrackinfo Then
            rtxtTrackInformatie.Focus()
        ElseIf TabControl1.SelectedTab Is tpgCredits Then
        End If
    End Sub

    ''' <summary>
    ''' For tracks with blTrackIsHDA set, it hides medium number and disc side. Without an album it
    ''' also hides the track number and moves the time and quality controls into the freed slots.
    ''' For all other tracks it removes the file and tag pages from TabControl1; nothing here adds
    ''' them back if the method runs again.
    ''' </summary>
    Public Sub DoAdjustLayout()

        If blTrackIsHDA = True Then

            lblMediumType.Visible = True
            LabelMediumType.Visible = True
            lblMediumNummer.Visible = False
            LabelMediumNummer.Visible = False
            lblDiscKant.Visible = False

            If blTrackIsHDA = True And intAlbumID <> 0 Then

                lblTrackNummer.Visible = True
                txtTrack.Visible = True

            Else

                lblTrackNummer.Visible = False
                txtTrack.Visible = False

                ' Hidden controls keep their Location, so the vacated slots can still be read as
                ' targets after Visible is set to False.
                lblTijd.Location = lblMediumNummer.Location
                lblKwaliteit.Location = lblTrackNummer.Location
                txtTijd.Location = LabelMediumNummer.Location
                cbKwaliteit.Location = txtTrack.Location

            End If

        Else

            lblMediumType.Visible = True
            LabelMediumType.Visible = True
            lblMediumNummer.Visible = True
            LabelMediumNummer.Visible = True
            lblDiscKant.Visible = True
            lblTrackNummer.Visible = True
            txtTrack.Visible = True

            ' The pages leave only the control collection; the fields still reference them, so
            ' later OpmaakTabControl calls with their Names still run.
            TabControl1.Controls.Remove(tpgBestandsGegevens)
            TabControl1.Controls.Remove(tpgTags)

        End If

    End Sub

#Region " Audio Fragmenten "

    ''' <summary>
    ''' Finds the first empty slot in myDeletedAudioFragmenten and appends each selected item's Tag
    ''' after earlier deletions. Example: slots "a", "b", "" give X = 2, and two selected items land
    ''' in slots 2 and 3.
    ''' </summary>
    Public Sub DoDeleteSelectedAudioFragment()

        Dim X As Integer = 0

        Do While myDeletedAudioFragmenten(X) <> ""
            X += 1
        Loop

        For Each MyItem As ListViewItem In lstvAudioFragmenten.SelectedItems
            myDeletedAudioFragmenten(X) = MyItem.Tag
            MyItem.Remove()
            X += 1
        Next

        ' After removal, the list is re-laid out and recolored, and the Audiofragment caption is
        ' recomputed from the new item count.
        OpmaakAudioFragmenten()
        InitializeBackGroundColorForListview(lstvAudioFragmenten)
        OpmaakTabControl(tpgAudioFragment.Name)

    End Sub

#End Region


#Region " Trackcredits "

    ''' <summary>
    ''' Removes the selected credits from both the list view and lstTrackCredits, then refits the
    ''' columns and updates the Credits caption.
    ''' </summary>
    Private Sub btnVerwijderenTrackCredit_Click(sender As Object, e As EventArgs) Handles btnTrackCreditDelete.Click

        subDeleteTrackCreditFromListview(lstvwTrackCredits, lstTrackCredits)
        subAdjustColumnWidthsOfListviews(lstvwTrackCredits)
        OpmaakTabControl(tpgCredits.Name)

    End Sub

#End Region


#Region " Tags "

    ''' <summary>
    ''' Returns True only after a successful Save. Non-audio media, an unparsable year or track
    ''' number, or a failing Save all return False; an early return happens before Save, so nothing
    ''' from that call is written.
    ''' </summary>
    Public Function DoSavetags() As Boolean

        ' The path is a plain concatenation, so strHDALocation must already end with a separator.
        Dim file As TagLib.File = TagLib.File.Create(strHDALocation & strHDAFileName)

        If file.Properties.MediaTypes = TagLib.MediaTypes.Audio Then

            ' Each multi-valued field is written as a one-element array, so a file that had
            ' several performers, composers or genres keeps only the single value from its text
            ' box.
            Dim strArtists(0) As String
            strArtists(0) = txtTagArtiest.Text

            file.Tag.Performers = strArtists

            file.Tag.Title = txtTagTitel.Text

            Dim strComposers(0) As String
            strComposers(0) = txtTagComponist.Text
            file.Tag.Composers = strComposers

            Dim strGenres(0) As String
            strGenres(0) = txtTagGenre.Text
            file.Tag.Genres = strGenres

            ' Example: "1984" becomes 1984, an empty box writes 0, and "abc" makes CInt throw,
            ' which returns False.
            If Len(txtTagJaar.Text) = 0 Then
                file.Tag.Year = 0
            Else
                Try
                    file.Tag.Year = CInt(txtTagJaar.Text)
                Catch
                    Return False
                End Try
            End If

            Dim strAlbumArtists(0) As String
            strAlbumArtists(0) = txtTagAlbumArtiest.Text
            file.Tag.AlbumArtists = strAlbumArtists

            file.Tag.Album = txtTagAlbumTitel.Text

            If Len(txtTagTrackNummer.Text) = 0 Then
                file.Tag.Track = 0
            Else
                Try
                    ' The text is converted implicitly to the numeric Track property; non-numeric
                    ' text throws here and returns False.
                    file.Tag.Track = txtTagTrackNummer.Text
                Catch
                    Return False
                End Try
            End If

            file.Tag.Comment = txtTagComment.Text

            Try
                file.Save()
                Return True
            Catch ex As Exception
                Return False
            End Try
        Else
            Return False
        End If

    End Function


    ''' <summary>
    ''' The text boxes are emptied first, so they are cleared even when the file is not audio and
    ''' the tags are left on disk.
    ''' </summary>
    Private Sub btnVerwijderenTags_Click(sender As Object, e As EventArgs) Handles btnVerwijderenTags.Click

        txtTagArtiest.Text = "" : txtTagTitel.Text = "" : txtTagOndertitel.Text = "" : txtTagComponist.Text = "" : txtTagGenre.Text = "" : txtTagJaar.Text = "" : txtTagAlbumArtiest.Text = "" : txtTagAlbumTitel.Text = "" : txtTagTrackNummer.Text = "" : txtTagComment.Text = ""

        Dim file As TagLib.File = TagLib.File.Create(strHDALocation & strHDAFileName)
        If file.Properties.MediaTypes = TagLib.MediaTypes.Audio Then
            ' Strips every tag type TagLib knows from the file, and the change is written at once
            ' by Save.
            file.RemoveTags(TagLib.TagTypes.AllTags)
            file.Save()
        End If

    End Sub


    ''' <summary>
    ''' The local intArtiestID hides the form's field and holds the album artist from TBL_502, not
    ''' the track artist. The copied values are saved straight away.
    ''' </summary>
    Private Sub btnKopierenTrackGegevensNaarTags_Click(sender As Object, e As EventArgs) Handles btnKopierenTrackGegevensNaarTags.Click

        Dim intArtiestID As Integer = DoLookUp("ARTIEST_ID", "TBL_502", "ALBUM_ID = " & intAlbumID)

        txtTagArtiest.Text = txtArtist.Text
        txtTagTitel.Text = txtTitle.Text
        txtTagComponist.Text = txtComposer.Text
        txtTagGenre.Text = txtGenre.Text
        txtTagJaar.Text = txtJaar.Text
        txtTagAlbumArtiest.Text = GetArtiest(intArtiestID, pub_DB_Server_Type)
        txtTagAlbumTitel.Text = txtAlbum.Text
        txtTagTrackNummer.Text = txtTrack.Text
        txtTagComment.Text = rtxtTrackInformatie.Text

        ' Message 30027 distinguishes a successful copy-and-save from the plain save in
        ' btnOpslaanTags_Click, which reports 30026; both failures report 30025.
        If DoSavetags() = False Then
            ErrorHandling(30025, Me.Text, Me, "")
        Else
            ErrorHandling(30027, Me.Text, Me, "")
        End If

    End Sub

    Private Sub btnOpslaanTags_Click(sender As Object, e As EventArgs) Handles btnOpslaanTags.Click

        If DoSavetags() = False Then
            ErrorHandling(30025, Me.Text, Me, "")
        Else
            ErrorHandling(30026, Me.Text, Me, "")
        End If

    End Sub

#End Region


#Region " Audio File Loaden en Ontkoppelen "

    ''' <summary>
    ''' Clearing the label first makes the following OpmaakTabControl calls see no linked file, so
    ''' the Bestandsgegevens caption drops its padding. strHDALocation and strHDAFileName keep their
    ''' values, and the old path is still read once more to refresh the file and tag fields.
    ''' </summary>
    Private Sub btnOntkoppelen_Click(sender As Object, e As EventArgs) Handles btnOntkoppelen.Click

        lblAudioFileName.Text = ""
        If funcBassNetCheckAudioFileLocal(strHDALocation & strHDAFileName) Then
            subAudioFileLoadLocal(strHDALocation & strHDAFileName)
            subAudioFileGetPropertiesLocal(strHDALocation & strHDAFileName)
            subAudioFileGetTagsLocal()
            ' The handle in bnlafrX.intID is freed last, after the properties and tags have been
            ' read from it.
            funcBassNetFreeAudioFile(bnlafrX.intID)
        End If
        OpmaakTabControl(tpgTags.Name)
        OpmaakTabControl(tpgBestandsGegevens.Name)
        lblAudioFileName.ForeColor = Color.Red
        btnOntkoppelen.Enabled = False
        btnRenameAudioFile.Enabled = False

    End Sub

    ''' <summary>
    ''' Picks the starting folder, then validates the chosen path in this order: inside a source
    ''' folder (else 30008), playable audio (else 30009), under the album location when the track
    ''' has blTrackIsHDA set and an album (else 30030), and a normalized path string (else 30039).
    ''' Only a file passing all checks replaces the linked location.
    ''' </summary>
    Private Sub btnOpenFile_Click(sender As Object, e As EventArgs) Handles btnOpenFile.Click

        ' The album's stored location is re-read on every open. The linked file's location is
        ' only replaced once a new file is accepted.
        Dim strAlbumLocatie As String = NZ_str(DoLookUp("HDA_LOCATIE", "TBL_502", "ALBUM_ID = " & intAlbumID), "")
        OpenFileDialog1.Multiselect = False
        If blTrackIsHDA = True And intAlbumID <> 0 Then
            OpenFileDialog1.InitialDirectory = strAlbumLocatie
        Else
            If lblAudioFileName.Text.Length > 0 Then
                ' The label stores "&" doubled, so it is undone before the folder is taken from
                ' the label text.
                OpenFileDialog1.InitialDirectory = ReturnUniformPad(Path.GetDirectoryName(Replace(lblAudioFileName.Text, "&&", "&")))
            ElseIf strAlbumLocatie.Length > 0 Then
                OpenFileDialog1.InitialDirectory = strAlbumLocatie
            Else
                ' Last fallback is the TBL_009 source folder whose BRONMAP_PRIO is 1.
                OpenFileDialog1.InitialDirectory = DoLookUp("BRONMAP_PATH", "TBL_009", "BRONMAP_PRIO = " & 1)
            End If
        End If
        Dim myDialogResult As DialogResult = OpenFileDialog1.ShowDialog()
        Dim strPath As String = OpenFileDialog1.FileName
        If myDialogResult = DialogResult.OK Then
            If DoCheckFolderIsPartOfBronMap(strPath) Then

                If funcBassNetCheckAudioFile(strPath) Then

                    If blTrackIsHDA = True And intAlbumID <> 0 Then
                        ' Case-insensitive containment test. Example: an album location of
                        ' "d:\music\x\" accepts "D:\Music\X\01.flac", because both sides are
                        ' lowercased first.
                        If InStr(strPath.ToLower, strAlbumLocatie.ToLower) > 0 Then

                            If strPath.IsNormalized Then

                                strHDALocation = ReturnUniformPad(Path.GetDirectoryName(strPath))
                                strHDAFileName = Path.GetFileName(strPath)
                                ' Doubling "&" makes the Label show a literal ampersand instead of
                                ' treating it as a mnemonic prefix.
                                lblAudioFileName.Text = Replace(strPath, "&", "&&")
                                lblAudioFileName.ForeColor = SystemColors.ControlText

                                If funcBassNetCheckAudioFileLocal(strHDALocation & strHDAFileName) Then
                                    subAudioFileLoadLocal(strHDALocation & strHDAFileName)
                                    subAudioFileGetPropertiesLocal(strHDALocation & strHDAFileName)
                                    subAudioFileGetTagsLocal()
                                    funcBassNetFreeAudioFile(bnlafrX.intID)
                                End If

                                ' Unlink and rename are enabled only here, after a file has been
                                ' linked and the Tags and Bestandsgegevens captions refreshed.
                                OpmaakTabControl(tpgTags.Name) : OpmaakTabControl(tpgBestandsGegevens.Name) : btnOntkoppelen.Enabled = True : btnRenameAudioFile.Enabled = True

                            Else
                                ErrorHandling(30039, Me.Text, Me, "")
                            End If

                        Else
                            ErrorHandling(30030, Me.Text, Me, "")
                        End If
                    Else

                        ' Same linking steps as the album branch, but with no check against the
                        ' album's location.
                        If strPath.IsNormalized Then

                            strHDALocation = ReturnUniformPad(Path.GetDirectoryName(strPath))
                            strHDAFileName = Path.GetFileName(strPath)
                            lblAudioFileName.Text = Replace(strPath, "&", "&&")
                            lblAudioFileName.ForeColor = SystemColors.ControlText

                            If funcBassNetCheckAudioFileLocal(strHDALocation & strHDAFileName) Then
                                subAudioFileLoadLocal(strHDALocation & strHDAFileName)
                                subAudioFileGetPropertiesLocal(strHDALocation & strHDAFileName)
                                subAudioFileGetTagsLocal()
                                funcBassNetFreeAudioFile(bnlafrX.intID)
                            End If

                            OpmaakTabControl(tpgTags.Name) : OpmaakTabControl(tpgBestandsGegevens.Name) : btnOntkoppelen.Enabled = True : btnRenameAudioFile.Enabled = True

                        Else
                            ErrorHandling(30039, Me.Text, Me, "")
                        End If

                    End If
                Else
                    ErrorHandling(30009, Me.Text, Me, "")
                End If
            Else
                ErrorHandling(30008, Me.Text, Me, "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Wraps funcBassNetCheckAudioFile. On failure it marks a non-empty file name red, blanks every
    ''' property label, and disables unlink and rename while leaving btnOpenFile enabled, so another
    ''' file can still be chosen.
    ''' </summary>
    Public Function funcBassNetCheckAudioFileLocal(ByVal _File As String) As Boolean

        If funcBassNetCheckAudioFile(_File) = True Then

            Return True

        Else

            If lblAudioFileName.Text <> "" Then lblAudioFileName.ForeColor = Color.Red
            lblAudioFileType.Text = "" : lblAudioFileGrootte.Text = "" : lblAudioFileBitrate.Text = "" : lblAudioFileMode.Text = "" : lblAudioFileBitrateMode.Text = "" : lblAudioFileFrequentie.Text = ""
            btnOntkoppelen.Enabled = False : btnRenameAudioFile.Enabled = False
            btnOpenFile.Enabled = True

            Return False

        End If

    End Function


#End Region


    ''' <summary>
    ''' Every flag is recomputed first, then only the caption named by strInputSelector is
    ''' rewritten; a value matching no case changes no caption. A filled page is shown padded, for
    ''' example " Details  " instead of "Details".
    ''' </summary>
    Public Sub OpmaakTabControl(ByVal strInputSelector As Object)

        ' Details counts as filled if any listed box is checked, any listed text is non-empty, or
        ' srTrack.Value is nonzero.
        If chkNummer1.Checked = True Or chkGeremasterd.Checked = True Or chkOngemasterd.Checked = True Or chkSingleVersie.Checked = True Or chk1.Checked = True Or chk2.Checked = True Or chk3.Checked = True Or chkEigenSchijf.Checked = True Or Len(txtIntro.Text) > 0 Or Len(txtEinde.Text) > 0 Or chkCover.Checked = True Or chkNieuweVersie.Checked = True Or cbFilmType.Text.Length > 0 Or cbFilmTitel.Text.Length > 0 Or txtFilmJaar.Text.Length > 0 Or chk4.Checked = True Or Chk5.Checked = True Or srTrack.Value <> 0 Or Len(cbMuziekUitgever.Text) > 0 Then
            blContainsDetails1 = True
        Else
            blContainsDetails1 = False
        End If

        If lstvwTrackCredits.Items.Count > 0 Then
            blContainsTrackCredits = True
        Else
            blContainsTrackCredits = False
        End If

        If lstvAudioFragmenten.Items.Count > 0 Then
            blContainsAudioFragmenten = True
        Else
            blContainsAudioFragmenten = False
        End If

        If rtxtTrackInformatie.TextLength > 0 Then
            blContainsBiography = True
        Else
            blContainsBiography = False
        End If

        ' Any of the ten tag boxes being non-empty marks the Tags page as filled.
        If (txtTagAlbumArtiest.Text <> "") Or (txtTagAlbumTitel.Text <> "") Or (txtTagArtiest.Text <> "") Or (txtTagComment.Text <> "") Or (txtTagComponist.Text <> "") Or (txtTagGenre.Text <> "") Or (txtTagJaar.Text <> "") Or (txtTagOndertitel.Text <> "") Or (txtTagTitel.Text <> "") Or (txtTagTrackNummer.Text <> "") Then
            blContainsTags = True
        Else
            blContainsTags = False
        End If

        ' The file page's state is judged only from the label text, which btnOntkoppelen_Click
        ' empties when the file is unlinked.
        If lblAudioFileName.Text.Length > 0 Then
            blContainsBestandsGegevens = True
        Else
            blContainsBestandsGegevens = False
        End If

        ' Matching uses the pages' Name values, so callers must pass tpgX.Name rather than the
        ' page object or its caption text.
        Select Case strInputSelector

            Case "ALL"

                If blContainsDetails1 = True Then tpgDetails1.Text = " Details  " Else tpgDetails1.Text = "Details"
                If blContainsAudioFragmenten = True Then tpgAudioFragment.Text = " Audiofragment  " Else tpgAudioFragment.Text = "Audiofragment"
                If blContainsBiography = True Then tpgTrackinfo.Text = " Trackinfo  " Else tpgTrackinfo.Text = "Trackinfo"
                If blContainsTrackCredits = True Then tpgCredits.Text = " Credits  " Else tpgCredits.Text = "Credits"
                If blContainsBestandsGegevens = True Then tpgBestandsGegevens.Text = " Bestandsgegevens  " Else tpgBestandsGegevens.Text = "Bestandsgegevens"
                If blContainsTags = True Then tpgTags.Text = " Tags  " Else tpgTags.Text = "Tags"

            Case tpgDetails1.Name

                If blContainsDetails1 = True Then tpgDetails1.Text = " Details  " Else tpgDetails1.Text = "Details"

            Case tpgAudioFragment.Name

                If blContainsAudioFragmenten = True Then tpgAudioFragment.Text = " Audiofragment  " Else tpgAudioFragment.Text = "Audiofragment"

            Case tpgCredits.Name

                If blContainsTrackCredits = True Then tpgCredits.Text = " Credits  " Else tpgCredits.Text = "Credits"

            Case tpgTrackinfo.Name

                If blContainsBiography = True Then tpgTrackinfo.Text = " Trackinfo  " Else tpgTrackinfo.Text = "Trackinfo"

            Case tpgBestandsGegevens.Name

                If blContainsBestandsGegevens = True Then tpgBestandsGegevens.Text = " Bestandsgegevens  " Else tpgBestandsGegevens.Text = "Bestandsgegevens"

            Case tpgTags.Name

                If blContainsTags = True Then tpgTags.Text = " Tags  " Else tpgTags.Text = "Tags"

        End Select

    End Sub

End Class
