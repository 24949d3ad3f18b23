' Partial Windows Forms class Frm_325, the dialog for adding, editing or repairing a single artist
' record. Load picks the mode from FormMode, restores the saved size and position or cascades the
' window off an earlier open copy, and shows the matching panels. In Edit mode it also fills every
' list view and the discography tree from the database. Shown loads the artist photo, finishes the
' load timing and only then turns validation of txtArtiest back on. FormClosing and KeyUp decide
' the DialogResult and store the window geometry and tab order. The remaining handlers drive the
' rich-text biography editor.
Imports System.Data.OleDb
Imports MuziekDatabase.MuziekDatabase
Imports MuziekDatabase.MuziekDatabase.Functions
Imports MuziekDatabase.ModDatabaseActions
Imports OfficePickers
Imports System.Runtime.InteropServices
Imports MySql.Data.MySqlClient
Imports MuziekDatabase.Mod_Query

Partial Public Class Frm_325
    Inherits Form

    ''' <summary>
    ''' Fills the given album node with one child node per track of its AlbumID, ordered by
    ''' disc/side and then track number. Tracks hang directly under the album when the first row
    ''' reports one disc/side or a null count. Otherwise they go under disc/side nodes made by
    ''' subLocalAddDiscOrSideNode, each picked up afterwards as the last child of _TreeNode. The
    ''' elapsed time and the row count are logged.
    ''' </summary>
    Sub subLocalDiscographyGetAlbumTracks(ByRef _TreeNode As CstmTreeNodeDiscography)
        Dim swGetalbumtracks As New Stopwatch
        ' Only feeds the log line; it stays 0 when the query does not return code 0 or returns no
        ' rows.
        Dim lngCounter As Int16 = 0
        swGetalbumtracks.Start()
        ' The inner joins leave out tracks that have no matching artist, title or medium type row.
        ' The RIGHT JOIN from TBL_113 keeps tracks without a version match, whose UITVOERING then
        ' comes back null. The ORDER BY is required: the loop below opens a new disc node whenever
        ' the disc value differs from the previous row's.
        Dim strSQL As String = "SELECT" _
                               & " TBL_503.TRACK_ID" _
                               & ", TBL_503.ARTIEST_ID" _
                               & ", TBL_101.ARTIEST" _
                               & ", TBL_503.TITEL_ID" _
                               & ", TBL_102.TITEL" _
                               & ", TBL_503.UITVOERING_ID" _
                               & ", TBL_014.COUNT_OF_DISCS_OR_SIDES" _
                               & ", TBL_503.DISC_OR_SIDE" _
                               & ", TBL_503.ALBUM_ID" _
                               & ", TBL_503.TRACKNUMMER" _
                               & ", TBL_014.MEDIUM_TYPE" _
                               & ", TBL_503.IS_HDA" _
                               & ", TBL_503.HDA_BESTAND_LOCATIE" _
                               & ", TBL_503.HDA_BESTAND_NAAM" _
                               & ", TBL_113.UITVOERING " _
                               & "FROM TBL_113 " _
                               & "RIGHT JOIN (TBL_014 " _
                               & "INNER JOIN (TBL_102 " _
                               & "INNER JOIN (TBL_101 " _
                               & "INNER JOIN TBL_503 ON TBL_101.ARTIEST_ID = TBL_503.ARTIEST_ID) " _
                               & "ON TBL_102.TITEL_ID = TBL_503.TITEL_ID) " _
                               & "ON TBL_014.MEDIUMTYPE_ID = TBL_503.MEDIUMTYPE_ID) " _
                               & "ON TBL_113.UITVOERING_ID = TBL_503.UITVOERING_ID " _
                               & "WHERE TBL_503.ALBUM_ID = " & _TreeNode.AlbumID & " " _
                               & "ORDER BY" _
                               & " TBL_503.DISC_OR_SIDE, TBL_503.TRACKNUMMER;"

        ' Only return value 0 builds nodes; for 1, 2 or any other value the album node is left as
        ' it was, but the timing is still logged.
        Dim ds As Mod_Query.qryOutputDataSet = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")

        Select Case ds.intReturnvalue
            Case 0
                ' With no rows no child nodes are added and the counter stays 0.
                If ds.dsResults.Tables(0).Rows.Count > 0 Then
                    lngCounter = ds.dsResults.Tables(0).Rows.Count

                    Dim newAlbumTreenode As New CstmTreeNodeDiscography

                    Dim dr As DataRow = ds.dsResults.Tables(0).Rows(0)

                    ' The choice rests on the first row alone. Example: COUNT_OF_DISCS_OR_SIDES 2
                    ' and a first row on disc 1 create a node for disc 1. That node receives every
                    ' disc-1 track, and the first disc-2 row opens a second node.
                    If NZ_int(dr.Item("COUNT_OF_DISCS_OR_SIDES"), 1) > 1 Then
                        subLocalAddDiscOrSideNode(_TreeNode, dr.Item("MEDIUM_TYPE"), dr.Item("DISC_OR_SIDE"))
                        ' This assumes subLocalAddDiscOrSideNode appends its node as the last
                        ' child of _TreeNode.
                        newAlbumTreenode = CType(_TreeNode.Nodes(_TreeNode.Nodes.Count - 1), CstmTreeNodeDiscography)
                    Else
                        newAlbumTreenode = _TreeNode
                    End If

                    ' Starts at the first row's disc when a disc node was made above, so the first
                    ' row reuses that node, and at 1 otherwise. Each
                    ' later row is compared with the previous row's disc, and any change appends
                    ' another disc node under the album, whatever COUNT_OF_DISCS_OR_SIDES said. A
                    ' null disc counts as 1.
                    Dim lngCounter2 As Short = If(newAlbumTreenode Is _TreeNode, 1, NZ_int(dr.Item("DISC_OR_SIDE"), 1))

                    For Each dr2 As DataRow In ds.dsResults.Tables(0).Rows
                        ' Example: the count says 1 but rows carry discs 1, 1, 2. The counter
                        ' starts at 1, so both disc-1 tracks sit directly under the album, and the
                        ' third row adds a disc node that holds that track.
                        If lngCounter2 <> NZ_int(dr2.Item("DISC_OR_SIDE"), 1) Then
                            subLocalAddDiscOrSideNode(_TreeNode, dr2.Item("MEDIUM_TYPE"), dr2.Item("DISC_OR_SIDE"))
                            newAlbumTreenode = CType(_TreeNode.Nodes(_TreeNode.Nodes.Count - 1), CstmTreeNodeDiscography)
                        End If

                        Dim newTrackTreeNode As New CstmTreeNodeDiscography
                        newTrackTreeNode.TreeNodeType = CstmTreeNodeDiscography.enumTreeNodeType.TRACK
                        newTrackTreeNode.ArtistID = dr2.Item("ARTIEST_ID")
                        ' A null album id becomes 0, while ARTIEST_ID and TRACK_ID are assigned
                        ' unconverted and so must be non-null.
                        newTrackTreeNode.AlbumID = NZ_int(dr2.Item("ALBUM_ID"), 0)
                        newTrackTreeNode.TrackID = dr2.Item("TRACK_ID")
                        ' Tracks loaded by this routine are never flagged as compilation or
                        ' incomplete.
                        newTrackTreeNode.InVerzameling = False
                        newTrackTreeNode.Incompleet = False
                        newTrackTreeNode.IsHDA = NZ_bl(dr2.Item("IS_HDA"), False)
                        newTrackTreeNode.HDA_FileLocation = NZ_str(dr2.Item("HDA_BESTAND_LOCATIE"), "")
                        newTrackTreeNode.HDA_FileName = NZ_str(dr2.Item("HDA_BESTAND_NAAM"), "")
                        newTrackTreeNode.TrackNummer = NZ_int(dr2.Item("TRACKNUMMER"), 0)

                        ' When the artist name has been edited on this form, tracks of the artist
                        ' being edited (intArtiestID) show the text currently in txtArtiest. The
                        ' tree therefore reflects the unsaved name. Tracks of other artists always
                        ' use the stored ARTIEST name. intGlobalTrackNotation_Value selects the
                        ' format funcTrackNotation builds.
                        If blArtistNameHasChanged Then
                            If dr2.Item("ARTIEST_ID") = intArtiestID Then
                                newTrackTreeNode.Text = funcTrackNotation(txtArtiest.Text, dr2.Item("TITEL"), NZ_str(dr2.Item("UITVOERING"), ""), intGlobalTrackNotation_Value)
                            Else
                                newTrackTreeNode.Text = funcTrackNotation(dr2.Item("ARTIEST"), dr2.Item("TITEL"), NZ_str(dr2.Item("UITVOERING"), ""), intGlobalTrackNotation_Value)
                            End If
                        Else
                            newTrackTreeNode.Text = funcTrackNotation(dr2.Item("ARTIEST"), dr2.Item("TITEL"), NZ_str(dr2.Item("UITVOERING"), ""), intGlobalTrackNotation_Value)
                        End If

                        ' Track nodes use image 5 whether or not they are selected, and they share
                        ' the track context menu.
                        newTrackTreeNode.ImageIndex = 5
                        newTrackTreeNode.SelectedImageIndex = 5
                        newTrackTreeNode.ContextMenuStrip = cmsTrack

                        newAlbumTreenode.Nodes.Add(newTrackTreeNode)
                        ' Storing this row's disc (null as 1) makes the next iteration compare
                        ' against it, so a new disc node appears only at a change of value.
                        lngCounter2 = NZ_int(dr2.Item("DISC_OR_SIDE"), 1)
                    Next
                End If
                ' The dataset is disposed only on the success path.
                ds.dsResults.Dispose()
            Case 1
            Case 2
        End Select

        swGetalbumtracks.Stop()
        ' Runs for every return value, so failed queries are logged with a count of 0.
        WriteToLog("", "Frm_325.subLocalDiscographyGetAlbumTracks", swGetalbumtracks.ElapsedMilliseconds, "Count of tracks: " & lngCounter & ".", False)
    End Sub

    ''' <summary>
    ''' In Add mode a Cancel result, which closing via the window's close box also gives, asks for
    ''' confirmation. Answering no keeps the form open. In Edit mode the result handed to the caller
    ''' is forced to Cancel, and EditCorrupted mode is left untouched. Geometry and tab order are
    ''' saved on every closing attempt, including one that was just cancelled.
    ''' </summary>
    Private Sub Frm_325_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If FormMode = enumFormMode.Add And Me.DialogResult = DialogResult.Cancel Then
            If CustomMessagebox(strFormTitle, Me, "Wil je het toevoegen van de artiest annuleren?", Mod_Foutafhandeling.enumButtonType.TypeYesNo, Mod_Foutafhandeling.enumIconType.TypeQuestion) = False Then
                e.Cancel = True
            Else
                Me.DialogResult = DialogResult.Cancel
            End If
        ElseIf FormMode = enumFormMode.Edit Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If

        subSaveFormPositionAndSize(Me.Name, Me.Top, Me.Left, Me.Width, Me.Height, strHostnameCurrentSystem, strWindowsUser, Me.WindowState.ToString())
        DoSaveArtiestTabPagesOrder(Me.Name, blArtiestIsPersoon, TabControl1)
    End Sub

    ''' <summary>
    ''' Escape closes the form with Cancel in Add and Edit mode only; in Add mode that close still
    ''' passes through the FormClosing confirmation. While blAliasEditing is set, no key-up closes
    ''' the form. Any key-up then clears the flag, so the next Escape does close it.
    ''' </summary>
    Private Sub Frm_325_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If blAliasEditing = False Then
            If e.KeyCode = Keys.Escape Then
                If FormMode = enumFormMode.Add Then
                    Me.DialogResult = DialogResult.Cancel
                    Me.Close()
                ElseIf FormMode = enumFormMode.Edit Then
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            End If
        End If

        If blAliasEditing = True Then
            blAliasEditing = False
        End If
    End Sub

    ''' <summary>
    ''' Native release of an icon handle, needed because Bitmap.GetHicon allocates one that .NET
    ''' does not free.
    ''' </summary>
    <DllImport("user32.dll")>
    Private Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Turns the keyed image in ilFormIcon into a form icon. Icon.FromHandle does not take
    ''' ownership of the handle from GetHicon, so the icon is cloned into an independent copy. After
    ''' that the temporary icon is disposed and the handle destroyed on NT platforms.
    ''' </summary>
    Private Function funcLocalIconFromImage(ByVal strKey As String) As Icon
        Dim hIcon As IntPtr = CType(ilFormIcon.Images(strKey), Bitmap).GetHicon
        Dim icoTemp As Icon = System.Drawing.Icon.FromHandle(hIcon)
        Dim icoResult As Icon = CType(icoTemp.Clone(), Icon)
        icoTemp.Dispose()
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(hIcon)
        Return icoResult
    End Function

    Private Sub Frm_325_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Turned back on at the end of Shown, so filling txtArtiest during loading cannot trigger
        ' its validation.
        txtArtiest.CausesValidation = False
        intCurrentInstance = 0

        ' Counts the open forms with this form's Name, itself included; 1 means this is the only
        ' copy.
        For Each frm As Form In Application.OpenForms
            Dim frmTitle = frm.Text
            If (frm.Name = Me.Name) Then
                intCurrentInstance += 1
            End If
        Next

        Dim blMultipleInstance As Boolean
        If intCurrentInstance > 1 Then
            blMultipleInstance = True
        Else
            blMultipleInstance = False
        End If

        ' The instance number is kept in Tag so later copies can find the window to cascade from.
        Me.Tag = intCurrentInstance

        If blMultipleInstance = False Then
            Dim objFormPosSize As New ClassFormSizeAndPosition

            ' The stored geometry is kept per form name, host and Windows user. Width and height
            ' are applied only when both are positive, and both equal to -2 means maximized. A Top
            ' or Left of -1 centers the form; any other combination keeps the designer size.
            objFormPosSize = funcGetFormSizeAndPosition(Me.Name, strHostnameCurrentSystem, strWindowsUser)

            If objFormPosSize.Height > 0 And objFormPosSize.Width > 0 Then
                Me.Height = objFormPosSize.Height
                Me.Width = objFormPosSize.Width
            ElseIf objFormPosSize.Height = -2 And objFormPosSize.Width = -2 Then
                Me.WindowState = FormWindowState.Maximized
            End If

            If objFormPosSize.Top = -1 Or objFormPosSize.Left = -1 Then
                DoCenterForm(Me, False)
            Else
                Me.Top = objFormPosSize.Top
                Me.Left = objFormPosSize.Left
            End If
        Else
            ' Places this copy 20 pixels right and down from the open copy with the highest Tag
            ' below its own, in any enumeration order. Example: this is copy 3 and copies tagged 2
            ' and 1 are listed in that order. Tag 2 passes both tests and raises the bar to 2, tag
            ' 1 then fails, and the offset is taken from copy 2.
            Dim lngCurrentInstance As Int16 = 1

            For Each frm As Form In Application.OpenForms
                Dim frmName As String = frm.Name
                If frmName = Me.Name Then
                    If CInt(frm.Tag) >= lngCurrentInstance And frm.Tag < intCurrentInstance Then
                        lngCurrentInstance = CType(frm.Tag, Short)
                        Me.Top = frm.Top + 20
                        Me.Left = frm.Left + 20
                    End If
                End If
            Next
        End If

        ' Captures the designer locations of the label/field pairs before
        ' subLocalShowUserCheckBoxes and subLocalModifyLayout run in this method.
        lcLblItem1 = lblEigenNaam.Location
        lcTxtItem1 = txtEigenNaam.Location

        lcLblItem2 = lblDatumA.Location
        lcTxtItem2 = txtDatumA.Location

        lcLblItem3 = lblLandA.Location
        lcTxtItem3 = txtCountryA.Location

        lcLblItem4 = lblLandB.Location
        lcTxtItem4 = txtCountryB.Location

        lcLblItem5 = lblGenre.Location
        lcTxtItem5 = txtGenre.Location

        lcLblItem6 = lblNativeLanguage.Location
        lcTxtItem6 = cbNativeLanguage.Location

        lclblItem7 = lblGeslacht.Location
        lcTxtItem7 = rbMan.Location

        subLocalShowUserCheckBoxes()
        subLocalSetLocationOfUserCheckbox()

        ' A failed corruption check switches Edit to EditCorrupted, so the mode chain below takes
        ' the corrupt branch instead of loading the stored data. Add mode counts as not corrupt,
        ' so Shown shows no warning.
        If FormMode = enumFormMode.Edit Then
            blArtistIsNotCorrupt = funcLocalCheckIfArtistIsNotCorrupt(intArtiestID)
            If blArtistIsNotCorrupt = False Then
                FormMode = enumFormMode.EditCorrupted
            End If
        ElseIf FormMode = enumFormMode.Add Then
            blArtistIsNotCorrupt = True
        End If

        ' Add mode starts on step panel 1, with the photo button visible but disabled. The name
        ' passed in is copied into both Text and Tag. The lookup fields get empty Tags.
        If FormMode = enumFormMode.Add Then 'Toevoegmodus
            strFormTitle = "Artiest toevoegen"
            Me.Text = strFormTitle
            Me.Icon = funcLocalIconFromImage("artist_add")

            chkArtistVerified.Visible = False
            btnChangeArtiestType.Visible = False

            btnArtiestFotoSelecteren.Visible = True
            btnArtiestFotoSelecteren.Enabled = False

            PnlStep1.Visible = True
            PnlStep2.Visible = False
            pnlStep3.Visible = False

            If IsNothing(strArtistName) = False Then
                If strArtistName.Length > 0 Then
                    txtArtiest.Text = strArtistName
                    txtArtiest.Tag = strArtistName
                End If
            End If

            txtGenre.Tag = ""

            txtCountryA.Tag = ""
            txtCountryB.Tag = ""
            txtCityA.Tag = ""
            txtCityB.Tag = ""

            cbNativeLanguage.Tag = ""

        ElseIf FormMode = enumFormMode.EditCorrupted Then
            'Bewerkmodus voor corrupte gevallen

            strFormTitle = "Artiest bewerken"
            ' The corrupt branch loads no stored data: the user re-enters the details on panel 3,
            ' and the artist is treated as not a person.
            Me.Text = strFormTitle
            Me.Icon = funcLocalIconFromImage("artist_edit")

            chkArtistVerified.Visible = False
            btnChangeArtiestType.Visible = True

            btnArtiestFotoSelecteren.Visible = True
            btnArtiestFotoSelecteren.Enabled = False

            PnlStep1.Visible = False
            PnlStep2.Visible = False
            pnlStep3.Visible = True

            If IsNothing(strArtistName) = False Then
                If strArtistName.Length > 0 Then
                    txtArtiest.Text = strArtistName
                    txtArtiest.Tag = strArtistName
                End If

            End If

            txtGenre.Tag = ""

            txtCountryA.Tag = ""
            txtCountryB.Tag = ""
            txtCityA.Tag = ""
            txtCityB.Tag = ""

            cbNativeLanguage.Tag = ""

            blArtiestIsPersoon = False

            subLocalModifyLayout(True)

            subLocalFormResized()

        ElseIf FormMode = enumFormMode.Edit Then
            'Bewerkmodus voor normale gevallen

            strFormTitle = "Artiest bewerken"
            Me.Text = strFormTitle
            Me.Icon = funcLocalIconFromImage("artist_edit")

            chkArtistVerified.Visible = True
            btnChangeArtiestType.Visible = True

            btnArtiestFotoSelecteren.Visible = False
            btnArtiestFotoSelecteren.Enabled = False

            PnlStep1.Visible = False
            PnlStep2.Visible = False
            pnlStep3.Visible = True

            ' Normal edit loads the basic data first, then each collection and its list view, then
            ' the discography tree.
            subLocalGetBasicArtistInfo()
            subLocalModifyLayout(True)

            lstCollectionOfPeriodes = funcLocalGetPeriodeFromDatabase(intArtiestID)
            subLocalAddPeriodeToDataGridView()

            lstCollectionOfAliases = funcLocalGetAliasFromDatabase(intArtiestID)
            subLocalAddAliasToListview()

            lstCollectionOfRoles = funcGetRoleCollection(intArtiestID, "ARTIST")
            subLocalAddRolesToListview()

            ' Band members and bands are fetched twice, so the working list and the initial
            ' snapshot are separate results.
            lstCollectionOfBandMembers = funcLocalGetBandMembersFromDatabase(intArtiestID)
            lstInitialCollectionOfBandMembers = funcLocalGetBandMembersFromDatabase(intArtiestID)
            subLocalAddBandMembersToListview(lstCollectionOfBandMembers)

            lstCollectionOfBands = funcLocalGetBandsFromDatabase(intArtiestID)
            lstInitialCollectionOfBands = funcLocalGetBandsFromDatabase(intArtiestID)
            subLocalAddBandsToListview(lstCollectionOfBands)

            lstCollectionOfAlbumCredits = funcLocalGetCreditsFromDatabase(intArtiestID, classAlbumOrTrackCredit.TypeOfCredit.ALBUM)
            subLocalAddAlbumOrTrackCreditsToListview(lstCollectionOfAlbumCredits, lstvwAlbumCredits, btnAlbumCreditCompactView, enumCreditMode.COMPACT)
            subAdjustColumnWidthsOfListviews(lstvwAlbumCredits)

            lstCollectionOfTrackCredits = funcLocalGetCreditsFromDatabase(intArtiestID, classAlbumOrTrackCredit.TypeOfCredit.TRACK)
            subLocalAddAlbumOrTrackCreditsToListview(lstCollectionOfTrackCredits, lstvwTrackCredits, btnTrackCreditCompactView, enumCreditMode.COMPACT)
            subAdjustColumnWidthsOfListviews(lstvwTrackCredits)

            subLocalDiscographyCreateRootNode()
            ' Nodes(0) is the root created on the line above. If neither albums nor bands were
            ' added under it, it is removed, leaving the tree empty. The parentheses pass the root by value,
            ' so it is not copied back into Nodes(0) (which would take it out of the tree).
            subLocalDiscographyGetAlbumsAndTracks((trvwDiscography.Nodes(0)))
            subLocalDiscographyGetBandsOrbandMembers()

            If trvwDiscography.Nodes(0).Nodes.Count = 0 Then
                trvwDiscography.Nodes.Remove(trvwDiscography.Nodes(0))
            End If

            ' Restores the tab order saved per form and per person/group by
            ' DoSaveArtiestTabPagesOrder in FormClosing.
            GetArtiestTabPagesOrder(Me.Name, blArtiestIsPersoon, TabControl1)
            subLocalFormResized()

            subLocalAdjustLayOutTabControl("ALL")

            ' Only Edit mode adds the artist name to the title.
            Me.Text = strFormTitle & ": " & txtArtiest.Text
        End If

        ' Alias editing and deleting stay disabled until an alias is chosen; adding is always
        ' possible.
        btnAliasDelete.Enabled = False
        btnAliasAdd.Enabled = True
        btnAliasEdit.Enabled = False

        subLocalInitializeEnabledStateBandMember()
        subLocalInitializeEnabledStateAlbumcredit()
        subLocalInitializeEnabledStateTrackcredit()
        subLocalInitializeEnabledStateRoles()

        subAdjustColumnWidthsOfListviews(lstvwBandMembers)
        subAdjustColumnWidthsOfListviews(lstvwBands)
        subAdjustColumnWidthsOfListviews(lstvwAlbumCredits)
        subAdjustColumnWidthsOfListviews(lstvwTrackCredits)
    End Sub

    Private Sub Frm_325_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        subLocalFormResized()
    End Sub

    ''' <summary>
    ''' Runs once the form is visible, after Load has set size, mode and data.
    ''' </summary>
    Private Sub Frm_325_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        subInitializeTextEditor(tscbFont1, tscbFontSize1, ToolStripColorPicker2, rtxtArtiestInformatie, tsbUndo1, tsbRedo1)

        ' A restored size that reaches the main form's client area in either direction is replaced
        ' by the maximized state.
        If Me.Height >= Frm_000.ClientSize.Height _
            Or Me.Width >= Frm_000.ClientSize.Width Then
            Me.WindowState = FormWindowState.Maximized
        End If

        Dim strArtistFotoRootPath As String = strGlobalFolderArtistFoto

        ' strFotoPad is relative to strGlobalFolderArtistFoto. An image larger than the picture
        ' box in either dimension is zoomed to fit; a smaller one is centered at its own size. A
        ' missing file is reported through ErrorHandling and leaves both photo buttons unchanged.
        If Len(strFotoPad) > 0 Then
            If CheckFileExistence(strArtistFotoRootPath & strFotoPad) = True Then
                pbxFoto.Image = System.Drawing.Image.FromFile(strGlobalFolderArtistFoto & strFotoPad)
                pbxFoto.BorderStyle = BorderStyle.None

                If pbxFoto.Image.PhysicalDimension.Width > pbxFoto.Width _
                    Or pbxFoto.Image.PhysicalDimension.Height > pbxFoto.Height Then
                    pbxFoto.SizeMode = PictureBoxSizeMode.Zoom
                Else
                    pbxFoto.SizeMode = PictureBoxSizeMode.CenterImage
                End If
                btnArtiestFotoToevoegen.Enabled = False
                btnArtiestFotoVerwijderen.Enabled = True
            Else
                ErrorHandling(30063, strFormTitle, Me, "")
            End If
        Else
            btnArtiestFotoToevoegen.Enabled = True
            btnArtiestFotoVerwijderen.Enabled = False
        End If

        ' Clears any selection left by filling the fields, so none appear highlighted on opening.
        txtEigenNaam.SelectionLength = 0
        txtDatumA.SelectionLength = 0
        txtDatumB.SelectionLength = 0
        txtCountryA.SelectionLength = 0
        txtCityA.SelectionLength = 0
        txtCountryB.SelectionLength = 0
        txtCityB.SelectionLength = 0
        txtGenre.SelectionLength = 0
        cbNativeLanguage.SelectionLength = 0

        txtArtiest.Focus()

        ' The logged load time runs up to this point of Shown, photo loading included.
        swFormLoad.Stop()

        If blArtistIsNotCorrupt = False Then
            CustomMessagebox("Artiest bewerken", Me, "De artiest " & vbCrLf & strArtistName & vbCrLf & "is corrupt, je kunt nu de gewenste gegevens invoeren!", Mod_Foutafhandeling.enumButtonType.TypeOK, Mod_Foutafhandeling.enumIconType.TypeInformation)
        End If

        ' Validation of txtArtiest is active again only now that all of its programmatic filling
        ' is done.
        txtArtiest.CausesValidation = True
        WriteToLog("", "Frm_325.Load", swFormLoad.ElapsedMilliseconds, "Form loaded.", False)
    End Sub

    ''' <summary>
    ''' Re-lays out the form on each tab click and puts the caret in the biography editor when that
    ''' tab is selected.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        subLocalFormResized()
        If TabControl1.SelectedTab Is tpgBiografie Then
            rtxtArtiestInformatie.Focus()
        End If
    End Sub

    Private Sub tsmiKnippen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiKnippen.Click
        rtxtArtiestInformatie.Cut()
    End Sub

    Private Sub tsmiKopiëren_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiKopiëren.Click
        rtxtArtiestInformatie.Copy()
    End Sub

    Private Sub tsmiPlakken_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiPlakken.Click
        subLocalDoPasteText()
    End Sub

    Private Sub tsmiVerwijderen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiVerwijderen.Click
        ' Replacing the selected RTF with an empty string deletes the selection without touching
        ' the clipboard.
        rtxtArtiestInformatie.SelectedRtf = ""
    End Sub

    Private Sub tsmiAllesSelecteren_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiAllesSelecteren.Click
        rtxtArtiestInformatie.SelectAll()
    End Sub

    ''' <summary>
    ''' Updates the font, size, style and color controls of the toolbar to the formatting at the new
    ''' caret position.
    ''' </summary>
    Private Sub rtxtArtiestInformatie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtxtArtiestInformatie.Click
        subReInitalizeRTF(rtxtArtiestInformatie, tscbFont1, tscbFontSize1, tsbBold1, tsbItalic1, tsbUnderline1, ToolStripColorPicker2)
    End Sub

    Private Sub rtxtArtiestInformatie_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtxtArtiestInformatie.KeyDown
        If e.KeyCode = Keys.B And e.Modifiers = Keys.Control Then
            e.SuppressKeyPress = True
            DoRTFChangeFontStyle(rtxtArtiestInformatie, tsbBold1, tscbFontSize1.Text, "ToBold")
        ElseIf e.KeyCode = Keys.U And e.Modifiers = Keys.Control Then
            e.SuppressKeyPress = True
            DoRTFChangeFontStyle(rtxtArtiestInformatie, tsbUnderline1, tscbFontSize1.Text, "ToUnderline")
        ElseIf e.KeyCode = Keys.I And e.Modifiers = Keys.Control Then
            e.SuppressKeyPress = True
            DoRTFChangeFontStyle(rtxtArtiestInformatie, tsbItalic1, tscbFontSize1.Text, "ToItalic")
        ElseIf e.KeyCode = Keys.Z And e.Modifiers = Keys.Control Then
            e.SuppressKeyPress = True
            DoRTFUndo(rtxtArtiestInformatie)
            subReInitalizeRTF(rtxtArtiestInformatie, tscbFont1, tscbFontSize1, tsbBold1, tsbItalic1, tsbUnderline1, ToolStripColorPicker2)
        ElseIf e.KeyCode = Keys.R And e.Modifiers = Keys.Control Then
            e.SuppressKeyPress = True
            DoRTFRedo(rtxtArtiestInformatie)
            subReInitalizeRTF(rtxtArtiestInformatie, tscbFont1, tscbFontSize1, tsbBold1, tsbItalic1, tsbUnderline1, ToolStripColorPicker2)
        End If
    End Sub
End Class
