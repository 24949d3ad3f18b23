Imports System.IO
Imports System.ComponentModel
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form

#Region "Step 1: collection, data source, album with or without tracks"

    ''' <summary>
    ''' In the collection: the medium type list is filled and medium type and number can be
    ''' chosen; Next waits for a medium type (cbMediumType_DropDownClosed).
    ''' </summary>
    Private Sub rbInCollectionTrue_CheckedChanged(sender As Object, e As EventArgs) Handles rbInCollectionTrue.CheckedChanged
        ' CheckedChanged fires for the button being unchecked as well as the one being checked, so
        ' this reacts only when "in the collection" becomes the chosen answer. Earlier values in
        ' comMediumtype and intMediumNummer are kept, so returning to this answer can enable Next
        ' at once.
        If rbInCollectionTrue.Checked = True Then
            subLocalFillMediumTypes()
            cbMediumType.Enabled = True
            txtMediumNummer.Enabled = True
            ' Next needs a medium type object and a non-zero number. Unlike
            ' txtMediumNummer_TextChanged, this test does not look at comMediumtype.ID.
            btnNext.Enabled = Not IsNothing(comMediumtype) AndAlso intMediumNummer <> 0
        End If
    End Sub

    ''' <summary>
    ''' The medium types a user can choose (not the system type of hard-disk albums).
    ''' </summary>
    Sub subLocalFillMediumTypes()
        DoFillComboBox(cbMediumType, "SELECT TBL_014.NAME FROM TBL_014 WHERE TBL_014.SYS_MEDIUMTYPE = False ORDER BY TBL_014.NAME", False)
    End Sub

    ''' <summary>
    ''' The list is emptied each time the collection question is shown again.
    ''' </summary>
    Private Sub cbMediumType_DropDown(sender As Object, e As EventArgs) Handles cbMediumType.DropDown
        ' rbInCollectionFalse_CheckedChanged empties the items, so the list is reloaded only when
        ' it is empty. A filled list is left alone, which keeps the current selection.
        If cbMediumType.Items.Count = 0 Then subLocalFillMediumTypes()
    End Sub

    ''' <summary>
    ''' Not in the collection: medium type and number are cleared and locked, and Next may be
    ''' used.
    ''' </summary>
    Private Sub rbInCollectionFalse_CheckedChanged(sender As Object, e As EventArgs) Handles rbInCollectionFalse.CheckedChanged
        If rbInCollectionFalse.Checked = True Then
            ' The number box is still enabled when its text is cleared two lines down, so
            ' txtMediumNummer_TextChanged runs. "" is not numeric, so intMediumNummer becomes 0
            ' and Next is disabled for a moment. The last line of this block enables Next again.
            cbMediumType.Items.Clear()
            cbMediumType.Text = ""
            txtMediumNummer.Text = ""
            comMediumtype = Nothing
            intMediumNummer = 0
            ' The boxes are locked only after they are cleared, so later programmatic text changes
            ' are ignored by the TextChanged guard.
            cbMediumType.Enabled = False
            txtMediumNummer.Enabled = False
            ' Proposing a free number makes no sense without a medium, so that button is locked
            ' too.
            btnGetAvailableMediumtypeNummers.Enabled = False
            btnNext.Enabled = True
        End If
    End Sub

    Private Sub txtMediumNummer_TextChanged(sender As Object, e As EventArgs) Handles txtMediumNummer.TextChanged
        ' A locked box means "not in the collection", where the number must stay 0. Text set while
        ' locked is not parsed.
        If txtMediumNummer.Enabled = False Then Exit Sub
        If IsNumeric(txtMediumNummer.Text) Then
            ' IsNumeric accepts forms that Val reads in full, and CInt then rounds. "12.7" gives
            ' 13, "1e3" gives 1000, and text beyond the Integer range makes CInt throw. Any
            ' non-numeric text, the empty string included, leaves 0.
            intMediumNummer = CInt(Val(txtMediumNummer.Text))
        Else
            intMediumNummer = 0
        End If
        ' AndAlso short-circuits, so .ID is read only when comMediumtype exists. All three
        ' conditions must hold: a type object, a non-zero type ID and a non-zero number.
        btnNext.Enabled = Not IsNothing(comMediumtype) AndAlso comMediumtype.ID <> 0 AndAlso intMediumNummer <> 0
    End Sub

    ''' <summary>
    ''' Proposes the lowest medium number not yet used (per medium type when
    ''' blGlobalMediumnummerPerMediumtype is set).
    ''' </summary>
    Private Sub btnGetAvailableMediumtypeNummers_Click(sender As Object, e As EventArgs) Handles btnGetAvailableMediumtypeNummers.Click
        ' Without a chosen medium type there is no type to filter on and no free number is
        ' proposed.
        If IsNothing(comMediumtype) Then Exit Sub

        ' Rows with a NULL medium number are skipped, so only real numbers count as taken.
        Dim strSQL As String = "SELECT TBL_502.MEDIUMNUMMER FROM TBL_502 WHERE TBL_502.MEDIUMNUMMER IS NOT NULL"
        Dim lstParameters As New List(Of KeyValuePair(Of String, Object))
        ' When the setting is off, medium numbers are shared by all medium types, so every album's
        ' number counts as taken. When it is on, only numbers of the chosen type count.
        If blGlobalMediumnummerPerMediumtype = True Then
            strSQL &= " AND TBL_502.MEDIUMTYPE_ID = @MEDIUMTYPE_ID"
            lstParameters.Add(New KeyValuePair(Of String, Object)("@MEDIUMTYPE_ID", comMediumtype.ID))
        End If
        ' The HashSet folds duplicates together. A 0 that NZ_int could return is never tested,
        ' because the search below starts at 1.
        Dim hsUsed As New HashSet(Of Integer)
        For Each dr As DataRow In funcLocalGetDataTable(strSQL, lstParameters).Rows
            hsUsed.Add(NZ_int(dr.Item("MEDIUMNUMMER"), 0))
        Next
        ' This walks up from 1 to the first gap. Used {1, 2, 4} gives 3, used {2, 3} gives 1, and
        ' no rows at all give 1.
        Dim intFree As Integer = 1
        Do While hsUsed.Contains(intFree)
            intFree += 1
        Loop
        ' Setting Text raises txtMediumNummer_TextChanged, which parses the same value while the
        ' box is enabled. The next line sets the field directly in any case.
        txtMediumNummer.Text = CStr(intFree)
        intMediumNummer = intFree
        ' The proposed number is at least 1, so only the type ID still decides Next.
        btnNext.Enabled = comMediumtype.ID <> 0
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler. The manual flag is re-read from rbHandmatig on every
    ''' change, so it always matches the current choice. Next is only ever enabled here, never
    ''' disabled.
    ''' </summary>
    Private Sub rbExterneGegevens_CheckedChanged(sender As Object, e As EventArgs) Handles rbExterneGegevens.CheckedChanged, rbHandmatig.CheckedChanged
        blGetDataMethodIsManual = rbHandmatig.Checked
        If rbExterneGegevens.Checked = True Or rbHandmatig.Checked = True Then
            btnNext.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Either choice is enough to go on. Which one was chosen is read from the radio buttons
    ''' themselves.
    ''' </summary>
    Private Sub rbAlbumWithTracks_CheckedChanged(sender As Object, e As EventArgs) Handles rbAlbumWithTracks.CheckedChanged, rbAlbumWithoutTracks.CheckedChanged
        If rbAlbumWithTracks.Checked = True Or rbAlbumWithoutTracks.Checked = True Then
            btnNext.Enabled = True
        End If
    End Sub

#End Region

#Region "Album details"

    Private Sub txtAlbumLocatie_Leave(sender As Object, e As EventArgs) Handles txtAlbumLocatie.Leave
        ' DoDeleteHaakje cleans the location text when the box is left. Every typed name on this
        ' form goes through the same helper before it is looked up.
        txtAlbumLocatie.Text = DoDeleteHaakje(txtAlbumLocatie.Text)
    End Sub

    Private Sub txtDiscogsReleaseCode_TextChanged(sender As Object, e As EventArgs) Handles txtDiscogsReleaseCode.TextChanged
        ' caicX is Nothing until the image collection has been read, and the tab styling needs it.
        ' Text set earlier, while the form is being built, skips the styling.
        If Not IsNothing(caicX) Then OpmaakTabControlAlbum(tpgAlbumDiscogs.Name)
    End Sub

    Private Sub btnChangeHDALocatie_Click(sender As Object, e As EventArgs) Handles btnChangeHDALocatie.Click
        Dim fbDialog As New FolderBrowserDialog
        fbDialog.ShowNewFolderButton = False
        fbDialog.Description = "Map van het harddiskaudio album ..."
        ' The dialog opens on the current album folder only when one is set and still exists on
        ' disk. Otherwise the dialog's own default is used.
        If NZ_str(strHDAPath, "").Length > 0 AndAlso CheckFolderExistence(strHDAPath) Then fbDialog.SelectedPath = strHDAPath
        If fbDialog.ShowDialog() = DialogResult.OK Then
            ' Only a folder accepted by DoCheckFolderIsPartOfBronMap is taken. It is stored in the
            ' form ReturnUniformPad gives, and the album is flagged as modified so the new
            ' location is saved.
            If DoCheckFolderIsPartOfBronMap(fbDialog.SelectedPath) = True Then
                strHDAPath = ReturnUniformPad(fbDialog.SelectedPath)
                lblAlbumHDALocation.Text = strHDAPath
                blAlbumInfoModified = True
            Else
                ' A folder outside those accepted leaves strHDAPath and the label unchanged and
                ' shows an error.
                ErrorHandling(30030, Me.Text, Me, "")
            End If
        End If
    End Sub

    Private Sub cbAlbumKwaliteit_Enter(sender As Object, e As EventArgs) Handles cbAlbumKwaliteit.Enter
        ' "do_refresh" in Tag marks the list as stale after a quality was created or renamed. The
        ' items are reloaded from TBL_106, and the typed text is put back because Items.Clear may
        ' reset it.
        If CStr(cbAlbumKwaliteit.Tag) = "do_refresh" Then
            Dim strText As String = cbAlbumKwaliteit.Text
            cbAlbumKwaliteit.Items.Clear()
            DoFillComboBox(cbAlbumKwaliteit, "SELECT TBL_106.KWALITEIT FROM TBL_106 ORDER BY TBL_106.KWALITEIT", False)
            cbAlbumKwaliteit.Text = strText
        End If
        ' Tag then holds the value on entering, which Validating compares against to see whether
        ' anything was changed.
        cbAlbumKwaliteit.Tag = cbAlbumKwaliteit.Text
    End Sub

    ''' <summary>
    ''' Album copy of cbTrackKwaliteit_Validating.
    ''' </summary>
    Private Sub cbAlbumKwaliteit_Validating(sender As Object, e As CancelEventArgs) Handles cbAlbumKwaliteit.Validating
        Dim strNewQuality As String
        Dim objNewQuality As New classTextboxSuggestionListQuality

        ' Nothing happens when the text is the same as on entering, so merely passing through the
        ' box never touches the database.
        If CStr(cbAlbumKwaliteit.Tag) <> cbAlbumKwaliteit.Text Then
            If cbAlbumKwaliteit.Text.Length > 0 Then
                ' The outer test already guarantees that the texts differ, so matching after
                ' ToUpper means only the letter case changed. For example, Tag "flac" and Text
                ' "FLAC". The existing record is renamed in place, and both quality lists are
                ' marked stale because they share TBL_106.
                If NZ_str(cbAlbumKwaliteit.Tag, "").ToUpper = cbAlbumKwaliteit.Text.ToUpper Then
                    funcUpdateQuality(cbAlbumKwaliteit.Text, intAlbumKwaliteitID)
                    subLocalUpdateCallingFormAttributeChangedQuality(CStr(cbAlbumKwaliteit.Tag), cbAlbumKwaliteit.Text, "AllAlbumsAndTracks", intAlbumID, 0)
                    cbAlbumKwaliteit.Tag = "do_refresh"
                    cbTrackKwaliteit.Tag = "do_refresh"
                Else
                    ' The typed name is cleaned and converted by the album-quality rule before it
                    ' is looked up. The box shows the converted form even when the change is later
                    ' refused.
                    strNewQuality = DoDeleteHaakje(cbAlbumKwaliteit.Text)
                    strNewQuality = DoTekstConversie(strNewQuality, intGlobalTxtConvert_Album_Quality)
                    cbAlbumKwaliteit.Text = strNewQuality
                    objNewQuality = GetQualityID(strNewQuality, pub_DB_Server_Type)

                    ' A non-empty Tag means the album already had a quality on entering. An
                    ' unknown new name is then offered to Frm_703 as a change of that value rather
                    ' than as a new record.
                    If NZ_str(cbAlbumKwaliteit.Tag, "").Length > 0 Then
                        If objNewQuality.QUALITY_ID = 0 Then
                            Dim objEditQuality As New Frm_703
                            objEditQuality.interface_Attribute = enumModifyAttribute.QUALITY
                            objEditQuality.interface_EntityType = enumEntityType.ALBUM
                            objEditQuality.interface_AttributeOldID = intAlbumKwaliteitID
                            objEditQuality.interface_AttributeOldValue = CStr(cbAlbumKwaliteit.Tag)
                            ' QUALITY_ID is 0 on this path, so Frm_703 receives no existing target
                            ' for the new value.
                            objEditQuality.interface_AttributeNewID = objNewQuality.QUALITY_ID
                            objEditQuality.interface_AttributeNewValue = strNewQuality
                            DoCenterPopupForm(objEditQuality, Me)
                            objEditQuality.ShowDialog()
                            If objEditQuality.DialogResult = DialogResult.OK Then
                                ' Frm_703 reports the ID the album ends up with and the mode it
                                ' used. That mode is passed on as text so the calling form can
                                ' update its own rows.
                                intAlbumKwaliteitID = objEditQuality.interface_AttributeNewID
                                cbAlbumKwaliteit.Tag = "do_refresh"
                                cbTrackKwaliteit.Tag = "do_refresh"
                                subLocalUpdateCallingFormAttributeChangedQuality(objEditQuality.interface_AttributeOldValue,
                                                                                 objEditQuality.interface_AttributeNewValue,
                                                                                 objEditQuality.interface_ModifyMode.ToString,
                                                                                 intAlbumID, 0)
                            Else
                                ' Refusing restores the value from entering. e.Cancel keeps the
                                ' focus in the box, so the user can try again.
                                cbAlbumKwaliteit.Text = CStr(cbAlbumKwaliteit.Tag)
                                e.Cancel = True
                            End If
                        Else
                            ' A known quality takes its ID and the spelling stored in the
                            ' database, for example "flac" typed, "FLAC" stored.
                            intAlbumKwaliteitID = objNewQuality.QUALITY_ID
                            cbAlbumKwaliteit.Text = objNewQuality.QUALITY
                        End If
                    Else
                        If objNewQuality.QUALITY_ID = 0 Then
                            ' This is the case of no previous value and an unknown name. The user
                            ' is asked, and only a Yes creates the record through
                            ' funcCreateQuality.
                            If CustomMessagebox(strFormTitle, Me, "De kwaliteit " & vbNewLine & strNewQuality & vbNewLine &
                                                "bestaat niet, wil je deze kwaliteit toevoegen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                                intAlbumKwaliteitID = funcCreateQuality(strNewQuality)
                                cbAlbumKwaliteit.Tag = "do_refresh"
                                cbTrackKwaliteit.Tag = "do_refresh"
                            Else
                                cbAlbumKwaliteit.Text = CStr(cbAlbumKwaliteit.Tag)
                                e.Cancel = True
                            End If
                        Else
                            intAlbumKwaliteitID = objNewQuality.QUALITY_ID
                            cbAlbumKwaliteit.Text = objNewQuality.QUALITY
                            ' Tag gets the stored name so that Validated starts from the accepted
                            ' value.
                            cbAlbumKwaliteit.Tag = objNewQuality.QUALITY
                        End If
                    End If
                End If
            Else
                ' Emptying the box removes the quality from the album by setting its ID to 0, with
                ' no database change.
                intAlbumKwaliteitID = 0
            End If
        End If
    End Sub

    Private Sub cbAlbumKwaliteit_Validated(sender As Object, e As EventArgs) Handles cbAlbumKwaliteit.Validated
        ' A "do_refresh" marker must survive until the next Enter reloads the list. Any other Tag
        ' becomes the accepted text, which is the baseline for the next edit.
        If CStr(cbAlbumKwaliteit.Tag) <> "do_refresh" Then cbAlbumKwaliteit.Tag = cbAlbumKwaliteit.Text
        OpmaakTabControlAlbum(tpgAlbumDetails.Name)
    End Sub

    Private Sub cbAanschafWinkel_Enter(sender As Object, e As EventArgs) Handles cbAanschafWinkel.Enter
        ' Same reload pattern as the quality box, for the shop list of TBL_109.
        If CStr(cbAanschafWinkel.Tag) = "do_refresh" Then
            Dim strText As String = cbAanschafWinkel.Text
            cbAanschafWinkel.Items.Clear()
            DoFillComboBox(cbAanschafWinkel, "SELECT TBL_109.WINKEL FROM TBL_109 ORDER BY TBL_109.WINKEL", False)
            cbAanschafWinkel.Text = strText
        End If
        cbAanschafWinkel.Tag = cbAanschafWinkel.Text
    End Sub

    ''' <summary>
    ''' Resolves the shop (TBL_109) to intWinkelID; an unknown shop is created after confirmation,
    ''' or renamed or merged through Frm_703 when the album already had one.
    ''' </summary>
    Private Sub cbAanschafWinkel_Validating(sender As Object, e As CancelEventArgs) Handles cbAanschafWinkel.Validating
        Dim strNewShop As String
        Dim objNewShop As classTextboxSuggestionListShop

        If CStr(cbAanschafWinkel.Tag) <> cbAanschafWinkel.Text Then
            If cbAanschafWinkel.Text.Length > 0 Then
                ' This is the same case-only test as for the quality, but it also needs a known
                ' shop ID, because the rename is a direct UPDATE of that row. "hmv" changed to
                ' "HMV" with intWinkelID 5 updates row 5.
                If NZ_str(cbAanschafWinkel.Tag, "").ToUpper = cbAanschafWinkel.Text.ToUpper And intWinkelID <> 0 Then
                    subLocalRunSQLWithParameters("UPDATE TBL_109 SET TBL_109.WINKEL = @WINKEL WHERE TBL_109.WINKEL_ID = @WINKEL_ID",
                                                 New List(Of KeyValuePair(Of String, Object)) From {
                                                 New KeyValuePair(Of String, Object)("@WINKEL", cbAanschafWinkel.Text),
                                                 New KeyValuePair(Of String, Object)("@WINKEL_ID", intWinkelID)})
                    cbAanschafWinkel.Tag = "do_refresh"
                Else
                    strNewShop = DoDeleteHaakje(cbAanschafWinkel.Text)
                    strNewShop = DoTekstConversie(strNewShop, intGlobalTxtConvert_Album_Shop)
                    cbAanschafWinkel.Text = strNewShop
                    ' The name is looked up by an exact WINKEL match after cleaning and conversion
                    ' by the shop rule.
                    objNewShop = funcLocalGetShopID(strNewShop)

                    ' A found shop wins over every other path, even when the album had another
                    ' shop before. The album simply switches to the found shop's ID and stored
                    ' spelling.
                    If objNewShop.SHOP_ID <> 0 Then
                        intWinkelID = objNewShop.SHOP_ID
                        cbAanschafWinkel.Text = objNewShop.SHOP
                        cbAanschafWinkel.Tag = objNewShop.SHOP
                    ElseIf NZ_str(cbAanschafWinkel.Tag, "").Length > 0 And intWinkelID <> 0 Then
                        Dim objEditShop As New Frm_703
                        objEditShop.interface_Attribute = enumModifyAttribute.SHOP
                        objEditShop.interface_EntityType = enumEntityType.ALBUM
                        objEditShop.interface_AttributeOldID = intWinkelID
                        objEditShop.interface_AttributeOldValue = CStr(cbAanschafWinkel.Tag)
                        ' Frm_703 gets NewID 0 because funcLocalGetShopID found no shop with the
                        ' new name.
                        objEditShop.interface_AttributeNewID = 0
                        objEditShop.interface_AttributeNewValue = strNewShop
                        DoCenterPopupForm(objEditShop, Me)
                        objEditShop.ShowDialog()
                        If objEditShop.DialogResult = DialogResult.OK Then
                            ' The ID comes back from Frm_703, and the list is marked stale because
                            ' shop names may have changed.
                            intWinkelID = objEditShop.interface_AttributeNewID
                            cbAanschafWinkel.Tag = "do_refresh"
                        Else
                            cbAanschafWinkel.Text = CStr(cbAanschafWinkel.Tag)
                            e.Cancel = True
                        End If
                    Else
                        ' This is the case of no known previous shop. Only a Yes creates the shop;
                        ' No restores the old text and keeps the focus in the box.
                        If CustomMessagebox(Me.Text, Me, "De winkel " & vbNewLine & strNewShop & vbNewLine &
                                            "bestaat niet, wil je deze winkel toevoegen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                            intWinkelID = funcLocalCreateShop(strNewShop)
                            cbAanschafWinkel.Tag = "do_refresh"
                        Else
                            cbAanschafWinkel.Text = CStr(cbAanschafWinkel.Tag)
                            e.Cancel = True
                        End If
                    End If
                End If
            Else
                ' An empty box unlinks the shop without touching TBL_109.
                intWinkelID = 0
            End If
        End If
    End Sub

    Private Function funcLocalGetShopID(_Shop As String) As classTextboxSuggestionListShop
        Dim objShop As New classTextboxSuggestionListShop
        objShop.SHOP = _Shop
        ' The query is parameterised, so the name is passed as a value and is never spliced into
        ' the SQL text.
        Dim dtShop As DataTable = funcLocalGetDataTable("SELECT TBL_109.WINKEL_ID, TBL_109.WINKEL FROM TBL_109 WHERE TBL_109.WINKEL = @WINKEL",
                                                        New List(Of KeyValuePair(Of String, Object)) From {
                                                        New KeyValuePair(Of String, Object)("@WINKEL", _Shop)})
        ' Only the first matching row is used. With no row the object carries the requested name,
        ' and SHOP_ID is not set here, which callers test against 0.
        If dtShop.Rows.Count > 0 Then
            objShop.SHOP_ID = NZ_int(dtShop.Rows(0).Item("WINKEL_ID"), 0)
            objShop.SHOP = NZ_str(dtShop.Rows(0).Item("WINKEL"), _Shop)
        End If
        Return objShop
    End Function

    Private Function funcLocalCreateShop(_Shop As String) As Integer
        ' The new key is the highest WINKEL_ID plus one. A highest ID of 17 gives 18, and a result
        ' that NZ_int turns into 0 gives 1.
        Dim intNewID As Integer = NZ_int(GetMax("WINKEL_ID", "TBL_109", ""), 0) + 1
        subLocalRunSQLWithParameters("INSERT INTO TBL_109 (WINKEL_ID, WINKEL) VALUES (@WINKEL_ID, @WINKEL)",
                                     New List(Of KeyValuePair(Of String, Object)) From {
                                     New KeyValuePair(Of String, Object)("@WINKEL_ID", intNewID),
                                     New KeyValuePair(Of String, Object)("@WINKEL", _Shop)})
        Return intNewID
    End Function

#End Region

#Region "Artist, title and genre"

    ''' <summary>
    ''' The rule of the composer box (txtTrackComposer_Validating) for titles and genres: a change
    ''' of letter case renames the record, a known name takes its ID, an unknown name is created
    ''' after confirmation or, when the box held a known value, renamed or merged through Frm_703.
    ''' </summary>
    Private Sub subLocalValidateAttribute(txtX As TextBox, _Attribute As enumModifyAttribute, _EntityType As enumEntityType,
                                          ByRef _ID As Integer, _TxtConvert As Int16, e As CancelEventArgs)
        ' An unchanged text is looked up again while its ID is 0 (filled from Discogs or an import).
        Dim blUnchanged As Boolean = (CStr(txtX.Tag) = txtX.Text)
        ' A known ID with unchanged text needs no work. Returning here also skips the Frm_703 and
        ' confirmation dialogs below.
        If blUnchanged And _ID <> 0 Then Exit Sub
        ' An emptied box unlinks the title or genre from the album or track, and nothing is
        ' written.
        If txtX.Text.Length = 0 Then
            _ID = 0
            Exit Sub
        End If

        Dim strOldValue As String = NZ_str(txtX.Tag, "")
        ' Only the entity actually being edited passes its ID on to the calling form. The other ID
        ' is 0.
        Dim intEditingAlbumID As Integer = If(_EntityType = enumEntityType.ALBUM, intAlbumID, 0)
        Dim intEditingTrackID As Integer = If(_EntityType = enumEntityType.TRACK, intTrackID, 0)

        ' The unchanged case with a known ID has already returned, so equal upper-case texts here
        ' mean only the letter case differs. The record is renamed in place, and the marker makes
        ' the box count as changed next time.
        If strOldValue.ToUpper = txtX.Text.ToUpper And _ID <> 0 Then
            If _Attribute = enumModifyAttribute.TITLE Then
                funcUpdateTitle(txtX.Text, _ID)
                subLocalUpdateCallingFormAttributeChangedTitle(strOldValue, txtX.Text, "AllAlbumsAndTracks", intEditingAlbumID, intEditingTrackID)
            Else
                funcUpdateGenre(txtX.Text, _ID)
                subLocalUpdateCallingFormAttributeChangedGenre(strOldValue, txtX.Text, "AllAlbumsAndTracks", intEditingAlbumID, intEditingTrackID)
            End If
            txtX.Tag = "do_refresh"
            Exit Sub
        End If

        ' Cleaning comes first, then the conversion rule passed in for this box, so the lookup and
        ' the box both use the converted text.
        Dim strValue As String = DoTekstConversie(DoDeleteHaakje(txtX.Text), _TxtConvert)
        Dim intFoundID As Integer
        Dim strFound As String
        txtX.Text = strValue
        ' Any attribute other than TITLE is handled as a genre. Only TITLE and GENRE reach this
        ' method from the handlers below.
        If _Attribute = enumModifyAttribute.TITLE Then
            Dim objTitle As classTextboxSuggestionListTitle = GetTitleID(strValue, pub_DB_Server_Type)
            intFoundID = objTitle.TITEL_ID
            strFound = objTitle.TITEL
        Else
            Dim objGenre As classTextboxSuggestionListGenre = GetGenreID(strValue, 0, pub_DB_Server_Type)
            intFoundID = objGenre.GENRE_ID
            strFound = objGenre.GENRE
        End If

        ' A match takes the stored ID and spelling. Setting Tag makes the box count as unchanged
        ' with a known ID, so the next Validating returns at once.
        If intFoundID <> 0 Then
            _ID = intFoundID
            txtX.Text = strFound
            txtX.Tag = strFound
            ' The normal window text colour is set back here, as it is on every accepted path.
            txtX.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        ElseIf strOldValue.Length > 0 And strOldValue <> "do_refresh" And _ID <> 0 Then
            Dim frmModify As New Frm_703
            frmModify.interface_Attribute = _Attribute
            frmModify.interface_EntityType = _EntityType
            frmModify.interface_AttributeOldID = _ID
            frmModify.interface_AttributeOldValue = strOldValue
            frmModify.interface_AttributeNewID = 0
            frmModify.interface_AttributeNewValue = strValue
            DoCenterPopupForm(frmModify, Me)
            frmModify.ShowDialog()
            If frmModify.DialogResult = DialogResult.OK Then
                ' The dialog returns the final ID, which goes back through the ByRef parameter
                ' into the field of the calling handler.
                _ID = frmModify.interface_AttributeNewID
                txtX.Tag = "do_refresh"
                txtX.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
                If _Attribute = enumModifyAttribute.TITLE Then
                    subLocalUpdateCallingFormAttributeChangedTitle(frmModify.interface_AttributeOldValue, frmModify.interface_AttributeNewValue,
                                                                   frmModify.interface_ModifyMode.ToString, intEditingAlbumID, intEditingTrackID)
                Else
                    subLocalUpdateCallingFormAttributeChangedGenre(frmModify.interface_AttributeOldValue, frmModify.interface_AttributeNewValue,
                                                                   frmModify.interface_ModifyMode.ToString, intEditingAlbumID, intEditingTrackID)
                End If
            Else
                ' The cancelled dialog puts back the earlier value. e.Cancel keeps the focus in
                ' the box.
                txtX.Text = strOldValue
                e.Cancel = True
            End If
        Else
            Dim strWhat As String = If(_Attribute = enumModifyAttribute.TITLE, "De titel ", "Het genre ")
            If CustomMessagebox(Me.Text, Me, strWhat & vbNewLine & strValue & vbNewLine & "bestaat niet, wil je dit toevoegen?",
                                enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                If _Attribute = enumModifyAttribute.TITLE Then
                    _ID = funcCreateTitle(strValue)
                Else
                    _ID = funcCreateGenre(strValue)
                End If
                ' A newly created record makes the suggestion lists stale, so the box is marked
                ' for refresh.
                txtX.Tag = "do_refresh"
                txtX.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
            Else
                txtX.Text = strOldValue
                ' The focus is held only when the user really changed the text. Consider text
                ' "Jazz" from an import with ID 0 and Tag "Jazz": it is looked up, and when it is
                ' refused it stays "Jazz" with ID 0 while the focus may still leave.
                e.Cancel = Not blUnchanged
            End If
        End If
    End Sub

    Private Sub txtAlbumTitle_Validating(sender As Object, e As CancelEventArgs) Handles txtAlbumTitle.Validating
        ' The four handlers differ only in the box, the attribute, the entity and the conversion
        ' setting. Each passes its own ID field ByRef, so the shared method updates that field
        ' directly.
        subLocalValidateAttribute(txtAlbumTitle, enumModifyAttribute.TITLE, enumEntityType.ALBUM, intAlbumTitelID, intGlobalTxtConvert_Album_Title, e)
    End Sub

    Private Sub txtAlbumGenre_Validating(sender As Object, e As CancelEventArgs) Handles txtAlbumGenre.Validating
        subLocalValidateAttribute(txtAlbumGenre, enumModifyAttribute.GENRE, enumEntityType.ALBUM, intAlbumGenreID, intGlobalTxtConvert_Album_Genre, e)
    End Sub

    Private Sub txtTrackTitle_Validating(sender As Object, e As CancelEventArgs) Handles txtTrackTitle.Validating
        subLocalValidateAttribute(txtTrackTitle, enumModifyAttribute.TITLE, enumEntityType.TRACK, intTrackTitelID, intGlobalTxtConvert_Track_Title, e)
    End Sub

    Private Sub txtTrackGenre_Validating(sender As Object, e As CancelEventArgs) Handles txtTrackGenre.Validating
        subLocalValidateAttribute(txtTrackGenre, enumModifyAttribute.GENRE, enumEntityType.TRACK, intTrackGenreID, intGlobalTxtConvert_Track_Genre, e)
    End Sub

    ''' <summary>
    ''' Track twin of txtAlbumArtist_Validating: an unknown artist is added through Frm_325, a known
    ''' one brings its default genre and language.
    ''' </summary>
    Private Sub txtTrackArtist_Validating(sender As Object, e As CancelEventArgs) Handles txtTrackArtist.Validating
        ' This is the same early exit as the title and genre boxes have. There is no retry for an
        ' unchanged text here, even when intTrackArtiestID is 0.
        If CStr(txtTrackArtist.Tag) = txtTrackArtist.Text Then Exit Sub
        If txtTrackArtist.Text.Length = 0 Then
            intTrackArtiestID = 0
            Exit Sub
        End If

        ' The artist name is cleaned and converted by the track-artist rule before the lookup, as
        ' titles and genres are.
        Dim strArtist As String = DoTekstConversie(DoDeleteHaakje(txtTrackArtist.Text), intGlobalTxtConvert_Track_Artist)
        txtTrackArtist.Text = strArtist
        Dim objArtist As classTextboxSuggestionListArtist = GetArtistID(strArtist, pub_DB_Server_Type)

        If objArtist.ARTIEST_ID <> 0 Then
            intTrackArtiestID = objArtist.ARTIEST_ID
            ' A known artist also passes its name to subLocalGetArtistGenreAndLanguage with
            ' "Track", so the track's genre and language boxes can be filled from the artist.
            subLocalGetArtistGenreAndLanguage(strArtist, "Track")
        ElseIf CustomMessagebox(Me.Text, Me, "De artiest " & vbCrLf & strArtist & vbCrLf & "bestaat niet, wil je deze artiest toevoegen?",
                                enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
            ' Frm_325 opens in Add mode with the typed name filled in. The user may change the
            ' name there, and the name returned is the one shown afterwards.
            Dim frmArtist As New Frm_325
            frmArtist.interface_FormMode = enumFormMode.Add
            frmArtist.interface_strArtistName = strArtist
            frmArtist.ShowDialog()
            If frmArtist.DialogResult = DialogResult.OK Then
                intTrackArtiestID = frmArtist.interface_intArtiestID
                txtTrackArtist.Text = frmArtist.interface_strArtistName
                txtTrackArtist.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
                ' The new artist's genre and language are copied only into empty boxes, so values
                ' the user already chose are kept. Tag is set along with the text, so those boxes
                ' count as unchanged.
                If txtTrackGenre.Text.Length = 0 Then
                    intTrackGenreID = frmArtist.interface_intGenreID
                    txtTrackGenre.Text = GetGenre(intTrackGenreID, pub_DB_Server_Type)
                    txtTrackGenre.Tag = txtTrackGenre.Text
                End If
                If cbTrackTaal.Text.Length = 0 Then
                    intTrackTaalID = frmArtist.interface_intTaalID
                    cbTrackTaal.Text = GetTaalByID(intTrackTaalID, pub_DB_Server_Type)
                    cbTrackTaal.Tag = cbTrackTaal.Text
                End If
                ' A new artist changes the suggestion data for both artist boxes, so both are
                ' marked stale.
                txtTrackArtist.Tag = "do_refresh"
                txtAlbumArtist.Tag = "do_refresh"
            Else
                txtTrackArtist.Text = CStr(txtTrackArtist.Tag)
                e.Cancel = True
            End If
        Else
            ' A No to adding the artist restores the earlier text and keeps the focus, as a
            ' cancelled Frm_325 does.
            txtTrackArtist.Text = CStr(txtTrackArtist.Tag)
            e.Cancel = True
        End If
    End Sub

#End Region

#Region "Track details"

    Private Sub cbTrackKwaliteit_Enter(sender As Object, e As EventArgs) Handles cbTrackKwaliteit.Enter
        ' Same reload-on-marker pattern as the album quality box. The track and album quality
        ' boxes mark each other stale because they read the same table.
        If CStr(cbTrackKwaliteit.Tag) = "do_refresh" Then
            Dim strText As String = cbTrackKwaliteit.Text
            cbTrackKwaliteit.Items.Clear()
            DoFillComboBox(cbTrackKwaliteit, "SELECT TBL_106.KWALITEIT FROM TBL_106 ORDER BY TBL_106.KWALITEIT", False)
            cbTrackKwaliteit.Text = strText
        End If
        cbTrackKwaliteit.Tag = cbTrackKwaliteit.Text
    End Sub

    Private Sub cbTrackMuziekUitgever_Enter(sender As Object, e As EventArgs) Handles cbTrackMuziekUitgever.Enter
        ' The music publisher list of TBL_112 is reloaded only when marked stale, keeping the
        ' typed text.
        If CStr(cbTrackMuziekUitgever.Tag) = "do_refresh" Then
            Dim strText As String = cbTrackMuziekUitgever.Text
            cbTrackMuziekUitgever.Items.Clear()
            DoFillComboBox(cbTrackMuziekUitgever, "SELECT TBL_112.MUZIEKUITGEVER FROM TBL_112 ORDER BY TBL_112.MUZIEKUITGEVER", False)
            cbTrackMuziekUitgever.Text = strText
        End If
        cbTrackMuziekUitgever.Tag = cbTrackMuziekUitgever.Text
    End Sub

    Private Sub cbTrackMuziekUitgever_TextChanged(sender As Object, e As EventArgs) Handles cbTrackMuziekUitgever.TextChanged
        ' Every text change restyles the details tab at once.
        OpmaakTabControlTrack(tpgDetails.Name)
    End Sub

#End Region

#Region "Film"

    Private Sub cbAlbumFilmType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbAlbumFilmType.SelectedIndexChanged
        ' The film ID field is passed ByRef, so the shared helper can clear the album's film.
        subLocalFilmTypeChanged(cbAlbumFilmType, cbAlbumFilmTitel, txtAlbumFilmJaar, btnAlbumFilmEdit, intAlbumFilmID)
        OpmaakTabControlAlbum(tpgAlbumDetails.Name)
    End Sub

    Private Sub cbTrackFilmType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTrackFilmType.SelectedIndexChanged
        ' Same helper for the track's film boxes and film ID.
        subLocalFilmTypeChanged(cbTrackFilmType, cbTrackFilmTitel, txtTrackFilmJaar, btnTrackFilmEdit, intTrackFilmID)
        OpmaakTabControlTrack(tpgDetails.Name)
    End Sub

    ''' <summary>
    ''' A film type chosen for the album or the track: title and year are open only with a type;
    ''' another type clears the film and lists the titles of that type.
    ''' </summary>
    Private Sub subLocalFilmTypeChanged(_FilmType As ComboBox, _FilmTitel As ComboBox, _FilmJaar As TextBox, _FilmEdit As Button, ByRef _FilmID As Integer)
        ' An empty type clears the film and locks title, year and Edit. A type opens title and
        ' year, but Edit stays as it was.
        If _FilmType.Text.Length > 0 Then
            _FilmTitel.Enabled = True
            _FilmJaar.Enabled = True
        Else
            _FilmID = 0
            _FilmTitel.Text = ""
            _FilmJaar.Text = ""
            _FilmTitel.Enabled = False
            _FilmJaar.Enabled = False
            _FilmEdit.Enabled = False
        End If

        ' Tag holds the last type handled, so choosing the same type again keeps the film. Only a
        ' real change clears the film and reloads the titles. For an empty type both blocks clear,
        ' and the reload is skipped.
        If CStr(_FilmType.Tag) <> _FilmType.Text Then
            _FilmID = 0
            _FilmTitel.Text = ""
            _FilmJaar.Text = ""
            _FilmEdit.Enabled = False
            _FilmType.Tag = _FilmType.Text
            If _FilmType.Text.Length > 0 Then
                ' funcLocalFilmTypeCode turns the shown type into the code that is matched against
                ' TBL_111.FILMTYPE.
                subLocalFillFilmTitles(_FilmTitel, funcLocalFilmTypeCode(_FilmType.Text))
            End If
        End If
    End Sub

    ''' <summary>
    ''' The titles of one film type of TBL_111, with an empty first item.
    ''' </summary>
    Sub subLocalFillFilmTitles(_ComboBox As ComboBox, _FilmType As String)
        _ComboBox.Items.Clear()
        ' The empty first item lets the user choose no title at all.
        _ComboBox.Items.Add("")
        Dim dtFilms As DataTable = funcLocalGetDataTable("SELECT TBL_111.FILM_NAAM FROM TBL_111 WHERE TBL_111.FILMTYPE = @FILMTYPE ORDER BY TBL_111.FILM_NAAM",
                                                         New List(Of KeyValuePair(Of String, Object)) From {
                                                         New KeyValuePair(Of String, Object)("@FILMTYPE", _FilmType)})
        For Each dr As DataRow In dtFilms.Rows
            _ComboBox.Items.Add(NZ_str(dr.Item("FILM_NAAM"), ""))
        Next
    End Sub

    ''' <summary>
    ''' Opens Frm_604 for a new film (Add) or the linked one (Edit) and takes its result into the
    ''' given album or track film boxes. Returns the film ID, or the old one when cancelled.
    ''' </summary>
    Private Function funcLocalEditFilm(_FormMode As enumFormMode, _FilmID As Integer, _cbFilmType As ComboBox, _cbFilmTitel As ComboBox,
                                       _txtFilmJaar As TextBox, _btnFilmEdit As Button) As Integer
        Dim frmFilm As New Frm_604
        Dim strFilmType As String = funcLocalFilmTypeCode(_cbFilmType.Text)
        ' When the shown type gives no code, Frm_604 starts with the type "FILM".
        If strFilmType.Length = 0 Then strFilmType = "FILM"
        frmFilm.interface_strFilmType = strFilmType
        ' Add mode passes ID 0 and empty fields. Edit mode passes the linked film's ID with the
        ' title and year now on screen.
        If _FormMode = enumFormMode.Add Then
            frmFilm.interface_intFilmID = 0
            frmFilm.interface_strFilmNaam = ""
            frmFilm.interface_strFilmJaar = ""
        Else
            frmFilm.interface_intFilmID = _FilmID
            frmFilm.interface_strFilmNaam = _cbFilmTitel.Text
            frmFilm.interface_strFilmJaar = _txtFilmJaar.Text
        End If
        frmFilm.interface_FormMode = _FormMode
        DoCenterPopupForm(frmFilm, Me)
        frmFilm.ShowDialog()

        If frmFilm.DialogResult = DialogResult.OK Then
            Dim intNewFilmID As Integer = frmFilm.interface_intFilmID
            ' The type is set first: a changed type clears title and year in its handler.
            _cbFilmType.Text = funcLocalFilmTypeText(frmFilm.interface_strFilmType)
            ' The titles of the returned type are loaded before the title is set, so the chosen
            ' title is one of the list items.
            subLocalFillFilmTitles(_cbFilmTitel, frmFilm.interface_strFilmType)
            ' Tag is set to the shown type. A later SelectedIndexChanged then sees no change and
            ' does not clear the film just taken over.
            _cbFilmType.Tag = _cbFilmType.Text
            _cbFilmTitel.Text = frmFilm.interface_strFilmNaam
            _cbFilmTitel.Tag = _cbFilmTitel.Text
            _txtFilmJaar.Text = frmFilm.interface_strFilmJaar
            ' The type box and the Edit button are enabled too, because a film is now linked.
            _cbFilmType.Enabled = True
            _cbFilmTitel.Enabled = True
            _txtFilmJaar.Enabled = True
            _btnFilmEdit.Enabled = True
            Return intNewFilmID
        End If
        ' A cancelled dialog returns the old ID unchanged, so the caller's assignment keeps the
        ' current film.
        Return _FilmID
    End Function

    Private Sub btnAlbumFilmAdd_Click(sender As Object, e As EventArgs) Handles btnAlbumFilmAdd.Click
        intAlbumFilmID = funcLocalEditFilm(enumFormMode.Add, intAlbumFilmID, cbAlbumFilmType, cbAlbumFilmTitel, txtAlbumFilmJaar, btnAlbumFilmEdit)
        OpmaakTabControlAlbum(tpgAlbumDetails.Name)
    End Sub

    Private Sub btnAlbumFilmEdit_Click(sender As Object, e As EventArgs) Handles btnAlbumFilmEdit.Click
        ' Edit needs a linked film. With ID 0 the click does nothing.
        If intAlbumFilmID = 0 Then Exit Sub
        intAlbumFilmID = funcLocalEditFilm(enumFormMode.Edit, intAlbumFilmID, cbAlbumFilmType, cbAlbumFilmTitel, txtAlbumFilmJaar, btnAlbumFilmEdit)
        OpmaakTabControlAlbum(tpgAlbumDetails.Name)
    End Sub

    Private Sub btnTrackFilmAdd_Click(sender As Object, e As EventArgs) Handles btnTrackFilmAdd.Click
        intTrackFilmID = funcLocalEditFilm(enumFormMode.Add, intTrackFilmID, cbTrackFilmType, cbTrackFilmTitel, txtTrackFilmJaar, btnTrackFilmEdit)
        OpmaakTabControlTrack(tpgDetails.Name)
    End Sub

    Private Sub btnTrackFilmEdit_Click(sender As Object, e As EventArgs) Handles btnTrackFilmEdit.Click
        ' Same guard for the track's film.
        If intTrackFilmID = 0 Then Exit Sub
        intTrackFilmID = funcLocalEditFilm(enumFormMode.Edit, intTrackFilmID, cbTrackFilmType, cbTrackFilmTitel, txtTrackFilmJaar, btnTrackFilmEdit)
        OpmaakTabControlTrack(tpgDetails.Name)
    End Sub

#End Region

#Region "Rich text: album and track info"

    Private Sub rtxtTrackInformatie_KeyDown(sender As Object, e As KeyEventArgs) Handles rtxtTrackInformatie.KeyDown
        ' Album and track send the same keys to one helper, each with its own toolbar controls.
        subLocalRTFKeyDown(e, rtxtTrackInformatie, tscbTrackFont, tscbTrackFontSize, tsbTrackBold, tsbTrackItalic, tsbTrackUnderline, tscpTrack)
    End Sub

    Private Sub rtxtAlbumInformatie_KeyDown(sender As Object, e As KeyEventArgs) Handles rtxtAlbumInformatie.KeyDown
        subLocalRTFKeyDown(e, rtxtAlbumInformatie, tscbAlbumFont, tscbAlbumFontSize, tsbAlbumBold, tsbAlbumItalic, tsbAlbumUnderline, tscpAlbum)
    End Sub

    ''' <summary>
    ''' Ctrl+B, Ctrl+I and Ctrl+U switch the style of the selection, Ctrl+Z and Ctrl+R undo and
    ''' redo.
    ''' </summary>
    Private Sub subLocalRTFKeyDown(e As KeyEventArgs, rtxtX As RichTextBox, tscbFont As ToolStripComboBox, tscbFontSize As ToolStripComboBox,
                                   tsbBold As ToolStripButton, tsbItalic As ToolStripButton, tsbUnderline As ToolStripButton,
                                   tscpX As OfficePickers.ColorPicker.ToolStripColorPicker)
        ' Modifiers must be exactly Control, so Ctrl+Shift or Ctrl+Alt with these letters is left
        ' to the box.
        If e.Modifiers <> Keys.Control Then Exit Sub
        Select Case e.KeyCode
            Case Keys.B
                ' SuppressKeyPress stops the key from also reaching the box as typed input.
                e.SuppressKeyPress = True
                DoRTFChangeFontStyle(rtxtX, tsbBold, tscbFontSize.Text, "ToBold")
            Case Keys.U
                e.SuppressKeyPress = True
                DoRTFChangeFontStyle(rtxtX, tsbUnderline, tscbFontSize.Text, "ToUnderline")
            Case Keys.I
                e.SuppressKeyPress = True
                DoRTFChangeFontStyle(rtxtX, tsbItalic, tscbFontSize.Text, "ToItalic")
            Case Keys.Z
                e.SuppressKeyPress = True
                DoRTFUndo(rtxtX)
                ' After undo or redo, the toolbar's font, size, style and colour are read again
                ' from the new selection.
                subReInitalizeRTF(rtxtX, tscbFont, tscbFontSize, tsbBold, tsbItalic, tsbUnderline, tscpX)
            Case Keys.R
                e.SuppressKeyPress = True
                DoRTFRedo(rtxtX)
                subReInitalizeRTF(rtxtX, tscbFont, tscbFontSize, tsbBold, tsbItalic, tsbUnderline, tscpX)
        End Select
    End Sub

    ''' <summary>
    ''' Album info uses one handler for Click and KeyUp, so moving the caret by mouse or keyboard
    ''' updates the toolbar and the undo and redo buttons.
    ''' </summary>
    Private Sub rtxtAlbumInformatie_Click(sender As Object, e As EventArgs) Handles rtxtAlbumInformatie.Click, rtxtAlbumInformatie.KeyUp
        subReInitalizeRTF(rtxtAlbumInformatie, tscbAlbumFont, tscbAlbumFontSize, tsbAlbumBold, tsbAlbumItalic, tsbAlbumUnderline, tscpAlbum)
        tsbAlbumUndo.Enabled = rtxtAlbumInformatie.CanUndo
        tsbAlbumRedo.Enabled = rtxtAlbumInformatie.CanRedo
    End Sub

    Private Sub rtxtTrackInformatie_KeyUp_UndoRedo(sender As Object, e As KeyEventArgs) Handles rtxtTrackInformatie.KeyUp
        ' Track info refreshes only undo and redo here when a key is released.
        tsbTrackUndo.Enabled = rtxtTrackInformatie.CanUndo
        tsbTrackRedo.Enabled = rtxtTrackInformatie.CanRedo
    End Sub

    Private Sub rtxtTrackInformatie_SelectionChanged(sender As Object, e As EventArgs) Handles rtxtTrackInformatie.SelectionChanged
        ' Cut, Copy and Delete need selected text. Paste and Select All are not governed by the
        ' selection.
        Dim blSelection As Boolean = rtxtTrackInformatie.SelectionLength > 0
        tsmiTrackTextEditKnippen.Enabled = blSelection
        tsmiTrackTextEditKopiëren.Enabled = blSelection
        tsmiTrackTextEditVerwijderen.Enabled = blSelection
        tsbTrackCut.Enabled = blSelection
        tsbTrackCopy.Enabled = blSelection
    End Sub

    Private Sub rtxtAlbumInformatie_SelectionChanged(sender As Object, e As EventArgs) Handles rtxtAlbumInformatie.SelectionChanged
        Dim blSelection As Boolean = rtxtAlbumInformatie.SelectionLength > 0
        tsmiAlbumTextEditKnippen.Enabled = blSelection
        tsmiAlbumTextEditKopiëren.Enabled = blSelection
        tsmiAlbumTextEditVerwijderen.Enabled = blSelection
        tsbAlbumCut.Enabled = blSelection
        tsbAlbumCopy.Enabled = blSelection
    End Sub

    ''' <summary>
    ''' Any change to track info counts as a modification, including text set by code.
    ''' </summary>
    Private Sub rtxtTrackInformatie_TextChanged(sender As Object, e As EventArgs) Handles rtxtTrackInformatie.TextChanged
        tsmiTrackTextEditAllesSelecteren.Enabled = rtxtTrackInformatie.TextLength > 0
        blTrackInformatieModified = True
        OpmaakTabControlTrack(tpgTrackinfo.Name)
    End Sub

    Private Sub rtxtAlbumInformatie_TextChanged(sender As Object, e As EventArgs) Handles rtxtAlbumInformatie.TextChanged
        tsmiAlbumTextEditAllesSelecteren.Enabled = rtxtAlbumInformatie.TextLength > 0
        ' Text loaded while blInitializingAlbumData is set does not count as a user edit, so it
        ' does not mark the album as modified.
        If blInitializingAlbumData = False Then blAlbumInfoModified = True
        ' Also raised while the designer code builds the form, before Load made the image list.
        If Not IsNothing(caicX) Then OpmaakTabControlAlbum(tpgAlbumInfo.Name)
    End Sub

    Private Sub rtxtTrackInformatie_Leave(sender As Object, e As EventArgs) Handles rtxtTrackInformatie.Leave
        ' Leaving the box restyles the track info tab too.
        OpmaakTabControlTrack(tpgTrackinfo.Name)
    End Sub

    Private Sub tsbAlbumUndo_Click(sender As Object, e As EventArgs) Handles tsbAlbumUndo.Click
        ' The toolbar is brought back in line with the restored text, and the buttons show whether
        ' more undo or redo is possible.
        DoRTFUndo(rtxtAlbumInformatie)
        subReInitalizeRTF(rtxtAlbumInformatie, tscbAlbumFont, tscbAlbumFontSize, tsbAlbumBold, tsbAlbumItalic, tsbAlbumUnderline, tscpAlbum)
        tsbAlbumUndo.Enabled = rtxtAlbumInformatie.CanUndo
        tsbAlbumRedo.Enabled = rtxtAlbumInformatie.CanRedo
    End Sub

    Private Sub tsbAlbumRedo_Click(sender As Object, e As EventArgs) Handles tsbAlbumRedo.Click
        DoRTFRedo(rtxtAlbumInformatie)
        subReInitalizeRTF(rtxtAlbumInformatie, tscbAlbumFont, tscbAlbumFontSize, tsbAlbumBold, tsbAlbumItalic, tsbAlbumUnderline, tscpAlbum)
        tsbAlbumUndo.Enabled = rtxtAlbumInformatie.CanUndo
        tsbAlbumRedo.Enabled = rtxtAlbumInformatie.CanRedo
    End Sub

    Private Sub tsbTrackUndo_Click(sender As Object, e As EventArgs) Handles tsbTrackUndo.Click
        ' Same sequence for the track's undo button.
        DoRTFUndo(rtxtTrackInformatie)
        subReInitalizeRTF(rtxtTrackInformatie, tscbTrackFont, tscbTrackFontSize, tsbTrackBold, tsbTrackItalic, tsbTrackUnderline, tscpTrack)
        tsbTrackUndo.Enabled = rtxtTrackInformatie.CanUndo
        tsbTrackRedo.Enabled = rtxtTrackInformatie.CanRedo
    End Sub

    Private Sub tsbTrackRedo_Click(sender As Object, e As EventArgs) Handles tsbTrackRedo.Click
        DoRTFRedo(rtxtTrackInformatie)
        subReInitalizeRTF(rtxtTrackInformatie, tscbTrackFont, tscbTrackFontSize, tsbTrackBold, tsbTrackItalic, tsbTrackUnderline, tscpTrack)
        tsbTrackUndo.Enabled = rtxtTrackInformatie.CanUndo
        tsbTrackRedo.Enabled = rtxtTrackInformatie.CanRedo
    End Sub

    Private Sub tsbTrackBold_Click(sender As Object, e As EventArgs) Handles tsbTrackBold.Click
        ' The bold button and the size box are passed along, so DoRTFChangeFontStyle knows the
        ' button and the size to keep.
        DoRTFChangeFontStyle(rtxtTrackInformatie, tsbTrackBold, tscbTrackFontSize.Text, "ToBold")
    End Sub

    Private Sub tsbTrackItalic_Click(sender As Object, e As EventArgs) Handles tsbTrackItalic.Click
        DoRTFChangeFontStyle(rtxtTrackInformatie, tsbTrackItalic, tscbTrackFontSize.Text, "ToItalic")
    End Sub

    Private Sub tsbTrackUnderline_Click(sender As Object, e As EventArgs) Handles tsbTrackUnderline.Click
        DoRTFChangeFontStyle(rtxtTrackInformatie, tsbTrackUnderline, tscbTrackFontSize.Text, "ToUnderline")
    End Sub

    Private Sub tsbTrackBullets_Click(sender As Object, e As EventArgs) Handles tsbTrackBullets.Click
        ' The indent is set before the bullet is switched on or off for the selected paragraphs.
        rtxtTrackInformatie.BulletIndent = 20
        rtxtTrackInformatie.SelectionBullet = Not rtxtTrackInformatie.SelectionBullet
    End Sub

    Private Sub tscbTrackFont_DropDownClosed(sender As Object, e As EventArgs) Handles tscbTrackFont.DropDownClosed, tscbTrackFontSize.DropDownClosed
        ' Both this form and Frm_000 show the wait cursor while the font is applied.
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        Dim sngFontSize As Single
        ' An empty or unreadable size falls back to 8, for example "" or "abc" gives 8.0, while
        ' "11" is used as it is.
        If Len(tscbTrackFontSize.Text) = 0 Then
            sngFontSize = 8
        ElseIf Single.TryParse(tscbTrackFontSize.Text, sngFontSize) = False Then
            sngFontSize = 8
        End If
        ' The whole Rtf of the box is replaced by the text funcRTFChangeFontOfSelectedText returns
        ' for the chosen font and size.
        rtxtTrackInformatie.Rtf = funcRTFChangeFontOfSelectedText(rtxtTrackInformatie, tscbTrackFont.Text, sngFontSize)
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub

    Private Sub tscpTrack_SelectedColorChanged(sender As Object, e As EventArgs) Handles tscpTrack.SelectedColorChanged
        ' Only the selection gets the picked colour.
        rtxtTrackInformatie.SelectionColor = tscpTrack.Color
    End Sub

    Private Sub tsmiAlbumTextEditKnippen_Click(sender As Object, e As EventArgs) Handles tsmiAlbumTextEditKnippen.Click
        rtxtAlbumInformatie.Cut()
    End Sub

    Private Sub tsmiAlbumTextEditKopiëren_Click(sender As Object, e As EventArgs) Handles tsmiAlbumTextEditKopiëren.Click
        rtxtAlbumInformatie.Copy()
    End Sub

    Private Sub tsmiAlbumTextEditPlakken_Click(sender As Object, e As EventArgs) Handles tsmiAlbumTextEditPlakken.Click
        subLocalDoPasteText(rtxtAlbumInformatie)
    End Sub

    Private Sub tsmiAlbumTextEditVerwijderen_Click(sender As Object, e As EventArgs) Handles tsmiAlbumTextEditVerwijderen.Click
        ' Setting SelectedRtf to an empty string removes the selection without going through the
        ' clipboard.
        rtxtAlbumInformatie.SelectedRtf = ""
    End Sub

    Private Sub tsmiAlbumTextEditAllesSelecteren_Click(sender As Object, e As EventArgs) Handles tsmiAlbumTextEditAllesSelecteren.Click
        ' Select All works on the entire album text.
        rtxtAlbumInformatie.SelectAll()
    End Sub

#End Region

#Region "Audio fragments"

    ''' <summary>
    ''' Buttons along the bottom right of the tab, the list above them.
    ''' </summary>
    Sub subLocalUpdateLayoutAudioFragmenten()
        Const intGlobalX As Int16 = 5
        Const intGlobalY As Int16 = 5

        ' Delete sits in the bottom-right corner of the panel, 5 pixels in. With a 400 × 300
        ' client area and a 75 × 23 button, Top = 300 − 5 − 23 = 272 and Left = 400 − 5 − 75 =
        ' 320.
        btnAudioFragmentVerwijderen.Top = pnlAudioFragment.ClientSize.Height - intGlobalY - btnAudioFragmentVerwijderen.Height
        btnAudioFragmentVerwijderen.Left = pnlAudioFragment.ClientSize.Width - intGlobalX - btnAudioFragmentVerwijderen.Width
        btnAudioFragmentToevoegen.Top = btnAudioFragmentVerwijderen.Top
        ' Add and Play line up to the left of Delete, each 5 pixels apart, on the same top.
        btnAudioFragmentToevoegen.Left = btnAudioFragmentVerwijderen.Left - intGlobalX - btnAudioFragmentToevoegen.Width
        btnAudioFragmentAfspelen.Top = btnAudioFragmentVerwijderen.Top
        btnAudioFragmentAfspelen.Left = btnAudioFragmentToevoegen.Left - intGlobalX - btnAudioFragmentAfspelen.Width
        lstvAudioFragmenten.Top = intGlobalY
        lstvAudioFragmenten.Left = intGlobalX
        ' The list fills the space above the buttons with a 5-pixel gap. In the example its height
        ' is 272 − 5 − 5 = 262.
        lstvAudioFragmenten.Height = btnAudioFragmentVerwijderen.Top - intGlobalY - lstvAudioFragmenten.Top
        lstvAudioFragmenten.Width = pnlAudioFragment.ClientSize.Width - intGlobalX - lstvAudioFragmenten.Left
        subAdjustColumnWidthsOfListviews(lstvAudioFragmenten)

        ' Delete and Play are enabled only while the list holds at least one fragment.
        btnAudioFragmentVerwijderen.Enabled = lstvAudioFragmenten.Items.Count > 0
        btnAudioFragmentAfspelen.Enabled = lstvAudioFragmenten.Items.Count > 0
    End Sub

    ''' <summary>
    ''' Adds audio files from the audio fragment folder to the list of the track; saved with the
    ''' track (subLocalSaveAudioFragmenten).
    ''' </summary>
    Sub subLocalAddAudioFragment()
        ' Fragments are stored relative to this folder, so nothing can be added without one.
        If strGlobalFoldersAudioSnippets = "" Then
            'Geen folder audio fragmenten aangemaakt/geselecteerd.
            ErrorHandling(30165, Me.Text, Me, "")
            Exit Sub
        End If

        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.InitialDirectory = strGlobalFoldersAudioSnippets
        OpenFileDialog1.Filter = "wave files (*.wav)|*.wav|mp3 files (*.mp3)|*.mp3|All files (*.*)|*.*"
        ' FilterIndex counts from 1, so 3 selects "All files".
        OpenFileDialog1.FilterIndex = 3
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            For Each strFile As String In OpenFileDialog1.FileNames
                ' Each file's folder must be a program folder of kind "AUDIO_FRAGMENT". Files
                ' elsewhere are refused one at a time with an error, and the rest are still
                ' handled.
                If DoCheckIfFolderIsAppFolder(ReturnUniformPad(Path.GetDirectoryName(strFile)), "AUDIO_FRAGMENT") Then
                    ' funcBassNetCheckAudioFile must accept the file as audio before it is listed.
                    If funcBassNetCheckAudioFile(strFile) Then
                        ' Mid cuts off the folder prefix. With folder "D:\Snip\" (8 characters),
                        ' "D:\Snip\a\x.wav" becomes "a\x.wav", and that relative path is what is
                        ' stored and compared.
                        Dim strRelativePath As String = Mid(strFile, Len(strGlobalFoldersAudioSnippets) + 1)
                        Dim blAlreadyAdded As Boolean = False
                        ' Duplicates are found by comparing relative paths as exact strings, case
                        ' included.
                        For Each lvwX As ListViewItem In lstvAudioFragmenten.Items
                            If CStr(lvwX.Tag) = strRelativePath Then blAlreadyAdded = True
                        Next
                        If blAlreadyAdded = False Then
                            Dim lvwItem As New ListViewItem
                            lvwItem.ImageKey = "AudioFile"
                            lvwItem.Text = Path.GetFileName(strFile)
                            lvwItem.Tag = strRelativePath
                            lvwItem.SubItems.Add("")
                            lstvAudioFragmenten.Items.Add(lvwItem)
                            blAudioFragmentModified = True
                        Else
                            ErrorHandling(30167, Me.Text, Me, "")
                        End If
                    Else
                        ErrorHandling(30009, Me.Text, Me, "")
                    End If
                Else
                    ErrorHandling(30030, Me.Text, Me, "")
                End If
            Next
            ' The rows are recoloured once, after the whole selection has been added.
            InitializeBackGroundColorForListview(lstvAudioFragmenten)
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected fragments; their files are kept in myDeletedAudioFragmenten so that
    ''' saving the track deletes them from TBL_029.
    ''' </summary>
    Sub subLocalDeleteSelectedAudioFragment()
        Dim X As Integer = 0
        ' The scan skips the paths already queued for deletion so the new ones are appended after
        ' them. In VB, a Nothing slot compares equal to "", so unused slots end the scan.
        Do While myDeletedAudioFragmenten(X) <> ""
            X += 1
        Loop
        For Each MyItem As ListViewItem In lstvAudioFragmenten.SelectedItems
            ' Each removed item's relative path takes the next free slot. The file itself stays on
            ' disk.
            myDeletedAudioFragmenten(X) = CStr(MyItem.Tag)
            MyItem.Remove()
            X += 1
            blAudioFragmentModified = True
        Next
    End Sub

    Sub subLocalPlayAudioFragment()
        ' Exactly one fragment must be selected. None or several give the same error.
        If lstvAudioFragmenten.SelectedItems.Count <> 1 Then
            'Er is geen audio fragment geselecteerd.
            ErrorHandling(30157, Me.Text, Me, "")
            Exit Sub
        End If

        ' The absolute path is the snippet folder plus the stored relative path, so the folder
        ' setting and the stored paths must match.
        Dim strFile As String = strGlobalFoldersAudioSnippets & CStr(lstvAudioFragmenten.SelectedItems(0).Tag)
        If CheckFileExistence(strFile) = False Then
            ErrorHandling(30043, Me.Text, Me, "")
            Exit Sub
        End If

        ' An open Frm_013 is found by its form Name and reused, so only one player is used.
        frmAudioPlayer = Nothing
        For Each frm As Form In Application.OpenForms
            If frm.Name = "Frm_013" Then frmAudioPlayer = CType(frm, Frm_013)
        Next

        Dim lstPlaylist As New List(Of Frm_013.classPlaylistItem)
        Dim ClassPlaylist As New Frm_013.classPlaylistItem
        ClassPlaylist.TrackID = 0
        ClassPlaylist.FileName = strFile
        ' The playlist holds only this file, with TrackID 0.
        lstPlaylist.Add(ClassPlaylist)

        If Not IsNothing(frmAudioPlayer) Then
            ' An open player gets the new playlist and StartUp(False). A new player becomes an MDI
            ' child of Frm_000 and is started with StartUp(True) after it is shown.
            frmAudioPlayer.interface_ListPlaylistItems = lstPlaylist
            frmAudioPlayer.StartUp(False)
        Else
            frmAudioPlayer = New Frm_013
            frmAudioPlayer.interface_ListPlaylistItems = lstPlaylist
            frmAudioPlayer.MdiParent = Frm_000
            frmAudioPlayer.Show()
            frmAudioPlayer.StartUp(True)
        End If
    End Sub

#End Region

#Region "Image gallery"

    ''' <summary>
    ''' Makes as many picture boxes (named 1..n) with a label under each (txt1..txtn) as fit on the
    ''' images tab between the Previous and Next buttons.
    ''' </summary>
    Sub subLocalCreateImageGalleryContainers()
        Const intImageSize As Integer = 120
        Const intSpacing As Integer = 10

        btnAlbumImagePrevious.Left = intSpacing
        ' The Previous button is centred vertically on the 120-pixel picture row.
        btnAlbumImagePrevious.Top = intSpacing + (intImageSize - btnAlbumImagePrevious.Height) \ 2
        Dim intLeftStart As Integer = btnAlbumImagePrevious.Right + intSpacing
        ' The width is what is left between Previous and Next. Take a tab 800 pixels wide with
        ' 30-pixel buttons: the start is 10 + 30 + 10 = 50 and the width left is 800 − 50 − 30 −
        ' 20 = 700.
        Dim intAvailable As Integer = tpgImages.ClientSize.Width - intLeftStart - btnAlbumImageNext.Width - 2 * intSpacing
        ' Each picture takes 130 pixels with its gap, but the last needs no gap after it. (700 +
        ' 10) \ 130 = 5 pictures, and Max keeps at least one on a narrow tab.
        Dim intCount As Integer = Math.Max(1, (intAvailable + intSpacing) \ (intImageSize + intSpacing))

        For intX As Integer = 1 To intCount
            Dim pb As New PictureBox
            pb.Name = CStr(intX)
            pb.Size = New Size(intImageSize, intImageSize)
            pb.Location = New Point(intLeftStart + (intX - 1) * (intImageSize + intSpacing), intSpacing)
            pb.BorderStyle = BorderStyle.FixedSingle
            pb.SizeMode = PictureBoxSizeMode.Zoom
            ' All picture boxes share one context menu. MouseEnter records which box the menu acts
            ' on.
            pb.ContextMenuStrip = cmsImageCollection
            ' The boxes are created hidden, and subLocalGetAlbumImageCollection shows those that
            ' get an image.
            pb.Visible = False
            AddHandler pb.MouseEnter, AddressOf pb_MouseEnter
            AddHandler pb.MouseDoubleClick, AddressOf pb_MouseDoubleClick
            tpgImages.Controls.Add(pb)

            Dim lbl As New cstmAlbumImageLabel
            lbl.Name = "txt" & intX
            lbl.ID = intX
            ' Labels take at most 17 characters, and each label's edits are written into its image
            ' by txt_Validated.
            lbl.MaxLength = 17
            lbl.Width = intImageSize
            lbl.Location = New Point(pb.Left, pb.Bottom + 4)
            lbl.Visible = False
            AddHandler lbl.Validated, AddressOf txt_Validated
            tpgImages.Controls.Add(lbl)
        Next

        ' Next is placed right after the last picture, at 50 + 5 × 130 = 700 in the example.
        btnAlbumImageNext.Left = intLeftStart + intCount * (intImageSize + intSpacing)
        btnAlbumImageNext.Top = btnAlbumImagePrevious.Top
    End Sub

    Sub subLocalDisposeImageGalleryContainers()
        Dim lstRemove As New List(Of Control)
        ' The controls are collected first and removed afterwards, because removing them inside
        ' the For Each would change the collection being enumerated. GetType Is matches the exact
        ' type only.
        For Each ctrl As Control In tpgImages.Controls
            If ctrl.GetType Is GetType(PictureBox) Or ctrl.GetType Is GetType(cstmAlbumImageLabel) Then lstRemove.Add(ctrl)
        Next
        For Each ctrl As Control In lstRemove
            tpgImages.Controls.Remove(ctrl)
            ' Dispose frees each removed control. Removing it from the tab alone would not.
            ctrl.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Reads the image collection of the album (with one "new image" placeholder at the end) once,
    ''' and again only when an album with another collection is chosen, so edits in memory are kept. With _CollectionOnly the gallery is not
    ''' filled (it may not exist yet); otherwise the picture boxes show the images from
    ''' intImageGalleryOffset on.
    ''' </summary>
    Sub subLocalGetAlbumImageCollection(_CollectionOnly As Boolean)

        ' The collection is read when there is none yet, or when the album now points to another
        ' collection ID. Otherwise the collection in memory, with its unsaved edits, is kept.
        If IsNothing(caicX) OrElse IsNothing(caicX.lstAlbumImages) OrElse (intImageCollectionID <> 0 AndAlso caicX.ImageCollectionID <> intImageCollectionID) Then
            If intImageCollectionID <> 0 Then
                caicX = funcGetAlbumImageCollection(intImageCollectionID, blConnectStatus, pub_DB_Server_Type)
            Else
                caicX = New class_AlbumImageCollection
            End If
            ' A failed read or a collection ID of 0 both end with an empty collection that carries
            ' the current ID.
            If IsNothing(caicX) Then caicX = New class_AlbumImageCollection
            caicX.ImageCollectionID = intImageCollectionID
            If IsNothing(caicX.lstAlbumImages) Then caicX.lstAlbumImages = New List(Of class_AlbumImage)
            ' At most one placeholder is added, and only when none exists, so repeated reads never
            ' stack placeholders.
            If Not caicX.lstAlbumImages.Exists(Function(x) x.IsResourceImage = True) Then
                caicX.lstAlbumImages.Add(funcLocalNewPlaceholderImage())
            End If
            ' A newly read collection starts at its first image.
            intImageGalleryOffset = 0
        End If

        If _CollectionOnly = True Then Exit Sub

        ' Images marked Deleted stay in the list for saving but are never shown.
        Dim lstVisible As List(Of class_AlbumImage) = caicX.lstAlbumImages.FindAll(Function(x) x.DatabaseAction <> enumDatabaseAction.Deleted)
        Dim intCount As Integer = 0
        For Each ctrl As Control In tpgImages.Controls
            If ctrl.GetType Is GetType(PictureBox) Then intCount += 1
        Next
        ' The offset is clamped so the last window is full. With 7 visible images and 5 boxes the
        ' highest offset is 2, so an offset of 4 becomes 2.
        If intImageGalleryOffset > Math.Max(0, lstVisible.Count - intCount) Then intImageGalleryOffset = Math.Max(0, lstVisible.Count - intCount)
        If intImageGalleryOffset < 0 Then intImageGalleryOffset = 0

        For intX As Int16 = 1 To CShort(intCount)
            Dim pb As PictureBox = funcGetImageCollectionPicturebox(intX, tpgImages)
            Dim lbl As cstmAlbumImageLabel = funcGetImageCollectionLabel(intX, tpgImages)
            ' Box n shows visible image offset + n − 1. Boxes past the end of the list are hidden.
            Dim intIndex As Integer = intImageGalleryOffset + intX - 1
            If intIndex < lstVisible.Count Then
                Dim ami As class_AlbumImage = lstVisible(intIndex)
                ' The old image is cleared first so a failed load does not leave the previous
                ' picture in the box.
                pb.Image = Nothing
                subPopulatePicturebox(pb, ami, strHDAPath)
                pb.Tag = ami
                lbl.Tag = ami
                subSetImageCollectionTextbox(lbl, ami.IsMainImage)
                ' The placeholder's label is fixed text and read-only, so it cannot be given a
                ' name.
                If ami.IsResourceImage = True Then
                    lbl.Text = "* Nieuwe afbeelding *"
                    lbl.ReadOnly = True
                Else
                    If NZ_str(ami.Label, "").Length = 0 Then
                        ' An unnamed image gets its 1-based position in the full list, deleted
                        ' entries included. The third entry shows "Afbeelding 3".
                        lbl.Text = "Afbeelding " & (caicX.lstAlbumImages.FindIndex(Function(y) y Is ami) + 1)
                    Else
                        lbl.Text = ami.Label
                    End If
                    ' TextOld is the baseline that txt_Validated compares against to see whether
                    ' the label was edited.
                    lbl.TextOld = lbl.Text
                    lbl.ReadOnly = False
                End If
                pb.Visible = True
                lbl.Visible = True
            Else
                pb.Visible = False
                lbl.Visible = False
            End If
        Next

        ' Previous needs an offset above 0, and Next needs visible images beyond the last box.
        btnAlbumImagePrevious.Enabled = intImageGalleryOffset > 0
        btnAlbumImageNext.Enabled = intImageGalleryOffset + intCount < lstVisible.Count
    End Sub

    Private Function funcLocalNewPlaceholderImage() As class_AlbumImage
        Dim ami As New class_AlbumImage
        ' ID -1 and IsResourceImage mark the placeholder. Every other path tests IsResourceImage
        ' to tell it apart from a real image.
        ami.ImageID = -1
        ami.ImageName = ""
        ami.IsMainImage = False
        ami.IsResourceImage = True
        ami.Label = ""
        ami.DatabaseAction = enumDatabaseAction.NotModified
        Return ami
    End Function

    Sub subLocalAlbumImageBack()
        ' Back stops at 0. Forward is not bounded here, but the clamp in
        ' subLocalGetAlbumImageCollection keeps the offset in range.
        If intImageGalleryOffset > 0 Then intImageGalleryOffset -= 1
        subLocalGetAlbumImageCollection(False)
    End Sub

    Sub subLocalAlbumImageForward()
        intImageGalleryOffset += 1
        subLocalGetAlbumImageCollection(False)
    End Sub

    Private Sub btnAlbumImagePrevious_Click(sender As Object, e As EventArgs) Handles btnAlbumImagePrevious.Click
        subLocalAlbumImageBack()
    End Sub

    Private Sub btnAlbumImageNext_Click(sender As Object, e As EventArgs) Handles btnAlbumImageNext.Click
        subLocalAlbumImageForward()
    End Sub

    Private Sub pb_MouseEnter(sender As Object, e As EventArgs)
        ' The context menu acts on the picture box it was opened over.
        cmsImageCollection.Tag = CType(sender, PictureBox)
    End Sub

    Private Sub pb_MouseDoubleClick(sender As Object, e As MouseEventArgs)
        ' Hidden or empty boxes have no image in Tag, and the double-click is then ignored.
        Dim ami As class_AlbumImage = TryCast(CType(sender, PictureBox).Tag, class_AlbumImage)
        If IsNothing(ami) Then Exit Sub
        cmsImageCollection.Tag = CType(sender, PictureBox)
        ' Double-clicking the placeholder adds images, and double-clicking a real image shows it
        ' at full size.
        If ami.IsResourceImage = True Then
            subLocalImageCollectionAdd()
        Else
            subLocalImageCollectionShow()
        End If
    End Sub

    Private Sub txt_Validated(sender As Object, e As EventArgs)
        Dim lbl As cstmAlbumImageLabel = CType(sender, cstmAlbumImageLabel)
        ' Only a real edit is stored, and the placeholder's fixed text never is.
        If lbl.TextOld <> lbl.Text And lbl.Text <> "* Nieuwe afbeelding *" Then
            lbl.Text = DoDeleteHaakje(lbl.Text)
            Dim ami As class_AlbumImage = TryCast(lbl.Tag, class_AlbumImage)
            If Not IsNothing(ami) Then
                ami.Label = lbl.Text
                ' Created and Deleted images keep their state. Only an unmodified image becomes
                ' Updated, so saving writes the new label.
                If ami.DatabaseAction = enumDatabaseAction.NotModified Then ami.DatabaseAction = enumDatabaseAction.Updated
            End If
            lbl.TextOld = lbl.Text
        End If
    End Sub

    Private Sub cmsImageCollection_Opening(sender As Object, e As CancelEventArgs) Handles cmsImageCollection.Opening
        Dim pb As PictureBox = TryCast(cmsImageCollection.Tag, PictureBox)
        ' The menu does not open over a box without an image.
        If IsNothing(pb) OrElse IsNothing(TryCast(pb.Tag, class_AlbumImage)) Then
            e.Cancel = True
            Exit Sub
        End If
        Dim ami As class_AlbumImage = CType(pb.Tag, class_AlbumImage)

        ' The main image cannot be made main again, and the placeholder offers only Add. Any other
        ' image offers every action except Add.
        If ami.IsMainImage = True Then
            tsmiImageCollectionSetAsMainImage.Enabled = False
            tsmiImageCollectionAdd.Enabled = False
            tsmiImageCollectionDelete.Enabled = True
            tsmiImageCollectionShow.Enabled = True
        ElseIf ami.IsResourceImage = True Then
            tsmiImageCollectionSetAsMainImage.Enabled = False
            tsmiImageCollectionAdd.Enabled = True
            tsmiImageCollectionDelete.Enabled = False
            tsmiImageCollectionShow.Enabled = False
        Else
            tsmiImageCollectionSetAsMainImage.Enabled = True
            tsmiImageCollectionAdd.Enabled = False
            tsmiImageCollectionDelete.Enabled = True
            tsmiImageCollectionShow.Enabled = True
        End If
    End Sub

    Private Sub tsmiImageCollectionSetAsMainImage_Click(sender As Object, e As EventArgs) Handles tsmiImageCollectionSetAsMainImage.Click
        Dim pb As PictureBox = TryCast(cmsImageCollection.Tag, PictureBox)
        If IsNothing(pb) Then Exit Sub
        Dim amiNew As class_AlbumImage = CType(pb.Tag, class_AlbumImage)

        ' Every other main image loses the flag, so the collection keeps one main image.
        For Each ami As class_AlbumImage In caicX.lstAlbumImages
            If ami.IsMainImage = True And Not ami Is amiNew Then
                ami.IsMainImage = False
                ' An image that is not yet saved stays Created, so saving still inserts it rather
                ' than updating it.
                If ami.DatabaseAction <> enumDatabaseAction.Created Then ami.DatabaseAction = enumDatabaseAction.Updated
            End If
        Next
        amiNew.IsMainImage = True
        If amiNew.DatabaseAction <> enumDatabaseAction.Created Then amiNew.DatabaseAction = enumDatabaseAction.Updated

        ' The gallery is redrawn so the labels show the new main image.
        subLocalGetAlbumImageCollection(False)
        OpmaakTabControlAlbum(tpgImages.Name)
    End Sub

    Private Sub tsmiImageCollectionAdd_Click(sender As Object, e As EventArgs) Handles tsmiImageCollectionAdd.Click
        subLocalImageCollectionAdd()
    End Sub

    ''' <summary>
    ''' Copies the chosen image files under a new name into the album cover folder and adds them
    ''' to the collection; the first real image becomes the main image.
    ''' </summary>
    Sub subLocalImageCollectionAdd()
        ' New images are copied into this folder, so it must be set and must exist.
        If NZ_str(strGlobalFolderAlbumCover, "").Length = 0 OrElse CheckFolderExistence(strGlobalFolderAlbumCover) = False Then
            ErrorHandling(30165, Me.Text, Me, "")
            Exit Sub
        End If

        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Afbeeldingen (*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        ' The placeholder is taken out before adding and put back afterwards, so it is always the
        ' last item.
        caicX.lstAlbumImages.RemoveAll(Function(x) x.IsResourceImage = True)

        For Each strFile As String In OpenFileDialog1.FileNames
            Dim ami As New class_AlbumImage
            ami.ImageID = 0
            ' funcCopyImageToAlbumCoverFolder copies the file, and its return value is kept as the
            ' image name.
            ami.ImageName = funcCopyImageToAlbumCoverFolder(strFile)
            ' An image becomes main only when the collection holds no image that is not Deleted.
            ' In an empty collection the first chosen file becomes main, and the files after it do
            ' not.
            ami.IsMainImage = Not caicX.lstAlbumImages.Exists(Function(x) x.DatabaseAction <> enumDatabaseAction.Deleted)
            ami.IsResourceImage = False
            ami.Label = ""
            ' Created images get ID 0 until they are saved.
            ami.DatabaseAction = enumDatabaseAction.Created
            caicX.lstAlbumImages.Add(ami)
        Next
        caicX.lstAlbumImages.Add(funcLocalNewPlaceholderImage())

        subLocalGetAlbumImageCollection(False)
        OpmaakTabControlAlbum(tpgImages.Name)
    End Sub

    ''' <summary>
    ''' A stored image is marked Deleted (removed on saving, subSaveAlbumImageCollection); an image
    ''' added in this session is dropped from the collection.
    ''' </summary>
    Private Sub tsmiImageCollectionDelete_Click(sender As Object, e As EventArgs) Handles tsmiImageCollectionDelete.Click
        Dim pb As PictureBox = TryCast(cmsImageCollection.Tag, PictureBox)
        If IsNothing(pb) Then Exit Sub
        Dim ami As class_AlbumImage = CType(pb.Tag, class_AlbumImage)
        If ami.IsResourceImage = True Then Exit Sub

        ' An image added in this session was never stored, so it is dropped at once. A stored
        ' image is only marked Deleted.
        If ami.DatabaseAction = enumDatabaseAction.Created Then
            caicX.lstAlbumImages.Remove(ami)
        Else
            ami.DatabaseAction = enumDatabaseAction.Deleted
        End If

        subLocalGetAlbumImageCollection(False)
        OpmaakTabControlAlbum(tpgImages.Name)
    End Sub

    Private Sub tsmiImageCollectionShow_Click(sender As Object, e As EventArgs) Handles tsmiImageCollectionShow.Click
        subLocalImageCollectionShow()
    End Sub

    ''' <summary>
    ''' Shows the image of the picture box the menu was opened on at full size in a window of its
    ''' own.
    ''' </summary>
    Sub subLocalImageCollectionShow()
        Dim pb As PictureBox = TryCast(cmsImageCollection.Tag, PictureBox)
        ' Nothing is shown when the box has no image.
        If IsNothing(pb) OrElse IsNothing(pb.Image) Then Exit Sub

        Dim frmImage As New Form
        Dim pbLarge As New PictureBox
        Dim rctScreen As Rectangle = Screen.FromControl(Me).WorkingArea
        frmImage.Text = strFormTitle
        frmImage.StartPosition = FormStartPosition.CenterScreen
        frmImage.ShowInTaskbar = False
        ' The window fits the image but stays within the screen's working area, with margins of 40
        ' and 60 pixels. A 3000 × 2000 image on a 1920 × 1040 area gives 1880 × 980, and a 500 ×
        ' 400 image keeps its own size.
        frmImage.ClientSize = New Size(Math.Min(pb.Image.Width, rctScreen.Width - 40), Math.Min(pb.Image.Height, rctScreen.Height - 60))
        pbLarge.Dock = DockStyle.Fill
        pbLarge.SizeMode = PictureBoxSizeMode.Zoom
        pbLarge.Image = pb.Image
        frmImage.Controls.Add(pbLarge)
        ' The window is modal to this form and is disposed as soon as it closes.
        frmImage.ShowDialog(Me)
        frmImage.Dispose()
    End Sub

#End Region

End Class
