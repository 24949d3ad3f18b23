' Runs the wizard step in which album and track data are fetched from an outside source (Discogs,
' BNI or FreeDB). When the frame becomes visible, the form resets its controls and sets the
' progress bar from the last recorded scenario step. The source radio buttons set
' strExternalDataMethod and swap panels, and the execute button calls subLocalGetExternalData. A
' Discogs search fills lstvAlbums with one page of releases. Selecting an album, or entering a
' release ID, calls subLocalDiscogsGetAlbumDetails, which fills lstvTracks, lstOfTracks and the
' shared album fields and enables Next. FreeDB works only for a digital medium and reads each disc
' in turn.
Option Strict Off
Option Explicit On

Imports Bass.Net
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Drawing.Imaging
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' VisibleChanged also fires when the frame is hidden, so the reset below runs only when it
    ''' becomes visible. It wipes every search box and result list, so each visit to this step
    ''' starts empty.
    ''' </summary>
    Private Sub gbGetDiscogsData_VisibleChanged(sender As Object, e As EventArgs) Handles gbGetExternalData.VisibleChanged
        If gbGetExternalData.Visible = True Then
            'Place frame 'get discogs data' in center of form
            gbGetExternalData.Left = 0
            ' This centres the frame vertically in the area above the Next button, and then
            ' horizontally in the client area. For example, with btnNext.Top 500 and a frame
            ' height of 300, Top becomes 100.
            gbGetExternalData.Top = (btnNext.Top - gbGetExternalData.Height) / 2
            gbGetExternalData.Left = (Me.ClientSize.Width - gbGetExternalData.Width) / 2

            'Default selection
            rbGetExternalDataDiscogs.Checked = True
            rbGetExternalDataBNI.Checked = False
            rbGetExternalDataFreeDB.Checked = False
            btnNext.Enabled = False

            lblDiscogsAantalAlbums.Text = ""

            ' The drive picker is shown only from the FreeDB handler, and only when more than one
            ' optical drive exists.
            lblOpticalDrive.Visible = False
            cbOpticalDrive.Visible = False

            txtDiscogsID.Enabled = False
            txtDiscogsBarcode.Enabled = False
            txtDiscogsCatNumber.Enabled = False

            btnDiscogsGetMoreResults.Visible = False

            rbGetExternalDataDiscogs.Checked = True
            rbDiscogsZoekArtiestEnOfTitel.Checked = True

            ' lstOfTracks is cleared together with the two list views, so no tracks from an
            ' earlier visit can be passed to the next step.
            lstvAlbums.Items.Clear()
            lstvTracks.Items.Clear()
            lstOfTracks.Clear()

            txtDiscogsArtiest.Text = ""
            txtDiscogsTitel.Text = ""
            txtDiscogsID.Text = ""
            txtDiscogsBarcode.Text = ""
            txtDiscogsCatNumber.Text = ""

            'Manage backbutton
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

            ' The most recent step code decides the progress value. "A_14" gives 5, "A_13" gives 3
            ' and "B_5" gives 4. Any other code leaves the bar's value as it was.
            Select Case strScenario(strScenario.Count - 1)

                Case "A_14" 'In de vorige stap heeft de gebruiker 'Transferring audio CDs gekozen
                    prgbProgress.Value = 5

                Case "A_13" 'In de vorige stap heeft de gebruiker 'Transferring audio CDs niet gekozen
                    prgbProgress.Value = 3

                Case "B_5"  'In de vorige stap is de gebruiker 'Nog een item met MP3's inladen' gekozen
                    prgbProgress.Value = 4
            End Select

            txtDiscogsArtiest.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Choosing Discogs resets the search mode to artist/title, whose own handler enables the
    ''' matching boxes. Leaving Discogs only disables the search options panel.
    ''' </summary>
    Private Sub rbDiscogs_CheckedChanged(sender As Object, e As EventArgs) Handles rbGetExternalDataDiscogs.CheckedChanged
        If rbGetExternalDataDiscogs.Checked = True Then
            strExternalDataMethod = "Discogs"

            pnlDiscogsSearchOptions.Enabled = True

            rbDiscogsZoekArtiestEnOfTitel.Checked = True
            rbDiscogsZoekDiscogsID.Checked = False
            rbDiscogsZoekBarcode.Checked = False
            rbDiscogsZoekCatalogNumber.Checked = False

            'Getting data by searching discogs
            pnlGetExternalDataDiscogs.Visible = True
            pnlGetExternalDataBNI.Visible = False
        Else
            pnlDiscogsSearchOptions.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Choosing FreeDB lists every CD-ROM drive in cbOpticalDrive and counts them. The FreeDB path
    ''' shares the Discogs panel, but with the search options disabled.
    ''' </summary>
    Private Sub rbFreeDB_CheckedChanged(sender As Object, e As EventArgs) Handles rbGetExternalDataFreeDB.CheckedChanged
        Dim intCountOfDrives As Int16

        If rbGetExternalDataFreeDB.Checked = True Then
            strExternalDataMethod = "FreeDB"

            pnlDiscogsSearchOptions.Enabled = False

            'Getting data by searching FreeDB
            pnlGetExternalDataDiscogs.Visible = True
            pnlGetExternalDataBNI.Visible = False

            Dim thisDrive As DriveInfo
            For Each thisDrive In DriveInfo.GetDrives()
                If thisDrive.DriveType = DriveType.CDRom Then
                    ' strSelectedOpticalDrive takes the first character of the drive name, for
                    ' example "D" from "D:\". The assignment after the loop overwrites it with the
                    ' drive selected in the combo box.
                    strSelectedOpticalDrive = Mid(thisDrive.Name, 1, 1)
                    cbOpticalDrive.Items.Add(thisDrive.Name)
                    intCountOfDrives += 1
                End If
            Next

            If cbOpticalDrive.Items.Count > 0 Then
                cbOpticalDrive.SelectedIndex = 0
            End If
            ' With drives present, index 0 is selected, so the first listed drive becomes the
            ' default. A different pick in the combo box would be read from its text.
            strSelectedOpticalDrive = Mid(cbOpticalDrive.Text, 1, 1)

            ' A single drive needs no choice, so the picker stays hidden unless two or more drives
            ' were found.
            If intCountOfDrives > 1 Then
                lblOpticalDrive.Visible = True
                cbOpticalDrive.Visible = True
            End If
        Else
            lblOpticalDrive.Visible = False
            cbOpticalDrive.Visible = False
        End If
    End Sub

    Private Sub btnGetExternalDataExecute_Click(sender As Object, e As EventArgs) Handles btnGetExternalDataExecute.Click
        subLocalGetExternalData()
    End Sub
    
    ''' <summary>
    ''' The checked source radio button picks the branch. Discogs splits further into a text search
    ''' (artist/title, barcode or catalogue number) and a lookup by release ID. Every early exit
    ''' resets both cursors before it shows an error.
    ''' </summary>
    Sub subLocalGetExternalData()
        lstvAlbums.Items.Clear()
        lstvTracks.Items.Clear()
        lblDiscogsAantalAlbums.Text = ""

        'Getting data from Discogs
        If rbGetExternalDataDiscogs.Checked = True Then

            ' The wait cursor is set on this form and on Frm_000. Each return path below puts both
            ' back to Arrow.
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Frm_000.Cursor = System.Windows.Forms.Cursors.WaitCursor

            lstvAlbums.Enabled = True
            lstvTracks.Columns(0).Text = "Disc"

            'Check if one or more textboxes are filled in
            If rbDiscogsZoekArtiestEnOfTitel.Checked = True Or rbDiscogsZoekBarcode.Checked = True Or rbDiscogsZoekCatalogNumber.Checked = True Then
                ' The search is refused only when all four boxes are empty. The frame reset clears
                ' them all, so normally only the box for the chosen mode holds text.
                If txtDiscogsArtiest.Text.Length = 0 And txtDiscogsTitel.Text.Length = 0 And txtDiscogsBarcode.Text.Length = 0 And txtDiscogsCatNumber.Text.Length = 0 Then
                    Me.Cursor = System.Windows.Forms.Cursors.Arrow
                    Frm_000.Cursor = System.Windows.Forms.Cursors.Arrow

                    txtDiscogsArtiest.Focus()

                    Mod_Foutafhandeling.ErrorHandling(30042, Me.Text, Me, "")
                    Exit Sub
                End If

                'Check for internet connection
                If CheckInternetConnection() = True Then

                    'Input for searching in Discogs
                    Dim strDiscogsArtiest As String
                    Dim strDiscogsTitel As String
                    Dim strDiscogsBarcode As String
                    Dim strDiscogsCatNumber As String
                    Dim intTotalCount As Integer
                    Dim objDiscogsReleasesNew As New classDiscogsReleaseListItemNew

                    ' Each box passes through ParseDiscogsString, and all four values go to
                    ' funcDiscogsGetReleases in a single call.
                    strDiscogsArtiest = MuziekDatabase.Functions.ParseDiscogsString(txtDiscogsArtiest.Text)
                    strDiscogsTitel = MuziekDatabase.Functions.ParseDiscogsString(txtDiscogsTitel.Text)
                    strDiscogsBarcode = MuziekDatabase.Functions.ParseDiscogsString(txtDiscogsBarcode.Text)
                    strDiscogsCatNumber = MuziekDatabase.Functions.ParseDiscogsString(txtDiscogsCatNumber.Text)

                    objDiscogsReleasesNew = _Mod_Discogs.funcDiscogsGetReleases(strDiscogsArtiest, strDiscogsTitel, strDiscogsBarcode, strDiscogsCatNumber, 1)

                    ' The page count and current page are kept at form level. The comparison after
                    ' the list is filled uses them to decide whether to offer more results.
                    intCountOfDiscogsPages = objDiscogsReleasesNew.PaginationInfo.pages
                    intCurrentDiscogsPage = objDiscogsReleasesNew.PaginationInfo.page
                    intTotalCount = objDiscogsReleasesNew.PaginationInfo.items

                    'Fill columnheaders
                    Dim column_header As ColumnHeader
                    column_header = New ColumnHeader()
                    ' ListView.Clear removes the columns as well as the items, so the headers are
                    ' rebuilt. Their order must match the SubItems added per release: format,
                    ' country, catalogue number, year.
                    lstvAlbums.Clear()

                    column_header.Text = "Album"
                    lstvAlbums.Columns.Add(column_header)

                    column_header = New ColumnHeader()
                    column_header.Text = "Format"
                    lstvAlbums.Columns.Add(column_header)

                    column_header = New ColumnHeader()
                    column_header.Text = "Land"
                    lstvAlbums.Columns.Add(column_header)

                    column_header = New ColumnHeader()
                    column_header.Text = "Cat. nr."
                    lstvAlbums.Columns.Add(column_header)

                    column_header = New ColumnHeader()
                    column_header.Text = "Jaar"
                    lstvAlbums.Columns.Add(column_header)

                    'Adjust columnwidth
                    MuziekDatabase.Functions.subAdjustColumnWidthsOfListviews(lstvAlbums)

                    ' Each release becomes a cstmListviewItemAlbum. It carries the Discogs fields
                    ' that the selection handler later reads, in particular DiscogsReleaseCode.
                    For Each itmDiscogsReleaseItems As class_DiscogsReleasesListItem In objDiscogsReleasesNew.ListOfItems

                        Dim objItem As New cstmListviewItemAlbum

                        objItem.DiscogsReleaseCode = itmDiscogsReleaseItems.id
                        objItem.DiscogsCatalogNumber = itmDiscogsReleaseItems.catno
                        objItem.DiscogsArtist = itmDiscogsReleaseItems.strAlbumArtist
                        objItem.DiscogsTitle = itmDiscogsReleaseItems.strAlbumTitle
                        objItem.DiscogsYear = itmDiscogsReleaseItems.year
                        objItem.DiscogsCountry = itmDiscogsReleaseItems.country
                        objItem.DiscogsFormat = itmDiscogsReleaseItems.formats(0).name
                        objItem.Text = itmDiscogsReleaseItems.title
                        objItem.SubItems.Add(itmDiscogsReleaseItems.formats(0).name)
                        objItem.SubItems.Add(itmDiscogsReleaseItems.country)
                        objItem.SubItems.Add(itmDiscogsReleaseItems.catno)
                        objItem.SubItems.Add(itmDiscogsReleaseItems.year)

                        ' Row colours alternate by taking the opposite of the previous row's
                        ' colour, and the first row gets clrUnEvenRow. Three rows thus become
                        ' uneven, even, uneven.
                        If lstvAlbums.Items.Count > 0 Then
                            If lstvAlbums.Items(lstvAlbums.Items.Count - 1).BackColor = clrEvenRow Then
                                objItem.BackColor = clrUnEvenRow
                            Else
                                objItem.BackColor = clrEvenRow
                            End If
                        Else
                            objItem.BackColor = clrUnEvenRow
                        End If

                        lstvAlbums.Items.Add(objItem)
                    Next

                    'Adjust columnwidth
                    MuziekDatabase.Functions.subAdjustColumnWidthsOfListviews(lstvAlbums)

                    ' Selecting the first row raises lstvAlbums_ItemSelectionChanged, so its
                    ' release details and tracks are loaded straight after the search.
                    If lstvAlbums.Items.Count > 0 Then
                        lstvAlbums.Items(0).Selected = True
                        lstvAlbums.Focus()
                    End If

                    ' The label compares rows shown with the total that Discogs reports, for
                    ' example 50 of 237.
                    lblDiscogsAantalAlbums.Text = lstvAlbums.Items.Count & " resulaten van " & intTotalCount & " opgehaald."

                    Me.Cursor = System.Windows.Forms.Cursors.Arrow
                    Frm_000.Cursor = System.Windows.Forms.Cursors.Arrow

                    If lstvAlbums.Items.Count = 0 Then
                        Me.Cursor = System.Windows.Forms.Cursors.Arrow
                        Frm_000.Cursor = System.Windows.Forms.Cursors.Arrow

                        Mod_Foutafhandeling.CustomMessagebox(Me.Text, Me, "Er zijn geen resultaten gevonden!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                    End If

                    ' When more pages remain, for example page 1 of 5, the label and the
                    ' more-results button are shown and the panel is re-laid out with room for
                    ' them. Otherwise both are hidden.
                    If intCurrentDiscogsPage < intCountOfDiscogsPages Then
                        lblDiscogsAantalAlbums.Visible = True
                        btnDiscogsGetMoreResults.Visible = True
                        subLocalAlignControlsOfPanelDiscogs(True)
                    Else
                        lblDiscogsAantalAlbums.Visible = False
                        btnDiscogsGetMoreResults.Visible = False
                        subLocalAlignControlsOfPanelDiscogs(False)
                    End If

                    'No internet connection
                Else
                    Me.Cursor = System.Windows.Forms.Cursors.Arrow
                    Frm_000.Cursor = System.Windows.Forms.Cursors.Arrow

                    Mod_Foutafhandeling.ErrorHandling(30271, Me.Text, Me, "")
                    Exit Sub
                End If

            ElseIf rbDiscogsZoekDiscogsID.Checked = True Then
                Dim intCharLoop As Int32
                Dim strStr_Value As String

                Dim blOpgehaaldeDiscogsGegevensSuccesvol As Boolean = True

                ' The shared album fields are emptied first, so a failed lookup cannot leave
                ' values from an earlier release behind.
                MyAlbumArtistData.strArtist = ""
                strAlbumTitel = ""
                strAlbumJaar = ""

                ' A lookup by ID returns a single release, so the paging controls from an earlier
                ' search are hidden.
                If btnDiscogsGetMoreResults.Visible = True Then
                    lblDiscogsAantalAlbums.Visible = False
                    btnDiscogsGetMoreResults.Visible = False
                    subLocalAlignControlsOfPanelDiscogs(False)
                End If

                'Get discogsID from textbox
                If InStr(txtDiscogsID.Text, "m") = 0 Then
                    strStr_Value = ""

                    'Only insert numeric values into variable
                    For intCharLoop = 1 To Len(txtDiscogsID.Text)

                        If MuziekDatabase.Functions.CheckOpNumeriekeInput(Mid(txtDiscogsID.Text, intCharLoop, 1), False) = True Then
                            strStr_Value = strStr_Value & Mid(txtDiscogsID.Text, intCharLoop, 1)
                        End If

                    Next intCharLoop

                    If Len(strStr_Value) > 0 Then
                        ' The digit string is read as a Long and must be below 2147483647, the
                        ' largest Integer, because intDiscogsReleaseCode and the details call take
                        ' an Integer. For example, 3000000000 is rejected with error 30050.
                        If CLng(strStr_Value) < 2147483647 Then
                            Dim column_header As ColumnHeader
                            column_header = New ColumnHeader()
                            lstvAlbums.Clear()

                            column_header.Text = "Album"
                            lstvAlbums.Columns.Add(column_header)

                            column_header = New ColumnHeader()
                            column_header.Text = "Format"
                            lstvAlbums.Columns.Add(column_header)

                            column_header = New ColumnHeader()
                            column_header.Text = "Land"
                            lstvAlbums.Columns.Add(column_header)

                            column_header = New ColumnHeader()
                            column_header.Text = "Cat. nr"
                            lstvAlbums.Columns.Add(column_header)

                            column_header = New ColumnHeader()
                            column_header.Text = "Jaar"
                            lstvAlbums.Columns.Add(column_header)

                            ' The cleaned digits are written back to the box, and under Option
                            ' Strict Off the string is converted implicitly when it is stored in
                            ' the Integer field.
                            txtDiscogsID.Text = strStr_Value
                            intDiscogsReleaseCode = strStr_Value

                            ' True makes the details call add the release as the only row of
                            ' lstvAlbums, since no search list exists for an ID lookup.
                            subLocalDiscogsGetAlbumDetails(intDiscogsReleaseCode, True)

                            'Adjust columnwidth
                            MuziekDatabase.Functions.subAdjustColumnWidthsOfListviews(lstvAlbums)
                            subLocalAdjustColumnWidths()

                            ' Cursors and Next are handled here only when tracks were loaded. When
                            ' there are none, the details call has already reset the cursors and
                            ' reported the error.
                            If lstvTracks.Items.Count > 0 Then
                                Me.Cursor = System.Windows.Forms.Cursors.Arrow
                                Frm_000.Cursor = System.Windows.Forms.Cursors.Arrow

                                blExterneGegevensSuccesvolOpgehaald = True
                                btnNext.Enabled = True
                            End If
                        Else
                            Me.Cursor = System.Windows.Forms.Cursors.Arrow
                            Frm_000.Cursor = System.Windows.Forms.Cursors.Arrow

                            Mod_Foutafhandeling.ErrorHandling(30050, Me.Text, Me, "")

                            Exit Sub
                        End If
                    Else
                        Me.Cursor = System.Windows.Forms.Cursors.Arrow
                        Frm_000.Cursor = System.Windows.Forms.Cursors.Arrow

                        Mod_Foutafhandeling.ErrorHandling(30050, Me.Text, Me, "")

                        Exit Sub
                    End If
                Else
                    Me.Cursor = System.Windows.Forms.Cursors.Arrow
                    Frm_000.Cursor = System.Windows.Forms.Cursors.Arrow

                    Mod_Foutafhandeling.ErrorHandling(30274, Me.Text, Me, "")

                    Exit Sub
                End If

            End If

            'Getting data from BNI
        ElseIf rbGetExternalDataBNI.Checked = True Then

            'Getting data from FreeDB
        ElseIf rbGetExternalDataFreeDB.Checked = True Then
            ' FreeDB reads track data from the physical discs, so the album list gets only Album
            ' and Year columns.
            Dim intTotalNumberOfDrives As Int16
            Dim i As Int16

            Dim column_header As ColumnHeader
            column_header = New ColumnHeader()
            lstvAlbums.Clear()

            column_header = New ColumnHeader()
            column_header.Text = "Album"
            lstvAlbums.Columns.Add(column_header)

            column_header = New ColumnHeader()
            column_header.Text = "Jaar"
            lstvAlbums.Columns.Add(column_header)

            'Adjust columnwidth
            MuziekDatabase.Functions.subAdjustColumnWidthsOfListviews(lstvAlbums)

            'Enable listviews
            lstvAlbums.Enabled = True
            lstvTracks.Columns(0).Text = "Disc"

            ' Only a digital medium can be read from a drive. Any other medium type gives error
            ' 30203 and keeps Next disabled.
            If comMediumtype.Type = enumMediumType.Digitaal Then
                'Loop through every disc
                lstOfTracks.Clear()

                ' One pass is made per disc of the medium. For example, a 2-disc set prompts
                ' twice, and subLocalGetTrackTimesFromCD receives the disc number 1 and then 2.
                intTotalNumberOfDrives = comMediumtype.CountOfDiscsOrSides

                For i = 1 To intTotalNumberOfDrives
                    Mod_Foutafhandeling.CustomMessagebox(Me.Text, Me, "Plaats disc " & CStr(i) & " in de CD-ROM-speler.", enumButtonType.TypeOK, enumIconType.TypeInformation)

                    ' The wait cursor is set only after the prompt is closed, so the message box
                    ' is answered with a normal cursor.
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                    Frm_000.Cursor = System.Windows.Forms.Cursors.WaitCursor
                    subLocalGetTrackTimesFromCD(i)
                    Me.Cursor = System.Windows.Forms.Cursors.Arrow
                    Frm_000.Cursor = System.Windows.Forms.Cursors.Arrow
                Next

                ' If no disc gave any tracks, any album rows are removed, so no album is shown
                ' without tracks.
                If lstvTracks.Items.Count = 0 Then
                    lstvAlbums.Items.Clear()
                End If

                If lstvAlbums.Items.Count > 0 Then
                    lstvAlbums.Items(0).Selected = True
                    lstvAlbums.Focus()
                End If

                'Adjust columnwidth
                MuziekDatabase.Functions.subAdjustColumnWidthsOfListviews(lstvAlbums)
                subLocalAdjustColumnWidths()

                blExterneGegevensSuccesvolOpgehaald = True
                btnNext.Enabled = True
            Else
                Me.Cursor = System.Windows.Forms.Cursors.Arrow
                Frm_000.Cursor = System.Windows.Forms.Cursors.Arrow

                Mod_Foutafhandeling.ErrorHandling(30203, Me.Text, Me, "")

                blExterneGegevensSuccesvolOpgehaald = False
                btnNext.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' This fetches one Discogs release, copies its artist, title, year, info, genre and images
    ''' into shared fields, and fills lstvTracks and lstOfTracks in the same order.
    ''' blPopulateListviewAlbums is True for an ID lookup, which adds the release as an album row.
    ''' It is False when an existing row was selected.
    ''' </summary>
    Sub subLocalDiscogsGetAlbumDetails(intDiscogsID As Integer, blPopulateListviewAlbums As Boolean)

        Dim strArtist As String = ""
        Dim strTitle As String = ""

        Dim strFormat As String = ""
        Dim intQuantity As Int16 = 0
        Dim strCountry As String = ""
        Dim intTrackNumber As Int16 = 0

        Dim intCountOfTracks As Integer = 0

        Dim blWhichColor As Boolean = True

        'Check for internet connection
        If CheckInternetConnection() = True Then
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Frm_000.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' Artist, title and both track lists are cleared before the request, so a failed fetch
            ' leaves no tracks of the previously selected release.
            MyAlbumArtistData.strArtist = ""
            strAlbumTitel = ""
            lstvTracks.Items.Clear()
            lstOfTracks.Clear()

            Dim objDiscogsDetails As New class_DiscogsReleaseDetails

            objDiscogsDetails = _Mod_Discogs.funcDiscogsGetReleaseDetails(intDiscogsID)

            ' A missing album artist is treated as a failed fetch (error 30273). A release without
            ' tracks gives error 30003. Both cases disable Next.
            If Not IsNothing(objDiscogsDetails.strAlbumArtiest) Then
                If objDiscogsDetails.lstOfReleaseTracks.Count > 0 Then

                    txtDiscogsReleaseCode.Text = intDiscogsID
                    intDiscogsReleaseCode = intDiscogsID

                    MyAlbumArtistData.strArtist = objDiscogsDetails.strAlbumArtiest
                    strAlbumTitel = objDiscogsDetails.strAlbumTitel
                    strAlbumJaar = objDiscogsDetails.strAlbumJaar
                    strFormat = objDiscogsDetails.strDiscogsFormat
                    ' The quantity arrives as a string and is converted implicitly to Int16 under
                    ' Option Strict Off.
                    intQuantity = objDiscogsDetails.strDiscogsQuantity

                    ' A format that maps to "Digital" is treated as a CD. Tracks are then grouped
                    ' by disc number; otherwise they are grouped by side.
                    If _Mod_Discogs.funcConvertDiscogsFormatToMediumtype(strFormat) = "Digital" Then
                        blSelectedDiscogsAlbumIsCD = True
                    Else
                        blSelectedDiscogsAlbumIsCD = False
                    End If

                    blSelectedDiscogsAlbumQuantity = intQuantity
                    strAlbumInformatie = objDiscogsDetails.strAlbumInformation
                    strAlbumGenre = objDiscogsDetails.strAlbumGenre

                    ' intGlobalDiscogsDownloadImages selects 0, 1 or all images. With 0, lstImage
                    ' is left as it was.
                    Select Case intGlobalDiscogsDownloadImages
                        Case 0 'No images

                        Case 1 'One image

                            ' Only the first image is taken, if the release has one. It replaces the
                            ' image of a release selected earlier.
                            lstImage = New List(Of String)
                            If objDiscogsDetails.lstOfAlbumImages.Count > 0 Then lstImage.Add(objDiscogsDetails.lstOfAlbumImages(0))

                        Case 2 'All images

                            ' This assigns the release's own list object to lstImage, not a copy,
                            ' so both names refer to the same list.
                            lstImage = objDiscogsDetails.lstOfAlbumImages

                    End Select

                    If blPopulateListviewAlbums = True Then
                        Dim objItem As New cstmListviewItemAlbum

                        objItem.DiscogsReleaseCode = intDiscogsID
                        objItem.DiscogsCatalogNumber = ""
                        objItem.DiscogsArtist = objDiscogsDetails.strAlbumArtiest
                        objItem.DiscogsTitle = objDiscogsDetails.strAlbumTitel
                        objItem.DiscogsYear = objDiscogsDetails.strAlbumJaar
                        objItem.DiscogsCountry = objDiscogsDetails.strCountry
                        objItem.DiscogsFormat = objDiscogsDetails.strDiscogsFormat
                        ' The row text joins artist and title. The catalogue-number column stays
                        ' empty because this path has no catalogue number to show.
                        objItem.Text = objDiscogsDetails.strAlbumArtiest & " - " & objDiscogsDetails.strAlbumTitel
                        objItem.SubItems.Add(objDiscogsDetails.strDiscogsFormat)
                        objItem.SubItems.Add(objDiscogsDetails.strCountry)
                        objItem.SubItems.Add("")
                        objItem.SubItems.Add(objDiscogsDetails.strAlbumJaar)
                        lstvAlbums.Items.Add(objItem)
                    End If

                    If blSelectedDiscogsAlbumIsCD = True Then
                        lstvTracks.Columns(0).Text = "Disc"
                    Else
                        lstvTracks.Columns(0).Text = "Kant"
                    End If

                    For Each itm As ClassFileNameImport In objDiscogsDetails.lstOfReleaseTracks

                        Dim objListviewItem As New ListViewItem
                        ' Tag holds the running track index. Rows and lstOfTracks entries are
                        ' appended in the same loop, so a row's Tag is the position of its entry
                        ' in lstOfTracks.
                        objListviewItem.Tag = intCountOfTracks

                        If blSelectedDiscogsAlbumIsCD = True Then
                            objListviewItem.Text = CStr(itm.intDiscNumber)
                        Else
                            ' Sides are shown as letters by adding 64 to the side number, so side
                            ' 1 becomes "A" and side 2 becomes "B".
                            objListviewItem.Text = Chr(itm.intDiscNumber + 64)
                        End If

                        objListviewItem.SubItems.Add(CStr(itm.intTrackNumber))
                        objListviewItem.SubItems.Add(itm.strArtiest)
                        objListviewItem.SubItems.Add(itm.strTitel)
                        objListviewItem.SubItems.Add(itm.strTrackTijd)

                        ' blWhichColor starts True and flips after each row, so the rows
                        ' alternate, starting with clrUnEvenRow.
                        If blWhichColor = True Then
                            objListviewItem.BackColor = clrUnEvenRow
                        Else
                            objListviewItem.BackColor = clrEvenRow
                        End If

                        lstvTracks.Items.Add(objListviewItem)

                        blWhichColor = Not blWhichColor

                        'Artiest onthouden voor volgende track
                        strArtist = itm.strArtiest

                        'Array vullen
                        Dim ClassFileNameImport As New ClassFileNameImport

                        If blSelectedDiscogsAlbumIsCD = True Then
                            ClassFileNameImport.intDiscNumber = itm.intDiscNumber
                            ' The sort key is disc times 100 plus track, for example disc 2
                            ' track 5 gives 205.
                            ClassFileNameImport.intSortDiscAndTrackNumber = itm.intDiscNumber * 100 + itm.intTrackNumber
                        Else
                            ClassFileNameImport.intDiscNumber = itm.intDiscNumber
                            ClassFileNameImport.intSortDiscAndTrackNumber = itm.intDiscNumber * 100 + itm.intTrackNumber
                        End If

                        ' intTrackID is set to 0 for every imported track. The other fields come
                        ' from the Discogs track, with the artist taken through strArtist.
                        ClassFileNameImport.intTrackNumber = itm.intTrackNumber
                        ClassFileNameImport.intTrackID = 0
                        ClassFileNameImport.strArtiest = strArtist
                        ClassFileNameImport.strTitel = itm.strTitel
                        ClassFileNameImport.strTrackTijd = itm.strTrackTijd
                        ClassFileNameImport.strTrackInfo = itm.strTrackInfo

                        lstOfTracks.Add(ClassFileNameImport)

                        intCountOfTracks = intCountOfTracks + 1
                    Next

                    ' Success is recorded, and Next is enabled only on this path. Both failure
                    ' branches below reset it.
                    blExterneGegevensSuccesvolOpgehaald = True
                    btnNext.Enabled = True

                    'Adjust columnwidth
                    subLocalAdjustColumnWidths()

                    Me.Cursor = System.Windows.Forms.Cursors.Arrow
                    Frm_000.Cursor = System.Windows.Forms.Cursors.Arrow
                Else

                    'Cursor reset
                    Me.Cursor = System.Windows.Forms.Cursors.Arrow
                    Frm_000.Cursor = System.Windows.Forms.Cursors.Arrow

                    Mod_Foutafhandeling.ErrorHandling(30003, Me.Text, Me, "")

                    blExterneGegevensSuccesvolOpgehaald = False
                    btnNext.Enabled = False
                End If

                'End if getting releasdetails
            Else
                Me.Cursor = System.Windows.Forms.Cursors.Arrow
                Frm_000.Cursor = System.Windows.Forms.Cursors.Arrow

                Mod_Foutafhandeling.ErrorHandling(30273, Me.Text, Me, "")

                blExterneGegevensSuccesvolOpgehaald = False
                btnNext.Enabled = False
            End If

            'if there is no internet connection
        Else
            Me.Cursor = System.Windows.Forms.Cursors.Arrow
            Frm_000.Cursor = System.Windows.Forms.Cursors.Arrow

            Mod_Foutafhandeling.ErrorHandling(30271, Me.Text, Me, "")
        End If

    End Sub

    ''' <summary>
    ''' Each of the four search-mode handlers enables only the boxes of its own mode and moves focus
    ''' there. Artist/title enables two boxes; each other mode enables one.
    ''' </summary>
    Private Sub rbDiscogsZoekArtiestEnOfTitel_CheckedChanged(sender As Object, e As EventArgs) Handles rbDiscogsZoekArtiestEnOfTitel.CheckedChanged

        If rbDiscogsZoekArtiestEnOfTitel.Checked = True Then
            txtDiscogsArtiest.Enabled = True
            txtDiscogsTitel.Enabled = True
            txtDiscogsID.Enabled = False
            txtDiscogsBarcode.Enabled = False
            txtDiscogsCatNumber.Enabled = False
            txtDiscogsArtiest.Focus()
        End If
    End Sub

    Private Sub rbDiscogsZoekBarcode_CheckedChanged(sender As Object, e As EventArgs) Handles rbDiscogsZoekBarcode.CheckedChanged

        If rbDiscogsZoekBarcode.Checked = True Then
            txtDiscogsArtiest.Enabled = False
            txtDiscogsTitel.Enabled = False
            txtDiscogsID.Enabled = False
            txtDiscogsBarcode.Enabled = True
            txtDiscogsCatNumber.Enabled = False
            txtDiscogsBarcode.Focus()
        End If
    End Sub

    Private Sub rbDiscogsZoekCatalogNumber_CheckedChanged(sender As Object, e As EventArgs) Handles rbDiscogsZoekCatalogNumber.CheckedChanged

        If rbDiscogsZoekCatalogNumber.Checked = True Then
            txtDiscogsArtiest.Enabled = False
            txtDiscogsTitel.Enabled = False
            txtDiscogsID.Enabled = False
            txtDiscogsBarcode.Enabled = False
            txtDiscogsCatNumber.Enabled = True
            txtDiscogsCatNumber.Focus()
        End If
    End Sub

    Private Sub rbDiscogsZoekDiscogsID_CheckedChanged(sender As Object, e As EventArgs) Handles rbDiscogsZoekDiscogsID.CheckedChanged

        If rbDiscogsZoekDiscogsID.Checked = True Then
            txtDiscogsArtiest.Enabled = False
            txtDiscogsTitel.Enabled = False
            txtDiscogsID.Enabled = True
            txtDiscogsBarcode.Enabled = False
            txtDiscogsCatNumber.Enabled = False
            txtDiscogsID.Focus()
        End If
    End Sub

    ''' <summary>
    ''' ItemSelectionChanged fires for deselection too, so only newly selected items are handled,
    ''' and only in Discogs mode.
    ''' </summary>
    Private Sub lstvAlbums_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles lstvAlbums.ItemSelectionChanged
        If e.IsSelected Then
            Select Case strExternalDataMethod
                Case "Discogs"

                    Dim objItem As New cstmListviewItemAlbum
                    ' Under Option Strict Off the selected item is converted implicitly to
                    ' cstmListviewItemAlbum. The new instance made just before it is replaced.
                    objItem = e.Item

                    'Do not rerun if you press enter or click again on the item in the listview
                    If intDiscogsReleaseCode <> objItem.DiscogsReleaseCode Then
                        txtDiscogsReleaseCode.Text = objItem.DiscogsReleaseCode
                        intDiscogsReleaseCode = objItem.DiscogsReleaseCode
                        subLocalDiscogsGetAlbumDetails(intDiscogsReleaseCode, False)
                    End If

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Choosing BNI hides the Discogs panel and shows the BNI panel. Unlike the other source
    ''' handlers, nothing is reset here when the option is unchecked.
    ''' </summary>
    Private Sub rbGetExternalDataBNI_CheckedChanged(sender As Object, e As EventArgs) Handles rbGetExternalDataBNI.CheckedChanged
        If rbGetExternalDataBNI.Checked = True Then
            strExternalDataMethod = "BNI"
            pnlDiscogsSearchOptions.Enabled = False

            'Getting data from BNI
            pnlGetExternalDataDiscogs.Visible = False
            pnlGetExternalDataBNI.Visible = True
        End If
    End Sub

End Class
