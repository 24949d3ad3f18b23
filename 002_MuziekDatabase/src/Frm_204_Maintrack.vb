' Event handlers of the track page of Frm_204 that turn text typed into the title, version,
' composer and cover boxes into database IDs held in the form's fields, and that can copy a whole
' set of track data from another track. Each autocomplete box uses its Tag as shared state. Enter
' reloads the suggestion list when Tag is "do_refresh" and then stores the current text in Tag.
' Validating compares Text with that stored value to decide whether to do nothing, rename the
' existing record, adopt a match or create a new record. Handlers that create or rename a record
' set Tag back to "do_refresh" so the next Enter reloads the list. After the title is validated,
' other tracks with the same title and artist IDs can be offered in Frm_210, and the chosen one's
' values, including its credits, are merged into this form.
Imports System.ComponentModel
Imports System.Data.Odbc
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_204
    Inherits Form

    ''' <summary>
    ''' Runs after the title box has been validated. When copying is switched on, it looks for other
    ''' TBL_503 rows with the same title and artist IDs. If Frm_210 then closes with OK, it
    ''' overwrites this form's track fields with the chosen values.
    ''' </summary>
    Private Sub txtTrackTitle_Validated(sender As Object, e As EventArgs) Handles txtTrackTitle.Validated
        Dim tvNode As New TreeNode

        ' blGlobalWACCopyTrackData gates the whole copy step; when it is False, only the final
        ' CausesValidation reset below runs.
        If blGlobalWACCopyTrackData Then
            Dim strSQL As String
            Dim qryOutputDataSet As New mod_Query.qryOutputDataSet
            ' Inner joins tie each TBL_503 row to its artist, title and genre, so a row missing
            ' any of those is left out. The composer (left join) and the TBL_113 value (right join
            ' from TBL_113 onto the rest) may be null. The filter keeps rows sharing
            ' intTrackTitelID and intTrackArtiestID but drops intTrackID itself. For example,
            ' title 12, artist 7 and track 30 return every other track of artist 7 with title 12.
            strSQL = "SELECT TBL_503.TRACK_ID, " &
                "TBL_503.TITEL_ID, " &
                "TBL_503.ARTIEST_ID, " &
                "TBL_101.ARTIEST, " &
                "TBL_102.TITEL, " &
                "TBL_503.ALBUM_ID, " &
                "TBL_103.COMPONIST, " &
                "TBL_104.GENRE, " &
                "TBL_503.GENRE_ID, " &
                "TBL_503.UITVOERING_ID, " &
                "TBL_113.UITVOERING " &
                "FROM TBL_113 RIGHT JOIN " &
                    "(TBL_104 INNER JOIN " &
                        "(TBL_102 INNER JOIN " &
                            "(TBL_101 INNER JOIN " &
                                "(TBL_503 LEFT JOIN TBL_103 ON " &
                                "TBL_503.COMPONIST_ID = TBL_103.COMPONIST_ID) " &
                                "ON TBL_101.ARTIEST_ID = TBL_503.ARTIEST_ID) " &
                          "ON TBL_102.TITEL_ID = TBL_503.TITEL_ID) " &
                      "ON TBL_104.GENRE_ID = TBL_503.GENRE_ID) " &
                "ON TBL_113.UITVOERING_ID = TBL_503.UITVOERING_ID " &
                "WHERE TBL_503.TITEL_ID = " & intTrackTitelID.ToString & " AND TBL_503.ARTIEST_ID = " & intTrackArtiestID.ToString & " AND TBL_503.TRACK_ID <> " & intTrackID.ToString

            ' The last argument names this handler as the caller, passed along with the connection
            ' status and server type.
            qryOutputDataSet = mod_Query.qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Frm_204.txtTrackTitle.Validated")

            ' With no matching rows the dialog is never shown and the form stays unchanged.
            If qryOutputDataSet.dsResults.Tables(0).Rows.Count > 0 Then
                ' Frm_210 receives the current IDs, the result set and this form, and hands back
                ' the chosen values through its interface_ properties.
                Dim Frm As New Frm_210
                With Frm
                    .interface_intArtiestID = intTrackArtiestID
                    .interface_intTitelID = intTrackTitelID
                    .interface_intCurrentTrackID = intTrackID
                    .interface_DataSet = qryOutputDataSet.dsResults
                    .interface_frmCallingForm = Me
                End With

                ns_Functions.DoCenterPopupForm(Frm, Me)

                Frm.ShowDialog()

                ' Any result other than OK leaves every field of this form as it was.
                If Frm.DialogResult = DialogResult.OK Then

                    ' The IDs are replaced together with the box text, so the stored IDs and the
                    ' visible names change as a pair.
                    intTrackArtiestID = Frm.interface_intArtiestID
                    txtTrackArtist.Text = Frm.interface_strArtist

                    intTrackTitelID = Frm.interface_intTitelID
                    txtTrackTitle.Text = Frm.interface_strTitle

                    intTrackComponistID = Frm.interface_intComponistID
                    ' Composer and genre come back only as IDs, and their names are read from the
                    ' database. For txtTrackComposer, the "do_refresh" Tag makes the next Enter
                    ' reload the list and store the copied name as the baseline that Validating
                    ' compares against.
                    txtTrackComposer.Text = GetComponist(intTrackComponistID, pub_DB_Server_Type)
                    txtTrackComposer.Tag = "do_refresh"

                    intTrackGenreID = Frm.interface_intGenreID
                    txtTrackGenre.Text = GetGenre(intTrackGenreID, pub_DB_Server_Type)
                    txtTrackGenre.Tag = "do_refresh"

                    txtTrackJaar.Text = Frm.interface_strTrackJaar
                    txtTrackTrefwoord.Text = Frm.interface_strTrefwoord
                    ' txtTrackUitvoering gets only the text. Its Tag is flagged so that
                    ' txtTrackUitvoering_Enter reloads the list and adopts this text as the
                    ' baseline.
                    txtTrackUitvoering.Text = Frm.interface_strUitvoering
                    txtTrackUitvoering.Tag = "do_refresh"

                    chkTrackCover.Checked = Frm.interface_blCover
                    chkTrackNieuweVersie.Checked = Frm.interface_blOrigineleUitvoering
                    ' The cover fields are enabled when either check box is set. Otherwise they
                    ' are disabled and cleared, and both cover IDs are reset to 0, so no earlier
                    ' cover artist or title stays attached.
                    If chkTrackCover.Checked Or chkTrackNieuweVersie.Checked Then
                        txtTrackCoverArtist.Enabled = True
                        ' Cover artist and title names are looked up from the copied IDs rather
                        ' than taken as text.
                        intCoverArtiestID = Frm.interface_intCoverArtiestID
                        txtTrackCoverArtist.Text = GetArtiest(intCoverArtiestID, pub_DB_Server_Type)
                        txtTrackCoverArtist.Tag = "do_refresh"

                        txtTrackCoverTitle.Enabled = True
                        txtTrackCoverTitle.Tag = "do_refresh"
                        intCoverTitelID = Frm.interface_intCoverTitelID
                        txtTrackCoverTitle.Text = GetTitel(intCoverTitelID, pub_DB_Server_Type)

                        txtTrackCoverJaar.Enabled = True
                        txtTrackCoverJaar.Text = Frm.interface_strCoverJaar
                    Else
                        txtTrackCoverArtist.Enabled = False
                        intCoverArtiestID = 0
                        txtTrackCoverArtist.Text = ""
                        txtTrackCoverArtist.Tag = ""

                        txtTrackCoverTitle.Enabled = False
                        intCoverTitelID = 0
                        txtTrackCoverTitle.Text = ""
                        txtTrackCoverTitle.Tag = ""

                        txtTrackCoverJaar.Enabled = False
                        txtTrackCoverJaar.Text = ""
                    End If
                    ' The date box follows the copied flag: it is enabled and filled only when the
                    ' flag is set, and emptied and disabled otherwise.
                    If Frm.interface_blEigenSchijf Then
                        chkTrackEigenSchijf.Checked = True
                        txtTrackEigenSchijfDatum.Enabled = True
                        txtTrackEigenSchijfDatum.Text = Frm.interface_strEigenSchijfDatum
                    Else
                        chkTrackEigenSchijf.Checked = False
                        txtTrackEigenSchijfDatum.Text = ""
                        txtTrackEigenSchijfDatum.Enabled = False
                    End If

                    ' intTrackFilmID is always overwritten, but the film boxes change only when
                    ' the copied ID is nonzero. With 0, the boxes keep whatever they showed.
                    intTrackFilmID = Frm.interface_FilmData.intFilmID
                    If intTrackFilmID <> 0 Then
                        If Not cbTrackFilmType.Text = Frm.interface_FilmData.strFilmType Then cbTrackFilmType.Text = Frm.interface_FilmData.strFilmType
                        cbTrackFilmTitel.Text = Frm.interface_FilmData.strFilmName
                        txtTrackFilmJaar.Text = Frm.interface_FilmData.strFilmYear
                    End If

                    chkTrackNummer1.Checked = Frm.interface_blNummer1
                    chkTrackGeremasterd.Checked = Frm.interface_blGeremasterd
                    chkTrackOngemasterd.Checked = Frm.interface_blOngemasterd
                    chkTrackSingleVersie.Checked = Frm.interface_blSingleVersie
                    chkTrack1.Checked = Frm.interface_blCheck1
                    chkTrack2.Checked = Frm.interface_blCheck2
                    chkTrack3.Checked = Frm.interface_blCheck3

                    ' The Rtf is rebuilt by funcCombineRichTextBox from the box itself and the
                    ' copied info, instead of being assigned the copied text directly.
                    rtxtTrackInformatie.Rtf = funcCombineRichTextBox(rtxtTrackInformatie, Frm.interface_strTrackInfo, "Samenvoegen")

                    txtTrackIntro.Text = Frm.interface_strIntro
                    txtTrackEinde.Text = Frm.interface_strEinde

                    intTrackTaalID = Frm.interface_intTaalID
                    ' The language name is resolved from the copied ID and also stored in Tag,
                    ' giving cbTrackTaal the copied value as its baseline.
                    cbTrackTaal.Text = GetTaalByID(intTrackTaalID, pub_DB_Server_Type)
                    cbTrackTaal.Tag = cbTrackTaal.Text

                    srTrack.Value = Frm.interface_intUserRating

                    intTrackMuziekUitgeverID = Frm.interface_intMuziekUitgeverID
                    cbTrackMuziekUitgever.Text = GetMuziekUitgever(intTrackMuziekUitgeverID, pub_DB_Server_Type)

                    ' Merges the copied credits into lstTrackCredits instead of replacing the
                    ' list. Existing credits are matched by ArtistID and roles by RoleID, and each
                    ' entry's DatabaseAction records how it differs from what was there.
                    For Each Credit As ClassTrackCredit In Frm.interface_ListOfTrackCredits

                        ' The artist is already credited, so its roles are reconciled with the
                        ' copied ones. If the list holds the artist more than once, only the first
                        ' match is used.
                        If lstTrackCredits.FindAll(Function(x) x.ArtistID = Credit.ArtistID).Count > 0 Then
                            Dim TrackCreditFromList As New ClassTrackCredit
                            Dim IntAantalNieuweRollen As Short = 0
                            Dim intAantalVerwijderdeRollen As Short = 0

                            TrackCreditFromList = lstTrackCredits.FindAll(Function(x) x.ArtistID = Credit.ArtistID)(0)

                            ' Example: existing roles A (NotModified) and B (Deleted), copied
                            ' roles B and C. B is found and goes back to NotModified, and C is
                            ' added as Created, giving one new role. The loop below flags A as
                            ' Deleted, giving one removed role, so the credit ends as Updated.
                            For Each rolCredit As classTrackCreditRoleItem In Credit.ListOfRollen

                                If TrackCreditFromList.ListOfRollen.FindAll(Function(x) x.RoleID = rolCredit.RoleID).Count > 0 Then
                                    Dim rolCreditInList As New classTrackCreditRoleItem
                                    rolCreditInList = TrackCreditFromList.ListOfRollen.FindAll(Function(x) x.RoleID = rolCredit.RoleID)(0)

                                    ' Created stays Created and NotModified stays NotModified. A
                                    ' Deleted role is restored to NotModified because the copied
                                    ' credit has it again. Any other state is left as is, and a
                                    ' restore on its own is not counted as a change.
                                    If rolCreditInList.DatabaseAction = enumDatabaseAction.Created Then
                                        rolCreditInList.DatabaseAction = enumDatabaseAction.Created
                                    ElseIf rolCreditInList.DatabaseAction = enumDatabaseAction.Deleted Then
                                        rolCreditInList.DatabaseAction = enumDatabaseAction.NotModified
                                    ElseIf rolCreditInList.DatabaseAction = enumDatabaseAction.NotModified Then
                                        rolCreditInList.DatabaseAction = enumDatabaseAction.NotModified
                                    End If
                                Else
                                    ' Roles missing from the existing credit are added as new
                                    ' items with CreditID 0 and state Created.
                                    Dim rolTrackCreditToAdd As New classTrackCreditRoleItem
                                    rolTrackCreditToAdd.CreditID = 0
                                    rolTrackCreditToAdd.DatabaseAction = enumDatabaseAction.Created
                                    rolTrackCreditToAdd.IsInitialitem = False
                                    rolTrackCreditToAdd.RoleID = rolCredit.RoleID
                                    rolTrackCreditToAdd.Role = rolCredit.Role

                                    TrackCreditFromList.ListOfRollen.Add(rolTrackCreditToAdd)
                                    IntAantalNieuweRollen = IntAantalNieuweRollen + 1
                                End If
                            Next

                            ' This runs after the additions, so newly added roles are always found
                            ' in Credit.ListOfRollen and never flagged. Any role the copied credit
                            ' lacks is flagged Deleted and counted, even one that was already
                            ' Deleted.
                            For Each rolCreditInList As classTrackCreditRoleItem In TrackCreditFromList.ListOfRollen
                                If Credit.ListOfRollen.FindAll(Function(x) x.RoleID = rolCreditInList.RoleID).Count = 0 Then
                                    rolCreditInList.DatabaseAction = enumDatabaseAction.Deleted

                                    intAantalVerwijderdeRollen = intAantalVerwijderdeRollen + 1
                                End If
                            Next

                            ' The credit's own state is overwritten whatever it was before:
                            ' Updated when at least one role was added or removed, otherwise
                            ' NotModified.
                            If IntAantalNieuweRollen > 0 Or intAantalVerwijderdeRollen > 0 Then
                                TrackCreditFromList.DatabaseAction = enumDatabaseAction.Updated
                            Else
                                TrackCreditFromList.DatabaseAction = enumDatabaseAction.NotModified
                            End If
                        Else

                            ' The artist is not yet credited, so a new credit in state Created is
                            ' built with a fresh item for every role, each with CreditID 0 and
                            ' state Created. The role objects of Frm_210's list are therefore not
                            ' placed into lstTrackCredits.
                            Dim NewTrackCredit As New ClassTrackCredit
                            NewTrackCredit.Artist = Credit.Artist
                            NewTrackCredit.ArtistID = Credit.ArtistID
                            NewTrackCredit.IsInitialitem = False
                            NewTrackCredit.AddAlbumCreditToAlbumTracks = False
                            NewTrackCredit.DatabaseAction = enumDatabaseAction.Created

                            For Each rolCredit As classTrackCreditRoleItem In Credit.ListOfRollen
                                Dim rolTrackCredit As New classTrackCreditRoleItem
                                rolTrackCredit.CreditID = 0
                                rolTrackCredit.DatabaseAction = enumDatabaseAction.Created
                                rolTrackCredit.IsInitialitem = False
                                rolTrackCredit.RoleID = rolCredit.RoleID
                                rolTrackCredit.Role = rolCredit.Role

                                NewTrackCredit.ListOfRollen.Add(rolTrackCredit)
                            Next

                            lstTrackCredits.Add(NewTrackCredit)
                        End If
                    Next

                    ' Credits whose artist is absent from the copied list are flagged Deleted
                    ' together with all their roles. Credits added in the loop above come from
                    ' that list, so they are never hit.
                    For Each Credit As ClassTrackCredit In lstTrackCredits
                        If Frm.interface_ListOfTrackCredits.FindAll(Function(x) x.ArtistID = Credit.ArtistID).Count = 0 Then
                            Credit.DatabaseAction = enumDatabaseAction.Deleted

                            For Each rolCredit As classTrackCreditRoleItem In Credit.ListOfRollen
                                rolCredit.DatabaseAction = enumDatabaseAction.Deleted
                            Next
                        End If
                    Next

                    ' The list view is rebuilt from scratch from the credits not flagged Deleted,
                    ' and each item keeps its ClassTrackCredit in Tag.
                    lstvwTrackCredits.Items.Clear()

                    For Each Credit As ClassTrackCredit In lstTrackCredits.FindAll(Function(x) Not x.DatabaseAction = enumDatabaseAction.Deleted)
                        Dim strCredit As String = ""
                        Dim LstItmCredit As New ListViewItem
                        LstItmCredit.Tag = Credit
                        LstItmCredit.Text = Credit.Artist

                        ' Row colours alternate by looking at the previous row. The first row gets
                        ' clrUnEvenRow, and each later row takes clrUnEvenRow when the row above
                        ' is clrEvenRow and clrEvenRow otherwise, giving Uneven, Even, Uneven and
                        ' so on.
                        If lstvwTrackCredits.Items.Count > 0 Then
                            If lstvwTrackCredits.Items(lstvwTrackCredits.Items.Count - 1).BackColor = clrEvenRow Then
                                LstItmCredit.BackColor = clrUnEvenRow
                            Else
                                LstItmCredit.BackColor = clrEvenRow
                            End If
                        Else
                            LstItmCredit.BackColor = clrUnEvenRow
                        End If

                        ' Only roles not flagged Deleted are joined; for roles Guitar then Vocals
                        ' the sub-item reads "Guitar, Vocals".
                        For Each rolCredit As classTrackCreditRoleItem In Credit.ListOfRollen.FindAll(Function(x) Not x.DatabaseAction = enumDatabaseAction.Deleted)
                            ' The separator is left out only for the role whose RoleID equals that
                            ' of the last entry in ListOfRollen that is not flagged
                            ' Deleted.
                            If Not rolCredit.RoleID = Credit.ListOfRollen.FindLast(Function(x) Not x.DatabaseAction = enumDatabaseAction.Deleted).RoleID Then
                                strCredit = strCredit & rolCredit.Role & ", "
                            Else
                                strCredit = strCredit & rolCredit.Role
                            End If
                        Next

                        LstItmCredit.SubItems.Add(strCredit)
                        lstvwTrackCredits.Items.Add(LstItmCredit)
                    Next

                    ns_Functions.subAdjustColumnWidthsOfListviews(lstvwTrackCredits)

                    ' Called with "ALL" once every copied value is in place.
                    OpmaakTabControlTrack("ALL")

                End If
            End If
        End If
        ' This runs on every pass, including when nothing was copied or the dialog was cancelled.
        ' In Windows Forms, moving focus into a control whose CausesValidation is False does not
        ' validate the control being left. txtTrackTitle_Enter switches it back on.
        txtTrackTitle.CausesValidation = False

    End Sub

    Private Sub txtTrackTitle_Enter(sender As Object, e As EventArgs) Handles txtTrackTitle.Enter
        ' Validation is switched back on for the title box whenever it gets focus, as for the composer box.
        txtTrackTitle.CausesValidation = True
    End Sub

    ''' <summary>
    ''' Turns the text in txtTrackUitvoering into intTrackUitvoeringID, with Tag holding the
    ''' previously accepted value. If the text equals Tag, nothing happens, and an empty text sets
    ''' the ID to 0. A change of case only renames the record; otherwise the cleaned text is looked
    ''' up. An unknown value goes to Frm_703 when there was an earlier value, or to a yes/no
    ''' question when there was none. Cancelling restores Tag's text and sets e.Cancel, which keeps
    ''' focus in the box.
    ''' </summary>
    Private Sub txtTrackUitvoering_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtTrackUitvoering.Validating
        Dim strConvertedValue As String = ""
        Dim objTXTVersie As New classTextboxSuggestionListVersion

        ' Example: with Tag "live", Text "live" takes no action, Text "Live" reaches the rename
        ' branch, and an empty Text clears the ID.
        If txtTrackUitvoering.Tag <> txtTrackUitvoering.Text Then
            If txtTrackUitvoering.Text.Length > 0 Then

                ' A match ignoring case means the same record is meant, so it is renamed in place
                ' under intTrackUitvoeringID instead of being looked up. The change is passed on
                ' with the old Tag value, and both the track and album boxes are flagged with
                ' do_refresh.
                If txtTrackUitvoering.Tag.ToString.ToUpper = txtTrackUitvoering.Text.ToUpper Then
                    funcUpdateVersion(txtTrackUitvoering.Text, intTrackUitvoeringID)
                    subLocalUpdateCallingFormAttributeChangedVersion(txtTrackUitvoering.Tag, txtTrackUitvoering.Text, "AllAlbumsAndTracks", 0, intTrackID)
                    txtTrackUitvoering.Tag = "do_refresh"
                    txtAlbumUitvoering.Tag = "do_refresh"
                Else
                    ' A non-empty Tag means the box held a value before, so an unknown new value
                    ' goes through Frm_703 with both the old and new values. An empty Tag leads to
                    ' the yes/no question in the Else branch.
                    If txtTrackUitvoering.Tag.ToString.Length > 0 Then
                        ' The text is cleaned with DoDeleteHaakje and DoTekstConversie, using this
                        ' box's conversion setting, and written back before the lookup. The lookup
                        ' and any new record therefore use the converted form.
                        strConvertedValue = DoDeleteHaakje(txtTrackUitvoering.Text)
                        strConvertedValue = DoTekstConversie(strConvertedValue, intGlobalTxtConvert_Track_Uitvoering)

                        txtTrackUitvoering.Text = strConvertedValue
                        objTXTVersie = GetVersionID(strConvertedValue, pub_DB_Server_Type)

                        ' An ID of 0 from GetVersionID means no record matches the converted text.
                        If objTXTVersie.UITVOERING_ID = 0 Then

                            Dim wwwr As New Frm_703

                            With wwwr
                                .interface_Attribute = enumModifyAttribute.VERSION
                                .interface_EntityType = enumEntityType.TRACK
                                .interface_AttributeOldID = intTrackUitvoeringID
                                .interface_AttributeOldValue = txtTrackUitvoering.Tag
                                ' The new ID passed here is always 0, because this branch is
                                ' reached only when the lookup found nothing; Frm_703 returns the
                                ' ID to use.
                                .interface_AttributeNewID = objTXTVersie.UITVOERING_ID
                                .interface_AttributeNewValue = strConvertedValue
                            End With

                            ns_Functions.DoCenterPopupForm(wwwr, Me)
                            wwwr.ShowDialog()

                            ' On OK the ID comes from Frm_703. interface_ModifyMode, as text, is
                            ' passed to the calling-form update in place of the fixed
                            ' "AllAlbumsAndTracks" used for a rename.
                            If wwwr.DialogResult = DialogResult.OK Then
                                intTrackUitvoeringID = wwwr.interface_AttributeNewID
                                txtTrackUitvoering.Tag = "do_refresh"
                                txtAlbumUitvoering.Tag = "do_refresh"
                                subLocalUpdateCallingFormAttributeChangedVersion(wwwr.interface_AttributeOldValue, wwwr.interface_AttributeNewValue, wwwr.interface_ModifyMode.ToString, 0, intTrackID)
                            Else
                                ' Restoring the Tag text and cancelling keeps the previous value
                                ' and leaves focus in the box.
                                txtTrackUitvoering.Text = txtTrackUitvoering.Tag
                                e.Cancel = True
                            End If
                        Else
                            ' An existing match is adopted with its stored spelling, and Tag takes
                            ' that text so the next validation sees no change.
                            intTrackUitvoeringID = objTXTVersie.UITVOERING_ID
                            txtTrackUitvoering.Text = objTXTVersie.UITVOERING
                            txtTrackUitvoering.Tag = objTXTVersie.UITVOERING
                        End If
                    Else
                        strConvertedValue = DoDeleteHaakje(txtTrackUitvoering.Text)
                        strConvertedValue = DoTekstConversie(strConvertedValue, intGlobalTxtConvert_Track_Uitvoering)

                        txtTrackUitvoering.Text = strConvertedValue
                        objTXTVersie = GetVersionID(strConvertedValue, pub_DB_Server_Type)

                        If objTXTVersie.UITVOERING_ID = 0 Then
                            ' With no earlier value, creating the record needs only a yes/no
                            ' answer, and funcCreateVersion returns the new ID.
                            If CustomMessagebox("Track bewerken", Me, "De uitvoering " & vbNewLine &
                                                                         strConvertedValue & vbNewLine &
                                                                         "bestaat niet, wil je deze uitvoering toevoegen?",
                                          enumButtonType.TypeYesNo,
                                        enumIconType.TypeQuestion) Then
                                intTrackUitvoeringID = funcCreateVersion(strConvertedValue)

                                txtTrackUitvoering.Tag = "do_refresh"
                                txtAlbumUitvoering.Tag = "do_refresh"
                            Else
                                txtTrackUitvoering.Text = txtTrackUitvoering.Tag
                                e.Cancel = True
                            End If
                        Else
                            intTrackUitvoeringID = objTXTVersie.UITVOERING_ID
                            txtTrackUitvoering.Text = objTXTVersie.UITVOERING
                            txtTrackUitvoering.Tag = objTXTVersie.UITVOERING
                        End If
                    End If
                End If
            Else
                ' An emptied box unlinks the value by setting the ID to 0; Tag is left as it was.
                intTrackUitvoeringID = 0
            End If
        Else
            'geen aktie.
        End If
    End Sub

    ''' <summary>
    ''' Reloads the suggestion list only when a handler has flagged the box with "do_refresh". It
    ''' then stores the current text in Tag, which clears the flag and sets the baseline for
    ''' txtTrackUitvoering_Validating.
    ''' </summary>
    Private Sub txtTrackUitvoering_Enter(sender As Object, e As EventArgs) Handles txtTrackUitvoering.Enter
        If txtTrackUitvoering.Tag = "do_refresh" Then
            Dim SQL_Str As String = "SELECT TBL_113.UITVOERING FROM TBL_113 ORDER BY TBL_113.UITVOERING;"
            ns_Functions.subPopulateTextBoxAutoCompleteSource(txtTrackUitvoering, SQL_Str)

            txtTrackUitvoering.Tag = txtTrackUitvoering.Text
        End If
    End Sub

    ''' <summary>
    ''' Uses the same refresh rule as txtTrackUitvoering_Enter, with composers from TBL_103. It also
    ''' switches validation back on each time the box is entered.
    ''' </summary>
    Private Sub txtTrackComposer_Enter(sender As Object, e As EventArgs) Handles txtTrackComposer.Enter
        If txtTrackComposer.Tag = "do_refresh" Then
            Dim SQL_Str As String = "SELECT TBL_103.COMPONIST FROM TBL_103 ORDER BY TBL_103.COMPONIST"
            ns_Functions.subPopulateTextBoxAutoCompleteSource(txtTrackComposer, SQL_Str)

            txtTrackComposer.Tag = txtTrackComposer.Text
        End If
        txtTrackComposer.CausesValidation = True
    End Sub

    ''' <summary>
    ''' Follows the same cases as txtTrackUitvoering_Validating, using the composer lookup, update
    ''' and create functions. It does not notify a calling form and flags only this box for refresh.
    ''' </summary>
    Private Sub txtTrackComposer_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtTrackComposer.Validating
        Dim strConvertedValue As String = ""
        Dim objTXTComponist As New classTextboxSuggestionListComposer

        If txtTrackComposer.Tag <> txtTrackComposer.Text Then
            If txtTrackComposer.Text.Length > 0 Then
                If txtTrackComposer.Tag.ToString.ToUpper = txtTrackComposer.Text.ToUpper Then

                    Dim strError As String = ""

                    ' A change of case only renames the composer record stored under
                    ' intTrackComponistID.
                    funcUpdateComposer(txtTrackComposer.Text, intTrackComponistID)
                    txtTrackComposer.Tag = "do_refresh"
                Else
                    If txtTrackComposer.Tag.ToString.Length > 0 Then
                        strConvertedValue = DoDeleteHaakje(txtTrackComposer.Text)
                        strConvertedValue = DoTekstConversie(strConvertedValue, intGlobalTxtConvert_Track_Composer)

                        txtTrackComposer.Text = strConvertedValue
                        objTXTComponist = GetComposerID(strConvertedValue, pub_DB_Server_Type)

                        ' COMPOSER_ID 0 means no composer matches. With an earlier value, Frm_703
                        ' decides, receiving 0 as the new ID.
                        If objTXTComponist.COMPOSER_ID = 0 Then

                            Dim www As New Frm_703

                            With www
                                .interface_Attribute = enumModifyAttribute.COMPOSER
                                .interface_EntityType = enumEntityType.TRACK
                                .interface_AttributeOldID = intTrackComponistID
                                .interface_AttributeOldValue = txtTrackComposer.Tag
                                .interface_AttributeNewID = objTXTComponist.COMPOSER_ID
                                .interface_AttributeNewValue = strConvertedValue
                            End With

                            ns_Functions.DoCenterPopupForm(www, Me)
                            www.ShowDialog()

                            If www.DialogResult = DialogResult.OK Then
                                intTrackComponistID = www.interface_AttributeNewID
                                txtTrackComposer.Tag = "do_refresh"
                            Else
                                txtTrackComposer.Text = txtTrackComposer.Tag
                                e.Cancel = True
                            End If
                        Else
                            intTrackComponistID = objTXTComponist.COMPOSER_ID
                            txtTrackComposer.Text = objTXTComponist.COMPOSER
                            txtTrackComposer.Tag = objTXTComponist.COMPOSER
                        End If
                    Else
                        strConvertedValue = DoDeleteHaakje(txtTrackComposer.Text)
                        strConvertedValue = DoTekstConversie(strConvertedValue, intGlobalTxtConvert_Track_Composer)

                        txtTrackComposer.Text = strConvertedValue
                        objTXTComponist = GetComposerID(strConvertedValue, pub_DB_Server_Type)

                        ' With no earlier value, the user is asked whether to create the composer,
                        ' and funcCreateComposer supplies the new ID.
                        If objTXTComponist.COMPOSER_ID = 0 Then
                            If CustomMessagebox(Me.Text, Me, "De componist " & vbNewLine &
                                                                         strConvertedValue & vbNewLine &
                                                                         "bestaat niet, wil je deze componist toevoegen?",
                                          enumButtonType.TypeYesNo,
                                        enumIconType.TypeQuestion) Then
                                intTrackComponistID = funcCreateComposer(strConvertedValue)
                                txtTrackComposer.Tag = "do_refresh"
                            Else
                                txtTrackComposer.Text = txtTrackComposer.Tag
                                e.Cancel = True
                            End If
                        Else
                            intTrackComponistID = objTXTComponist.COMPOSER_ID
                            txtTrackComposer.Text = objTXTComponist.COMPOSER
                            txtTrackComposer.Tag = objTXTComponist.COMPOSER
                        End If
                    End If

                End If
            Else
                ' Empty text unlinks the composer by setting the ID to 0.
                intTrackComponistID = 0
            End If
        Else
            'geen aktie.
        End If

    End Sub

    ''' <summary>
    ''' Suggests only TBL_101 names whose ALIAS_ARTIEST_ID matches an ARTIEST_ID in TBL_501, and a
    ''' name is listed once for each matching TBL_501 row.
    ''' </summary>
    Private Sub txtTrackCoverArtist_Enter(sender As Object, e As EventArgs) Handles txtTrackCoverArtist.Enter
        If txtTrackCoverArtist.Tag = "do_refresh" Then
            Dim SQL_Str As String = "SELECT TBL_101.ARTIEST FROM TBL_101 INNER JOIN TBL_501 ON TBL_101.ALIAS_ARTIEST_ID = TBL_501.ARTIEST_ID ORDER BY TBL_101.ARTIEST"
            ns_Functions.subPopulateTextBoxAutoCompleteSource(txtTrackCoverArtist, SQL_Str)

            txtTrackCoverArtist.Tag = txtTrackCoverArtist.Text
        End If

    End Sub

    ''' <summary>
    ''' Unlike the version and composer handlers, this one does not compare Text with Tag. Every
    ''' validation of a non-empty box cleans the text and looks the artist up again, and there is no
    ''' rename path.
    ''' </summary>
    Private Sub txtTrackCoverArtist_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtTrackCoverArtist.Validating
        Dim strConvertedValue As String = ""
        Dim objTXTArtist As New classTextboxSuggestionListArtist

        If txtTrackCoverArtist.Text.Length > 0 Then

            strConvertedValue = DoDeleteHaakje(txtTrackCoverArtist.Text)
            strConvertedValue = DoTekstConversie(strConvertedValue, intGlobalTxtConvert_Track_Artist)

            txtTrackCoverArtist.Text = strConvertedValue
            objTXTArtist = GetArtistID(strConvertedValue, pub_DB_Server_Type)

            ' An unknown artist can be added only through Frm_325 in add mode, opened with the
            ' cleaned name. Its OK result supplies both the ID and the final name, and the album,
            ' track and cover artist boxes are all flagged to reload.
            If objTXTArtist.ARTIEST_ID = 0 Then
                If CustomMessagebox(Me.Text, Me, "De artiest " & vbNewLine &
                                                                 strConvertedValue & vbNewLine &
                                                                 "bestaat niet, wil je deze artiest toevoegen?",
                                  enumButtonType.TypeYesNo,
                                enumIconType.TypeQuestion) Then

                    Dim ArtiestFRM As New Frm_325

                    With ArtiestFRM
                        .interface_FormMode = enumFormMode.Add
                        .interface_strArtistName = strConvertedValue
                    End With

                    ArtiestFRM.ShowDialog()

                    If ArtiestFRM.DialogResult = DialogResult.OK Then
                        intCoverArtiestID = ArtiestFRM.interface_intArtiestID
                        txtTrackCoverArtist.Text = ArtiestFRM.interface_strArtistName
                        txtTrackCoverArtist.Tag = "do_refresh"
                        txtAlbumArtist.Tag = "do_refresh"
                        txtTrackArtist.Tag = "do_refresh"
                    Else
                        ' Cancelling either the question or Frm_325 restores the Tag text and
                        ' keeps focus in the box.
                        txtTrackCoverArtist.Text = txtTrackCoverArtist.Tag
                        e.Cancel = True
                    End If
                Else
                    txtTrackCoverArtist.Text = txtTrackCoverArtist.Tag
                    e.Cancel = True
                End If
            Else
                ' A known artist is adopted with its stored spelling, and the ID comes from
                ' GetArtistID.
                intCoverArtiestID = objTXTArtist.ARTIEST_ID
                txtTrackCoverArtist.Text = objTXTArtist.ARTIEST
            End If
        Else
            ' Empty text sets the cover artist ID to 0.
            intCoverArtiestID = 0
        End If
    End Sub

    ''' <summary>
    ''' When flagged, reloads every TBL_102 title as suggestions and then takes the current text as
    ''' Tag.
    ''' </summary>
    Private Sub txtTrackCoverTitle_Enter(sender As Object, e As EventArgs) Handles txtTrackCoverTitle.Enter
        If txtTrackCoverTitle.Tag = "do_refresh" Then
            Dim SQL_Str As String = "SELECT TBL_102.TITEL FROM TBL_102 ORDER BY TBL_102.TITEL;"

            ns_Functions.subPopulateTextBoxAutoCompleteSource(txtTrackCoverTitle, SQL_Str)

            txtTrackCoverTitle.Tag = txtTrackCoverTitle.Text
        End If
    End Sub

End Class
