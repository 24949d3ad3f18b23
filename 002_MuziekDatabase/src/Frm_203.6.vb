' Validating handlers turn what is typed into the title, txtUitvoering, genre and cover-artist
' boxes into database IDs kept in the form's ID fields. The
' subLocalUpdateCallingFormAttributeChanged routines then pass an accepted change on to the form
' that opened this one. Each box's Tag holds the last accepted text. Text that differs from it
' only in letter case renames the existing record in place. Other text is cleaned, looked up, and
' if unknown is handed to a Frm_703 dialog or a create prompt. The title, version and genre
' handlers read frmCallingForm, so it must be assigned before they run.
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_203
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form that opened this one. Every dispatcher reads its Name, so it must not be Nothing when a
    ''' change is passed on, or the Name access throws a NullReferenceException.
    ''' </summary>
    Private frmCallingForm As System.Windows.Forms.Form

    ''' <summary>
    ''' Resolves the title text to intTitelID. Cancelling e keeps focus in the box after the user
    ''' refuses an unknown title.
    ''' </summary>
    Private Sub txtTitle_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating
        Dim _strTitleOld As String = ""
        Dim autTitle As New classTextboxSuggestionListTitle
        ' Tag holds the title as it was last accepted, so this branch runs only when the text was
        ' actually edited.
        If txtTitle.Tag <> txtTitle.Text Then
            If txtTitle.Text.Length > 0 Then
                ' A change of letter case only, such as Tag "Yesterday" and Text "yesterday" (both
                ' "YESTERDAY" upper-cased), renames the existing title record under the same
                ' intTitelID instead of linking another title.
                If txtTitle.Tag.ToString.ToUpper = txtTitle.Text.ToUpper Then
                    ns_Functions.funcUpdateTitle(txtTitle.Text, intTitelID)
                    subLocalUpdateCallingFormAttributeChangedTitle(CStr(txtTitle.Tag), txtTitle.Text, "AllAlbumsAndTracks", intTrackID)
                    ' When the cover uses the same title record, its box is kept in step with the
                    ' rename.
                    If intTitelID = intCoverTitelID Then
                        txtCoverTitle.Text = txtTitle.Text
                    End If
                    ' Once an edit is accepted, Tag no longer holds the earlier title text; both
                    ' title boxes now carry the marker "do_refresh".
                    txtTitle.Tag = "do_refresh"
                    txtCoverTitle.Tag = "do_refresh"
                Else
                    ' Brackets are handled and the global track-title text conversion is applied
                    ' before the lookup, so the lookup sees the normalised form. The box shows
                    ' that form too.
                    Dim _strTitle As String = ns_Functions.DoDeleteHaakje(txtTitle.Text)
                    _strTitle = ns_Functions.DoTekstConversie(_strTitle, Mod_variabelen.intGlobalTxtConvert_Track_Title)
                    txtTitle.Text = _strTitle
                    autTitle = ns_Functions.GetTitleID(_strTitle, pub_DB_Server_Type)
                    ' An ID of 0 means the lookup found no title with this text, so the Frm_703
                    ' dialog is given the old ID and value plus the new text to decide what to do.
                    If autTitle.TITEL_ID = 0 Then
                        Dim x As New Frm_703
                        x.interface_Attribute = enumModifyAttribute.TITLE
                        x.interface_EntityType = enumEntityType.TRACK
                        x.interface_AttributeOldID = intTitelID
                        x.interface_AttributeOldValue = CStr(txtTitle.Tag)
                        x.interface_AttributeNewID = autTitle.TITEL_ID
                        x.interface_AttributeNewValue = _strTitle
                        ns_Functions.DoCenterPopupForm(x, Me)
                        x.ShowDialog()
                        ' On OK the dialog's new ID is adopted. The calling form is told using the
                        ' dialog's own old and new values and its ModifyMode, and is passed
                        ' intEditingTrackID.
                        If x.DialogResult = Windows.Forms.DialogResult.OK Then
                            intTitelID = x.interface_AttributeNewID
                            txtTitle.Tag = "do_refresh"
                            txtCoverTitle.Tag = "do_refresh"
                            subLocalUpdateCallingFormAttributeChangedTitle(x.interface_AttributeOldValue, x.interface_AttributeNewValue, x.interface_ModifyMode.ToString, intEditingTrackID)
                        Else
                            ' On refusal the previous text is put back from Tag, and the
                            ' validation is cancelled so focus stays in the box.
                            txtTitle.Text = CStr(txtTitle.Tag)
                            e.Cancel = True
                        End If
                    Else
                        ' The title already exists, so its ID is used and the stored spelling
                        ' replaces what was typed.
                        intTitelID = autTitle.TITEL_ID
                        txtTitle.Text = autTitle.TITEL
                    End If
                End If
            Else
                ' An empty box clears the link: ID 0 stands for no title.
                intTitelID = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Passes a composer change to the calling form, chosen by comparing its Name with a fixed set
    ''' of form names. Names with an empty branch, and any name not listed, get no notification. The
    ''' assignment to the named form type is an implicit narrowing conversion, so a form whose Name
    ''' matches but whose type differs would raise an InvalidCastException.
    ''' </summary>
    Sub subLocalUpdateCallingFormAttributeChangedComposer(ByVal _ComposerOld As String, _ComposerNew As String, _Mode As String, _EditingTrackID As Integer)
        If frmCallingForm.Name = "Frm_005" Then
        ElseIf frmCallingForm.Name = "Frm_101" Then
            Dim Form_All_Albums As Frm_101 = frmCallingForm
            Form_All_Albums.subLocalRealTimeUpdateAttributeChangedComposer(_ComposerOld, _ComposerNew, _Mode, _EditingTrackID)
        ElseIf frmCallingForm.Name = "Frm_104" Then
            Dim Form_Details_Album As Frm_104 = frmCallingForm
            Form_Details_Album.subLocalRealTimeUpdateAttributeChangedComposer(_ComposerOld, _ComposerNew, _Mode, _EditingTrackID)
        ElseIf frmCallingForm.Name = "Frm_108" Then
        ElseIf frmCallingForm.Name = "Frm_210" Then
            Dim Form_Details_Disc_Addin As Frm_210 = frmCallingForm
            Form_Details_Disc_Addin.subLocalRealTimeUpdateAttributeChangedComposer(_ComposerOld, _ComposerNew, _Mode, _EditingTrackID)
        ElseIf frmCallingForm.Name = "Frm_243" Then
        ElseIf frmCallingForm.Name = "Frm_321" Then
            Dim Form_Add_Disc_Addin As Frm_321 = frmCallingForm
            Form_Add_Disc_Addin.subLocalRealTimeUpdateAttributeChangedComposer(_ComposerOld, _ComposerNew, _Mode, _EditingTrackID)
        ElseIf frmCallingForm.Name = "Frm_325" Then
        ElseIf frmCallingForm.Name = "Frm_402" Then
        ElseIf frmCallingForm.Name = "Frm_411" Then
            Dim Form_Disc_Addin_Track_List As Frm_411 = frmCallingForm
            ' Frm_411 takes only the new value, the literal entity "TRACK" and the ID. It is never
            ' given the old value or the mode.
            Form_Disc_Addin_Track_List.subLocalRealTimeUpdateAttributeChangedComposer(_ComposerNew, "TRACK", _EditingTrackID)
        End If
    End Sub
    ''' <summary>
    ''' Passes a title change on in the same way. The branches differ in what they forward: Frm_005
    ''' gets only old and new, Frm_108 uses its track-specific routine, and Frm_325 is given an
    ''' extra 0 before the ID.
    ''' </summary>
    Sub subLocalUpdateCallingFormAttributeChangedTitle(ByVal _TitleOld As String, _TitleNew As String, _Mode As String, ByVal _EditingTrackID As Integer)
        If frmCallingForm.Name = "Frm_005" Then
            Dim Form_Details As Frm_005 = frmCallingForm
            ' Frm_005 receives neither the mode nor the track ID.
            Form_Details.subLocalRealTimeUpdateAttributeChangedTitle(_TitleOld, _TitleNew)
        ElseIf frmCallingForm.Name = "Frm_101" Then
            Dim Form_All_Albums As Frm_101 = frmCallingForm
            Form_All_Albums.subLocalRealTimeUpdateAttributeChangedTitle(_TitleOld, _TitleNew, _Mode, _EditingTrackID)
        ElseIf frmCallingForm.Name = "Frm_104" Then
            Dim Form_Details_CD As Frm_104 = frmCallingForm
            Form_Details_CD.subLocalRealTimeUpdateAttributeChangedTitle(_TitleOld, _TitleNew, _Mode, _EditingTrackID)
        ElseIf frmCallingForm.Name = "Frm_108" Then
            Dim Form_Details_Track As Frm_108 = frmCallingForm
            Form_Details_Track.subLocalRealTimeUpdateAttributeChangedTitleTrack(_TitleOld, _TitleNew, _Mode, _EditingTrackID)
        ElseIf frmCallingForm.Name = "Frm_210" Then
            Dim Form_Details_Disc_Addin As Frm_210 = frmCallingForm
            Form_Details_Disc_Addin.subLocalRealTimeUpdateAttributeChangedTitle(_TitleOld, _TitleNew, _Mode, _EditingTrackID)
        ElseIf frmCallingForm.Name = "Frm_243" Then
            Dim Form_Details_Revision As Frm_243 = frmCallingForm
            Form_Details_Revision.subLocalRealTimeUpdateAttributeChangedTitle(_TitleOld, _TitleNew, _Mode, _EditingTrackID)
        ElseIf frmCallingForm.Name = "Frm_321" Then
            Dim Form_Add_Disc_Addin As Frm_321 = frmCallingForm
            Form_Add_Disc_Addin.subLocalRealTimeUpdateAttributeChangedTitle(_TitleOld, _TitleNew, _Mode, _EditingTrackID)
        ElseIf frmCallingForm.Name = "Frm_325" Then
            Dim Form_Tracks_Multiple_Editing As Frm_325 = frmCallingForm
            ' The literal 0 fills an extra parameter of Frm_325's routine, which sits between the
            ' mode and the track ID.
            Form_Tracks_Multiple_Editing.subLocalRealTimeUpdateAttributeChangedTitle(_TitleOld, _TitleNew, _Mode, 0, _EditingTrackID)
        ElseIf frmCallingForm.Name = "Frm_402" Then
        ElseIf frmCallingForm.Name = "Frm_411" Then
            Dim Form_Disc_Addin_Track_List As Frm_411 = frmCallingForm
            Form_Disc_Addin_Track_List.subLocalRealTimeUpdateAttributeChangedTitle(_TitleNew, "TRACK", _EditingTrackID)
        End If
    End Sub
    ''' <summary>
    ''' Passes a version change on. Frm_005, Frm_108, Frm_325 and Frm_402 have empty branches and
    ''' receive nothing.
    ''' </summary>
    Sub subLocalUpdateCallingFormAttributeChangedVersion(ByVal _VersionOld As String, _VersionNew As String, _Mode As String, ByVal _EditingTrackID As Integer)
        If frmCallingForm.Name = "Frm_005" Then
        ElseIf frmCallingForm.Name = "Frm_101" Then
            Dim Form_All_Albums As Frm_101 = frmCallingForm
            Form_All_Albums.subLocalRealTimeUpdateAttributeChangedVersion(_VersionOld, _VersionNew, _Mode, _EditingTrackID)
        ElseIf frmCallingForm.Name = "Frm_104" Then
            Dim Form_Details_CD As Frm_104 = frmCallingForm
            Form_Details_CD.subLocalRealTimeUpdateAttributeChangedVersion(_VersionOld, _VersionNew, _Mode, _EditingTrackID)
        ElseIf frmCallingForm.Name = "Frm_108" Then
        ElseIf frmCallingForm.Name = "Frm_210" Then
            Dim Form_Details_Disc_Addin As Frm_210 = frmCallingForm
            Form_Details_Disc_Addin.subLocalRealTimeUpdateAttributeChangedVersion(_VersionOld, _VersionNew, _Mode, _EditingTrackID)
        ElseIf frmCallingForm.Name = "Frm_243" Then
            Dim Form_Details_Revision As Frm_243 = frmCallingForm
            Form_Details_Revision.subLocalRealTimeUpdateAttributeChangedVersion(_VersionOld, _VersionNew, _Mode, _EditingTrackID)
        ElseIf frmCallingForm.Name = "Frm_321" Then
            Dim Form_Add_Disc_Addin As Frm_321 = frmCallingForm
            Form_Add_Disc_Addin.subLocalRealTimeUpdateAttributeChangedVersion(_VersionOld, _VersionNew, _Mode, _EditingTrackID)
        ElseIf frmCallingForm.Name = "Frm_325" Then
        ElseIf frmCallingForm.Name = "Frm_402" Then
        ElseIf frmCallingForm.Name = "Frm_411" Then
            Dim Form_Disc_Addin_Track_List As Frm_411 = frmCallingForm
            Form_Disc_Addin_Track_List.subLocalRealTimeUpdateAttributeChangedVersion(_VersionNew, "TRACK", _EditingTrackID)
        End If
    End Sub
    ''' <summary>
    ''' Passes a quality change on. Frm_243 receives no ID, and Frm_411 receives only the new value,
    ''' "TRACK" and the ID.
    ''' </summary>
    Sub subLocalUpdateCallingFormAttributeChangedQuality(ByVal _QualityOld As String, _QualityNew As String, _Mode As String, ByVal _EditingID As Integer)
        If frmCallingForm.Name = "Frm_005" Then
        ElseIf frmCallingForm.Name = "Frm_101" Then
            Dim Form_All_Albums As Frm_101 = frmCallingForm
            Form_All_Albums.subLocalRealTimeUpdateAttributeChangedQuality(_QualityOld, _QualityNew, _Mode, _EditingID)
        ElseIf frmCallingForm.Name = "Frm_104" Then
            Dim Form_Details_CD As Frm_104 = frmCallingForm
            Form_Details_CD.subLocalRealTimeUpdateAttributeChangedQuality(_QualityOld, _QualityNew, _Mode, _EditingID)
        ElseIf frmCallingForm.Name = "Frm_108" Then
        ElseIf frmCallingForm.Name = "Frm_210" Then
            Dim Form_Details_Disc_Addin As Frm_210 = frmCallingForm
            Form_Details_Disc_Addin.subLocalRealTimeUpdateAttributeChangedQuality(_QualityOld, _QualityNew, _Mode, _EditingID)
        ElseIf frmCallingForm.Name = "Frm_243" Then
            Dim Form_Details_Revision As Frm_243 = frmCallingForm
            Form_Details_Revision.subLocalRealTimeUpdateAttributeChangedQuality(_QualityOld, _QualityNew, _Mode)
        ElseIf frmCallingForm.Name = "Frm_321" Then
            Dim Form_Add_Disc_Addin As Frm_321 = frmCallingForm
            Form_Add_Disc_Addin.subLocalRealTimeUpdateAttributeChangedQuality(_QualityOld, _QualityNew, _Mode, _EditingID)
        ElseIf frmCallingForm.Name = "Frm_325" Then
        ElseIf frmCallingForm.Name = "Frm_402" Then
        ElseIf frmCallingForm.Name = "Frm_411" Then
            Dim Form_Disc_Addin_Track_List As Frm_411 = frmCallingForm
            Form_Disc_Addin_Track_List.subLocalRealTimeUpdateAttributeChangedQuality(_QualityNew, "TRACK", _EditingID)
        End If
    End Sub
    ''' <summary>
    ''' Passes a language change on. In this routine Frm_411 has an empty branch, while Frm_243 and
    ''' Frm_325 receive old, new and mode without an ID.
    ''' </summary>
    Sub subLocalUpdateCallingFormAttributeChangedLanguage(ByVal _LanguageOld As String, _LanguageNew As String, _Mode As String, ByVal _EditingID As Integer)
        If frmCallingForm.Name = "Frm_005" Then
        ElseIf frmCallingForm.Name = "Frm_101" Then
            Dim Form_All_Albums As Frm_101 = frmCallingForm
            Form_All_Albums.subLocalRealTimeUpdateAttributeChangedLanguage(_LanguageOld, _LanguageNew, _Mode, _EditingID)
        ElseIf frmCallingForm.Name = "Frm_104" Then
            Dim Form_Details_CD As Frm_104 = frmCallingForm
            Form_Details_CD.subLocalRealTimeUpdateAttributeChangedLanguage(_LanguageOld, _LanguageNew, _Mode, _EditingID)
        ElseIf frmCallingForm.Name = "Frm_108" Then
        ElseIf frmCallingForm.Name = "Frm_210" Then
            Dim Form_Details_Disc_Addin As Frm_210 = frmCallingForm
            Form_Details_Disc_Addin.subLocalRealTimeUpdateAttributeChangedLanguage(_LanguageOld, _LanguageNew, _Mode, _EditingID)
        ElseIf frmCallingForm.Name = "Frm_243" Then
            Dim Form_Details_Revision As Frm_243 = frmCallingForm
            Form_Details_Revision.subLocalRealTimeUpdateAttributeChangedLanguage(_LanguageOld, _LanguageNew, _Mode)
        ElseIf frmCallingForm.Name = "Frm_321" Then
            Dim Form_Add_Disc_Addin As Frm_321 = frmCallingForm
            Form_Add_Disc_Addin.subLocalRealTimeUpdateAttributeChangedLanguage(_LanguageOld, _LanguageNew, _Mode, _EditingID)
        ElseIf frmCallingForm.Name = "Frm_325" Then
            Dim Form_Tracks_Multiple_Editing As Frm_325 = frmCallingForm
            Form_Tracks_Multiple_Editing.subLocalRealTimeUpdateAttributeChangedLanguage(_LanguageOld, _LanguageNew, _Mode)
        ElseIf frmCallingForm.Name = "Frm_402" Then
        ElseIf frmCallingForm.Name = "Frm_411" Then
        End If
    End Sub
    ''' <summary>
    ''' Passes a genre change on. Frm_243 and Frm_325 get no ID. Frm_411 gets the new value, "TRACK"
    ''' and the ID.
    ''' </summary>
    Sub subLocalUpdateCallingFormAttributeChangedGenre(ByVal _GenreOld As String, _GenreNew As String, _Mode As String, ByVal _EditingID As Integer)
        If frmCallingForm.Name = "Frm_005" Then
        ElseIf frmCallingForm.Name = "Frm_101" Then
            Dim Form_All_Albums As Frm_101 = frmCallingForm
            Form_All_Albums.subLocalRealTimeUpdateAttributeChangedGenre(_GenreOld, _GenreNew, _Mode, _EditingID)
        ElseIf frmCallingForm.Name = "Frm_104" Then
            Dim Form_Details_CD As Frm_104 = frmCallingForm
        ElseIf frmCallingForm.Name = "Frm_108" Then
        ElseIf frmCallingForm.Name = "Frm_210" Then
            Dim Form_Details_Disc_Addin As Frm_210 = frmCallingForm
            Form_Details_Disc_Addin.subLocalRealTimeUpdateAttributeChangedGenre(_GenreOld, _GenreNew, _Mode, _EditingID)
        ElseIf frmCallingForm.Name = "Frm_243" Then
            Dim Form_Details_Revision As Frm_243 = frmCallingForm
            Form_Details_Revision.subLocalRealTimeUpdateAttributeChangedGenre(_GenreOld, _GenreNew, _Mode)
        ElseIf frmCallingForm.Name = "Frm_321" Then
            Dim Form_Add_Disc_Addin As Frm_321 = frmCallingForm
            Form_Add_Disc_Addin.subLocalRealTimeUpdateAttributeChangedGenre(_GenreOld, _GenreNew, _Mode, _EditingID)
        ElseIf frmCallingForm.Name = "Frm_325" Then
            Dim Form_Tracks_Multiple_Editing As Frm_325 = frmCallingForm
            Form_Tracks_Multiple_Editing.subLocalRealTimeUpdateAttributeChangedGenre(_GenreOld, _GenreNew, _Mode)
        ElseIf frmCallingForm.Name = "Frm_402" Then
        ElseIf frmCallingForm.Name = "Frm_411" Then
            Dim Form_Disc_Addin_Track_List As Frm_411 = frmCallingForm
            Form_Disc_Addin_Track_List.subLocalRealTimeUpdateAttributeChangedGenre(_GenreNew, "TRACK", _EditingID)
        End If
    End Sub
    ''' <summary>
    ''' Resolves the version text to intUitvoeringID. It follows the title handler, except that a
    ''' track with no earlier version is offered creation of an unknown version through a Yes/No
    ''' prompt instead of the Frm_703 dialog.
    ''' </summary>
    Private Sub txtUitvoering_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtUitvoering.Validating
        Dim _strVersionOld As String = ""
        Dim autVersion As New classTextboxSuggestionListVersion

        If txtUitvoering.Tag <> txtUitvoering.Text Then
            If txtUitvoering.Text.Length > 0 Then
                ' A letter-case-only edit renames the existing version record under
                ' intUitvoeringID and tells the calling form with mode "AllAlbumsAndTracks".
                If txtUitvoering.Tag.ToString.ToUpper = txtUitvoering.Text.ToUpper Then
                    ns_Functions.funcUpdateVersion(txtUitvoering.Text, intUitvoeringID)
                    subLocalUpdateCallingFormAttributeChangedVersion(CStr(txtUitvoering.Tag), txtUitvoering.Text, "AllAlbumsAndTracks", intTrackID)
                    txtUitvoering.Tag = "do_refresh"
                Else
                    ' A non-empty Tag means the track already had a version, so an unknown new
                    ' value is treated as a change to that attribute. An empty Tag means none was
                    ' set, so the code asks whether to create it.
                    If txtUitvoering.Tag.ToString.Length > 0 Then
                        Dim _strVersion As String = ns_Functions.DoDeleteHaakje(txtUitvoering.Text)
                        _strVersion = ns_Functions.DoTekstConversie(_strVersion, Mod_variabelen.intGlobalTxtConvert_Track_Uitvoering)
                        txtUitvoering.Text = _strVersion
                        autVersion = ns_Functions.GetVersionID(_strVersion, pub_DB_Server_Type)
                        ' ID 0 means the lookup found nothing, so Frm_703 is opened with the
                        ' current version's ID and text as the old side.
                        If autVersion.UITVOERING_ID = 0 Then
                            Dim x As New Frm_703
                            x.interface_Attribute = enumModifyAttribute.VERSION
                            x.interface_EntityType = enumEntityType.TRACK
                            x.interface_AttributeOldID = intUitvoeringID
                            x.interface_AttributeOldValue = CStr(txtUitvoering.Tag)
                            x.interface_AttributeNewID = autVersion.UITVOERING_ID
                            x.interface_AttributeNewValue = _strVersion
                            ns_Functions.DoCenterPopupForm(x, Me)
                            x.ShowDialog()
                            If x.DialogResult = Windows.Forms.DialogResult.OK Then
                                intUitvoeringID = x.interface_AttributeNewID
                                txtUitvoering.Tag = "do_refresh"
                                subLocalUpdateCallingFormAttributeChangedVersion(x.interface_AttributeOldValue, x.interface_AttributeNewValue, x.interface_ModifyMode.ToString, intEditingTrackID)
                            Else
                                txtUitvoering.Text = CStr(txtUitvoering.Tag)
                                e.Cancel = True
                            End If
                        Else
                            ' Unlike the title and genre handlers, this one also stores the stored
                            ' spelling in Tag. A later validation of the same text therefore finds
                            ' Tag equal to Text and does nothing.
                            intUitvoeringID = autVersion.UITVOERING_ID
                            txtUitvoering.Text = autVersion.UITVOERING
                            txtUitvoering.Tag = autVersion.UITVOERING
                        End If
                    Else
                        ' This path runs when the track had no version before. The cleaning and
                        ' lookup are the same as above.
                        Dim _strVersion As String = ns_Functions.DoDeleteHaakje(txtUitvoering.Text)
                        _strVersion = ns_Functions.DoTekstConversie(_strVersion, Mod_variabelen.intGlobalTxtConvert_Track_Uitvoering)
                        txtUitvoering.Text = _strVersion
                        autVersion = ns_Functions.GetVersionID(_strVersion, pub_DB_Server_Type)
                        If autVersion.UITVOERING_ID = 0 Then
                            ' The user confirms before a new version row is created. Answering No
                            ' restores the empty previous text and cancels the validation.
                            If CustomMessagebox("Track bewerken", Me, "De uitvoering " & vbCrLf & _strVersion & vbCrLf & "bestaat niet, wil je deze uitvoering toevoegen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                                ' funcCreateVersion returns the ID of the newly created version,
                                ' which becomes the track's link.
                                intUitvoeringID = ns_Functions.funcCreateVersion(_strVersion)
                                txtUitvoering.Tag = "do_refresh"
                            Else
                                txtUitvoering.Text = CStr(txtUitvoering.Tag)
                                e.Cancel = True
                            End If
                        Else
                            intUitvoeringID = autVersion.UITVOERING_ID
                            txtUitvoering.Text = autVersion.UITVOERING
                            txtUitvoering.Tag = autVersion.UITVOERING
                        End If
                    End If
                End If
            Else
                ' Clearing the box unlinks the version by setting the ID to 0.
                intUitvoeringID = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resolves the genre text to intGenreID. It mirrors the title handler, but each notification
    ''' to the calling form passes intEditingTrackID, including on the letter-case-only path.
    ''' </summary>
    Private Sub txtGenre_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtGenre.Validating
        Dim _strGenreOld As String = ""
        Dim autGenre As New classTextboxSuggestionListGenre
        If txtGenre.Tag <> txtGenre.Text Then
            If txtGenre.Text.Length > 0 Then
                ' Example: Tag "Pop" and Text "POP" match when upper-cased, so the existing genre
                ' is renamed in place rather than relinked.
                If txtGenre.Tag.ToString.ToUpper = txtGenre.Text.ToUpper Then
                    Dim _error As String = ""
                    ns_Functions.funcUpdateGenre(txtGenre.Text, intGenreID)
                    subLocalUpdateCallingFormAttributeChangedGenre(CStr(txtGenre.Tag), txtGenre.Text, "AllAlbumsAndTracks", intEditingTrackID)
                    txtGenre.Tag = "do_refresh"
                Else
                    Dim _strGenre As String = ns_Functions.DoDeleteHaakje(txtGenre.Text)
                    _strGenre = ns_Functions.DoTekstConversie(_strGenre, Mod_variabelen.intGlobalTxtConvert_Track_Genre)
                    txtGenre.Text = _strGenre
                    ' The lookup takes an extra argument of 0 compared with the title and version
                    ' lookups. A result of 0 in GENRE_ID means no match.
                    autGenre = ns_Functions.GetGenreID(_strGenre, 0, pub_DB_Server_Type)
                    If autGenre.GENRE_ID = 0 Then
                        Dim x As New Frm_703
                        x.interface_Attribute = enumModifyAttribute.GENRE
                        x.interface_EntityType = enumEntityType.TRACK
                        x.interface_AttributeOldID = intGenreID
                        x.interface_AttributeOldValue = CStr(txtGenre.Tag)
                        x.interface_AttributeNewID = autGenre.GENRE_ID
                        x.interface_AttributeNewValue = _strGenre
                        ns_Functions.DoCenterPopupForm(x, Me)
                        x.ShowDialog()
                        ' The dialog decides the outcome. On OK its new ID is adopted and its
                        ' ModifyMode text is forwarded as the mode.
                        If x.DialogResult = Windows.Forms.DialogResult.OK Then
                            intGenreID = x.interface_AttributeNewID
                            txtGenre.Tag = "do_refresh"
                            subLocalUpdateCallingFormAttributeChangedGenre(x.interface_AttributeOldValue, x.interface_AttributeNewValue, x.interface_ModifyMode.ToString, intEditingTrackID)
                        Else
                            txtGenre.Text = CStr(txtGenre.Tag)
                            e.Cancel = True
                        End If
                    Else
                        ' Known genre: take its ID and the stored spelling. Tag is left unchanged
                        ' here.
                        intGenreID = autGenre.GENRE_ID
                        txtGenre.Text = autGenre.GENRE
                    End If
                End If
            Else
                ' An empty genre box stores ID 0.
                intGenreID = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resolves the cover-artist text to intCoverArtiestID. It does not compare with Tag, so every
    ''' validation with non-empty text runs the cleaning and lookup again. It never notifies the
    ''' calling form.
    ''' </summary>
    Private Sub txtCoverArtist_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtCoverArtist.Validating
        Dim _strArtistOld As String = ""
        Dim autArtist As New classTextboxSuggestionListArtist
        If txtCoverArtist.Text.Length > 0 Then
            Dim _strArtist As String = ns_Functions.DoDeleteHaakje(txtCoverArtist.Text)
            _strArtist = ns_Functions.DoTekstConversie(_strArtist, Mod_variabelen.intGlobalTxtConvert_Track_Artist)
            txtCoverArtist.Text = _strArtist
            autArtist = ns_Functions.GetArtistID(_strArtist, pub_DB_Server_Type)
            ' ID 0 means the artist was not found, so the user is asked first. Only a Yes opens
            ' Frm_325 in Add mode, with the cleaned name filled in.
            If autArtist.ARTIEST_ID = 0 Then
                If CustomMessagebox(Me.Text, Me, "De artiest " & vbCrLf & _strArtist & vbCrLf & "bestaat niet, wil je deze artiest toevoegen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                    Dim myForm As New Frm_325
                    myForm.interface_FormMode = enumFormMode.Add
                    myForm.interface_strArtistName = _strArtist
                    myForm.ShowDialog()
                    ' After OK, both the ID and the name are taken from Frm_325, because the name
                    ' may have been changed in that dialog.
                    If myForm.DialogResult = Windows.Forms.DialogResult.OK Then
                        intCoverArtiestID = myForm.interface_intArtiestID
                        txtCoverArtist.Text = myForm.interface_strArtistName
                        txtCoverArtist.Tag = "do_refresh"
                    Else
                        ' Cancelling Frm_325 behaves like answering No: the text is restored from
                        ' Tag and focus is held in the box.
                        txtCoverArtist.Text = CStr(txtCoverArtist.Tag)
                        e.Cancel = True
                    End If
                Else
                    txtCoverArtist.Text = CStr(txtCoverArtist.Tag)
                    e.Cancel = True
                End If
            Else
                ' Existing artist: its ID is used, and the stored spelling replaces the typed
                ' text.
                intCoverArtiestID = autArtist.ARTIEST_ID
                txtCoverArtist.Text = autArtist.ARTIEST

            End If
        Else
            ' An empty cover-artist box unlinks the artist by setting the ID to 0.
            intCoverArtiestID = 0
        End If
    End Sub

End Class
