Imports System.IO
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_005
    Inherits System.Windows.Forms.Form

    'De albumhoezen die in de gallery getoond worden
    Private lstPictures_Album As List(Of classPictureAlbumInfo)

    ''' <summary>
    ''' The lists are created here, before any gallery or panel code runs, so later calls to Clear,
    ''' Count and Exists never meet Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        lstBirthday = New List(Of classBirthday)
        lstDeceased = New List(Of classBirthday)
        lstPictures_Artist = New List(Of classPictureArtistInfo)
        lstPictures_Album = New List(Of classPictureAlbumInfo)
        ' This starts empty, so the background refresh skips the album gallery until
        ' subRefreshAlbumGallery has stored the folders that are available.
        lstAvailableAlbumPictureLocations = New List(Of String)

        intControlMartin = 10
        clrDefaultColor = clrEvenRow
        clrDefaultForeColor = Color.Black
    End Sub

#Region "Galleries"

    ''' <summary>
    ''' Replaces the content of a gallery ("ARTIST" or "ALBUM") by a centred message.
    ''' </summary>
    Public Sub subLocalShowLabelNoPictures(ByVal strMessage As String, ByVal strTarget As String)
        ' Any target other than "ALBUM" goes to the artist gallery.
        Dim pnlTarget As Panel = If(strTarget = "ALBUM", pnlAlbumGalleryContent, pnlArtistGalleryContent)
        Dim lblMessage As New Label

        ' Removing the cells first lets the message take the whole panel; a later refresh clears
        ' it again before it builds new cells.
        pnlTarget.Controls.Clear()
        lblMessage.Name = "lblNoPictures"
        lblMessage.Text = strMessage
        ' Fill docking together with MiddleCenter alignment centres the text both ways in the
        ' panel.
        lblMessage.Dock = DockStyle.Fill
        lblMessage.TextAlign = ContentAlignment.MiddleCenter
        ' The new font keeps the label's own font name and size and only changes the style to
        ' italic.
        lblMessage.Font = New Font(lblMessage.Font.Name, lblMessage.Font.Size, FontStyle.Italic)
        pnlTarget.Controls.Add(lblMessage)
    End Sub

    ''' <summary>
    ''' Puts picture i of lstPictures_Artist into cell i of the artist gallery (picture box and
    ''' label of the cell panel made by subLocalInitializePanelArtistGallery).
    ''' </summary>
    Public Sub subLocalPopulateArtistGallery(ByVal _CountOfContainers As Integer)
        ' The loop stops at the smaller of the cell count and the picture count. With 12 cells and
        ' 5 pictures it fills cells 0 to 4 and leaves the rest for
        ' subLocalCheckArtistGaleryForMissingImages to hide. With no pictures the range is 0 To -1
        ' and nothing runs.
        For intCell As Integer = 0 To Math.Min(_CountOfContainers, lstPictures_Artist.Count) - 1
            ' Cells are taken by index in the order they were added, and each cell holds its
            ' PictureBox at index 0 and its Label at index 1. A control that is not a Panel, such
            ' as the message label, ends the loop.
            Dim pnlCell As Panel = TryCast(pnlArtistGalleryContent.Controls(intCell), Panel)
            If IsNothing(pnlCell) Then Exit For
            Dim pb As PictureBox = CType(pnlCell.Controls(0), PictureBox)
            ' The handlers are removed before they are added, so a cell that is refilled on every
            ' timer tick keeps exactly one copy of each. Removing a handler that is not attached
            ' does nothing. Without this step, one double-click would fire once for every earlier
            ' refresh.
            RemoveHandler pb.MouseEnter, AddressOf pbArtist_MouseEnter
            RemoveHandler pb.DoubleClick, AddressOf pbArtist_DoubleClick
            subLocalPopulatePictureBoxArtist(pb, lstPictures_Artist(intCell), CType(pnlCell.Controls(1), Label))
            AddHandler pb.MouseEnter, AddressOf pbArtist_MouseEnter
            AddHandler pb.DoubleClick, AddressOf pbArtist_DoubleClick
        Next
    End Sub

    Public Sub subLocalPopulateAlbumGallery(ByVal _CountOfContainers As Integer)
        ' This is the same fill as the artist gallery, using the album list and the album
        ' handlers.
        For intCell As Integer = 0 To Math.Min(_CountOfContainers, lstPictures_Album.Count) - 1
            Dim pnlCell As Panel = TryCast(pnlAlbumGalleryContent.Controls(intCell), Panel)
            If IsNothing(pnlCell) Then Exit For
            Dim pb As PictureBox = CType(pnlCell.Controls(0), PictureBox)
            RemoveHandler pb.MouseEnter, AddressOf pbAlbum_MouseEnter
            RemoveHandler pb.DoubleClick, AddressOf pbAlbum_DoubleClick
            subLocalPopulatePictureBoxAlbum(pb, lstPictures_Album(intCell), CType(pnlCell.Controls(1), Label))
            AddHandler pb.MouseEnter, AddressOf pbAlbum_MouseEnter
            AddHandler pb.DoubleClick, AddressOf pbAlbum_DoubleClick
        Next
    End Sub

    ''' <summary>
    ''' Cells left without a picture (fewer artists than cells) are hidden; with no picture at all the
    ''' gallery shows a message instead.
    ''' </summary>
    Public Sub subLocalCheckArtistGaleryForMissingImages()
        ' When the count of cells that have a picture is 0, every cell is replaced by the message.
        If funcLocalHideEmptyCells(pnlArtistGalleryContent) = 0 Then
            subLocalShowLabelNoPictures("Er zijn geen artiestafbeeldingen om te tonen.", "ARTIST")
        End If
    End Sub

    Public Sub subLocalCheckAlbumGaleryForMissingImages()
        If funcLocalHideEmptyCells(pnlAlbumGalleryContent) = 0 Then
            subLocalShowLabelNoPictures("Er zijn geen albumafbeeldingen om te tonen.", "ALBUM")
        End If
    End Sub

    ''' <summary>
    ''' A cell stays visible only when its picture box has an image, and the function returns how
    ''' many cells do. For example, 8 cells of which 5 have an image leaves 3 hidden and returns 5.
    ''' </summary>
    Private Function funcLocalHideEmptyCells(ByVal _Gallery As Panel) As Integer
        Dim intFilled As Integer = 0
        For Each pnlCell As Control In _Gallery.Controls
            ' Controls that are not panels, and panels without children, are left as they are and
            ' are not counted.
            If TypeOf pnlCell Is Panel AndAlso pnlCell.Controls.Count > 0 Then
                Dim blFilled As Boolean = Not IsNothing(CType(pnlCell.Controls(0), PictureBox).Image)
                pnlCell.Visible = blFilled
                If blFilled Then intFilled += 1
            End If
        Next
        Return intFilled
    End Function

    ''' <summary>
    ''' Album twin of subLocalGetPicturesArtists: random albums whose main image (TBL_041) is known. A
    ''' cover is looked for in the album's own folder (harddisk audio) or in the album cover folder;
    ''' when the file is missing or its folder is not available the album gets the placeholder (DUMMY).
    ''' </summary>
    Public Sub subLocalGetPicturesAlbums(ByVal _CountOfContainers As Integer, ByVal _ExecuteInParallelThread As Boolean)
        ' The inner joins and the IS_MAIN_IMAGE filter keep only albums that have a main image and
        ' matching artist and title rows.
        Dim strSQL As String = "SELECT TBL_502.ALBUM_ID, TBL_502.ARTIEST_ID, TBL_101.ARTIEST, TBL_102.TITEL, TBL_502.IS_HDA, TBL_502.HDA_LOCATIE, TBL_041.IMAGE_NAME " &
                               "FROM ((TBL_502 INNER JOIN TBL_041 ON TBL_502.IMAGE_COLLECTION_ID = TBL_041.IMAGE_COLLECTION_ID) " &
                               "INNER JOIN TBL_101 ON TBL_502.ARTIEST_ID = TBL_101.ARTIEST_ID) INNER JOIN TBL_102 ON TBL_502.TITEL_ID = TBL_102.TITEL_ID " &
                               "WHERE TBL_041.IS_MAIN_IMAGE = TRUE;"
        Dim tmpDataset As DataSet = funcLocalFillDataSet(strSQL, _ExecuteInParallelThread)
        Dim rndAlbum As New Random
        Dim lstRows As New List(Of DataRow)

        ' The list is cleared before the Nothing check, so a failed query leaves it empty. The
        ' populate loop then runs zero times and the cells keep their earlier pictures.
        lstPictures_Album.Clear()
        If IsNothing(tmpDataset) Then Exit Sub

        ' The rows are copied into a list so that LINQ can shuffle them and cut them down.
        For Each drRow As DataRow In tmpDataset.Tables(0).Rows
            lstRows.Add(drRow)
        Next
        'Willekeurige volgorde als er meer albums dan cellen zijn
        If lstRows.Count > _CountOfContainers Then
            ' Ordering by a random key shuffles the rows, and Take keeps one row per cell. For
            ' example, 40 albums and 12 cells gives 12 random albums. With 12 or fewer albums, the
            ' database order is kept and nothing is shuffled.
            lstRows = lstRows.OrderBy(Function(x) rndAlbum.Next()).Take(_CountOfContainers).ToList()
        End If

        For Each drRow As DataRow In lstRows
            Dim tmpPictureAlbumInfo As New classPictureAlbumInfo
            tmpPictureAlbumInfo.ALBUM_ID = CInt(drRow("ALBUM_ID"))
            tmpPictureAlbumInfo.ARTIEST_ID = CInt(drRow("ARTIEST_ID"))
            tmpPictureAlbumInfo.ARTIEST = NZ_str(drRow("ARTIEST"), "")
            tmpPictureAlbumInfo.TITEL = NZ_str(drRow("TITEL"), "")
            ' A NULL in IS_HDA counts as False, so such an album uses the album cover folder.
            If NZ_bl(drRow("IS_HDA"), False) Then
                ' The folder and the file name are joined as they stand, so the stored location
                ' has to end with its own path separator.
                tmpPictureAlbumInfo.PICTURE_PATH = NZ_str(drRow("HDA_LOCATIE"), "") & NZ_str(drRow("IMAGE_NAME"), "")
            Else
                tmpPictureAlbumInfo.PICTURE_PATH = strGlobalFolderAlbumCover & NZ_str(drRow("IMAGE_NAME"), "")
            End If
            ' The path is copied into a plain local string for the lambda below.
            Dim strPicturePath As String = tmpPictureAlbumInfo.PICTURE_PATH
            ' An album is a placeholder unless its path starts with one of the available folders
            ' (letter case ignored) and the file exists. AndAlso skips the file check for a folder
            ' that is not available. When no folders are available, every album gets DUMMY = True.
            tmpPictureAlbumInfo.DUMMY = Not (lstAvailableAlbumPictureLocations.Exists(Function(f) strPicturePath.StartsWith(f, StringComparison.OrdinalIgnoreCase)) AndAlso ns_Functions.CheckFileExistence(strPicturePath))
            lstPictures_Album.Add(tmpPictureAlbumInfo)
        Next
        ' All the values have been copied into lstPictures_Album, so the data set is no longer
        ' needed.
        tmpDataset.Dispose()
    End Sub

    ''' <summary>
    ''' Fills a data set on the shared connection, or on a connection of its own when run from the
    ''' background worker. Returns Nothing when the query fails.
    ''' </summary>
    Private Function funcLocalFillDataSet(ByVal _SQL As String, ByVal _ExecuteInParallelThread As Boolean) As DataSet
        Dim tmpDataset As New DataSet
        Try
            If pub_DB_Server_Type = "MDB" Then
                ' The shared connection is used only from the UI thread. The background worker
                ' opens a connection of its own so that two threads never share one connection
                ' object.
                If Not _ExecuteInParallelThread Then
                    Using da As New OleDb.OleDbDataAdapter(_SQL, pub_MDB_DatabaseVerbinding)
                        da.Fill(tmpDataset)
                    End Using
                Else
                    ' In this branch pub_DB_ConnectionString is the database file, used as the ACE
                    ' OLE DB data source.
                    Using oleCon As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & pub_DB_ConnectionString & ";User Id=admin;Password=" & strGlobalAccess2k16Password), da As New OleDb.OleDbDataAdapter(_SQL, oleCon)
                        oleCon.Open()
                        da.Fill(tmpDataset)
                    End Using
                End If
            ElseIf pub_DB_Server_Type = "MySQL" Then
                If Not _ExecuteInParallelThread Then
                    ' Fill works on the shared connection as it finds it; if that connection is
                    ' closed, Fill opens it and closes it again afterwards.
                    Using da As New MySql.Data.MySqlClient.MySqlDataAdapter(_SQL, pub_MySQL_DatabaseVerbinding)
                        da.Fill(tmpDataset)
                    End Using
                Else
                    ' In this branch pub_DB_ConnectionString is used as the full MySQL connection
                    ' string.
                    Using mysqlCon As New MySql.Data.MySqlClient.MySqlConnection(pub_DB_ConnectionString), da As New MySql.Data.MySqlClient.MySqlDataAdapter(_SQL, mysqlCon)
                        mysqlCon.Open()
                        da.Fill(tmpDataset)
                    End Using
                End If
            End If
        Catch ex As Exception
            WriteToLog("", "Frm_005.funcLocalFillDataSet", 0, "EXCEPTION: " & ex.Message, True)
            ' Callers treat Nothing as "no rows to show".
            Return Nothing
        End Try
        ' No table at all means no query ran, and that case is reported the same way as a failure.
        If tmpDataset.Tables.Count = 0 Then Return Nothing
        Return tmpDataset
    End Function

    ''' <summary>
    ''' Rebuilds the artist gallery (cells, pictures) after a size change in the settings or on the
    ''' refresh button.
    ''' </summary>
    Public Sub subRefreshArtistGallery()
        ' Clearing first means a gallery that is switched off ends up as an empty panel.
        pnlArtistGalleryContent.Controls.Clear()
        If Not blGlobalMDV_Gallery_IsShown_Artist Then Exit Sub

        subLocalInitializePanelArtistGallery()
        ' When the artist picture folder is missing, the message is shown and no query runs.
        If funcLocalCheckFolderExistencePicturesArtist() Then
            ' False makes the query use the shared connection, because this runs on the UI thread.
            subLocalGetPicturesArtists(intCountOfContainers_Artist, False)
            subLocalPopulateArtistGallery(intCountOfContainers_Artist)
            ' This must come after the fill, because cells are hidden according to whether their
            ' picture box has an image.
            subLocalCheckArtistGaleryForMissingImages()
        Else
            subLocalShowLabelNoPictures("Er zijn geen artiestafbeeldingen om te tonen; de locatie van artiestafbeeldingen is niet beschikbaar.", "ARTIST")
        End If
    End Sub

    Public Sub subRefreshAlbumGallery()
        pnlAlbumGalleryContent.Controls.Clear()
        If Not blGlobalMDV_Gallery_IsShown_Album Then Exit Sub

        subLocalInitializePanelAlbumGallery()
        Dim classAlbumImages As classAlbumImageLocations = funcLocalCheckFolderExistencePicturesAlbum()
        ' The folders are kept so that subLocalGetPicturesAlbums and the background refresh can
        ' test each cover path against them.
        lstAvailableAlbumPictureLocations = classAlbumImages.LIST_OF_AVAILABLE_FOLDERS

        ' Albums are shown only when every folder is available, at least one folder exists and
        ' there is at least one cell. For example, 3 folders with 1 not available shows the
        ' message. If any one of the conditions fails, the same message is shown.
        If classAlbumImages.COUNT_NOT_AVAILABLE = 0 And classAlbumImages.COUNT_AVAILABLE > 0 And intCountOfContainers_Album > 0 Then
            subLocalGetPicturesAlbums(intCountOfContainers_Album, False)
            subLocalPopulateAlbumGallery(intCountOfContainers_Album)
            subLocalCheckAlbumGaleryForMissingImages()
        Else
            subLocalShowLabelNoPictures("Er kunnen geen albumafbeeldingen getoond worden; niet alle mappen met albumafbeeldingen zijn beschikbaar. Controleer formulier 'Instellingen'.", "ALBUM")
        End If
    End Sub

    ''' <summary>
    ''' Called by Frm_203 when a title changes: album labels and quick-search links follow.
    ''' </summary>
    Public Sub subLocalRealTimeUpdateAttributeChangedTitle(ByVal _Old As String, ByVal _New As String)
        ' The match is exact and case-sensitive, and every album with that title is renamed, not
        ' just the first one.
        For Each cpaiX As classPictureAlbumInfo In lstPictures_Album
            If cpaiX.TITEL = _Old Then cpaiX.TITEL = _New
        Next
        For Each pnlCell As Control In pnlAlbumGalleryContent.Controls
            ' Only cells whose picture box carries a classPictureAlbumInfo in its Tag are rebuilt.
            ' The label and tooltip of every such cell are set again from that Tag object.
            If TypeOf pnlCell Is Panel AndAlso pnlCell.Controls.Count > 1 AndAlso TypeOf pnlCell.Controls(0).Tag Is classPictureAlbumInfo Then
                Dim cpaiX As classPictureAlbumInfo = CType(pnlCell.Controls(0).Tag, classPictureAlbumInfo)
                ' A Label treats "&" as a mnemonic prefix, so it is doubled to show a literal
                ' ampersand. The tooltip text gets the same doubling.
                pnlCell.Controls(1).Text = Replace(cpaiX.TITEL, "&", "&&")
                ToolTip1.SetToolTip(pnlCell.Controls(0), Replace(cpaiX.ARTIEST & " - " & cpaiX.TITEL, "&", "&&"))
            End If
        Next
        For Each llX As Control In pnlQuickSearchContent.Controls
            ' Each link's " - title" part is replaced using the same doubled-ampersand form,
            ' compared case-sensitively. For example, old "A&B" and new "C" replace " - A&&B" with
            ' " - C".
            If TypeOf llX Is LinkLabel Then llX.Text = Replace(llX.Text, " - " & Replace(_Old, "&", "&&"), " - " & Replace(_New, "&", "&&"), , , CompareMethod.Binary)
        Next
    End Sub

#End Region

#Region "Event handlers"

    Private Sub tmrRefreshGallery_Tick(sender As Object, e As EventArgs) Handles tmrRefreshGallery.Tick
        ' A tick that arrives while the worker is still busy is skipped, so refreshes never
        ' overlap.
        If Not bgwRefreshGallery.IsBusy Then bgwRefreshGallery.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Picks new pictures on a connection of its own; the picture boxes are filled on the UI thread
    ''' (subLocalPopulatePictureBox* marshal through Invoke).
    ''' </summary>
    Private Sub bgwRefreshGallery_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwRefreshGallery.DoWork
        ' Here the data comes from a connection of its own (True). Cells are filled again, but
        ' empty cells are not hidden again.
        If blGlobalMDV_Gallery_IsShown_Artist And intCountOfContainers_Artist > 0 Then
            subLocalGetPicturesArtists(intCountOfContainers_Artist, True)
            subLocalPopulateArtistGallery(intCountOfContainers_Artist)
        End If
        ' The album gallery is refreshed only when the last subRefreshAlbumGallery stored at least
        ' one available folder. Otherwise it keeps its current covers.
        If blGlobalMDV_Gallery_IsShown_Album And intCountOfContainers_Album > 0 And lstAvailableAlbumPictureLocations.Count > 0 Then
            subLocalGetPicturesAlbums(intCountOfContainers_Album, True)
            subLocalPopulateAlbumGallery(intCountOfContainers_Album)
        End If
    End Sub

    Private Sub bgwRefreshGallery_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwRefreshGallery.RunWorkerCompleted
        ' An exception thrown in DoWork arrives here in e.Error. It is only logged, and the
        ' galleries keep whatever was filled before the failure.
        If Not IsNothing(e.Error) Then
            WriteToLog("", "Frm_005.bgwRefreshGallery", 0, "EXCEPTION: " & e.Error.Message, True)
        End If
    End Sub

    Private Sub btnRefreshArtistGallery_Click(sender As Object, e As EventArgs) Handles btnRefreshArtistGallery.Click
        Me.Cursor = Cursors.WaitCursor
        subRefreshArtistGallery()
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub btnRefreshAlbumGallery_Click(sender As Object, e As EventArgs) Handles btnRefreshAlbumGallery.Click
        Me.Cursor = Cursors.WaitCursor
        subRefreshAlbumGallery()
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub btnRefreshBirthday_Click(sender As Object, e As EventArgs) Handles btnRefreshBirthday.Click
        ' Disposing a child control also removes it from the panel. Counting down keeps the
        ' remaining indexes valid while this happens.
        For i As Integer = pnlBirthdayContent.Controls.Count - 1 To 0 Step -1
            pnlBirthdayContent.Controls(i).Dispose()
        Next
        pnlBirthdayContent.Controls.Clear()
        ' The list is emptied so that subLocalGetBirthdays starts from scratch instead of adding
        ' to the old entries.
        lstBirthday.Clear()
        subLocalGetBirthdays()
        subLocalPopulatePanelBirthday()
        ' The date is formatted in the current culture, so on 5 March a Dutch culture shows "Jarig
        ' op 5 maart".
        lblBirthdayHeader.Text = "Jarig op " & Now.ToString("d MMMM")
    End Sub

    Private Sub btnRefreshDeceased_Click(sender As Object, e As EventArgs) Handles btnRefreshDeceased.Click
        ' Controls are disposed from the last one down, as in the birthday panel.
        For i As Integer = pnlDeceasedContent.Controls.Count - 1 To 0 Step -1
            pnlDeceasedContent.Controls(i).Dispose()
        Next
        pnlDeceasedContent.Controls.Clear()
        lstDeceased.Clear()
        subLocalGetDeceased()
        subLocalPopulatePanelDeceased()
        lblDeceasedHeader.Text = "Overleden op " & Now.ToString("d MMMM")
    End Sub

    Private Sub btnClearQuickSearch_Click(sender As Object, e As EventArgs) Handles btnClearQuickSearch.Click
        txtQuickSearch.Clear()
        ' The same reverse disposal is used so that old links do not linger before the next
        ' search.
        For i As Integer = pnlQuickSearchContent.Controls.Count - 1 To 0 Step -1
            pnlQuickSearchContent.Controls(i).Dispose()
        Next
        pnlQuickSearchContent.Controls.Clear()
        txtQuickSearch.Focus()
    End Sub

    Private Sub cmsAlbum_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsAlbum.Opening
        ' With no album chosen the menu does not open, so the menu items below can rely on
        ' cpaiAlbumInfo not being Nothing.
        If IsNothing(cpaiAlbumInfo) Then
            e.Cancel = True
        Else
            ' A placeholder has no real cover to show, so viewing the photo is disabled for it.
            tsmiBekijkAlbumFoto.Enabled = Not cpaiAlbumInfo.DUMMY
        End If
    End Sub

    Private Sub tsmiAlbumInfo_Click(sender As Object, e As EventArgs) Handles tsmiAlbumInfo.Click
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        subShowAlbumInfo(cpaiAlbumInfo.ALBUM_ID)
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub

    Private Sub tsmiAlbumInhoud_Click(sender As Object, e As EventArgs) Handles tsmiAlbumInhoud.Click
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        ' This looks the ID up again in TBL_502, because the album may have been deleted since the
        ' gallery was filled. A result of 0 (not found) gives error 30213.
        If NZ_int(DoLookUp("ALBUM_ID", "TBL_502", "ALBUM_ID = " & cpaiAlbumInfo.ALBUM_ID), 0) <> 0 Then
            Dim frmAlbum As New Frm_104(cpaiAlbumInfo.ALBUM_ID, 0, True)
            frmAlbum.interface_CallingForm = Me
            frmAlbum.MdiParent = Frm_000
            frmAlbum.Show()
        Else
            ' The cursors are reset before the error message, so the dialog is not shown with a
            ' wait cursor.
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ErrorHandling(30213, Me.Text, Me, "")
        End If
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub

    Private Sub tsmiArtiestInfo1_Click(sender As Object, e As EventArgs) Handles tsmiArtiestInfo1.Click
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        subShowArtiestInfo(cpaiAlbumInfo.ARTIEST_ID)
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub

    Private Sub tsmiBekijkAlbumFoto_Click(sender As Object, e As EventArgs) Handles tsmiBekijkAlbumFoto.Click
        Dim frmShowPhoto As New Frm_003
        ' Frm_003 scales the cover down to the client area of the main window, and never up.
        frmShowPhoto.imgReturnFoto = cpaiAlbumInfo.PICTURE
        frmShowPhoto.intReturnFrm000Height = Frm_000.ClientSize.Height
        frmShowPhoto.intReturnFrm000Width = Frm_000.ClientSize.Width
        frmShowPhoto.ShowDialog()
    End Sub

    Private Sub tsmiTracksVanDezeArtiest_Click(sender As Object, e As EventArgs) Handles tsmiTracksVanDezeArtiest.Click
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        ' Tracks are looked up under the alias artist ID, and the form opens only when CheckTrack
        ' returns -1; any other result shows error 30095.
        Dim intArtistID As Integer = GetAliasArtiestID(cpaiArtistInfo.ARTIEST_ID, pub_DB_Server_Type)
        If CheckTrack(intArtistID, -1, pub_DB_Server_Type) = -1 Then
            Dim frmArtistTracks As New Frm_101("", "")
            frmArtistTracks.interface_intArtiestID = intArtistID
            frmArtistTracks.MdiParent = Frm_000
            frmArtistTracks.Show()
        Else
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ErrorHandling(30095, Me.Text, Me, "")
        End If
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub

#End Region

End Class
