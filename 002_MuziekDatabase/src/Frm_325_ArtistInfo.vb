' Partial form logic for editing an artist. It covers three jobs: picking an artist photo through
' an image dialog, a discography tree whose nodes load their children on demand, and checking the
' four country and city text boxes against the database. Each location box uses its Tag as a
' baseline. The Enter handler reloads the autocomplete list when the Tag holds "do_refresh" and
' then copies the current text into the Tag. The Validating handler compares the edited text with
' that baseline to rename the current record, switch to an existing one, create one, or hand the
' change to Frm_703. Validation stores the resulting IDs in intCountry_A_ID, intCountry_B_ID,
' intCity_A_ID and intCity_B_ID, and marks both boxes of a pair with "do_refresh" after a change
' so their lists are rebuilt.
Imports MuziekDatabase.Mod_Foutafhandeling
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions
Imports MuziekDatabase.Mod_variabelen

Partial Public Class Frm_325
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Photo buttons: after a photo loads, the select handler disables add and select and enables
    ''' remove.
    ''' </summary>
    Friend WithEvents btnArtiestFotoVerwijderen As System.Windows.Forms.Button
    Friend WithEvents btnArtiestFotoToevoegen As System.Windows.Forms.Button
    Friend WithEvents pbxFoto As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The items ending in 1 apply to album nodes; the others apply to track nodes, as
    ''' trvwDiscography_AfterSelect enables them.
    ''' </summary>
    Friend WithEvents tsmiAlbumInfo1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrackInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumInhoud As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSpeelAudiobestand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbumInhoud1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnArtiestFotoSelecteren As System.Windows.Forms.Button
    ''' <summary>
    ''' The photo selection handler only hides this label; nothing here shows it.
    ''' </summary>
    Friend WithEvents lblMultipleArtistPictures As System.Windows.Forms.Label

    ''' <summary>
    ''' Image list handed to Frm_702 as interface_lstImages; this code reads it but does not fill
    ''' it.
    ''' </summary>
    Dim lstImage As List(Of String)
    ''' <summary>
    ''' ID of the artist being edited, passed with every country change reported to the calling
    ''' form.
    ''' </summary>
    Dim intEditingArtiestID As Integer

    ''' <summary>
    ''' Lets the user pick an artist photo in Frm_702 and shows it. Two preconditions are checked in
    ''' order: the global artist photo folder must be set, then an internet connection must exist.
    ''' Each failure restores the arrow cursor and passes its own error code to ErrorHandling. The
    ''' wait cursor is set first so it also covers the connection check.
    ''' </summary>
    Private Sub btnArtiestFotoSelecteren_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnArtiestFotoSelecteren.Click
        Me.Cursor = Cursors.WaitCursor

        If lblMultipleArtistPictures.Visible Then
            lblMultipleArtistPictures.Visible = False
        End If

        ' Read once so the same folder value serves both the check and the file path built below.
        Dim strArtistFotoPath = strGlobalFolderArtistFoto

        If Not strArtistFotoPath = "" Then
            'CHECK INTERNET CONNECTION
            If CheckInternetConnection Then

                'SHOW FORM
                Dim _Frm_702 = New Frm_702
                ' Dialog inputs: the artist's image list and the ARTIEST selector, set before the
                ' dialog is shown.
                _Frm_702.interface_lstImages = lstImage
                _Frm_702.interface_strSelector = "ARTIEST"
                ' DoCenterPopupForm takes a Form, so the dialog is cast up for the call and back
                ' afterwards; both casts refer to the same object.
                Dim myForm = CType(_Frm_702, System.Windows.Forms.Form)
                DoCenterPopupForm(myForm, Me)
                _Frm_702 = CType(myForm, Frm_702)
                _Frm_702.ShowDialog(Me)
                ' The cursor is reset only after the modal dialog closes, so the wait cursor stays
                ' on this form while the dialog is open.
                Me.Cursor = Cursors.Arrow


                'CHECK RESULT
                If _Frm_702.DialogResult = System.Windows.Forms.DialogResult.OK Then
                    ' An OK result with an empty URL is ignored, and the picture and buttons stay
                    ' as they were.
                    If Not _Frm_702.interface_strSelectedImageURL = "" Then
                        ' The selection is stored in strFotoPad before loading, so it is kept even
                        ' if PopulatePictureBox then fails.
                        strFotoPad = _Frm_702.interface_strSelectedImageURL

                        'POPULATE PICTUREBOX
                        Dim strPath As String = strArtistFotoPath & strFotoPad
                        ' The buttons change only after a successful load. Add and select are
                        ' disabled and remove is enabled, so one photo at a time is assigned this
                        ' way.
                        If PopulatePictureBox(strPath, pbxFoto, Me, False) Then
                            btnArtiestFotoToevoegen.Enabled = False
                            btnArtiestFotoVerwijderen.Enabled = True
                            btnArtiestFotoSelecteren.Enabled = False
                        End If
                    End If
                End If
            Else
                ' The cursor is restored before the error message is shown.
                Me.Cursor = Cursors.Arrow
                ErrorHandling(30271, strFormTitle, Me)
            End If
        Else
            Me.Cursor = Cursors.Arrow
            ErrorHandling(30162, strFormTitle, Me)
        End If
    End Sub

    ''' <summary>
    ''' Enables the context menu items that fit the selected node. Album nodes get the album items,
    ''' with album content only when the node is not Incompleet. Track nodes get track info, the
    ''' album items only when the track has an AlbumID, and playback only when IsHDA is true. Any
    ''' other node type disables everything. Each branch sets all six items, so no state carries
    ''' over from the previous selection.
    ''' </summary>
    Private Sub trvwDiscography_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvwDiscography.AfterSelect

        Dim trvwSelectedNode As CstmTreeNodeDiscography
        ' The selected TreeNode is converted to CstmTreeNodeDiscography here, so every node in the
        ' tree has to be of that type or the conversion throws.
        trvwSelectedNode = trvwDiscography.SelectedNode
        Select Case trvwSelectedNode.TreeNodeType
            Case CstmTreeNodeDiscography.enumTreeNodeType.ALBUM
                If trvwSelectedNode.Incompleet = False Then
                    tsmiAlbumInhoud1.Enabled = True
                Else
                    tsmiAlbumInhoud1.Enabled = False
                End If
                tsmiAlbumInfo1.Enabled = True
                tsmiTrackInfo.Enabled = False
                tsmiAlbumInhoud.Enabled = False
                tsmiAlbumInfo.Enabled = False
                tsmiSpeelAudiobestand.Enabled = False
            Case CstmTreeNodeDiscography.enumTreeNodeType.TRACK
                tsmiAlbumInhoud1.Enabled = False
                tsmiAlbumInfo1.Enabled = False
                tsmiTrackInfo.Enabled = True
                ' Comparing with Nothing tests for the default value of AlbumID's type, so for a
                ' number a value of 0 counts as no album.
                If trvwSelectedNode.AlbumID = Nothing Then
                    tsmiAlbumInhoud.Enabled = False
                    tsmiAlbumInfo.Enabled = False
                Else
                    tsmiAlbumInhoud.Enabled = True
                    tsmiAlbumInfo.Enabled = True
                End If

                If trvwSelectedNode.IsHDA = True Then
                    tsmiSpeelAudiobestand.Enabled = True
                Else
                    tsmiSpeelAudiobestand.Enabled = False
                End If
            Case Else
                tsmiAlbumInhoud1.Enabled = False
                tsmiAlbumInfo1.Enabled = False
                tsmiTrackInfo.Enabled = False
                tsmiAlbumInhoud.Enabled = False
                tsmiAlbumInfo.Enabled = False
                tsmiSpeelAudiobestand.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Loads child nodes the first time a node expands. An unloaded node carries a DUMMY node as
    ''' its first child. When that DUMMY is found it is removed and real nodes are added for artist
    ''' or album nodes. Afterwards the first child is no longer a DUMMY, so later expansions exit
    ''' early and nothing is loaded twice.
    ''' </summary>
    Private Sub trvwDiscography_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trvwDiscography.BeforeExpand
        'SAVE CURRENT NODE TO AN OBJECT
        Dim objCurrentTreeNode = New CstmTreeNodeDiscography
        objCurrentTreeNode = CType(e.Node, CstmTreeNodeDiscography)

        'CHECK IF NODE HAS SUBNODES
        If Not objCurrentTreeNode.Nodes.Count > 0 Then
            ' A node without children has nothing to load.
            Exit Sub
        End If

        'SAVE SUBNODE TO AN OBJECT
        Dim objSubTreeNode As New CstmTreeNodeDiscography
        ' Only the first child is examined; a DUMMY placeholder is expected in that position.
        objSubTreeNode = CType(objCurrentTreeNode.Nodes.Item(0), CstmTreeNodeDiscography)

        'CHECK IF SUBNODE TYPE IS DUMMY
        If Not objSubTreeNode.TreeNodeType = CstmTreeNodeDiscography.enumTreeNodeType.DUMMY Then
            Exit Sub
        End If

        'REMOVE DUMMY NODE
        objSubTreeNode.Remove()

        'CHECK IF CURRENT NODE IS OF TYPE ARTIST
        If objCurrentTreeNode.TreeNodeType = CstmTreeNodeDiscography.enumTreeNodeType.ARTIST Then
            ' Artist nodes receive both their albums and their tracks.
            subLocalDiscographyGetAlbumsAndTracks(objCurrentTreeNode)

            'CHECK IF CURRENT NODE IS OF TYPE ALBUM
        ElseIf objCurrentTreeNode.TreeNodeType = CstmTreeNodeDiscography.enumTreeNodeType.ALBUM Then
            ' Album nodes receive their tracks; any other node type just loses its DUMMY child and
            ' stays empty.
            subLocalDiscographyGetAlbumTracks(objCurrentTreeNode)

        End If
    End Sub

    ''' <summary>
    ''' Checks the first country box when focus leaves it. The Tag holds the value from when the box
    ''' was entered, so an unchanged box does nothing. A non-empty change goes one of three ways. A
    ''' case-only change renames the current country. A new value replacing a country is looked up
    ''' and, if unknown, sent to Frm_703. A first value in an empty box is looked up and, if
    ''' unknown, created after a yes/no question. Emptying the box clears intCountry_A_ID.
    ''' </summary>
    Private Sub txtCountryA_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCountryA.Validating
        Dim strCountry As String = ""
        Dim objCountryRecord As New classTextboxSuggestionListCountry

        'Nodig in geval error handling wordt opgeroepen
        If Not txtCountryA.Tag = txtCountryA.Text Then
            'Indien er een waarde ingevuld wordt
            If txtCountryA.Text.Length > 0 Then
                ' Case-only edit: Tag "belgie" and Text "Belgie" both upper-case to "BELGIE". The
                ' record intCountry_A_ID is renamed in place, and the calling form is told to
                ' apply the new name to all albums and tracks.
                If txtCountryA.Tag.ToString.ToUpper = txtCountryA.Text.ToUpper Then
                    Dim strMessage As String = ""
                    'UPDATE OPENSTAAND LAND
                    funcUpdateCountry(txtCountryA.Text, intCountry_A_ID)
                    'update calling form
                    subLocalUpdateCallingFormAttributeChangedCountry(txtCountryA.Tag.ToString, txtCountryA.Text, "AllAlbumsAndTracks", intEditingArtiestID, _
                                                            "LANDA")
                    'Toon het andere land niet meer in het combobook van het open staande land want die zijn beide hetzelfde
                    If intCountry_A_ID = intCountry_B_ID Then
                        ' When both boxes point at the same country record, box B shows the
                        ' renamed text too.
                        txtCountryB.Text = txtCountryA.Text
                    End If
                    ' Both boxes are marked so that their next Enter reloads the suggestion list
                    ' with the changed name.
                    txtCountryA.Tag = "do_refresh"
                    txtCountryB.Tag = "do_refresh"
                Else
                    'Nieuw land
                    If txtCountryA.Tag.ToString.Length > 0 Then
                        ' The text is normalised before lookup: DoDeleteHaakje first, then
                        ' DoTekstConversie with the artist-country setting. The box then shows the
                        ' result.
                        strCountry = DoDeleteHaakje(txtCountryA.Text)
                        strCountry = DoTekstConversie(strCountry, intGlobalTxtConvert_Artist_Country)
                        txtCountryA.Text = strCountry

                        'Controleer of dit land reeds bestaat
                        objCountryRecord = GetCountryID(strCountry, pub_DB_Server_Type)
                        ' COUNTRY_ID 0 means no existing country matched. Frm_703 receives the old
                        ' ID and value plus the new value with ID 0, and decides how the change is
                        ' applied.
                        If objCountryRecord.COUNTRY_ID = 0 Then
                            Dim _Frm_703 = New Frm_703
                            _Frm_703.interface_Attribute = enumModifyAttribute.COUNTRY
                            _Frm_703.interface_EntityType = enumEntityType.ARTIST
                            _Frm_703.interface_AttributeOldID = CInt(intCountry_A_ID)
                            _Frm_703.interface_AttributeOldValue = CStr(txtCountryA.Tag)
                            _Frm_703.interface_AttributeNewID = objCountryRecord.COUNTRY_ID
                            _Frm_703.interface_AttributeNewValue = strCountry
                            Dim myForm = CType(_Frm_703, System.Windows.Forms.Form)
                            DoCenterPopupForm(myForm, Me)
                            _Frm_703 = CType(myForm, Frm_703)
                            _Frm_703.ShowDialog()
                            ' On OK the ID comes back from the dialog. Box B is mirrored only when
                            ' both IDs match and the mode is AllAlbumsAndTracks. The calling form
                            ' then gets the dialog's old and new values with the mode that was
                            ' chosen.
                            If _Frm_703.DialogResult = System.Windows.Forms.DialogResult.OK Then
                                intCountry_A_ID = _Frm_703.interface_AttributeNewID
                                'Toon het andere land niet meer in het combobook van het open staande land want die zijn beide hetzelfde
                                If intCountry_A_ID = intCountry_B_ID And _Frm_703.interface_ModifyMode = enumModifyMode.AllAlbumsAndTracks Then
                                    txtCountryB.Text = txtCountryA.Text
                                End If
                                txtCountryA.Tag = "do_refresh"
                                txtCountryB.Tag = "do_refresh"

                                'update calling form 
                                subLocalUpdateCallingFormAttributeChangedCountry(_Frm_703.interface_AttributeOldValue, _Frm_703.interface_AttributeNewValue, _Frm_703.interface_ModifyMode.ToString, intEditingArtiestID, _
                                                                                "LANDA")
                            Else
                                ' Cancelled dialog: the old text comes back from the Tag, and
                                ' e.Cancel keeps focus in the box.
                                txtCountryA.Text = txtCountryA.Tag.ToString
                                e.Cancel = True
                            End If
                        Else
                            ' Existing country: its ID and stored spelling are taken, while the
                            ' Tag keeps the earlier value.
                            intCountry_A_ID = objCountryRecord.COUNTRY_ID
                            txtCountryA.Text = objCountryRecord.COUNTRY
                        End If
                    Else
                        ' An empty Tag means the box held no country before, so there is no old
                        ' record to rewrite and Frm_703 is not used.
                        strCountry = DoDeleteHaakje(txtCountryA.Text)
                        strCountry = DoTekstConversie(strCountry, intGlobalTxtConvert_Artist_Country)
                        txtCountryA.Text = strCountry

                        'Controleer of dit land reeds bestaat
                        objCountryRecord = GetCountryID(strCountry, pub_DB_Server_Type)
                        If objCountryRecord.COUNTRY_ID = 0 Then
                            '************** OPMERKING *****************
                            'objCountryRecord.COUNTRY_ID is = 0 indien het land Nothing of een lege string is
                            If CustomMessagebox(strFormTitle, Me, "Het land " & vbNewLine & strCountry & vbNewLine & "bestaat niet, wil je dit land toevoegen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) Then
                                ' The value returned by funcCreateCountry becomes the new ID, and
                                ' both boxes are marked so the new name appears in their
                                ' suggestions.
                                intCountry_A_ID = funcCreateCountry(strCountry)
                                txtCountryA.Tag = "do_refresh"
                                txtCountryB.Tag = "do_refresh"
                            Else
                                ' Declining restores the previous, empty text and keeps focus
                                ' through e.Cancel.
                                txtCountryA.Text = txtCountryA.Tag.ToString
                                e.Cancel = True
                            End If
                        Else
                            intCountry_A_ID = objCountryRecord.COUNTRY_ID
                            txtCountryA.Text = objCountryRecord.COUNTRY
                            ' The Tag is updated here as well, so validating the same text again
                            ' does nothing.
                            txtCountryA.Tag = objCountryRecord.COUNTRY
                        End If
                    End If
                End If
            Else
                ' Emptied box: the ID is cleared and nothing is written to the database.
                intCountry_A_ID = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs before Validating. When a change has marked the Tag with do_refresh, the autocomplete
    ''' list is rebuilt from all country names in TBL_107, sorted. The Tag is then reset to the
    ''' current text, which becomes the baseline that Validating compares against.
    ''' </summary>
    Private Sub txtCountryA_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCountryA.Enter
        If txtCountryA.Tag = "do_refresh" Then
            Dim strSQL = "SELECT TBL_107.LAND FROM TBL_107 ORDER BY TBL_107.LAND;"
            subPopulateTextBoxAutoCompleteSource(txtCountryA, strSQL)
            txtCountryA.Tag = txtCountryA.Text
        End If
    End Sub


    ''' <summary>
    ''' Same as txtCountryA_Enter for the second country box; both boxes read the same table.
    ''' </summary>
    Private Sub txtCountryB_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCountryB.Enter
        If txtCountryB.Tag = "do_refresh" Then
            Dim strSQL = "SELECT TBL_107.LAND FROM TBL_107 ORDER BY TBL_107.LAND;"
            subPopulateTextBoxAutoCompleteSource(txtCountryB, strSQL)
            txtCountryB.Tag = txtCountryB.Text
        End If
    End Sub

    ''' <summary>
    ''' Mirror of txtCountryA_Validating for the second country. It writes intCountry_B_ID and
    ''' reports changes to the calling form under LANDB.
    ''' </summary>
    Private Sub txtCountryB_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCountryB.Validating
        Dim strCountry As String = ""
        Dim objCountryRecord As New classTextboxSuggestionListCountry

        'Nodig in geval error handling wordt opgeroepen
        If Not txtCountryB.Tag = txtCountryB.Text Then

            'Indien er een waarde ingevuld wordt
            If txtCountryB.Text.Length > 0 Then

                ' A case-only edit renames record intCountry_B_ID, reports it for all albums and
                ' tracks, and copies the text to box A when both boxes share the record.
                If txtCountryB.Tag.ToString.ToUpper = txtCountryB.Text.ToUpper Then
                    Dim strMessage As String = ""
                    'UPDATE OPENSTAAND LAND
                    funcUpdateCountry(txtCountryB.Text, intCountry_B_ID)

                    'UPDATE CALLING FORM
                    subLocalUpdateCallingFormAttributeChangedCountry(txtCountryB.Tag.ToString, txtCountryB.Text, "AllAlbumsAndTracks", intEditingArtiestID, _
                                                            "LANDB")
                    'Toon het andere land niet meer in het combobook van het open staande land want die zijn beide hetzelfde
                    If intCountry_A_ID = intCountry_B_ID Then
                        txtCountryA.Text = txtCountryB.Text
                    End If

                    txtCountryA.Tag = "do_refresh"
                    txtCountryB.Tag = "do_refresh"

                Else
                    'Nieuw land
                    If txtCountryB.Tag.ToString.Length > 0 Then
                        ' Same normalisation as for box A, using the artist-country conversion
                        ' setting.
                        strCountry = DoDeleteHaakje(txtCountryB.Text)
                        strCountry = DoTekstConversie(strCountry, intGlobalTxtConvert_Artist_Country)
                        txtCountryB.Text = strCountry

                        'Controleer of dit land reeds bestaat
                        objCountryRecord = GetCountryID(strCountry, pub_DB_Server_Type)
                        ' Unknown country while box B already held one: Frm_703 gets the old ID
                        ' and Tag value and the cleaned new name.
                        If objCountryRecord.COUNTRY_ID = 0 Then

                            Dim _Frm_703 = New Frm_703
                            _Frm_703.interface_Attribute = enumModifyAttribute.COUNTRY
                            _Frm_703.interface_EntityType = enumEntityType.ARTIST
                            _Frm_703.interface_AttributeOldID = CInt(intCountry_B_ID)
                            _Frm_703.interface_AttributeOldValue = CStr(txtCountryB.Tag)
                            _Frm_703.interface_AttributeNewID = objCountryRecord.COUNTRY_ID
                            _Frm_703.interface_AttributeNewValue = strCountry
                            Dim myForm = CType(_Frm_703, System.Windows.Forms.Form)
                            DoCenterPopupForm(myForm, Me)
                            _Frm_703 = CType(myForm, Frm_703)
                            _Frm_703.ShowDialog()
                            If _Frm_703.DialogResult = System.Windows.Forms.DialogResult.OK Then
                                ' The dialog's ID replaces intCountry_B_ID, and both boxes are
                                ' marked for refresh before the mirror checks.
                                intCountry_B_ID = _Frm_703.interface_AttributeNewID
                                txtCountryA.Tag = "do_refresh"
                                txtCountryB.Tag = "do_refresh"
                                'Toon het andere land niet meer in het combobook van het open staande land want die zijn beide hetzelfde
                                If intCountry_A_ID = intCountry_B_ID And _Frm_703.interface_ModifyMode = enumModifyMode.AllAlbumsAndTracks Then
                                    txtCountryA.Text = txtCountryB.Text
                                End If

                                'UPDATE CALLING FORM
                                subLocalUpdateCallingFormAttributeChangedCountry(_Frm_703.interface_AttributeOldValue, _Frm_703.interface_AttributeNewValue, _Frm_703.interface_ModifyMode.ToString, intEditingArtiestID, _
                                                                       "LANDB")
                                'Toon het andere land niet meer in het combobook van het open staande land want die zijn beide hetzelfde
                                If intCountry_A_ID = intCountry_B_ID Then
                                    ' This second copy has no mode condition, so with equal IDs
                                    ' box A takes box B's text for any mode Frm_703 returns.
                                    txtCountryA.Text = txtCountryB.Text
                                End If
                            Else
                                ' Cancelled dialog: the box reverts to its Tag, and e.Cancel holds
                                ' focus there.
                                txtCountryB.Text = txtCountryB.Tag.ToString
                                e.Cancel = True
                            End If
                        Else
                            ' Existing country found: its ID and stored name are taken, and the
                            ' Tag keeps its earlier value.
                            intCountry_B_ID = objCountryRecord.COUNTRY_ID
                            txtCountryB.Text = objCountryRecord.COUNTRY
                        End If
                    Else
                        ' Box B held no country before: normalise, look up, and offer to create
                        ' the country if it is unknown.
                        strCountry = DoDeleteHaakje(txtCountryB.Text)
                        strCountry = DoTekstConversie(strCountry, intGlobalTxtConvert_Artist_Country)
                        txtCountryB.Text = strCountry
                        'Controleer of dit land reeds bestaat
                        objCountryRecord = GetCountryID(strCountry, pub_DB_Server_Type)
                        If objCountryRecord.COUNTRY_ID = 0 Then
                            '************** OPMERKING *****************
                            'objCountryRecord.COUNTRY_ID is = 0 indien het land Nothing of een lege string is
                            If CustomMessagebox(strFormTitle, Me, "Het land " & vbNewLine & strCountry & vbNewLine & "bestaat niet, wil je dit land toevoegen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) Then
                                ' The new country ID comes from funcCreateCountry; no calling form
                                ' update is made in this branch.
                                intCountry_B_ID = funcCreateCountry(strCountry)
                                txtCountryA.Tag = "do_refresh"
                                txtCountryB.Tag = "do_refresh"
                            Else
                                txtCountryB.Text = txtCountryB.Tag.ToString
                                e.Cancel = True
                            End If
                        Else
                            intCountry_B_ID = objCountryRecord.COUNTRY_ID
                            txtCountryB.Text = objCountryRecord.COUNTRY
                            ' Setting the Tag to the stored name makes a repeat validation of this
                            ' text a no-op.
                            txtCountryB.Tag = objCountryRecord.COUNTRY
                        End If
                    End If
                End If
            Else
                ' Emptied box clears the second country ID.
                intCountry_B_ID = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same decision flow as the country boxes, applied to the first city with GetCityID,
    ''' funcUpdateCity, funcCreateCity and the artist-city text setting. Unlike the country
    ''' handlers, no branch reports the change to a calling form.
    ''' </summary>
    Private Sub txtCityA_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCityA.Validating
        Dim strCity As String = ""
        Dim objCityRecord As New classTextboxSuggestionListCity

        'Nodig in geval error handling wordt opgeroepen
        If Not txtCityA.Tag = txtCityA.Text Then
            'Indien er een waarde ingevuld wordt
            If txtCityA.Text.Length > 0 Then
                ' A case-only edit renames city record intCity_A_ID and mirrors the text to box B
                ' when both share it.
                If txtCityA.Tag.ToString.ToUpper = txtCityA.Text.ToUpper Then
                    Dim strMessage As String = ""
                    'UPDATE OPENSTAANDE PLAATS
                    funcUpdateCity(txtCityA.Text, intCity_A_ID)
                    'Toon de andere plaats niet meer in het combobook van het open staande plaats want die zijn beide hetzelfde
                    If intCity_A_ID = intCity_B_ID Then
                        txtCityB.Text = txtCityA.Text
                    End If

                    txtCityA.Tag = "do_refresh"
                    txtCityB.Tag = "do_refresh"

                Else
                    'Nieuwe plaats
                    If txtCityA.Tag.ToString.Length > 0 Then
                        strCity = DoDeleteHaakje(txtCityA.Text)
                        ' Uses the city conversion setting rather than the country one.
                        strCity = DoTekstConversie(strCity, intGlobalTxtConvert_Artist_City)
                        txtCityA.Text = strCity
                        'Controleer of deze plaats reeds bestaat
                        objCityRecord = GetCityID(strCity, pub_DB_Server_Type)
                        ' Unknown city: Frm_703 receives CITY as the attribute, the old city ID
                        ' and value, and the normalised new name.
                        If objCityRecord.CITY_ID = 0 Then
                            Dim _Frm_703 = New Frm_703
                            _Frm_703.interface_Attribute = enumModifyAttribute.CITY
                            _Frm_703.interface_EntityType = enumEntityType.ARTIST
                            _Frm_703.interface_AttributeOldID = CInt(intCity_A_ID)
                            _Frm_703.interface_AttributeOldValue = CStr(txtCityA.Tag)
                            _Frm_703.interface_AttributeNewID = objCityRecord.CITY_ID
                            _Frm_703.interface_AttributeNewValue = strCity
                            Dim myForm = CType(_Frm_703, System.Windows.Forms.Form)
                            DoCenterPopupForm(myForm, Me)
                            _Frm_703 = CType(myForm, Frm_703)
                            _Frm_703.ShowDialog()
                            ' On OK only the ID is taken from the dialog. Box B is mirrored under
                            ' the same ID and AllAlbumsAndTracks condition as for countries.
                            If _Frm_703.DialogResult = System.Windows.Forms.DialogResult.OK Then
                                intCity_A_ID = _Frm_703.interface_AttributeNewID
                                'Toon de andere plaats niet meer in het combobook van het open staande plaats want die zijn beide hetzelfde
                                If intCity_A_ID = intCity_B_ID And _Frm_703.interface_ModifyMode = enumModifyMode.AllAlbumsAndTracks Then
                                    txtCityB.Text = txtCityA.Text
                                End If
                                txtCityA.Tag = "do_refresh"
                                txtCityB.Tag = "do_refresh"
                            Else
                                ' Cancelled dialog: the city box reverts to its Tag, and focus
                                ' stays through e.Cancel.
                                txtCityA.Text = txtCityA.Tag.ToString
                                e.Cancel = True
                            End If
                        Else
                            ' Known city: its ID and stored name are taken, and the Tag is left
                            ' unchanged.
                            intCity_A_ID = objCityRecord.CITY_ID
                            txtCityA.Text = objCityRecord.CITY
                        End If
                    Else
                        strCity = DoDeleteHaakje(txtCityA.Text)
                        strCity = DoTekstConversie(strCity, intGlobalTxtConvert_Artist_City)
                        txtCityA.Text = strCity
                        'Controleer of deze plaats reeds bestaat
                        objCityRecord = GetCityID(strCity, pub_DB_Server_Type)
                        If objCityRecord.CITY_ID = 0 Then
                            If CustomMessagebox(strFormTitle, Me, "De plaats " & vbNewLine & strCity & vbNewLine & "bestaat niet, wil je deze plaats toevoegen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) Then
                                ' A confirmed new city gets the ID returned by funcCreateCity.
                                intCity_A_ID = funcCreateCity(strCity)
                                txtCityA.Tag = "do_refresh"
                                txtCityB.Tag = "do_refresh"
                            Else
                                txtCityA.Text = txtCityA.Tag.ToString
                                e.Cancel = True
                            End If
                        Else
                            intCity_A_ID = objCityRecord.CITY_ID
                            txtCityA.Text = objCityRecord.CITY
                            ' The Tag is set to the stored name, so validating the same text
                            ' afterwards does nothing.
                            txtCityA.Tag = objCityRecord.CITY
                        End If
                    End If
                End If
            Else
                ' An empty box clears the first city ID.
                intCity_A_ID = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Second-city version of txtCityA_Validating. It writes intCity_B_ID and mirrors the text into
    ''' box A when both IDs match.
    ''' </summary>
    Private Sub txtCityB_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCityB.Validating
        Dim strCity As String = ""
        Dim objCityRecord As New classTextboxSuggestionListCity
        Dim intLevel As Int16 = 5

        'Nodig in geval error handling wordt opgeroepen
        If Not txtCityB.Tag = txtCityB.Text Then
            'Indien er een waarde ingevuld wordt
            If txtCityB.Text.Length > 0 Then
                ' A case-only change renames city record intCity_B_ID in place.
                If txtCityB.Tag.ToString.ToUpper = txtCityB.Text.ToUpper Then
                    Dim strMessage As String = ""
                    'UPDATE OPENSTAANDE PLAATS
                    funcUpdateCity(txtCityB.Text, intCity_B_ID)
                    'Toon de andere plaats niet meer in het combobook van het open staande plaats want die zijn beide hetzelfde
                    If intCity_A_ID = intCity_B_ID Then
                        txtCityA.Text = txtCityB.Text
                    End If
                    txtCityA.Tag = "do_refresh"
                    txtCityB.Tag = "do_refresh"
                Else
                    'Nieuwe plaats
                    If txtCityB.Tag.ToString.Length > 0 Then
                        strCity = DoDeleteHaakje(txtCityB.Text)
                        strCity = DoTekstConversie(strCity, intGlobalTxtConvert_Artist_City)
                        txtCityB.Text = strCity
                        'Controleer of deze plaats reeds bestaat
                        objCityRecord = GetCityID(strCity, pub_DB_Server_Type)
                        ' Unknown city while box B already held one: the change goes through
                        ' Frm_703 with CITY as the attribute.
                        If objCityRecord.CITY_ID = 0 Then
                            Dim _Frm_703 = New Frm_703
                            _Frm_703.interface_Attribute = enumModifyAttribute.CITY
                            _Frm_703.interface_EntityType = enumEntityType.ARTIST
                            _Frm_703.interface_AttributeOldID = CInt(intCity_B_ID)
                            _Frm_703.interface_AttributeOldValue = CStr(txtCityB.Tag)
                            _Frm_703.interface_AttributeNewID = objCityRecord.CITY_ID
                            _Frm_703.interface_AttributeNewValue = strCity
                            Dim myForm = CType(_Frm_703, System.Windows.Forms.Form)
                            DoCenterPopupForm(myForm, Me)
                            _Frm_703 = CType(myForm, Frm_703)
                            _Frm_703.ShowDialog()
                            If _Frm_703.DialogResult = System.Windows.Forms.DialogResult.OK Then
                                ' After OK, box A copies box B only when the IDs match and the
                                ' mode is AllAlbumsAndTracks. There is no unconditional second
                                ' copy as in txtCountryB_Validating.
                                intCity_B_ID = _Frm_703.interface_AttributeNewID
                                'Toon de andere plaats niet meer in het combobook van het open staande plaats want die zijn beide hetzelfde
                                If intCity_A_ID = intCity_B_ID And _Frm_703.interface_ModifyMode = enumModifyMode.AllAlbumsAndTracks Then
                                    txtCityA.Text = txtCityB.Text
                                End If
                                txtCityA.Tag = "do_refresh"
                                txtCityB.Tag = "do_refresh"
                            Else
                                ' Cancelled dialog: the box reverts to its Tag, and e.Cancel keeps
                                ' focus.
                                txtCityB.Text = txtCityB.Tag.ToString
                                e.Cancel = True
                            End If
                        Else
                            ' Known city: its ID and stored name are taken, and the Tag is
                            ' unchanged.
                            intCity_B_ID = objCityRecord.CITY_ID
                            txtCityB.Text = objCityRecord.CITY
                        End If
                    Else
                        strCity = DoDeleteHaakje(txtCityB.Text)
                        strCity = DoTekstConversie(strCity, intGlobalTxtConvert_Artist_City)
                        txtCityB.Text = strCity
                        'Controleer of deze plaats reeds bestaat
                        objCityRecord = GetCityID(strCity, pub_DB_Server_Type)
                        If objCityRecord.CITY_ID = 0 Then
                            If CustomMessagebox(strFormTitle, Me, "De plaats " & vbNewLine & strCity & vbNewLine & "bestaat niet, wil je deze plaats toevoegen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) Then
                                ' The new city ID comes from funcCreateCity, and both city boxes
                                ' are marked for a suggestion reload.
                                intCity_B_ID = funcCreateCity(strCity)
                                txtCityA.Tag = "do_refresh"
                                txtCityB.Tag = "do_refresh"
                            Else
                                txtCityB.Text = txtCityB.Tag.ToString
                                e.Cancel = True
                            End If
                        Else
                            intCity_B_ID = objCityRecord.CITY_ID
                            txtCityB.Text = objCityRecord.CITY
                            ' The Tag is set to the stored name, so the same text validates as
                            ' unchanged next time.
                            txtCityB.Tag = objCityRecord.CITY
                        End If
                    End If
                End If
            Else
                ' Clearing box B sets intCity_B_ID to zero.
                intCity_B_ID = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' When marked do_refresh, rebuilds the first city box's suggestions from all TBL_110 place
    ''' names, sorted. Its current text then becomes the baseline that txtCityA_Validating compares
    ''' against.
    ''' </summary>
    Private Sub txtCityA_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCityA.Enter
        If txtCityA.Tag = "do_refresh" Then
            Dim strSQL = "SELECT TBL_110.PLAATS FROM TBL_110 ORDER BY TBL_110.PLAATS;"
            subPopulateTextBoxAutoCompleteSource(txtCityA, strSQL)
            txtCityA.Tag = txtCityA.Text
        End If
    End Sub
End Class
