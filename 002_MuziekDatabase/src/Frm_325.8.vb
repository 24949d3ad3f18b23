Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_325
    Inherits System.Windows.Forms.Form

#Region "Wizard"

    ''' <summary>
    ''' Sets DialogResult.Cancel before closing, so the code that opened the form can read that the
    ''' wizard was cancelled.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Alias mode and the person/band and Discogs groups exclude each other, so checking the radio
    ''' button enables only the alias group. The alias combo's autocomplete list is loaded only on a
    ''' check while it is still empty, from the artists that have a row in TBL_501. If that query
    ''' returns no rows, the list stays empty and the query runs again on the next check.
    ''' </summary>
    Private Sub rbToevoegenAlias_CheckedChanged(sender As Object, e As EventArgs) Handles rbToevoegenAlias.CheckedChanged
        gbAlias.Enabled = rbToevoegenAlias.Checked
        gbPersoonOfBand.Enabled = Not rbToevoegenAlias.Checked
        gbDiscogsData.Enabled = Not rbToevoegenAlias.Checked
        If rbToevoegenAlias.Checked And cbAliasArtiest.AutoCompleteCustomSource.Count = 0 Then
            subPopulateComboBoxAutoCompleteSource(cbAliasArtiest, "SELECT TBL_101.ARTIEST FROM TBL_101 INNER JOIN TBL_501 ON TBL_101.ARTIEST_ID = TBL_501.ARTIEST_ID ORDER BY TBL_101.ARTIEST;")
        End If
    End Sub

    ''' <summary>
    ''' Whenever step 1 becomes visible again, the alias group is resynced with the radio button.
    ''' The main button is relabelled "Volgende", so returning to this step restores its wizard
    ''' caption.
    ''' </summary>
    Private Sub PnlStep1_VisibleChanged(sender As Object, e As EventArgs) Handles PnlStep1.VisibleChanged
        If PnlStep1.Visible Then
            gbAlias.Enabled = rbToevoegenAlias.Checked
            btnOK.Text = "Volgende"
        End If
    End Sub

    ''' <summary>
    ''' Skips Discogs. The tab pages are ordered for a person or a band through blArtiestIsPersoon,
    ''' then step 2 is swapped for step 3 in its manual layout, and focus goes to the artist name.
    ''' </summary>
    Private Sub btnDiscogsDataProvideDataManually_Click(sender As Object, e As EventArgs) Handles btnDiscogsDataProvideDataManually.Click
        GetArtiestTabPagesOrder(Me.Name, blArtiestIsPersoon, TabControl1)
        PnlStep2.Visible = False
        pnlStep3.Visible = True
        subLocalModifyLayout(True)
        txtArtiest.Focus()
    End Sub

    ''' <summary>
    ''' A new search resets all paging state: empty list, page 1, count 0. It also clears
    ''' blDiscogsDataFetched, so the first row picked afterwards always fetches details, even when
    ''' it has the same index as the row picked before the search.
    ''' </summary>
    Private Sub btnDiscogsSearch_Click(sender As Object, e As EventArgs) Handles btnDiscogsSearch.Click
        lstvwDiscogsArtists.Items.Clear()
        blDiscogsDataFetched = False
        intDiscogsDataCurrentDiscogsPage = 1
        intDiscogsDataCountOfDiscogsItemsSoFar = 0
        subLocalDiscogsDataGetArtists()
    End Sub

    ''' <summary>
    ''' Only advances the page counter. subLocalDiscogsDataGetArtists never clears the list, so the
    ''' next page is appended below the earlier results.
    ''' </summary>
    Private Sub btnDiscogsMore_Click(sender As Object, e As EventArgs) Handles btnDiscogsMore.Click
        intDiscogsDataCurrentDiscogsPage += 1
        subLocalDiscogsDataGetArtists()
    End Sub

    ''' <summary>
    ''' Adds the current page of Discogs artists found for the typed name; "more" stays enabled
    ''' while pages are left.
    ''' </summary>
    Private Sub subLocalDiscogsDataGetArtists()
        ' Without an internet connection an error is shown and the list, label and buttons stay as
        ' they were.
        If Not CheckInternetConnection() Then
            ErrorHandling(30271, strFormTitle, Me)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' The search text is trimmed, and the page number counts from 1, as set by
        ' btnDiscogsSearch_Click.
        Dim objArtists As classDiscogsListOfArtists = _Mod_Discogs.funcDiscogsGetArtists(txtDiscogsSearch.Text.Trim, intDiscogsDataCurrentDiscogsPage)
        For Each objItem As classDiscogsListOfArtistsItem In objArtists.ListOfItems
            ' Each row shows the title and keeps the Discogs id in Tag; the selection handler
            ' turns that Tag back into an Integer with CInt.
            lstvwDiscogsArtists.Items.Add(New ListViewItem(objItem.title) With {.Tag = objItem.id})
        Next
        ' Example: if page 1 returns 50 of 120 items over 3 pages, the label reads "50 van 120
        ' artiesten…" and More stays enabled because 1 < 3. After page 3 the test 3 < 3 fails and
        ' More is disabled.
        intDiscogsDataCountOfDiscogsPages = objArtists.PaginationInfo.pages
        intDiscogsDataCountOfDiscogsItemsSoFar += objArtists.ListOfItems.Count
        lblStep2.Text = intDiscogsDataCountOfDiscogsItemsSoFar & " van " & objArtists.PaginationInfo.items & " artiesten bij Discogs. Kies de artiest en klik op Volgende."
        btnDiscogsMore.Enabled = intDiscogsDataCurrentDiscogsPage < intDiscogsDataCountOfDiscogsPages
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' The chosen Discogs artist fills name, real name, biography and photo(s) of step 3.
    ''' </summary>
    Private Sub lstvwDiscogsArtists_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstvwDiscogsArtists.SelectedIndexChanged
        ' SelectedIndexChanged also fires when the old selection is cleared, which gives an empty
        ' selection here. Re-selecting the row whose details are already loaded is also ignored,
        ' so the same request is not sent twice.
        If lstvwDiscogsArtists.SelectedItems.Count = 0 OrElse (blDiscogsDataFetched And lstvwDiscogsArtists.SelectedIndices(0) = intDiscogsDataSelectedListviewItemIndex) Then Exit Sub
        ' Remembered so the next event can recognise a repeat of this row.
        intDiscogsDataSelectedListviewItemIndex = lstvwDiscogsArtists.SelectedIndices(0)
        Me.Cursor = Cursors.WaitCursor
        ' The Tag holds the Discogs id stored when the row was added.
        Dim objArtist As classDiscogsArtistDetails = _Mod_Discogs.funcDiscogsGetArtistDetails(CInt(lstvwDiscogsArtists.SelectedItems(0).Tag))
        Me.Cursor = Cursors.Arrow
        ' Nothing back means the details could not be fetched; the step-3 fields keep their
        ' previous values.
        If IsNothing(objArtist) Then
            CustomMessagebox(strFormTitle, Me, "De gegevens van de artiest konden niet bij Discogs worden opgehaald.", enumButtonType.TypeOK, enumIconType.TypeError)
            Exit Sub
        End If
        txtArtiest.Text = objArtist.name
        ' Real name and profile may be missing in the Discogs data; they go through NZ_str with an
        ' empty default.
        txtEigenNaam.Text = NZ_str(objArtist.realname, "")
        rtxtArtiestInformatie.Text = NZ_str(objArtist.profile, "")
        ' An artist without images gives an empty list instead of Nothing. This matters because
        ' btnArtiestFotoVerwijderen_Click later reads lstImage.Count to decide whether picking a
        ' Discogs photo is possible again.
        lstImage = If(objArtist.images, New List(Of JSONDiscogsImages)).Select(Function(x) x.uri).ToList()
        subLocalDiscogsDataProcessListOfImages(lstImage, btnArtiestFotoSelecteren, btnArtiestFotoToevoegen, btnArtiestFotoVerwijderen, strGlobalFolderArtistFoto, pbxFoto, strFotoPad, lblMultipleArtistPictures, strFormTitle, Me)
        ' Set only after the fields were filled, so a failed fetch never marks the data as
        ' fetched.
        blDiscogsDataFetched = True
    End Sub

#End Region

#Region "Delete artist"

    Private Sub btnArtistDelete_Click(sender As Object, e As EventArgs) Handles btnArtistDelete.Click
        ' Nothing is checked or deleted unless the user answers Yes.
        If CustomMessagebox(strFormTitle, Me, "Wil je de artiest " & vbNewLine & txtArtiest.Text & vbNewLine & "met al zijn gegevens verwijderen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = False Then Exit Sub

        ' A 0 from funcArtistDeleteCheck allows deletion. Any other value is a reason code: only 1
        ' to 7 have a text below, so another value shows the message with an empty reason.
        Dim intReason As Short = funcArtistDeleteCheck(intArtiestID, pub_DB_Server_Type)
        If intReason = 0 Then
            ' subArtistDeleteExecute takes a list of IDs, so the single artist is wrapped in one.
            Dim lstArtistIDs As New List(Of Integer)
            lstArtistIDs.Add(intArtiestID)
            subArtistDeleteExecute(lstArtistIDs, pub_DB_Server_Type)
            ' Turning off CausesValidation keeps the artist textbox's validation from running
            ' while the form closes after its artist was deleted.
            Me.txtArtiest.CausesValidation = False
            ' Abort, not Cancel, tells the calling code that the artist no longer exists.
            Me.DialogResult = DialogResult.Abort
            Me.Close()
        Else
            Dim strReason As String = ""
            Select Case intReason
                Case 1 : strReason = "de artiest is de artiest van een album."
                Case 2 : strReason = "de artiest is de artiest van een track."
                Case 3 : strReason = "de artiest is coverartiest van een track."
                Case 4 : strReason = "de artiest is de artiest van een album en van een track."
                Case 5 : strReason = "de artiest is de artiest van een album en coverartiest van een track."
                Case 6 : strReason = "de artiest is de artiest en coverartiest van een track."
                Case 7 : strReason = "de artiest is de artiest van een album en de artiest en coverartiest van een track."
            End Select
            CustomMessagebox(strFormTitle, Me, "De artiest kan niet verwijderd worden: " & strReason, enumButtonType.TypeOK, enumIconType.TypeInformation)
        End If
    End Sub

#End Region

#Region "Photo"

    Private Sub btnArtiestFotoToevoegen_Click(sender As Object, e As EventArgs) Handles btnArtiestFotoToevoegen.Click
        ' Without a configured artist-photo folder there is nowhere to copy to, so the error comes
        ' before the file dialog opens.
        If strGlobalFolderArtistFoto = "" Then
            ErrorHandling(30162, strFormTitle, Me)
            Exit Sub
        End If

        Using dlgOpen As New OpenFileDialog
            dlgOpen.Title = "Foto van de artiest"
            dlgOpen.Filter = "Afbeeldingen|*.jpg;*.jpeg;*.png;*.bmp;*.gif|Alle bestanden|*.*"
            If dlgOpen.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

            'De foto wordt net als een Discogs-foto onder een eigen naam in de map met artiestfoto's gezet
            Dim strFileName As String = CStr(DateDiff("s", "#1-Jan-1970#", Now)) & IO.Path.GetExtension(dlgOpen.FileName).ToLower
            ' Overwrite is on, so a file with the same name already in the folder is replaced.
            IO.File.Copy(dlgOpen.FileName, strGlobalFolderArtistFoto & strFileName, True)
            ' Only the file name is kept in strFotoPad; the folder is prefixed again wherever the
            ' full path is needed, as on the next lines.
            strFotoPad = strFileName
        End Using

        ' The buttons change only when PopulatePictureBox reports success. While a photo is shown,
        ' adding and picking are disabled and removing is enabled.
        If PopulatePictureBox(strGlobalFolderArtistFoto & strFotoPad, pbxFoto, Me, False) Then
            btnArtiestFotoToevoegen.Enabled = False
            btnArtiestFotoVerwijderen.Enabled = True
            btnArtiestFotoSelecteren.Enabled = False
        End If
    End Sub

    Private Sub btnArtiestFotoVerwijderen_Click(sender As Object, e As EventArgs) Handles btnArtiestFotoVerwijderen.Click
        ' Clears the shown photo and the stored path only; the file already copied into the photo
        ' folder is not deleted here.
        pbxFoto.Image = Nothing
        pbxFoto.BorderStyle = BorderStyle.FixedSingle
        strFotoPad = ""
        btnArtiestFotoToevoegen.Enabled = True
        btnArtiestFotoVerwijderen.Enabled = False
        ' Picking a Discogs photo comes back only when the last Discogs fetch supplied image URIs.
        btnArtiestFotoSelecteren.Enabled = lstImage.Count > 0
    End Sub

#End Region

#Region "Aliases"

    Private Sub lstvAlias_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstvAlias.SelectedIndexChanged
        ' Edit and delete both need a selected alias.
        btnAliasDelete.Enabled = lstvAlias.SelectedItems.Count > 0
        btnAliasEdit.Enabled = lstvAlias.SelectedItems.Count > 0
    End Sub

    Private Sub btnAliasEdit_Click(sender As Object, e As EventArgs) Handles btnAliasEdit.Click
        If lstvAlias.SelectedItems.Count > 0 Then
            ' The flag is set here for edits started by the button, and also in BeforeLabelEdit
            ' for edits started by clicking the label itself.
            blAliasEditing = True
            lstvAlias.SelectedItems(0).BeginEdit()
        End If
    End Sub

    Private Sub lstvAlias_BeforeLabelEdit(sender As Object, e As LabelEditEventArgs) Handles lstvAlias.BeforeLabelEdit
        blAliasEditing = True
    End Sub

    ''' <summary>
    ''' A renamed alias keeps its row: a stored alias is marked Updated with the new name, a new one
    ''' just takes the name. An empty name or a name already in use is refused.
    ''' </summary>
    Private Sub lstvAlias_AfterLabelEdit(sender As Object, e As LabelEditEventArgs) Handles lstvAlias.AfterLabelEdit
        blAliasEditing = True
        ' The ListView passes a Nothing label when the user cancels the edit or leaves the text
        ' unchanged; the alias then stays as it was.
        If IsNothing(e.Label) Then Exit Sub

        Dim strNewName As String = DoDeleteHaakje(e.Label.Trim)
        Dim lvwItem As ListViewItem = lstvAlias.Items(e.Item)
        ' The alias is found by the item's current text, which still holds the old name, because
        ' the item is renamed only further down.
        Dim objAlias As classArtistAlias = lstCollectionOfAliases.Find(Function(r) r.ArtistAliasName = lvwItem.Text)

        ' An empty name, or no matching alias in the collection, cancels the edit and restores the
        ' old label.
        If strNewName.Length = 0 Or IsNothing(objAlias) Then
            e.CancelEdit = True
            Exit Sub
        End If
        ' Only a real rename is checked against other artists and the other aliases. A change in
        ' capitals only, such as "abba" to "ABBA", skips the check, since the name would otherwise
        ' clash with itself. A 0 from funcLocalCheckArtist counts as a clash.
        If strNewName.ToUpper <> lvwItem.Text.ToUpper AndAlso (funcLocalCheckArtist(strNewName, intArtiestID) = 0 Or lstCollectionOfAliases.Exists(Function(r) r.ArtistAliasName.ToUpper = strNewName.ToUpper)) Then
            e.CancelEdit = True
            ErrorHandling(30018, strFormTitle, Me, "")
            Exit Sub
        End If

        ' The text conversion runs after the checks, so the duplicate checks used the unconverted
        ' name.
        strNewName = DoTekstConversie(strNewName, intGlobalTxtConvert_Artist_ArtistName)
        ' The edit is cancelled even though it is accepted. Otherwise the ListView would put the
        ' raw e.Label on the item after this event and undo the conversion, so the converted text
        ' is written directly instead.
        e.CancelEdit = True
        lvwItem.Text = strNewName
        objAlias.ArtistAliasNameNew = strNewName
        ' ArtistAliasName also takes the new name, so a later Find by the item text (as above)
        ' still matches this alias.
        objAlias.ArtistAliasName = strNewName
        ' Only an unchanged alias becomes Updated. An alias that already carries another action,
        ' such as a newly created one, keeps it.
        If objAlias.DatabaseAction = enumDatabaseAction.NotModified Then objAlias.DatabaseAction = enumDatabaseAction.Updated
        subAdjustColumnWidthsOfListviews(lstvAlias)
    End Sub

#End Region

#Region "Roles"

    Private Sub btnRoleEdit_Click(sender As Object, e As EventArgs) Handles btnRoleEdit.Click
        ' The menu items' enabled state is refreshed first. The menu then opens with its top edge
        ' at the button's bottom edge.
        subLocalInitializeEnabledStateRoles()
        cmsRoles.Show(btnRoleEdit, 0, btnRoleEdit.Height)
    End Sub

    Private Sub lstvRollen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstvRollen.SelectedIndexChanged
        subLocalInitializeEnabledStateRoles()
    End Sub

    Private Sub tsmiRoleAddToCollection_Click(sender As Object, e As EventArgs) Handles tsmiRoleAddToCollection.Click
        ' The IDs of the roles already present are passed to the picker. Nothing back means the
        ' picker was cancelled.
        Dim lstPicked As List(Of classRoleCollectionItem) = funcLocalPickRoles("Rol toevoegen", lstCollectionOfRoles.Select(Function(x) x.RoleID).ToList(), False)
        If IsNothing(lstPicked) Then Exit Sub

        For Each objRole As classRoleCollectionItem In lstPicked
            ' Roles that are already in the collection are skipped, so a role is never added
            ' twice.
            If Not lstCollectionOfRoles.Exists(Function(x) x.RoleID = objRole.RoleID) Then
                objRole.DatabaseAction = enumDatabaseAction.NotModified      'de vergelijking bij het opslaan bepaalt Created
                lstCollectionOfRoles.Add(objRole)
            End If
        Next
        ' The ListView is rebuilt from the collection, then the details tab layout is recomputed.
        subLocalAddRolesToListview()
        subLocalAdjustLayOutTabControl(tpgDetails.Name)
    End Sub

    Private Sub tsmiRoleDelete_Click(sender As Object, e As EventArgs) Handles tsmiRoleDelete.Click
        For Each lvwItem As ListViewItem In lstvRollen.SelectedItems
            ' Each selected row's Tag holds a RoleID. Every collection entry with that ID is
            ' removed outright, not marked for deletion.
            lstCollectionOfRoles.RemoveAll(Function(x) x.RoleID = CInt(lvwItem.Tag))
        Next
        subLocalAddRolesToListview()
        subLocalAdjustLayOutTabControl(tpgDetails.Name)
        subLocalInitializeEnabledStateRoles()
    End Sub

    Private Sub tsmiRoleEdit_Click(sender As Object, e As EventArgs) Handles tsmiRoleEdit.Click
        ' Changing a role needs exactly one selected role.
        If lstvRollen.SelectedItems.Count <> 1 Then Exit Sub

        Dim intOldRoleID As Integer = CInt(lstvRollen.SelectedItems(0).Tag)
        Dim lstOld As New List(Of Integer)
        lstOld.Add(intOldRoleID)
        Dim lstPicked As List(Of classRoleCollectionItem) = funcLocalPickRoles("Rol wijzigen", lstOld, True)
        ' Nothing or an empty list means no role was chosen.
        If IsNothing(lstPicked) OrElse lstPicked.Count = 0 Then Exit Sub

        ' The role is swapped only for a different role that is not yet in the collection.
        ' Example: editing role 5 into role 8 while 8 is already present leaves the list
        ' unchanged.
        If lstPicked(0).RoleID <> intOldRoleID And Not lstCollectionOfRoles.Exists(Function(x) x.RoleID = lstPicked(0).RoleID) Then
            lstCollectionOfRoles.RemoveAll(Function(x) x.RoleID = intOldRoleID)
            lstPicked(0).DatabaseAction = enumDatabaseAction.NotModified
            lstCollectionOfRoles.Add(lstPicked(0))
            subLocalAddRolesToListview()
        End If
        subLocalInitializeEnabledStateRoles()
    End Sub

#End Region

#Region "Credits"

    Private Sub btnAlbumCreditCompactView_Click(sender As Object, e As EventArgs) Handles btnAlbumCreditCompactView.Click
        ' Toggles the view. The button caption names the mode a click switches to, so in COMPACT
        ' mode it reads "Volledig".
        enmAlbumCreditMode = If(enmAlbumCreditMode = enumCreditMode.COMPACT, enumCreditMode.FULL, enumCreditMode.COMPACT)
        subLocalAddAlbumOrTrackCreditsToListview(lstCollectionOfAlbumCredits, lstvwAlbumCredits, btnAlbumCreditCompactView, enmAlbumCreditMode)
        subAdjustColumnWidthsOfListviews(lstvwAlbumCredits)
        btnAlbumCreditCompactView.Text = If(enmAlbumCreditMode = enumCreditMode.COMPACT, "Volledig", "Compact")
    End Sub

    Private Sub btnTrackCreditCompactView_Click(sender As Object, e As EventArgs) Handles btnTrackCreditCompactView.Click
        enmTrackCreditMode = If(enmTrackCreditMode = enumCreditMode.COMPACT, enumCreditMode.FULL, enumCreditMode.COMPACT)
        subLocalAddAlbumOrTrackCreditsToListview(lstCollectionOfTrackCredits, lstvwTrackCredits, btnTrackCreditCompactView, enmTrackCreditMode)
        subAdjustColumnWidthsOfListviews(lstvwTrackCredits)
        btnTrackCreditCompactView.Text = If(enmTrackCreditMode = enumCreditMode.COMPACT, "Volledig", "Compact")
    End Sub

    ''' <summary>
    ''' The tooltip follows the caption: "Compact" means the full view is showing and a click will
    ''' show alias roles as (*). The resize layout then runs again.
    ''' </summary>
    Private Sub btnCreditCompactView_TextChanged(sender As Object, e As EventArgs) Handles btnAlbumCreditCompactView.TextChanged, btnTrackCreditCompactView.TextChanged
        Dim btnX As Button = CType(sender, Button)
        If btnX.Text = "Compact" Then
            ToolTip1.SetToolTip(btnX, "Toon de rollen van aliassen als (*)")
        Else
            ToolTip1.SetToolTip(btnX, "Toon bij de rollen van aliassen de naam van de alias")
        End If
        subLocalFormResized()
    End Sub

    ''' <summary>
    ''' Also bound to the context-menu item, so the button and the menu take the same path.
    ''' </summary>
    Private Sub btnAlbumCreditEdit_Click(sender As Object, e As EventArgs) Handles btnAlbumCreditEdit.Click, tsmiAlbumCreditEdit.Click
        subLocalEditCredit(lstvwAlbumCredits, lstCollectionOfAlbumCredits, btnAlbumCreditCompactView, enmAlbumCreditMode)
        subLocalInitializeEnabledStateAlbumcredit()
    End Sub

    Private Sub btnTrackCreditEdit_Click(sender As Object, e As EventArgs) Handles btnTrackCreditEdit.Click, tsmiTrackCreditEdit.Click
        subLocalEditCredit(lstvwTrackCredits, lstCollectionOfTrackCredits, btnTrackCreditCompactView, enmTrackCreditMode)
        subLocalInitializeEnabledStateTrackcredit()
    End Sub

    Private Sub tsmiAlbumCreditDelete_Click(sender As Object, e As EventArgs) Handles tsmiAlbumCreditDelete.Click
        subLocalDeleteFromListviewCredit(lstvwAlbumCredits, lstCollectionOfAlbumCredits)
        ' Column widths are recalculated after removal.
        subAdjustColumnWidthsOfListviews(lstvwAlbumCredits)
    End Sub

    Private Sub lstvwAlbumCredits_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstvwAlbumCredits.SelectedIndexChanged
        subLocalInitializeEnabledStateAlbumcredit()
    End Sub

    Private Sub lstvwTrackCredits_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstvwTrackCredits.SelectedIndexChanged
        subLocalInitializeEnabledStateTrackcredit()
    End Sub

    ''' <summary>
    ''' Album-credit counterparts of the track-credit menu items: the credited album's main artist,
    ''' its albums (Frm_105) and its tracks (Frm_101).
    ''' </summary>
    Private Sub tsmiAlbumCreditArtiestInfo_Click(sender As Object, e As EventArgs) Handles tsmiAlbumCreditArtiestInfo.Click
        If lstvwAlbumCredits.SelectedItems.Count = 0 Then Exit Sub
        ' The credit's MainArtiestID goes through GetAliasArtiestID first, and the result is the
        ' ID that is opened.
        subLocalOpenArtist(GetAliasArtiestID(CType(lstvwAlbumCredits.SelectedItems(0), cstmListviewItemCredit).MainArtiestID, pub_DB_Server_Type))
    End Sub

    Private Sub tsmiAlbumCreditAlbumsVanDezeArtiest_Click(sender As Object, e As EventArgs) Handles tsmiAlbumCreditAlbumsVanDezeArtiest.Click
        If lstvwAlbumCredits.SelectedItems.Count = 0 Then Exit Sub
        Dim intMainArtistID As Integer = GetAliasArtiestID(CType(lstvwAlbumCredits.SelectedItems(0), cstmListviewItemCredit).MainArtiestID, pub_DB_Server_Type)

        ' The albums window opens only when CheckAlbum returns True; otherwise error 30095 is
        ' shown.
        If CheckAlbum(intMainArtistID, -1, 0, pub_DB_Server_Type) Then
            Dim frmArtistAlbums As New Frm_105
            frmArtistAlbums.interface_intArtiestID = intMainArtistID
            frmArtistAlbums.MdiParent = Frm_000
            frmArtistAlbums.Show()
        Else
            ErrorHandling(30095, strFormTitle, Me, "")
        End If
    End Sub

    Private Sub tsmiAlbumCreditTracksVanDezeArtiest_Click(sender As Object, e As EventArgs) Handles tsmiAlbumCreditTracksVanDezeArtiest.Click
        If lstvwAlbumCredits.SelectedItems.Count = 0 Then Exit Sub
        Dim intMainArtistID As Integer = GetAliasArtiestID(CType(lstvwAlbumCredits.SelectedItems(0), cstmListviewItemCredit).MainArtiestID, pub_DB_Server_Type)

        ' Here the window opens when CheckTrack returns -1, not on a Boolean as with CheckAlbum.
        If CheckTrack(intMainArtistID, -1, pub_DB_Server_Type) = -1 Then
            Dim frmArtistTracks As New Frm_101("", "")
            frmArtistTracks.interface_intArtiestID = intMainArtistID
            frmArtistTracks.MdiParent = Frm_000
            frmArtistTracks.Show()
        Else
            ErrorHandling(30095, strFormTitle, Me, "")
        End If
    End Sub

#End Region

#Region "Bands"

    Private Sub lstvwBands_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstvwBands.SelectedIndexChanged
        subLocalInitializeEnabledStateBands()
    End Sub

    Private Sub lstvwBandMembers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstvwBandMembers.SelectedIndexChanged
        subLocalInitializeEnabledStateBandMember()
    End Sub

    Private Sub lstvwBands_DoubleClick(sender As Object, e As EventArgs) Handles lstvwBands.DoubleClick
        If lstvwBands.SelectedItems.Count = 0 Then Exit Sub
        ' The band row opens its BandID; a member row opens its AliasArtistID.
        subLocalOpenArtist(CType(lstvwBands.SelectedItems(0), cstmListviewItemBand).BandID)
    End Sub

    Private Sub lstvwBandMembers_DoubleClick(sender As Object, e As EventArgs) Handles lstvwBandMembers.DoubleClick
        If lstvwBandMembers.SelectedItems.Count = 0 Then Exit Sub
        subLocalOpenArtist(CType(lstvwBandMembers.SelectedItems(0), cstmListviewItemBandMember).AliasArtistID)
    End Sub

    ''' <summary>
    ''' Brings an open artist window for _ArtistID to the front, or opens one (Edit) as MDI child.
    ''' </summary>
    Private Sub subLocalOpenArtist(ByVal _ArtistID As Integer)
        ' Both this form and the MDI parent show the wait cursor, and each branch below restores
        ' both.
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        ' The ID must have a row in TBL_501. A missing row gives Nothing, which NZ_int turns into
        ' 0, so an ID with no row leads to error 30211.
        If NZ_int(DoLookUp("ARTIEST_ID", "TBL_501", "ARTIEST_ID = " & _ArtistID), 0) <> 0 Then
            Dim blFoundForm As Boolean = False
            ' Open windows are matched by form name and artist ID, so each artist gets only one
            ' window. This form is included, so asking for its own artist just brings it to the
            ' front.
            For Each frm As Form In Application.OpenForms
                If frm.Name = "Frm_325" Then
                    Dim frmArtist As Frm_325 = CType(frm, Frm_325)
                    If frmArtist.interface_intArtiestID = _ArtistID Then
                        frmArtist.BringToFront()
                        blFoundForm = True
                        Exit For
                    End If
                End If
            Next
            If Not blFoundForm Then
                ' A new window opens in Edit mode and records this form as the one that called it.
                Dim frmArtist As New Frm_325
                frmArtist.interface_FormMode = enumFormMode.Edit
                frmArtist.interface_intArtiestID = _ArtistID
                frmArtist.interface_frmCallingForm = Me
                frmArtist.MdiParent = Frm_000
                frmArtist.Show()
            End If
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
        Else
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ErrorHandling(30211, strFormTitle, Me, "")
        End If
    End Sub

#End Region

#Region "Biography"

    Private Sub tsbBold1_Click(sender As Object, e As EventArgs) Handles tsbBold1.Click
        ' Each style button passes the current font-size text and a style keyword to the shared
        ' RTF helper.
        DoRTFChangeFontStyle(rtxtArtiestInformatie, tsbBold1, tscbFontSize1.Text, "ToBold")
    End Sub

    Private Sub tsbItalic1_Click(sender As Object, e As EventArgs) Handles tsbItalic1.Click
        DoRTFChangeFontStyle(rtxtArtiestInformatie, tsbItalic1, tscbFontSize1.Text, "ToItalic")
    End Sub

    Private Sub tsbUnderline1_Click(sender As Object, e As EventArgs) Handles tsbUnderline1.Click
        DoRTFChangeFontStyle(rtxtArtiestInformatie, tsbUnderline1, tscbFontSize1.Text, "ToUnderline")
    End Sub

    Private Sub tsbUndo1_Click(sender As Object, e As EventArgs) Handles tsbUndo1.Click
        ' After undo or redo, the toolbar controls are re-read from the text so they match the
        ' restored formatting.
        DoRTFUndo(rtxtArtiestInformatie)
        subReInitalizeRTF(rtxtArtiestInformatie, tscbFont1, tscbFontSize1, tsbBold1, tsbItalic1, tsbUnderline1, ToolStripColorPicker2)
    End Sub

    Private Sub tsbRedo1_Click(sender As Object, e As EventArgs) Handles tsbRedo1.Click
        DoRTFRedo(rtxtArtiestInformatie)
        subReInitalizeRTF(rtxtArtiestInformatie, tscbFont1, tscbFontSize1, tsbBold1, tsbItalic1, tsbUnderline1, ToolStripColorPicker2)
    End Sub

    Private Sub tscbFont1_DropDownClosed(sender As Object, e As EventArgs) Handles tscbFont1.DropDownClosed, tscbFontSize1.DropDownClosed
        'Het lettertype kan alleen via de Rtf van de selectie gewijzigd worden (de undo-historie blijft dan bewaard)
        Dim sngFontSize As Single = 8
        ' Text in the size box that is not a number falls back to 8. For example, an empty box
        ' gives 8 and "12" gives 12.
        If IsNumeric(tscbFontSize1.Text) Then sngFontSize = CSng(tscbFontSize1.Text)
        ' The whole Rtf is replaced by the helper's result.
        rtxtArtiestInformatie.Rtf = funcRTFChangeFontOfSelectedText(rtxtArtiestInformatie, tscbFont1.Text, sngFontSize)
    End Sub

    Private Sub ToolStripColorPicker2_SelectedColorChanged(sender As Object, e As EventArgs) Handles ToolStripColorPicker2.SelectedColorChanged
        ' Only the selected text gets the new colour.
        rtxtArtiestInformatie.SelectionColor = ToolStripColorPicker2.Color
    End Sub

    Private Sub rtxtArtiestInformatie_TextChanged(sender As Object, e As EventArgs) Handles rtxtArtiestInformatie.TextChanged
        ' The layout is adjusted only when emptiness of the text differs from blContainsBiography.
        ' While the flag already matches, further typing causes no relayout.
        If blContainsBiography <> (rtxtArtiestInformatie.TextLength > 0) Then subLocalAdjustLayOutTabControl(tpgBiografie.Name)
    End Sub

#End Region

    Private Sub txtCityB_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCityB.Enter
        ' The "do_refresh" tag means the city autocomplete list still has to be loaded. Afterwards
        ' the tag holds the current text, so later Enter events skip the query until the tag is
        ' set back to "do_refresh".
        If txtCityB.Tag = "do_refresh" Then
            Dim strSQL = "SELECT TBL_110.PLAATS FROM TBL_110 ORDER BY TBL_110.PLAATS;"
            subPopulateTextBoxAutoCompleteSource(txtCityB, strSQL)
            txtCityB.Tag = txtCityB.Text
        End If
    End Sub

End Class
