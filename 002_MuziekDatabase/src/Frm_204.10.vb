' Gathers album and track data from three sources for Frm_204: paged Discogs search results
' appended to lstvAlbums, track lengths read from an audio CD into lstvTracks and lstOfTracks, and
' track data parsed from audio file names into dgvFNI_PhysicalMediumtype. The parts share
' form-level state: MyAlbumArtistData.strArtist and strAlbumTitel hold the album artist and title,
' lstOfTracks holds the track list, and intCurrentDiscogsPage with intCountOfDiscogsPages hold the
' Discogs paging. strSelectedOpticalDrive must be set by cbOpticalDrive_TextChanged before the CD
' is read, and the more-results button works from page counters left by an earlier query.
' Double-clicking or dropping files on the hint label both lead into
' subLocalExecuteFileNameImport, while the two panels lay themselves out when they become visible.
#Region "Imports"

Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.Remoting
Imports Bass.Net
Imports MuziekDatabase.MuziekDatabase.Functions


#End Region ' Imports

Partial Public Class Frm_204
    Inherits Form


#Region "DISCOGS"

    ''' <summary>
    ''' Fetches the next page of a Discogs search and appends its releases to lstvAlbums. It reuses
    ''' the current search-box text and the form-level page counters, so it depends on an earlier
    ''' query having set intCurrentDiscogsPage and intCountOfDiscogsPages; each click asks for one
    ''' page more, e.g. page 2 of 5 requests page 3.
    ''' </summary>
    Private Sub btnDiscogsGetMoreResults_Click(sender As Object, e As EventArgs) Handles btnDiscogsGetMoreResults.Click

        ' Without a connection no request is made; the cursors are reset and error 30271 is shown.
        If CheckInternetConnection() Then

            ' Get more result from Discogs ...
            '
            Dim intCountOfOldItemsInListview As Short = lstvAlbums.Items.Count

            ' The row count saved just above marks the index where this page's rows will start.
            Dim instClassDiscogsReleasesListItem As New classDiscogsReleaseListItemNew


            ' Each search box is passed through ParseDiscogsString before it is sent with the
            ' request.
            Dim _strDiscogsArtist As String = ParseDiscogsString(txtDiscogsArtiest.Text)
            Dim _strDiscogsReleaseTitle As String = ParseDiscogsString(txtDiscogsTitel.Text)
            Dim _strDiscogsBarcode As String = ParseDiscogsString(txtDiscogsBarcode.Text)
            Dim _strDiscogsCatNumber As String = ParseDiscogsString(txtDiscogsCatNumber.Text)

            ' Requests page intCurrentDiscogsPage + 1; the returned pagination then overwrites
            ' both counters, so the form follows the page Discogs reports rather than its own
            ' increment.
            instClassDiscogsReleasesListItem = funcDiscogsGetReleases(_strDiscogsArtist, _strDiscogsReleaseTitle, _strDiscogsBarcode, _strDiscogsCatNumber, intCurrentDiscogsPage + 1)

            ' Wat heb ik hier nu aan? Ik kan niet meteen het aantal pagina's uitlezen, dit wordt pas gedaan bij de NewDiscogsQuery als de classDiscogsReleaseListItem wordt opgehaald.
            ' Ook het aantal items van discogs is LOS van het aantal items dat in dit process wordt toegevoegd!
            ' Het aantal items dat van DISCOGS in totaal werd gevonden, wordt niet meer gebruikt! Alleen het aantal PAGES vanwaaruit ik moet puttern ... :-)
            '
            intCountOfDiscogsPages = instClassDiscogsReleasesListItem.PaginationInfo.pages
            intCurrentDiscogsPage = instClassDiscogsReleasesListItem.PaginationInfo.page
            ' Total number of matches on Discogs, used only for the status label; it differs from
            ' the number of rows loaded so far.
            Dim intCountOfItemsFromDiscogs As Integer = instClassDiscogsReleasesListItem.PaginationInfo.items


            ' Each release becomes one cstmListviewItemAlbum: the Discogs fields are kept as
            ' properties on the item, while the visible columns are title, format, country,
            ' catalog number and year.
            For Each ClassDiscogsReleasesListItem In instClassDiscogsReleasesListItem.ListOfItems

                Dim TempItem As New cstmListviewItemAlbum

                With TempItem
                    .DiscogsReleaseCode = ClassDiscogsReleasesListItem.id
                    .DiscogsCatalogNumber = ClassDiscogsReleasesListItem.catno
                    .DiscogsArtist = ClassDiscogsReleasesListItem.strAlbumArtist
                    .DiscogsTitle = ClassDiscogsReleasesListItem.strAlbumTitle
                    .DiscogsYear = ClassDiscogsReleasesListItem.year
                    .DiscogsCountry = ClassDiscogsReleasesListItem.country
                    ' Only the first entry of formats is read, both for the property and for the
                    ' format column.
                    .DiscogsFormat = ClassDiscogsReleasesListItem.formats(0).name

                    .Text = ClassDiscogsReleasesListItem.title           ' Deze is nodig voor het foutloos verwijderen in de controle: Is de item reeds aanwezig?
                    .SubItems.Add(ClassDiscogsReleasesListItem.formats(0).name)
                    .SubItems.Add(ClassDiscogsReleasesListItem.country)
                    .SubItems.Add(ClassDiscogsReleasesListItem.catno)
                    .SubItems.Add(ClassDiscogsReleasesListItem.year)

                    ' Row colours alternate from the colour of the current last row, so the stripe
                    ' pattern continues across pages: after a clrEvenRow row comes clrUnEvenRow
                    ' and the other way round, and an empty list starts with clrUnEvenRow.
                    If lstvAlbums.Items.Count > 0 Then
                        If lstvAlbums.Items(lstvAlbums.Items.Count - 1).BackColor = clrEvenRow Then
                            .BackColor = clrUnEvenRow
                        Else
                            .BackColor = clrEvenRow
                        End If
                    Else
                        .BackColor = clrUnEvenRow
                    End If

                End With

                lstvAlbums.Items.Add(TempItem)

            Next

            ' align columns in listviews albums
            ' 
            subAdjustColumnWidthsOfListviews(lstvAlbums)

            ' visually select the last newly imported album that was found in discogs
            '
            If lstvAlbums.Items.Count > intCountOfOldItemsInListview Then
                ' Index intCountOfOldItemsInListview is the first row added by this call (50 old
                ' rows means row 50), which is selected, focused and scrolled into view; nothing
                ' is selected when the page brought no rows.
                lstvAlbums.Items(intCountOfOldItemsInListview).Selected = True
                lstvAlbums.Items(intCountOfOldItemsInListview).Focused = True
                lstvAlbums.Items(intCountOfOldItemsInListview).EnsureVisible()
                lstvAlbums.Focus()
            End If

            ' Shows the rows now in the list against the Discogs total, e.g. 100 of 250.
            lblDiscogsAantalAlbums.Text = lstvAlbums.Items.Count & " resulaten van " & intCountOfItemsFromDiscogs & " opgehaald."

            ' Visibility of button [Get More results ...]
            '
            If intCurrentDiscogsPage = intCountOfDiscogsPages Then
                ' Once the reported page equals the page count there is nothing more to fetch, so
                ' the button is hidden; it is not made visible again here.
                btnDiscogsGetMoreResults.Visible = False
            End If

            ' Both this form and Frm_000 get the arrow cursor back, on the success path as well as
            ' the error path.
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow

        Else

            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow

            Call ErrorHandling(30271, Me.Text, Me, "")      ' Je hebt geen rechtstreekse verbinding met wereldwijde web!

        End If

    End Sub

#End Region ' DISCOGS


#Region "FNI"

    ''' <summary>
    ''' Reads the track table of the audio CD in strSelectedOpticalDrive and appends one entry per
    ''' track for disc intCurrentDisc to lstvTracks and lstOfTracks, each with placeholder artist
    ''' and title and the rounded track length. Because rows are appended, calling it once per disc
    ''' builds a multi-disc list.
    ''' </summary>
    Public Sub subLocalGetTrackTimesFromCD(intCurrentDisc As Short)

        Dim varDiscInstance As New csAudioCDLibrary05
        Dim varTrackTime As String
        Dim varTotalTracks As Integer
        Dim varLoopTracks As Integer
        Dim strTrackLength As String

        Dim TempItem As ListViewItem

        ' (0) Start of the CD Player instance
        '
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        ' The device is started on the selected drive letter and positioned at the start of the
        ' disc before any check is made.
        varDiscInstance.cmd_StartCDAudioDevice(strSelectedOpticalDrive)
        varDiscInstance.cmd_SeekToBeginningOfCD()

        ' Two checks in order: a disc must be present (else error 30083), then it must be an audio
        ' disc (else error 30090).
        If varDiscInstance.chk_IsCDDiskInDrive Then
            If varDiscInstance.chk_IsAudioCDDiskInDrive Then

                ' (1) Get tracktime of all tracks
                '
                varTotalTracks = varDiscInstance.tracks_GetTheTotalNumberOfTracks
                ' With zero tracks nothing is added and no message is shown.
                If varTotalTracks >= 1 Then

                    ' (2) Aanbrengen van de data van de Artiest en titel van het Album indien deze reeds werden ingevoerd ...
                    '
                    If lstvAlbums.Items.Count = 0 Then

                        ' Only while lstvAlbums is still empty is one placeholder album row added,
                        ' built from the texts "Artiest" and "Titel" after DoTekstConversie and
                        ' DoDeleteHaakje; it also sets the shared MyAlbumArtistData.strArtist and
                        ' strAlbumTitel and clears year and genre. A second disc therefore adds no
                        ' second album row.
                        Dim TempItem2 As New cstmListviewItemAlbum
                        MyAlbumArtistData.strArtist = DoDeleteHaakje(DoTekstConversie(strValue:="Artiest", _DoTxtConvert:=intGlobalTxtConvert_Album_Artist))
                        strAlbumTitel = DoDeleteHaakje(DoTekstConversie(strValue:="Titel", _DoTxtConvert:=intGlobalTxtConvert_Album_Title))
                        strAlbumJaar = ""
                        strAlbumGenre = ""

                        With TempItem2
                            .DiscogsReleaseCode = 0
                            .DiscogsCatalogNumber = ""
                            .DiscogsArtist = MyAlbumArtistData.strArtist
                            .DiscogsTitle = strAlbumTitel
                            .DiscogsYear = strAlbumJaar
                            .DiscogsCountry = ""
                            .DiscogsFormat = ""

                            ' Tag holds the row count before the add, which here is always 0.
                            .Tag = lstvAlbums.Items.Count
                            .Text = MyAlbumArtistData.strArtist & " - " & strAlbumTitel
                            .SubItems.Add(strAlbumJaar)
                            .BackColor = clrEvenRow

                        End With

                        lstvAlbums.Items.Add(TempItem2)
                        TempItem2 = Nothing

                    End If

                    ' (3) Write the tracklengths into listview:
                    '
                    For varLoopTracks = 1 To varTotalTracks

                        ' Each track yields a listview row and a ClassFileNameImport carrying the
                        ' same disc, track, placeholder artist and title and length, so lstvTracks
                        ' and lstOfTracks stay side by side.
                        Dim TempClassImport = New ClassFileNameImport
                        TempItem = New ListViewItem

                        TempItem.Text = CStr(intCurrentDisc)
                        ' Tag is the index the row will get, taken before it is added.
                        TempItem.Tag = lstvTracks.Items.Count

                        ' Set up the class
                        '
                        TempClassImport.intDiscNumber = intCurrentDisc                          ' Disc of the document
                        TempClassImport.intTrackNumber = CShort(varLoopTracks)                  ' Number of the track
                        TempItem.SubItems.Add(CStr(varLoopTracks))

                        TempItem.SubItems.Add("Artiest")
                        TempClassImport.strArtiest = "Artiest"

                        TempItem.SubItems.Add("Titel")
                        TempClassImport.strTitel = "Titel"


                        ' We prepare the CDDrive instance for reading the next track ...
                        '
                        ' Note: the cd-tray may open for a while here to refresh the CD table of contents!
                        '
                        varDiscInstance.tracks_SetTrackWithNoPlay = varLoopTracks

                        ' Setting the track without playing makes the length property refer to
                        ' that track; the length is then rounded to whole seconds by
                        ' funcLocalConvertTrackTime.
                        strTrackLength = funcLocalConvertTrackTime(varDiscInstance.tracks_CurrentTrackLengthInMSF.ToString)
                        TempItem.SubItems.Add(strTrackLength)                                                               ' Trakduur
                        TempClassImport.strTrackTijd = strTrackLength

                        TempClassImport.strTrackInfo = ""

                        ' Same stripe rule as the album list: the opposite of the last row's
                        ' colour, and clrUnEvenRow for the first row.
                        If lstvTracks.Items.Count > 0 Then
                            If lstvTracks.Items(lstvTracks.Items.Count - 1).BackColor = clrEvenRow Then
                                TempItem.BackColor = clrUnEvenRow
                            Else
                                TempItem.BackColor = clrEvenRow
                            End If
                        Else
                            TempItem.BackColor = clrUnEvenRow
                        End If

                        lstvTracks.Items.AddRange(New ListViewItem() {TempItem})
                        TempItem = Nothing

                        ' Disc times 100 plus track: disc 2, track 5 gives 205, and disc 1,
                        ' track 12 gives 112.
                        TempClassImport.intSortDiscAndTrackNumber = intCurrentDisc * 100 + varLoopTracks

                        lstOfTracks.Add(TempClassImport)                                                                    ' Class toevoegen aan de lijst


                    Next varLoopTracks

                End If

            Else
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow

                Call ErrorHandling(30090, Me.Text, Me, "")      'Geen CD in de CD-speler!!!
            End If

        Else
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow

            Call ErrorHandling(30083, Me.Text, Me, "")      'Geen disk in de CD-speler!!!
        End If

        ' Reached on every path, so the wait cursor set at the start is always cleared.
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Sub


    ''' <summary>
    ''' Turns a length string into "mm:ss", or "h:m:s" when hours are present, rounding on the last
    ''' three characters. Fields are read by position from the end: seconds are the two characters
    ''' starting six from the end, minutes the two starting nine from the end, and hours the first
    ''' two characters only when the trimmed text is longer than nine. For "03:45.123" this gives
    ''' seconds 45 and minutes 03, and 123 &gt; 35 rounds to "03:46". Non-numeric text at those
    ''' positions makes the conversions throw.
    ''' </summary>
    Public Function funcLocalConvertTrackTime(strInput As String) As String

        ' Check length of strImput ( x : xy )
        strInput = strInput.Trim

        Dim strResult As String
        Dim shoTemp2, shoTemp3, shoTemp4 As Short

        ' Calculate and Convert ...
        shoTemp4 = CShort(Mid(strInput, Len(strInput) - 5, 2))                      'hoogst weergegeven lagere orde = seconden
        shoTemp3 = CShort(Mid(strInput, Len(strInput) - 8, 2))                      'hoogst weergegeven lagere orde = minuten
        If Len(strInput) > 9 Then shoTemp2 = CShort(Mid(strInput, 1, 2)) Else shoTemp2 = 0 'hoogst weergegeven orde = uren (welllicht onnodig)

        ' Implement the rounded seconds of the trackduration, 
        If CInt(Microsoft.VisualBasic.Right(strInput, 3)) > 35 Then

            shoTemp4 = shoTemp4 + 1             ' verhoog de seconden
            If shoTemp4 = 60 Then               ' indien nodig, verhoog de minuten
                shoTemp4 = 0
                shoTemp3 = shoTemp3 + 1
            End If
            If shoTemp3 = 60 Then               ' indien nodig, verhoog de uren
                shoTemp3 = 0
                shoTemp2 = shoTemp2 + 1
            End If

        End If

        ' Put together ... 
        If shoTemp2 > 0 Then
            strResult = shoTemp2.ToString & ":" & shoTemp3.ToString & ":" & shoTemp4.ToString
        Else
            strResult = shoTemp3.ToString("00") & ":" & shoTemp4.ToString("00")
        End If

        Return strResult

    End Function


    ''' <summary>
    ''' Only the first character of the combo text is kept and later passed to
    ''' cmd_StartCDAudioDevice, so entries must begin with the drive letter.
    ''' </summary>
    Private Sub cbOpticalDrive_TextChanged(sender As Object, e As EventArgs) Handles cbOpticalDrive.TextChanged

        ' Inlezen van de huidige optische drive, dit is toevällig het eerste character van de tekst
        strSelectedOpticalDrive = Mid(cbOpticalDrive.Text, 1, 1)

    End Sub


#End Region ' FNI


#Region "PanelGetExternalData"


    ''' <summary>
    ''' Places the Discogs panel to the right of Panel1 inside gbGetExternalData with a 5-pixel
    ''' margin, then splits its height between lstvAlbums, the optional more-results button with its
    ''' count label, and lstvTracks, which takes the remainder.
    ''' </summary>
    Public Sub subLocalAlignControlsOfPanelDiscogs(_ShowButtonGetMoreResults As Boolean)

        Const _ExcessLeft As Short = 5

        If pnlGetExternalDataDiscogs.Visible Then

            pnlGetExternalDataDiscogs.Top = Me.Panel1.Top
            pnlGetExternalDataDiscogs.Left = Panel1.Left + Panel1.Width + _ExcessLeft
            pnlGetExternalDataDiscogs.Width = gbGetExternalData.ClientRectangle.Width - _ExcessLeft - pnlGetExternalDataDiscogs.Left

            lstvAlbums.Width = pnlGetExternalDataDiscogs.Width
            lstvTracks.Width = pnlGetExternalDataDiscogs.Width

            pnlGetExternalDataDiscogs.Height = gbGetExternalData.ClientRectangle.Height - _ExcessLeft - pnlGetExternalDataDiscogs.Top

            ' Without the button the album list gets half the height less one margin: a panel
            ' height of 405 gives (405 − 5) / 2 = 200. With a 23-pixel button it is (405 − 10 −
            ' 23) / 2 = 186.
            If Not _ShowButtonGetMoreResults Then
                lstvAlbums.Height = CInt((pnlGetExternalDataDiscogs.Height - _ExcessLeft) / 2)
            Else
                lstvAlbums.Height = CInt((pnlGetExternalDataDiscogs.Height - (2 * _ExcessLeft) - btnDiscogsGetMoreResults.Height) / 2)
            End If


            ' The button is always placed under lstvAlbums, also when no room is reserved for it.
            btnDiscogsGetMoreResults.Top = lstvAlbums.Top + lstvAlbums.Height + _ExcessLeft

            If Not _ShowButtonGetMoreResults Then
                lstvTracks.Top = lstvAlbums.Top + lstvAlbums.Height + _ExcessLeft
            Else
                lstvTracks.Top = btnDiscogsGetMoreResults.Top + btnDiscogsGetMoreResults.Height + _ExcessLeft
                ' The count label is centred vertically in the gap between the bottom of the album
                ' list and the top of the tracks list.
                lblDiscogsAantalAlbums.Top = CInt(lstvAlbums.Top + lstvAlbums.Height + ((lstvTracks.Top - (lstvAlbums.Top + lstvAlbums.Height) - lblDiscogsAantalAlbums.Height) / 2))
            End If

            ' The tracks list runs to the bottom of the panel's client area.
            lstvTracks.Height = pnlGetExternalDataDiscogs.ClientRectangle.Height - lstvTracks.Top

        End If

    End Sub

    ''' <summary>
    ''' On every visibility change the layout is redone without room for the button; when the panel
    ''' has just been hidden the called method does nothing.
    ''' </summary>
    Private Sub pnlGetExternalDataDiscogs_VisibleChanged(sender As Object, e As EventArgs) Handles pnlGetExternalDataDiscogs.VisibleChanged

        subLocalAlignControlsOfPanelDiscogs(_ShowButtonGetMoreResults:=False)

    End Sub


    ''' <summary>
    ''' Enter in any of the five Discogs search boxes (artist, barcode, catalog number, ID, title)
    ''' runs the same subLocalGetExternalData.
    ''' </summary>
    Private Sub txtDiscogsArtiest_KeyUp(sender As Object, e As KeyEventArgs) Handles txtDiscogsArtiest.KeyUp
        If e.KeyCode = Keys.Enter Then
            Call subLocalGetExternalData()
        End If
    End Sub

    Private Sub txtDiscogsBarcode_KeyUp(sender As Object, e As KeyEventArgs) Handles txtDiscogsBarcode.KeyUp
        If e.KeyCode = Keys.Enter Then
            Call subLocalGetExternalData()
        End If
    End Sub

    Private Sub txtDiscogsCatNumber_KeyUp(sender As Object, e As KeyEventArgs) Handles txtDiscogsCatNumber.KeyUp
        If e.KeyCode = Keys.Enter Then
            Call subLocalGetExternalData()
        End If
    End Sub

    Private Sub txtDiscogsID_KeyUp(sender As Object, e As KeyEventArgs) Handles txtDiscogsID.KeyUp
        If e.KeyCode = Keys.Enter Then
            Call subLocalGetExternalData()
        End If
    End Sub

    Private Sub txtDiscogsTitel_KeyUp(sender As Object, e As KeyEventArgs) Handles txtDiscogsTitel.KeyUp
        If e.KeyCode = Keys.Enter Then
            Call subLocalGetExternalData()
        End If
    End Sub


    ''' <summary>
    ''' Lays out the file-name import panel with the same 5-pixel margin: the artist and title boxes
    ''' share the width left after both labels, the title pair is right-aligned, and the grid fills
    ''' the rest below the labels.
    ''' </summary>
    Private Sub pnlGetExternalDataBNI_VisibleChanged(sender As Object, e As EventArgs) Handles pnlGetExternalDataBNI.VisibleChanged

        Const _ExcessLeft As Short = 5

        ' Temporary columns for GetExternalData ...
        '
        If pnlGetExternalDataBNI.Visible Then

            pnlGetExternalDataBNI.Top = Me.Panel1.Top
            pnlGetExternalDataBNI.Left = Panel1.Left + Panel1.Width + _ExcessLeft
            pnlGetExternalDataBNI.Width = gbGetExternalData.ClientRectangle.Width - _ExcessLeft - pnlGetExternalDataBNI.Left
            pnlGetExternalDataBNI.Height = gbGetExternalData.ClientRectangle.Height - _ExcessLeft - pnlGetExternalDataBNI.Top

            ' Example: a client width of 800 and labels of 60 and 50 give (800 − 60 − 50 − 5) / 2
            ' = 342.5, which CInt rounds to the even 342.
            txtAlbumArtiest.Width = CInt((pnlGetExternalDataBNI.ClientSize.Width - lblAlbumArtiest.Width - lblAlbumTitel.Width - _ExcessLeft) / 2)
            txtAlbumTitel.Width = txtAlbumArtiest.Width
            txtAlbumTitel.Left = pnlGetExternalDataBNI.ClientRectangle.Width - txtAlbumTitel.Width
            lblAlbumTitel.Left = txtAlbumTitel.Left - lblAlbumTitel.Width
            dgvFNI_PhysicalMediumtype.Top = lblAlbumArtiest.Top + lblAlbumArtiest.Height + _ExcessLeft
            dgvFNI_PhysicalMediumtype.Left = 0
            dgvFNI_PhysicalMediumtype.Width = pnlGetExternalDataBNI.ClientRectangle.Width
            dgvFNI_PhysicalMediumtype.Height = pnlGetExternalDataBNI.ClientSize.Height - dgvFNI_PhysicalMediumtype.Top

            ' The hint label is sized to cover the grid exactly, so it is the drop and
            ' double-click target until a file is accepted and the label is hidden.
            lblHintDragAndDrop.Top = dgvFNI_PhysicalMediumtype.Top
            lblHintDragAndDrop.Left = dgvFNI_PhysicalMediumtype.Left
            lblHintDragAndDrop.Width = dgvFNI_PhysicalMediumtype.Width
            lblHintDragAndDrop.Height = dgvFNI_PhysicalMediumtype.Height

        End If

    End Sub

    ''' <summary>
    ''' Opens a file picker as the alternative to dropping files; the chosen files go to
    ''' subLocalExecuteFileNameImport.
    ''' </summary>
    Private Sub lblHintDragAndDrop_DoubleClick(sender As Object, e As EventArgs) Handles lblHintDragAndDrop.DoubleClick

        'Declare a variable to hold the selected path folder
        Dim SelectedPath As String

        'Create an instance of the FolderBrowserDialog
        Dim fbDialog As New FolderBrowserDialog

        ' The start folder is strGlobalBNI_Location when it exists, otherwise the user's Music
        ' folder; when that folder has subfolders, the first one returned is preselected instead.
        If CheckFolderExistence(strGlobalBNI_Location) Then
            SelectedPath = strGlobalBNI_Location
        Else
            SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyMusic
        End If

        Dim strFolders() As String = System.IO.Directory.GetDirectories(SelectedPath, "*", IO.SearchOption.TopDirectoryOnly)


        If strFolders.Length = 0 Then
            fbDialog.SelectedPath = SelectedPath
        Else
            fbDialog.SelectedPath = strFolders(0)
        End If

        fbDialog.ShowNewFolderButton = False
        fbDialog.Description = "Map voor te importeren bestandsnamen ..."

        'Display the browser dialog
        OpenFileDialog1.InitialDirectory = fbDialog.SelectedPath
        ' fbDialog itself is never displayed; its SelectedPath and Description only supply the
        ' start folder and caption for OpenFileDialog1.
        OpenFileDialog1.Title = fbDialog.Description
        Dim DialogResult As DialogResult = OpenFileDialog1.ShowDialog()


        ' Only OK passes the files on; cancelling leaves the current import as it is.
        If DialogResult = Windows.Forms.DialogResult.OK Then

            Dim lstUserSelectedFiles As New List(Of String)

            For Each strFile As String In OpenFileDialog1.FileNames
                lstUserSelectedFiles.Add(strFile)
            Next

            ' Continue FNI with the List of Files
            '
            Call subLocalExecuteFileNameImport(lstUserSelectedFiles)

        End If

    End Sub


    ''' <summary>
    ''' Shared import step for both the picker and drag-and-drop: keeps the files
    ''' funcBassNetCheckAudioFile accepts, derives album artist and title from the first file's
    ''' folder name, parses every file name into sections, and rebuilds dgvFNI_PhysicalMediumtype
    ''' from the resulting lstOfTracks.
    ''' </summary>
    Public Sub subLocalExecuteFileNameImport(_ListOfFiles As List(Of String))

        Dim blFilesSkipped As Boolean = False

        ' Onderstaande module handelt de diverse selekties van de gebruiker in ...
        '
        Dim varCounter, intFailedTrackCounter As Integer
        intFailedTrackCounter = 0

        ' Accepted files are appended to the form-level lstHDAFilesSelectedByUser, which is not
        ' cleared here, so files from earlier calls remain and are processed again below; rejected
        ' files only set blFilesSkipped.
        For varCounter = 0 To _ListOfFiles.Count - 1
            Dim fileMP3MetaData As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(_ListOfFiles(varCounter))
            If funcBassNetCheckAudioFile(fileMP3MetaData.ToString) Then
                ' The hint overlay is hidden as soon as one file is accepted, uncovering the grid.
                lblHintDragAndDrop.Visible = False
                lstHDAFilesSelectedByUser.Add(fileMP3MetaData.FullName)
            Else
                blFilesSkipped = True
            End If
        Next varCounter


        If lstHDAFilesSelectedByUser.Count > 0 Then
            Dim FNISections As New List(Of String)
            ' DirectoryInfo on a file path makes Parent the folder holding the first file; only
            ' that folder name feeds the album data.
            Dim fiTrackInfo As New System.IO.DirectoryInfo(lstHDAFilesSelectedByUser(0))
            Dim intDiscriminatorLenght As Short = DoCountCharOccurences(fiTrackInfo.Parent.Name, strGlobalBNI_SectionDiscriminator)
            Dim shoPositionAfterDiscriminator As Short

            ' Zet in de variabele de naam van het Album ID
            '
            Select Case intDiscriminatorLenght
                ' Zero discriminators give placeholder values; otherwise the text before the first
                ' discriminator is the artist and everything after it is the title. With " - " as
                ' discriminator, "A - B - C" gives artist "A" and title "B - C"; the 1 and >1
                ' branches do the same.
                Case 0
                    MyAlbumArtistData.strArtist = "Artiest"
                    strAlbumTitel = "Titel"

                Case 1

                    shoPositionAfterDiscriminator = InStr(1, fiTrackInfo.Parent.Name, strGlobalBNI_SectionDiscriminator)
                    MyAlbumArtistData.strArtist = Trim(Mid(fiTrackInfo.Parent.Name, 1, shoPositionAfterDiscriminator - 1))
                    strAlbumTitel = Trim(Mid(fiTrackInfo.Parent.Name, shoPositionAfterDiscriminator + strGlobalBNI_SectionDiscriminator.Length))

                Case Is > 1

                    shoPositionAfterDiscriminator = InStr(1, fiTrackInfo.Parent.Name, strGlobalBNI_SectionDiscriminator)
                    MyAlbumArtistData.strArtist = Trim(Mid(fiTrackInfo.Parent.Name, 1, shoPositionAfterDiscriminator - 1))
                    strAlbumTitel = Trim(Mid(fiTrackInfo.Parent.Name, shoPositionAfterDiscriminator + strGlobalBNI_SectionDiscriminator.Length))

            End Select


            ' Both values then go through DoTekstConversie with the album settings before being
            ' shown in the text boxes.
            MyAlbumArtistData.strArtist = DoTekstConversie(strValue:=MyAlbumArtistData.strArtist, _DoTxtConvert:=intGlobalTxtConvert_Album_Artist)
            strAlbumTitel = DoTekstConversie(strValue:=strAlbumTitel, _DoTxtConvert:=intGlobalTxtConvert_Album_Title)


            txtAlbumArtiest.Text = MyAlbumArtistData.strArtist
            txtAlbumTitel.Text = strAlbumTitel

            ' lstFNIAllSections is rebuilt from all collected files; a file for which
            ' funcFNIGetSections returns Nothing is counted in intFailedTrackCounter instead.
            lstFNIAllSections.Clear()
            For Each value As String In lstHDAFilesSelectedByUser

                FNISections = funcFNIGetSections(value, Path.GetFileNameWithoutExtension(value))
                If Not IsNothing(FNISections) Then
                    lstFNIAllSections.Add(FNISections)
                Else
                    ' Hier de bestanden tellen die een probleem opleverden ...
                    '
                    intFailedTrackCounter = intFailedTrackCounter + 1

                End If
            Next

            ' (8b) What's next?
            '
            If lstFNIAllSections.Count > 0 Then
                ' lstOfTracks is replaced only when at least one file produced sections; otherwise
                ' it keeps its earlier contents.
                lstOfTracks = funcFNIGetInfoFromSections(lstFNIAllSections, False)
            End If

            ' (8c) Get menu values for generating the headers
            '
            ' Uitvoering, Genre, jaar, kwaliteit, taal, trackinfo, trefwoord zijn ook STRINGS, deze kunnen dus worden gecombineerd  (gebaseerd op TGWT)
            '
            Dim blFNI_Uitvoering As Boolean = False
            Dim blFNI_Trefwoord As Boolean = False
            Dim blFNI_TrackInfo As Boolean = False
            Dim blFNI_Taal As Boolean = False
            Dim blFNI_Kwaliteit As Boolean = False
            Dim blFNI_Jaar As Boolean = False
            Dim blFNI_Genre As Boolean = False


            ' Nu de lijst aanvullen met de Uitvoeringen, deze zijn net ingelezen ...
            '
            For Each item In lstOfTracks

                ' An optional column is shown when at least one track has a non-empty value for
                ' it, so a single track with a genre adds the Genre column for all rows.
                If item.strUitvoering.Length > 0 Then
                    blFNI_Uitvoering = True
                End If

                If item.strTrefwoord.Length > 0 Then
                    blFNI_Trefwoord = True
                End If

                If item.strTrackInfo.Length > 0 Then
                    blFNI_TrackInfo = True
                End If

                If item.strTaal.Length > 0 Then
                    blFNI_Taal = True
                End If

                If item.strKwaliteit.Length > 0 Then
                    blFNI_Kwaliteit = True
                End If

                If item.strJaar.Length > 0 Then
                    blFNI_Jaar = True
                End If

                If item.strGenre.Length > 0 Then
                    blFNI_Genre = True
                End If

            Next


            ' clear columns and rows in datagridview 
            '
            dgvFNI_PhysicalMediumtype.Rows.Clear()
            ' Columns are rebuilt on each import: four fixed ones (Disc, Track, Artiest, Titel),
            ' then the optional ones in a fixed order.
            dgvFNI_PhysicalMediumtype.Columns.Clear()
            Dim newColumn As DataGridViewColumn

            newColumn = New DataGridViewTextBoxColumn()
            newColumn.HeaderText = "Disc"
            dgvFNI_PhysicalMediumtype.Columns.Add(newColumn)

            newColumn = New DataGridViewTextBoxColumn()
            newColumn.HeaderText = "Track"
            dgvFNI_PhysicalMediumtype.Columns.Add(newColumn)

            newColumn = New DataGridViewTextBoxColumn()
            newColumn.HeaderText = "Artiest"
            dgvFNI_PhysicalMediumtype.Columns.Add(newColumn)

            newColumn = New DataGridViewTextBoxColumn()
            newColumn.HeaderText = "Titel"
            dgvFNI_PhysicalMediumtype.Columns.Add(newColumn)

            If blFNI_Uitvoering Then
                newColumn = New DataGridViewTextBoxColumn()
                newColumn.HeaderText = "Uitvoering"
                dgvFNI_PhysicalMediumtype.Columns.Add(newColumn)
            End If

            If blFNI_Genre Then
                newColumn = New DataGridViewTextBoxColumn()
                newColumn.HeaderText = "Genre"
                dgvFNI_PhysicalMediumtype.Columns.Add(newColumn)
            End If
            If blFNI_Jaar Then
                newColumn = New DataGridViewTextBoxColumn()
                newColumn.HeaderText = "Jaar"
                dgvFNI_PhysicalMediumtype.Columns.Add(newColumn)
            End If

            If blFNI_Kwaliteit Then
                newColumn = New DataGridViewTextBoxColumn()
                newColumn.HeaderText = "Kwaliteit"
                dgvFNI_PhysicalMediumtype.Columns.Add(newColumn)
            End If

            If blFNI_Taal Then
                newColumn = New DataGridViewTextBoxColumn()
                newColumn.HeaderText = "Taal"
                dgvFNI_PhysicalMediumtype.Columns.Add(newColumn)
            End If

            If blFNI_TrackInfo Then
                newColumn = New DataGridViewTextBoxColumn()
                newColumn.HeaderText = "Trackinfo"
                dgvFNI_PhysicalMediumtype.Columns.Add(newColumn)
            End If

            If blFNI_Trefwoord Then
                newColumn = New DataGridViewTextBoxColumn()
                newColumn.HeaderText = "Trefwoord"
                dgvFNI_PhysicalMediumtype.Columns.Add(newColumn)
            End If

            ' Now transfer the schwein into the DatagridView
            '
            Dim shoCurrentRow As Short = 0
            Dim shoCurrentColumn As Short

            For Each item In lstOfTracks

                ' Optional values start at cell 4 and move to the next cell only when their flag
                ' is set, in the same order the columns were added; with only Genre and Taal
                ' present, Genre goes to cell 4 and Taal to cell 5. Changing one order without the
                ' other puts values under the wrong headers.
                shoCurrentColumn = 4

                ' shoCurrentRow counts the rows added since Rows.Clear, so it is the index of the
                ' row just added.
                dgvFNI_PhysicalMediumtype.Rows.Add()
                dgvFNI_PhysicalMediumtype.Rows(shoCurrentRow).Cells(0).Value = item.intDiscNumber
                dgvFNI_PhysicalMediumtype.Rows(shoCurrentRow).Cells(1).Value = item.intTrackNumber
                dgvFNI_PhysicalMediumtype.Rows(shoCurrentRow).Cells(2).Value = item.strArtiest
                dgvFNI_PhysicalMediumtype.Rows(shoCurrentRow).Cells(3).Value = item.strTitel

                If blFNI_Uitvoering Then
                    dgvFNI_PhysicalMediumtype.Rows(shoCurrentRow).Cells(shoCurrentColumn).Value = item.strUitvoering
                    shoCurrentColumn = shoCurrentColumn + 1
                End If

                If blFNI_Genre Then
                    dgvFNI_PhysicalMediumtype.Rows(shoCurrentRow).Cells(shoCurrentColumn).Value = item.strGenre
                    shoCurrentColumn = shoCurrentColumn + 1
                End If

                If blFNI_Jaar Then
                    dgvFNI_PhysicalMediumtype.Rows(shoCurrentRow).Cells(shoCurrentColumn).Value = item.strJaar
                    shoCurrentColumn = shoCurrentColumn + 1
                End If

                If blFNI_Kwaliteit Then
                    dgvFNI_PhysicalMediumtype.Rows(shoCurrentRow).Cells(shoCurrentColumn).Value = item.strKwaliteit
                    shoCurrentColumn = shoCurrentColumn + 1
                End If

                If blFNI_Taal Then
                    dgvFNI_PhysicalMediumtype.Rows(shoCurrentRow).Cells(shoCurrentColumn).Value = item.strTaal
                    shoCurrentColumn = shoCurrentColumn + 1
                End If

                If blFNI_TrackInfo Then
                    dgvFNI_PhysicalMediumtype.Rows(shoCurrentRow).Cells(shoCurrentColumn).Value = item.strTrackInfo
                    shoCurrentColumn = shoCurrentColumn + 1
                End If

                If blFNI_Trefwoord Then
                    dgvFNI_PhysicalMediumtype.Rows(shoCurrentRow).Cells(shoCurrentColumn).Value = item.strTrefwoord
                    shoCurrentColumn = shoCurrentColumn + 1
                End If

                shoCurrentRow = shoCurrentRow + 1

            Next

            ' Adjust the size of the columnheaders in the Datagridview
            '
            dgvFNI_PhysicalMediumtype.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

            ' Set screen design variables
            '
            If dgvFNI_PhysicalMediumtype.Rows.Count > 0 Then

                ' The success flag and btnNext are set only when the grid has rows; the warning
                ' about skipped non-audio files (30057) is likewise shown only then.
                blExterneGegevensSuccesvolOpgehaald = True
                btnNext.Enabled = True

                If blFilesSkipped Then
                    Call ErrorHandling(30057, Me.Text, Me, "")  ' Er werden niet alle bestanden verwerkt!
                End If

            End If

        End If

        ' Parse failures are reported separately, in singular or plural wording; 3 failures give
        ' "Er zijn 3 bestanden niet verwerkt!".
        If intFailedTrackCounter = 1 Then
            Call CustomMessagebox(Text, Me, "Er is 1 bestand niet verwerkt!", enumButtonType.TypeOK, enumIconType.TypeWarning)
        ElseIf intFailedTrackCounter > 1 Then
            Call CustomMessagebox(Text, Me, "Er zijn " & intFailedTrackCounter & " bestanden niet verwerkt!", enumButtonType.TypeOK, enumIconType.TypeWarning)
        End If

    End Sub

    ''' <summary>
    ''' Passes every dropped path on unfiltered; the audio check happens in
    ''' subLocalExecuteFileNameImport.
    ''' </summary>
    Private Sub lblHintDragAndDrop_DragDrop(sender As Object, e As DragEventArgs) Handles lblHintDragAndDrop.DragDrop

        ' Ensure that the list of available files contains at least 1 file.
        '
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            ' Assign the files to an array.
            '
            Dim files As String()
            Dim lstUserSelectedFiles As New List(Of String)

            files = CType(e.Data.GetData(DataFormats.FileDrop), String())

            ' Loop through THE ITEMs, and write the properties in the forms properties
            '
            For Each item As String In files

                Dim fileMP3MetaData As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(item)
                lstUserSelectedFiles.Add(item)

            Next

            ' Continue FNI with the List of Files
            '
            Call subLocalExecuteFileNameImport(lstUserSelectedFiles)

        End If


    End Sub

    Private Sub lblHintDragAndDrop_DragEnter(sender As Object, e As DragEventArgs) Handles lblHintDragAndDrop.DragEnter

        ' Only file drops get an effect; other data keeps the default None, so the drop is refused
        ' and DragDrop does not fire.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        End If

    End Sub

#End Region ' PANELGETEXTERNALDATA

#Region "CONTEXT MENU - EDIT ALBUM DATA"

    ''' <summary>
    ''' The three edit items are enabled only while an album row is selected, so none of them can be
    ''' chosen with nothing selected.
    ''' </summary>
    Private Sub cmsExternalDataEditAlbumData_Opening(sender As Object, e As CancelEventArgs) Handles cmsExternalDataEditAlbumData.Opening

        ' Context menu is only usefull if there's an ITEM in the listview
        '
        If lstvAlbums.SelectedItems.Count = 0 Then
            tsmiExternaldataEditAlbumArtiest.Enabled = False
            tsmiExternalDataEditAlbumTitel.Enabled = False
            tsmiExternalDataEditAlbumJaar.Enabled = False
        Else
            tsmiExternaldataEditAlbumArtiest.Enabled = True
            tsmiExternalDataEditAlbumTitel.Enabled = True
            tsmiExternalDataEditAlbumJaar.Enabled = True
        End If

    End Sub

#End Region

End Class
