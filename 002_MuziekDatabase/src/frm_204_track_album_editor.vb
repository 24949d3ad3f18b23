' Handles part of an editing form for a track and its album: validating the quality and publisher
' combo boxes, passing attribute changes on to the form that opened it, laying out tab pages when
' they are selected, and keeping the credit lists and their context menus in step. Each validated
' combo box keeps its last accepted value in its Tag and the matching database ID in a form field
' such as intTrackKwaliteitID. Validating compares the typed text with that Tag to choose between
' a case-only rename, a lookup, a Frm_703 dialog or a create prompt. After a quality change the
' subLocalUpdateCallingFormAttributeChanged methods hand old and new values to frmCallingForm,
' which is picked by its Name. Credit rows carry a ClassTrackCredit in their Tag, which the role
' rename updates, while the role check reads the lists lstAlbumCredits and lstTrackCredits.
Imports System.ComponentModel
Imports MuziekDatabase.Mod_variabelen
Imports MuziekDatabase.Mod_Foutafhandeling
Imports MuziekDatabase.MuziekDatabase.Functions
Imports MuziekDatabase.Mod_RTF_Editor_Interface

Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when focus leaves the track quality box. Nothing happens unless the text differs from
    ''' the Tag. Empty text clears intTrackKwaliteitID to 0. Any other text is normalised and
    ''' resolved to an ID, and a refused change sets e.Cancel, which keeps focus in the box with the
    ''' old text restored.
    ''' </summary>
    Private Sub cbTrackKwaliteit_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbTrackKwaliteit.Validating
        Dim strNewQuality As String = ""
        Dim objNewQuality As New classTextboxSuggestionListQuality

        If cbTrackKwaliteit.Tag <> cbTrackKwaliteit.Text Then
            If cbTrackKwaliteit.Text.Length > 0 Then
                ' Text that equals the Tag apart from letter case keeps the existing quality and
                ' its ID. Only the spelling changes, so the record is updated in place and the
                ' calling form is told with mode "AllAlbumsAndTracks".
                If cbTrackKwaliteit.Tag.ToString.ToUpper = cbTrackKwaliteit.Text.ToUpper Then
                    Dim strSql As String = ""

                    funcUpdateQuality(cbTrackKwaliteit.Text, intTrackKwaliteitID)
                    subLocalUpdateCallingFormAttributeChangedQuality(CStr(cbTrackKwaliteit.Tag), _
                                                                          cbTrackKwaliteit.Text, _
                                                                          "AllAlbumsAndTracks", _
                                                                          0, _
                                                                          intTrackID)

                    ' Both the track and the album quality box get the marker "do_refresh" instead
                    ' of a quality name. For the track box this means a later Validating no longer
                    ' finds Tag equal to Text, so it runs the checks again.
                    cbTrackKwaliteit.Tag = "do_refresh"
                    cbAlbumKwaliteit.Tag = "do_refresh"
                Else
                    ' A non-empty Tag means the track already had a quality. A different name
                    ' therefore either switches to an existing quality or goes through the Frm_703
                    ' dialog.
                    If cbTrackKwaliteit.Tag.ToString.Length > 0 Then
                        ' The text is normalised with DoDeleteHaakje and the track-quality
                        ' conversion setting before lookup. The box shows the normalised text, so
                        ' what is looked up and what is displayed agree.
                        strNewQuality = DoDeleteHaakje(cbTrackKwaliteit.Text)
                        strNewQuality = DoTekstConversie(strNewQuality, intGlobalTxtConvert_Track_Quality)
                        cbTrackKwaliteit.Text = strNewQuality

                        objNewQuality = GetQualityID(strNewQuality, pub_DB_Server_Type)

                        ' A QUALITY_ID of 0 means GetQualityID found no match. The dialog gets the
                        ' old ID and text and the new text with ID 0. On OK,
                        ' interface_AttributeNewID supplies the ID to use and interface_ModifyMode
                        ' is forwarded as the mode.
                        If objNewQuality.QUALITY_ID = 0 Then

                            Dim objEditQuality As New Frm_703
                            objEditQuality.interface_Attribute = enumModifyAttribute.QUALITY
                            objEditQuality.interface_EntityType = enumEntityType.TRACK
                            objEditQuality.interface_AttributeOldID = intTrackKwaliteitID
                            objEditQuality.interface_AttributeOldValue = CStr(cbTrackKwaliteit.Tag)
                            objEditQuality.interface_AttributeNewID = objNewQuality.QUALITY_ID
                            objEditQuality.interface_AttributeNewValue = strNewQuality

                            ' The dialog is centred on this form and shown modally, so the
                            ' Validating handler waits for the user's answer before reading
                            ' DialogResult.
                            DoCenterPopupForm(objEditQuality, Me)
                            objEditQuality.ShowDialog()
                            If objEditQuality.DialogResult = Windows.Forms.DialogResult.OK Then
                                intTrackKwaliteitID = objEditQuality.interface_AttributeNewID
                                cbTrackKwaliteit.Tag = "do_refresh"
                                cbAlbumKwaliteit.Tag = "do_refresh"
                                ' Forwards the dialog's old and new values and its mode, together
                                ' with both the album and the track ID.
                                subLocalUpdateCallingFormAttributeChangedQuality(objEditQuality.interface_AttributeOldValue, _
                                                                                     objEditQuality.interface_AttributeNewValue, _
                                                                                     objEditQuality.interface_ModifyMode.ToString, _
                                                                                     intAlbumID, _
                                                                                     intTrackID)
                            Else
                                ' When the dialog is not confirmed, the text goes back to the Tag
                                ' and e.Cancel keeps focus in the box.
                                cbTrackKwaliteit.Text = CStr(cbTrackKwaliteit.Tag)
                                e.Cancel = True
                            End If
                        Else
                            ' For a known quality the ID and stored spelling are taken. The Tag is
                            ' left unchanged here, unlike in the branch for an empty Tag.
                            intTrackKwaliteitID = objNewQuality.QUALITY_ID
                            cbTrackKwaliteit.Text = objNewQuality.QUALITY
                        End If
                    Else
                        ' Aangepaste naam gebruiker toevoegen aan database.
                        strNewQuality = DoDeleteHaakje(cbTrackKwaliteit.Text)
                        strNewQuality = DoTekstConversie(strNewQuality, intGlobalTxtConvert_Track_Quality)
                        cbTrackKwaliteit.Text = strNewQuality

                        objNewQuality = GetQualityID(strNewQuality, pub_DB_Server_Type)

                        ' With no previous quality there is nothing to rename, so an unknown name
                        ' is offered for creation through a Yes/No box instead of Frm_703. Yes
                        ' stores the ID returned by funcCreateQuality; No restores the Tag text
                        ' and cancels validation.
                        If objNewQuality.QUALITY_ID = 0 Then
                            If CustomMessagebox(strFormTitle, _
                                                Me, _
                                                "De kwaliteit " & vbNewLine & _
                                                strNewQuality & vbNewLine & _
                                                "bestaat niet, wil je deze kwaliteit toevoegen?", _
                                                enumButtonType.TypeYesNo, _
                                                enumIconType.TypeQuestion) = True Then
                                intTrackKwaliteitID = funcCreateQuality(strNewQuality)
                                cbTrackKwaliteit.Tag = "do_refresh"
                                cbAlbumKwaliteit.Tag = "do_refresh"
                            Else
                                cbTrackKwaliteit.Text = CStr(cbTrackKwaliteit.Tag)
                                e.Cancel = True
                            End If
                        Else
                            ' Text, Tag and ID all take the stored quality, so a later Validating
                            ' with unchanged text finds Tag equal to Text and does nothing.
                            intTrackKwaliteitID = objNewQuality.QUALITY_ID
                            cbTrackKwaliteit.Text = objNewQuality.QUALITY
                            cbTrackKwaliteit.Tag = objNewQuality.QUALITY
                        End If
                    End If
                End If
            Else
                ' Clearing the box leaves the track without a quality (ID 0) and does not ask for
                ' confirmation; the Tag is not changed.
                intTrackKwaliteitID = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Passes a genre change to frmCallingForm, picked by its Name. Only Frm_105 receives it. For a
    ''' track edit (non-zero _EditingTrackID) the album ID passed on is 0; otherwise it is
    ''' _EditingAlbumID. Nothing happens when there is no calling form, or for Frm_000, Frm_501 or
    ''' any other name.
    ''' </summary>
    Public Sub subLocalUpdateCallingFormAttributeChangedGenre(_GenreOld As String, _GenreNew As String, _Mode As String, _EditingAlbumID As Integer, _EditingTrackID As Integer)

        If Not IsNothing(frmCallingForm) Then
            If frmCallingForm.Name = "Frm_000" Then
                ' Do nothing
            ElseIf frmCallingForm.Name = "Frm_105" Then
                Dim frm As Frm_105

                ' The cast relies on the Name test matching the form's actual type.
                frm = CType(frmCallingForm, Frm_105)
                If _EditingTrackID = 0 Then
                    frm.subLocalRealTimeUpdateAttributeChangedGenre(_GenreOld, _GenreNew, _Mode, _EditingAlbumID)
                ElseIf _EditingTrackID <> 0 Then
                    frm.subLocalRealTimeUpdateAttributeChangedGenre(_GenreOld, _GenreNew, _Mode, 0)
                End If
            ElseIf frmCallingForm.Name = "Frm_501" Then
            Else

            End If
        End If
    End Sub
    ''' <summary>
    ''' Same forwarding as for genre. With no calling form, nothing happens.
    ''' </summary>
    Public Sub subLocalUpdateCallingFormAttributeChangedQuality( _
        _QualityOld As String, _
        _QualityNew As String, _
        _Mode As String, _
        _EditingAlbumID As Integer, _
        _EditingTrackID As Integer)


        ' The Nothing check and the Frm_000 check share one test. The remaining branches follow
        ' the genre method, including replacing the album ID with 0 for a track edit.
        If IsNothing(frmCallingForm) OrElse frmCallingForm.Name = "Frm_000" Then
            ' Do nothing
        ElseIf frmCallingForm.Name = "Frm_105" Then
            Dim frm As Frm_105

            frm = CType(frmCallingForm, Frm_105)
            If _EditingTrackID = 0 Then
                frm.subLocalRealTimeUpdateAttributeChangedQuality(_QualityOld, _QualityNew, _Mode, _EditingAlbumID)
            ElseIf _EditingTrackID <> 0 Then
                frm.subLocalRealTimeUpdateAttributeChangedQuality(_QualityOld, _QualityNew, _Mode, 0)
            End If
        ElseIf frmCallingForm.Name = "Frm_501" Then
        Else

        End If
    End Sub

    ''' <summary>
    ''' Same rule as for quality: with no calling form, nothing happens.
    ''' </summary>
    Public Sub subLocalUpdateCallingFormAttributeChangedLanguage(_LanguageOld As String, _LanguageNew As String, _Mode As String, _EditingAlbumID As Integer, _EditingTrackID As Integer)

        ' Only Frm_105 receives the change. For example, editing track 12 of album 3 passes album
        ' ID 0, while editing album 3 with track ID 0 passes 3.
        If IsNothing(frmCallingForm) OrElse frmCallingForm.Name = "Frm_000" Then
            ' Do nothing
        ElseIf frmCallingForm.Name = "Frm_105" Then
            Dim frm As Frm_105

            frm = CType(frmCallingForm, Frm_105)

            If _EditingTrackID = 0 Then
                frm.subLocalRealTimeUpdateAttributeChangedLanguage(_LanguageOld, _LanguageNew, _Mode, _EditingAlbumID)
            ElseIf _EditingTrackID <> 0 Then
                frm.subLocalRealTimeUpdateAttributeChangedLanguage(_LanguageOld, _LanguageNew, _Mode, 0)
            End If
        ElseIf frmCallingForm.Name = "Frm_501" Then
        Else

        End If
    End Sub

    ''' <summary>
    ''' Forwards a version change the same way: only Frm_105 receives it, and the album ID is passed
    ''' on only when _EditingTrackID is 0.
    ''' </summary>
    Public Sub subLocalUpdateCallingFormAttributeChangedVersion(_VersionOld As String, _VersionNew As String, _Mode As String, _EditingAlbumID As Integer, _EditingTrackID As Integer)
        If Not IsNothing(frmCallingForm) Then
            If frmCallingForm.Name = "Frm_000" Then
                ' Do nothing
            ElseIf frmCallingForm.Name = "Frm_105" Then
                Dim frm As Frm_105

                frm = CType(frmCallingForm, Frm_105)
                If _EditingTrackID = 0 Then
                    frm.subLocalRealTimeUpdateAttributeChangedVersion(_VersionOld, _VersionNew, _Mode, _EditingAlbumID)
                ElseIf _EditingTrackID <> 0 Then
                    frm.subLocalRealTimeUpdateAttributeChangedVersion(_VersionOld, _VersionNew, _Mode, 0)
                End If
            ElseIf frmCallingForm.Name = "Frm_501" Then
            Else

            End If
        End If
    End Sub
    ''' <summary>
    ''' Forwards a title change. Unlike the other attributes, Frm_501 also receives it, and it
    ''' always gets _EditingAlbumID as given.
    ''' </summary>
    Public Sub subLocalUpdateCallingFormAttributeChangedTitle(_TitleOld As String, _TitleNew As String, _Mode As String, _EditingAlbumID As Integer, _EditingTrackID As Integer)
        If Not IsNothing(frmCallingForm) Then
            If frmCallingForm.Name = "Frm_000" Then
                ' Do nothing
            ElseIf frmCallingForm.Name = "Frm_105" Then
                Dim frm As Frm_105

                frm = CType(frmCallingForm, Frm_105)
                ' For Frm_105, the album ID is passed on only when an album alone is edited. A
                ' track edit, or both IDs being 0, passes 0. When both IDs are non-zero, none of
                ' the branches calls the form.
                If _EditingAlbumID <> 0 And _EditingTrackID = 0 Then
                    frm.subLocalRealTimeUpdateAttributeChangedTitle(_TitleOld, _TitleNew, _Mode, _EditingAlbumID)
                ElseIf _EditingAlbumID = 0 And _EditingTrackID <> 0 Then
                    frm.subLocalRealTimeUpdateAttributeChangedTitle(_TitleOld, _TitleNew, _Mode, 0)
                ElseIf _EditingAlbumID = 0 And _EditingTrackID = 0 Then
                    frm.subLocalRealTimeUpdateAttributeChangedTitle(_TitleOld, _TitleNew, _Mode, 0)
                End If

            ElseIf frmCallingForm.Name = "Frm_501" Then
                Dim frm As Frm_501

                frm = CType(frmCallingForm, Frm_501)
                frm.subLocalRealTimeUpdateAttributeChangedTitle(_TitleOld, _TitleNew, _Mode, _EditingAlbumID)

            Else

            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the same flow as the quality box for the track publisher box, with
    ''' intTrackMuziekUitgeverID holding the ID. This flow has no text conversion step and no
    ''' calling-form notification, and the message box takes its title from Me.Text. After a change
    ''' only this box is marked "do_refresh".
    ''' </summary>
    Private Sub cbTrackMuziekUitgever_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbTrackMuziekUitgever.Validating


        Dim strNewPublisher As String = ""
        Dim objPublisherName As New classTextboxSuggestionListPublisher

        If cbTrackMuziekUitgever.Tag <> cbTrackMuziekUitgever.Text Then
            If cbTrackMuziekUitgever.Text.Length > 0 Then
                ' A case-only change renames the existing publisher record under its current ID.
                If cbTrackMuziekUitgever.Tag.ToString.ToUpper = cbTrackMuziekUitgever.Text.ToUpper Then
                    funcUpdatePublisher(cbTrackMuziekUitgever.Text, intTrackMuziekUitgeverID)
                    cbTrackMuziekUitgever.Tag = "do_refresh"
                Else

                    If cbTrackMuziekUitgever.Tag.ToString.Length > 0 Then
                        strNewPublisher = DoDeleteHaakje(cbTrackMuziekUitgever.Text)
                        cbTrackMuziekUitgever.Text = strNewPublisher

                        objPublisherName = GetPublisherID(strNewPublisher, pub_DB_Server_Type)

                        ' When no publisher has that name, Frm_703 is opened with the PUBLISHER
                        ' attribute and the old ID and text. OK takes the dialog's new ID; any
                        ' other result restores the Tag text and keeps focus.
                        If objPublisherName.PUBLISHER_ID = 0 Then
                            Dim objEditPublisher As New Frm_703
                            objEditPublisher.interface_Attribute = enumModifyAttribute.PUBLISHER
                            objEditPublisher.interface_EntityType = enumEntityType.TRACK
                            objEditPublisher.interface_AttributeOldID = intTrackMuziekUitgeverID
                            objEditPublisher.interface_AttributeOldValue = CStr(cbTrackMuziekUitgever.Tag)
                            objEditPublisher.interface_AttributeNewID = objPublisherName.PUBLISHER_ID
                            objEditPublisher.interface_AttributeNewValue = strNewPublisher

                            DoCenterPopupForm(objEditPublisher, Me)
                            objEditPublisher.ShowDialog()
                            If objEditPublisher.DialogResult = Windows.Forms.DialogResult.OK Then
                                intTrackMuziekUitgeverID = objEditPublisher.interface_AttributeNewID
                                cbTrackMuziekUitgever.Tag = "do_refresh"
                            Else
                                cbTrackMuziekUitgever.Text = CStr(cbTrackMuziekUitgever.Tag)
                                e.Cancel = True
                            End If
                        Else
                            intTrackMuziekUitgeverID = objPublisherName.PUBLISHER_ID
                            cbTrackMuziekUitgever.Text = objPublisherName.PUBLISHER
                        End If
                    Else
                        ' Aangepaste naam gebruiker toevoegen aan database.
                        strNewPublisher = DoDeleteHaakje(cbTrackMuziekUitgever.Text)
                        cbTrackMuziekUitgever.Text = strNewPublisher

                        objPublisherName = GetPublisherID(strNewPublisher, pub_DB_Server_Type)

                        ' With no previous publisher and an unknown name, the user is asked
                        ' whether to create it. Yes stores the ID returned by funcCreatePublisher.
                        If objPublisherName.PUBLISHER_ID = 0 Then
                            If CustomMessagebox(Me.Text, _
                                                Me, _
                                                "De muziekuitgever " & vbNewLine & _
                                                strNewPublisher & vbNewLine & _
                                                "bestaat niet, wil je deze muziekuitgever toevoegen?", _
                                                enumButtonType.TypeYesNo, _
                                                enumIconType.TypeQuestion) = True Then
                                intTrackMuziekUitgeverID = funcCreatePublisher(strNewPublisher)
                                cbTrackMuziekUitgever.Tag = "do_refresh"
                            Else
                                cbTrackMuziekUitgever.Text = CStr(cbTrackMuziekUitgever.Tag)
                                e.Cancel = True
                            End If
                        Else
                            ' Text, Tag and ID take the stored publisher, so a later Validating
                            ' with the same text is skipped.
                            intTrackMuziekUitgeverID = objPublisherName.PUBLISHER_ID
                            cbTrackMuziekUitgever.Text = objPublisherName.PUBLISHER
                            cbTrackMuziekUitgever.Tag = objPublisherName.PUBLISHER

                        End If
                    End If
                End If
            Else
                ' Empty text clears the publisher ID without asking.
                intTrackMuziekUitgeverID = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lays out the selected track tab by hand each time it is selected, with a 5-pixel margin, so
    ''' the controls fit the page's current size.
    ''' </summary>
    Private Sub TabControlTrack_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TabControlTrack.SelectedIndexChanged


        If TabControlTrack.SelectedTab.Name = "tpgCredits" Then
            Const intGlobalX As Int16 = 5
            Const intGlobalY As Int16 = 5

            ' The buttons sit on the bottom edge, from right to left Delete, Add, Edit. With a 400
            ' by 300 client area and 75 by 23 buttons: Delete Top = 300-5-23 = 272 and Left =
            ' 400-5-75 = 320, Add Left = 320-5-75 = 240, Edit Left = 240-5-75 = 160.
            btntrackCreditDelete.Top = pnlTrackCredits.ClientSize.Height - intGlobalY - btntrackCreditDelete.Height
            btntrackCreditDelete.Left = pnlTrackCredits.ClientSize.Width - intGlobalX - btntrackCreditDelete.Width
            btntrackCreditAdd.Top = pnlTrackCredits.ClientSize.Height - intGlobalY - btntrackCreditAdd.Height
            btntrackCreditAdd.Left = btntrackCreditDelete.Left - intGlobalX - btntrackCreditAdd.Width
            btnTrackCreditEdit.Top = pnlTrackCredits.ClientSize.Height - intGlobalY - btnTrackCreditEdit.Height
            btnTrackCreditEdit.Left = btntrackCreditAdd.Left - intGlobalX - btnTrackCreditEdit.Width
            ' The list fills the space above the buttons. With the numbers above, Height = 272-5-5
            ' = 262 and Width = 400-5-5 = 390. Column widths are adjusted only after the width has
            ' been set.
            lstvwTrackCredits.Top = intGlobalY
            lstvwTrackCredits.Left = intGlobalX
            lstvwTrackCredits.Height = btnTrackCreditEdit.Top - intGlobalY - lstvwTrackCredits.Top
            lstvwTrackCredits.Width = pnlTrackCredits.ClientSize.Width - intGlobalX - lstvwTrackCredits.Left
            subAdjustColumnWidthsOfListviews(lstvwTrackCredits)

        ElseIf TabControlTrack.SelectedTab.Name = "tpgAudioFragment" Then
            ' The audio fragment page's layout is handled entirely by
            ' subLocalUpdateLayoutAudioFragmenten.
            subLocalUpdateLayoutAudioFragmenten()

        ElseIf TabControlTrack.SelectedTab.Name = "tpgTrackinfo" Then
            Const intGlobalX As Int16 = 5
            Const intGlobalY As Int16 = 5

            ' The rich text box starts 5 pixels below the editor toolstrip and fills the rest of
            ' the page, leaving a 5-pixel margin on the right and at the bottom.
            rtxtTrackInformatie.Top = tsTractTextEditor.Height + intGlobalY
            rtxtTrackInformatie.Left = intGlobalX
            rtxtTrackInformatie.Width = tpgTrackinfo.ClientSize.Width - intGlobalX - rtxtTrackInformatie.Left
            rtxtTrackInformatie.Height = tpgTrackinfo.ClientSize.Height - intGlobalY - rtxtTrackInformatie.Top

        End If
    End Sub

    ''' <summary>
    ''' Applies the same manual layout to the album tabs. The folder-content tab calls
    ''' OpmaakFolderInhoud instead of placing controls.
    ''' </summary>
    Private Sub TabControlAlbum_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TabControlAlbum.SelectedIndexChanged

        If TabControlAlbum.SelectedTab.Name = "tpgAlbumCredits" Then

            Const intGlobalX As Int16 = 5
            Const intGlobalY As Int16 = 5

            btnAlbumCreditDelete.Top = pnlAlbumCredits.ClientSize.Height - intGlobalY - btnAlbumCreditDelete.Height
            btnAlbumCreditDelete.Left = pnlAlbumCredits.ClientSize.Width - intGlobalX - btnAlbumCreditDelete.Width
            btnAlbumCreditAdd.Top = pnlAlbumCredits.ClientSize.Height - intGlobalY - btnAlbumCreditAdd.Height
            btnAlbumCreditAdd.Left = btnAlbumCreditDelete.Left - intGlobalX - btnAlbumCreditAdd.Width
            btnAlbumCreditEdit.Top = pnlAlbumCredits.ClientSize.Height - intGlobalY - btnAlbumCreditEdit.Height
            btnAlbumCreditEdit.Left = btnAlbumCreditAdd.Left - intGlobalX - btnAlbumCreditEdit.Width
            lstvwAlbumCredits.Top = intGlobalY
            lstvwAlbumCredits.Left = intGlobalX
            lstvwAlbumCredits.Height = btnAlbumCreditEdit.Top - intGlobalY - lstvwAlbumCredits.Top
            lstvwAlbumCredits.Width = pnlAlbumCredits.ClientSize.Width - intGlobalY - lstvwAlbumCredits.Left
            subAdjustColumnWidthsOfListviews(lstvwAlbumCredits)

        ElseIf TabControlAlbum.SelectedTab.Name = "tpgAlbumHDA" Then
            OpmaakFolderInhoud()


        ElseIf TabControlAlbum.SelectedTab.Name = "tpgAlbumInfo" Then

            Const intGlobalX As Int16 = 5
            Const intGlobalY As Int16 = 5

            rtxtAlbumInformatie.Top = tsAlbumTextEditor.Height + intGlobalY
            rtxtAlbumInformatie.Left = intGlobalX
            rtxtAlbumInformatie.Width = tpgAlbumInfo.ClientSize.Width - intGlobalX - rtxtAlbumInformatie.Left
            rtxtAlbumInformatie.Height = tpgAlbumInfo.ClientSize.Height - intGlobalY - rtxtAlbumInformatie.Top

        Else

        End If
    End Sub


    ''' <summary>
    ''' Double-clicking a row, the Edit button and the menu's Edit item all open the same credit
    ''' edit for album credits, passing the flag True.
    ''' </summary>
    Private Sub lstvwAlbumCredits_DoubleClick(sender As Object, e As System.EventArgs) Handles lstvwAlbumCredits.DoubleClick, btnAlbumCreditEdit.Click, tsmiAlbumCreditEdit.Click
        subCreditEditListview(lstvwAlbumCredits, lstAlbumCredits, Me, "ALBUM", True)
    End Sub

    ''' <summary>
    ''' The same edit for track credits, passing the flag False.
    ''' </summary>
    Private Sub lstvwTrackCredits_DoubleClick(sender As Object, e As System.EventArgs) Handles lstvwTrackCredits.DoubleClick, btnTrackCreditEdit.Click, tsmiTrackCreditEdit.Click
        subCreditEditListview(lstvwTrackCredits, lstTrackCredits, Me, "TRACK", False)
    End Sub


    ''' <summary>
    ''' Renames a role in both credit lists. Rows whose second column contains the old name get
    ''' every occurrence replaced in the shown text, but role items on the row's ClassTrackCredit
    ''' are renamed only on an exact match. For example, "Piano" to "Keys" turns "Piano, Vocals"
    ''' into "Keys, Vocals", while a role item "Grand Piano" stays unchanged.
    ''' </summary>
    Public Sub subLocalRealTimeUpdateRoleName(_OldName As String, _NewName As String)

        For Each lviLocalAlbumCredit As ListViewItem In lstvwAlbumCredits.Items
            If lviLocalAlbumCredit.SubItems(1).Text.Contains(_OldName) Then
                Dim clsLocalAlbumCredit As ClassTrackCredit

                clsLocalAlbumCredit = CType(lviLocalAlbumCredit.Tag, ClassTrackCredit)
                lviLocalAlbumCredit.SubItems(1).Text = lviLocalAlbumCredit.SubItems(1).Text.Replace(_OldName, _NewName)

                For Each RoleItem As classTrackCreditRoleItem In clsLocalAlbumCredit.ListOfRollen
                    If RoleItem.Role = _OldName Then
                        RoleItem.Role = _NewName
                    End If
                Next

            End If
        Next

        For Each lviLocalTrackCredit As ListViewItem In lstvwTrackCredits.Items

            If lviLocalTrackCredit.SubItems(1).Text.Contains(_OldName) Then
                Dim clsLocalTrackCredit As ClassTrackCredit
                clsLocalTrackCredit = CType(lviLocalTrackCredit.Tag, ClassTrackCredit)
                lviLocalTrackCredit.SubItems(1).Text = lviLocalTrackCredit.SubItems(1).Text.Replace(_OldName, _NewName)

                For Each RoleItem As classTrackCreditRoleItem In clsLocalTrackCredit.ListOfRollen
                    If RoleItem.Role = _OldName Then
                        RoleItem.Role = _NewName
                    End If
                Next

            End If
        Next

    End Sub


    ''' <summary>
    ''' Returns True when any credit in lstAlbumCredits or lstTrackCredits has a role item with the
    ''' given Role_ID. It reads those lists, not the list view rows.
    ''' </summary>
    Public Function funcCheckIfRoleIsUsedGUI(_RoleID As Integer) As Boolean
        Dim blnRoleIsUsed As Boolean = False

        For Each objTrackCredit As ClassTrackCredit In lstAlbumCredits
            If objTrackCredit.ListOfRollen.FindAll(Function(x) x.Role_ID = _RoleID).Count > 0 Then
                blnRoleIsUsed = True
                ' Exit For leaves only this loop. The track loop still runs but can never set the
                ' result back to False.
                Exit For
            End If
        Next

        For Each objTrackCredit As ClassTrackCredit In lstTrackCredits
            If objTrackCredit.ListOfRollen.FindAll(Function(x) x.Role_ID = _RoleID).Count > 0 Then
                blnRoleIsUsed = True
                Exit For
            End If
        Next

        Return blnRoleIsUsed
    End Function


    ''' <summary>
    ''' Enables the menu items by selection count. With no rows, or none selected, only Add is
    ''' enabled. With exactly one row selected every item is enabled. With several selected only Add
    ''' and Delete are enabled.
    ''' </summary>
    Private Sub cmsTrackCredit_Opening(sender As Object, e As CancelEventArgs) Handles cmsTrackCredit.Opening

        If lstvwTrackCredits.Items.Count > 0 Then

            If lstvwTrackCredits.SelectedItems.Count = 0 Then
                tsmiTrackCreditEdit.Enabled = False
                tsmiTrackCreditAdd.Enabled = True
                tsmiTrackCreditDelete.Enabled = False
                tsmiTrackCreditArtiestInfo.Enabled = False
                tsmiTrackCreditAlbumsVanDezeArtiest.Enabled = False
                tsmiTrackCreditTracksVanDezeArtiest.Enabled = False
            ElseIf lstvwTrackCredits.SelectedItems.Count = 1 Then
                tsmiTrackCreditEdit.Enabled = True
                tsmiTrackCreditAdd.Enabled = True
                tsmiTrackCreditDelete.Enabled = True
                tsmiTrackCreditArtiestInfo.Enabled = True
                tsmiTrackCreditAlbumsVanDezeArtiest.Enabled = True
                tsmiTrackCreditTracksVanDezeArtiest.Enabled = True
            Else
                tsmiTrackCreditEdit.Enabled = False
                tsmiTrackCreditAdd.Enabled = True
                tsmiTrackCreditDelete.Enabled = True
                tsmiTrackCreditArtiestInfo.Enabled = False
                tsmiTrackCreditAlbumsVanDezeArtiest.Enabled = False
                tsmiTrackCreditTracksVanDezeArtiest.Enabled = False
            End If

        Else
            tsmiTrackCreditEdit.Enabled = False
            tsmiTrackCreditAdd.Enabled = True
            tsmiTrackCreditDelete.Enabled = False
            tsmiTrackCreditArtiestInfo.Enabled = False
            tsmiTrackCreditAlbumsVanDezeArtiest.Enabled = False
            tsmiTrackCreditTracksVanDezeArtiest.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Applies the same rule to the album credits: Add is always enabled, Edit and the artist items
    ''' only when exactly one row is selected, and Delete when one or more rows are selected.
    ''' </summary>
    Private Sub cmsAlbumCredit_Opening(sender As Object, e As CancelEventArgs) Handles cmsAlbumCredit.Opening

        If lstvwAlbumCredits.Items.Count > 0 Then

            If lstvwAlbumCredits.SelectedItems.Count = 0 Then
                tsmiAlbumCreditEdit.Enabled = False
                tsmiAlbumCreditAdd.Enabled = True
                tsmiAlbumCreditDelete.Enabled = False
                tsmiAlbumCreditArtiestInfo.Enabled = False
                tsmiAlbumCreditAlbumsVanDezeArtiest.Enabled = False
                tsmiAlbumCreditTracksVanDezeArtiest.Enabled = False
            ElseIf lstvwAlbumCredits.SelectedItems.Count = 1 Then
                tsmiAlbumCreditEdit.Enabled = True
                tsmiAlbumCreditAdd.Enabled = True
                tsmiAlbumCreditDelete.Enabled = True
                tsmiAlbumCreditArtiestInfo.Enabled = True
                tsmiAlbumCreditAlbumsVanDezeArtiest.Enabled = True
                tsmiAlbumCreditTracksVanDezeArtiest.Enabled = True
            Else
                tsmiAlbumCreditEdit.Enabled = False
                tsmiAlbumCreditAdd.Enabled = True
                tsmiAlbumCreditDelete.Enabled = True
                tsmiAlbumCreditArtiestInfo.Enabled = False
                tsmiAlbumCreditAlbumsVanDezeArtiest.Enabled = False
                tsmiAlbumCreditTracksVanDezeArtiest.Enabled = False
            End If

        Else
            tsmiAlbumCreditEdit.Enabled = False
            tsmiAlbumCreditAdd.Enabled = True
            tsmiAlbumCreditDelete.Enabled = False
            tsmiAlbumCreditArtiestInfo.Enabled = False
            tsmiAlbumCreditAlbumsVanDezeArtiest.Enabled = False
            tsmiAlbumCreditTracksVanDezeArtiest.Enabled = False
        End If
    End Sub
End Class
