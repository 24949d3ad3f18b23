Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Math
Imports System.IO
Imports MuziekDatabase.MuziekDatabase.Functions
Partial Public Class Frm_005
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the info object of the album box the pointer last entered, copied from that box's Tag
    ''' by pbAlbum_MouseEnter; pbAlbum_DoubleClick reads it to choose which album to show.
    ''' </summary>
    Dim cpaiAlbumInfo As classPictureAlbumInfo
    ''' <summary>
    ''' Holds the info object of the artist box the pointer last entered, set by
    ''' pbArtist_MouseEnter; the artist context-menu handlers and pbArtist_DoubleClick read it. It
    ''' stays Nothing until the pointer has entered an artist box.
    ''' </summary>
    Dim cpaiArtistInfo As classPictureArtistInfo
#Region "Function subLocalPopulatePictureBoxArtist"
    ''' <summary>
    ''' Loads an artist picture into a picture box and fits the artist name into its label. When
    ''' called from a thread other than the box's UI thread, it calls itself again through Invoke
    ''' with the same three arguments and waits for that call to finish. All control work therefore
    ''' runs in the Else branch on the UI thread. Only that inner call stops its stopwatch and
    ''' writes the log line.
    ''' </summary>
    Private Sub subLocalPopulatePictureBoxArtist(ByVal pb As PictureBox, ByVal cpaiX As classPictureArtistInfo, ByVal lbl As Label)
        Dim swTijdMeten As New Stopwatch 'Begin meten van processtijd.
        swTijdMeten.Start()
        If pb.InvokeRequired Then
            Dim d As New SetPictureBox_Picture_delegate_artiest(AddressOf subLocalPopulatePictureBoxArtist)
            pb.Invoke(d, New Object() {pb, cpaiX, lbl})
        Else
            Dim iImg As Image
            Dim dblZoomFactor As Double
            ' A missing file and an unreadable image both fall back to the avatar resource, so
            ' iImg always holds an image after this If.
            If ns_Functions.CheckFileExistence(cpaiX.PICTURE_PATH) Then
                Try
                    ' The image is decoded from a stream and copied into a new Bitmap, so the file
                    ' stream and the decoded image can both be disposed. GDI+ needs the stream of
                    ' a FromStream image to stay open for that image's lifetime, and the copy
                    ' removes that need.
                    Using m_stream As New FileStream(cpaiX.PICTURE_PATH, FileMode.Open, FileAccess.Read)
                        Using imgTemp As Image = Drawing.Image.FromStream(m_stream)
                            iImg = New Bitmap(imgTemp)
                        End Using
                    End Using
                Catch myException As Exception
                    iImg = My.Resources.avatar_person
                End Try
            Else
                iImg = My.Resources.avatar_person
            End If
            ' The unscaled image is stored on the info object; tsmiBekijkArtiestFoto_Click shows
            ' this full-size picture rather than the zoomed one.
            cpaiX.PICTURE = iImg
            ' The larger of the two ratios is taken so the scaled image covers the box in both
            ' directions, and CenterImage crops what overflows. Example: a 100x100 box and a
            ' 200x100 image give ratios 0.5 and 1.0, so 1.0 is used and the 200x100 image shows
            ' centred with its sides cut off.
            If pb.Width / iImg.Width > pb.Height / iImg.Height Then
                dblZoomFactor = pb.Width / iImg.Width
            Else
                dblZoomFactor = pb.Height / iImg.Height
            End If
            iImg = ZoomImage(iImg, dblZoomFactor)
            pb.Image = iImg
            ToolTip1.SetToolTip(pb, cpaiX.ARTIEST)
            pb.Tag = cpaiX
            pb.SizeMode = PictureBoxSizeMode.CenterImage
            ' Ampersands are doubled so the label shows a literal "&" instead of treating it as a
            ' mnemonic prefix, e.g. "Simon & Garfunkel" becomes "Simon && Garfunkel".
            lbl.Text = Replace(cpaiX.ARTIEST, "&", "&&")
            ' Tag keeps the text being shortened. Each loop pass drops one character from Tag and
            ' shows Tag plus "...", until the label's preferred width fits its actual width.
            lbl.Tag = Replace(cpaiX.ARTIEST, "&", "&&")
            Do While lbl.PreferredWidth > lbl.Width
                lbl.Tag = Strings.Left(lbl.Tag, lbl.Tag.ToString.Length - 1)
                lbl.Text = lbl.Tag & "..."
            Loop
            swTijdMeten.Stop()
            ' The artist context menu is attached only when the box holds the scaled image just
            ' assigned; the log line records elapsed milliseconds and the picture path.
            If pb.Image IsNot iImg Then
                WriteToLog("", "Frm_005.subLocalPopulatePictureBoxArtist", swTijdMeten.ElapsedMilliseconds, "EXCEPTION: Unexpected error.", False)
            Else
                pb.ContextMenuStrip = cmsArtiest
                WriteToLog("", "Frm_005.subLocalPopulatePictureBoxArtist", swTijdMeten.ElapsedMilliseconds, "Picturebox " & pb.Name & " populated: " & "'" & cpaiX.PICTURE_PATH & "'.", False)
            End If
        End If
    End Sub
#End Region
#Region "Function subLocalPopulatePictureBoxAlbum"
    ''' <summary>
    ''' Does the same as the artist version for album covers, with two differences. DUMMY entries
    ''' get a placeholder image, and there is no file-existence check. If the file is missing or
    ''' unreadable, the exception is logged, and the box and label keep their previous image, tag,
    ''' text and menu.
    ''' </summary>
    Private Sub subLocalPopulatePictureBoxAlbum(ByVal pb As PictureBox, ByVal cpaiX As classPictureAlbumInfo, ByVal lbl As Label)
        Dim swTijdMeten As New Stopwatch 'Begin meten van processtijd.
        swTijdMeten.Start()
        If pb.InvokeRequired Then
            Dim d As New SetPictureBox_Picture_delegate_album(AddressOf subLocalPopulatePictureBoxAlbum)
            pb.Invoke(d, New Object() {pb, cpaiX, lbl})
        Else
            Try
                Try
                    Dim iImg As Image
                    Dim dblZoomFactor As Double
                    ' DUMMY entries never touch the file system; their PICTURE_PATH is still
                    ' written to the log.
                    If cpaiX.DUMMY Then
                        iImg = My.Resources.placeholder_record
                    Else
                        Using m_stream As New FileStream(cpaiX.PICTURE_PATH, FileMode.Open, FileAccess.Read)
                            Using imgTemp As Image = Drawing.Image.FromStream(m_stream)
                                iImg = New Bitmap(imgTemp)
                            End Using
                        End Using
                    End If
                    cpaiX.PICTURE = iImg
                    If pb.Width / iImg.Width > pb.Height / iImg.Height Then
                        dblZoomFactor = pb.Width / iImg.Width
                    Else
                        dblZoomFactor = pb.Height / iImg.Height
                    End If
                    iImg = ZoomImage(iImg, dblZoomFactor)
                    pb.Image = iImg
                    ' The tooltip combines artist and title, while the label below shows the title
                    ' only.
                    ToolTip1.SetToolTip(pb, Replace(cpaiX.ARTIEST & " - " & cpaiX.TITEL, "&", "&&"))
                    pb.Tag = cpaiX
                    pb.SizeMode = PictureBoxSizeMode.CenterImage
                    lbl.Text = Replace(cpaiX.TITEL, "&", "&&")
                    lbl.Tag = Replace(cpaiX.TITEL, "&", "&&")
                    ' Shortens the label text the same way as the artist label: one character per
                    ' pass, shown with a trailing "...".
                    Do While lbl.PreferredWidth > lbl.Width
                        lbl.Tag = Strings.Left(lbl.Tag, lbl.Tag.ToString.Length - 1)
                        lbl.Text = lbl.Tag & "..."
                    Loop
                    swTijdMeten.Stop()
                    ' The album context menu is attached only when the box ended up with an image.
                    If IsNothing(pb.Image) Then
                        WriteToLog("", "Frm_005.subLocalPopulatePictureBoxAlbum", swTijdMeten.ElapsedMilliseconds, "EXCEPTION: Unexpected error.", False)
                    Else
                        pb.ContextMenuStrip = cmsAlbum
                        If cpaiX.DUMMY Then
                            WriteToLog("", "Frm_005.subLocalPopulatePictureBoxAlbum", swTijdMeten.ElapsedMilliseconds, "Picturebox " & pb.Name & " populated with default image, file = " & cpaiX.PICTURE_PATH & ".", False)
                        Else
                            WriteToLog("", "Frm_005.subLocalPopulatePictureBoxAlbum", swTijdMeten.ElapsedMilliseconds, "Picturebox " & pb.Name & " populated: " & "'" & cpaiX.PICTURE_PATH & "'.", False)
                        End If
                    End If
                Catch myIOException As Exception
                    ' This inner handler receives every exception from the loading, scaling and
                    ' labelling steps and logs its message.
                    swTijdMeten.Stop()
                    WriteToLog("", "Frm_005.subLocalPopulatePictureBoxAlbum", swTijdMeten.ElapsedMilliseconds, "EXCEPTION: " & myIOException.Message, False)
                End Try
            Catch myException As Exception
                ' Since the inner handler already catches every Exception, this outer one only
                ' sees an exception raised inside that handler, such as from its logging call.
                swTijdMeten.Stop()
                WriteToLog("", "Frm_005.subLocalPopulatePictureBoxAlbum", swTijdMeten.ElapsedMilliseconds, "EXCEPTION: " & myException.Message, False)
            End Try
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Creates a new, resampled bitmap at the scaled size and leaves the source image untouched;
    ''' callers keep the original in PICTURE. Int truncates before CInt, so fractions are dropped
    ''' rather than rounded: 333 x 0.3 = 99.9 gives 99. A factor that brings a side below 1 pixel
    ''' gives 0, which the Bitmap constructor rejects with an ArgumentException.
    ''' </summary>
    Function ZoomImage(ByVal Image As Image, ByVal ZoomFactor As Double) As Image
        Dim m As New Bitmap(Image, CInt(Int(Image.Width * ZoomFactor)), CInt(Int(Image.Height * ZoomFactor)))
        Return m
    End Function
#Region "pnlQuickSearch_Resize"
    ''' <summary>
    ''' Keeps the header and the result area 5 px from each side and starts the result area 65 px
    ''' from the top, below the header, with its bottom on the panel's bottom. Example: a 300x500
    ''' client area gives a 290x435 result area at (5, 65).
    ''' </summary>
    Private Sub pnlQuickSearch_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlQuickSearch.Resize
        pnlQuickSearchHeader.Width = pnlQuickSearch.ClientRectangle.Width - 10
        pnlQuickSearchContent.Width = pnlQuickSearch.ClientRectangle.Width - 10
        pnlQuickSearchContent.Height = pnlQuickSearch.ClientRectangle.Height - 65
        pnlQuickSearchContent.Top = 65
        pnlQuickSearchContent.Left = 5
        txtQuickSearch.Width = pnlQuickSearchHeader.Width
    End Sub
#End Region
#Region "txtQuickSearch_KeyDown"
    ''' <summary>
    ''' On Enter, clears the previous results, builds a search query for the configured backend,
    ''' runs it, and adds one icon and one link label per result row. Any other key skips all of
    ''' this, but still resets both cursors to the arrow at the end.
    ''' </summary>
    Private Sub txtQuickSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQuickSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim strSQL As String = ""
            Dim qryOutputLookUp As New qryOutputDataSet
            Me.Cursor = Cursors.WaitCursor
            Frm_000.Cursor = Cursors.WaitCursor
            ' The controls are copied to an array and the panel is cleared before anything is
            ' disposed, so disposal does not change the collection while it is being walked.
            ' llReference is kept alive because its Font and Height are the template for every new
            ' row.
            Dim ctlOud(pnlQuickSearchContent.Controls.Count - 1) As Control
            pnlQuickSearchContent.Controls.CopyTo(ctlOud, 0)
            pnlQuickSearchContent.Controls.Clear()
            For Each ctl As Control In ctlOud
                If ctl IsNot llReference Then ctl.Dispose()
            Next
            Dim strZoekterm As String
            ' The term is wrapped in % wildcards for a "contains" match. Backslashes are doubled
            ' for MySQL, which treats them as escape characters in string literals. Double quotes
            ' are doubled because the term is placed inside double-quoted SQL literals.
            strZoekterm = "%" & DoDeleteHaakje(txtQuickSearch.Text) & "%"
            If pub_DB_Server_Type = "MySQL" Then
                strZoekterm = Replace(strZoekterm, "\", "\\")
            End If
            strZoekterm = Replace(strZoekterm, """", """""")
            ' Three UNION ALL branches return artists, albums and tracks, each tagged by a
            ' constant ITEMTYPE and padded with '' so all share the same seven columns. Artists
            ' match through ALIAS_ARTIEST_ID, so every artist in the alias group of a matching
            ' name is listed. Each branch is capped at 200 rows, so up to 600 rows come back,
            ' sorted by artist and title. The RIGHT JOIN keeps tracks that have no UITVOERING.
            If pub_DB_Server_Type = "MDB" Then
                strSQL = "" & _
                "(SELECT TOP 200 TBL_101.ARTIEST AS ARTIEST, '' AS TITEL, '' AS UITVOERING, TBL_101.ARTIEST_ID AS ARTIEST_ID, '' AS ALBUM_ID, '' AS TRACK_ID, 'ARTIEST' AS ITEMTYPE " & _
                "FROM TBL_101 " & _
                "WHERE TBL_101.ALIAS_ARTIEST_ID IN (SELECT TBL_101.ALIAS_ARTIEST_ID FROM TBL_101 WHERE TBL_101.ARTIEST LIKE """ & strZoekterm & """) " & _
                ") UNION ALL (" & _
                "SELECT TOP 200 TBL_101.ARTIEST AS ARTIEST, TBL_102.TITEL AS TITEL, '' AS UITVOERING, '' AS ARTIEST_ID, TBL_502.ALBUM_ID, '' AS TRACK_ID, 'ALBUM' AS ITEMTYPE " & _
                "FROM TBL_102 INNER JOIN (TBL_101 INNER JOIN TBL_502 ON TBL_101.ARTIEST_ID = TBL_502.ARTIEST_ID) ON TBL_102.TITEL_ID = TBL_502.TITEL_ID " & _
                "WHERE TBL_101.ALIAS_ARTIEST_ID IN (SELECT TBL_101.ALIAS_ARTIEST_ID FROM TBL_101 WHERE TBL_101.ARTIEST LIKE """ & strZoekterm & """) OR TBL_102.TITEL LIKE """ & strZoekterm & """" & _
                ") UNION ALL (" & _
                "SELECT TOP 200 TBL_101.ARTIEST AS ARTIEST, TBL_102.TITEL AS TITEL, TBL_113.UITVOERING AS UITVOERING, '' AS ARTIEST_ID, '' AS ALBUM_ID, TBL_503.TRACK_ID AS TRACK_ID, 'TRACK' AS ITEMTYPE " & _
                "FROM TBL_113 RIGHT JOIN (TBL_102 INNER JOIN (TBL_101 INNER JOIN TBL_503 ON TBL_101.ARTIEST_ID = TBL_503.ARTIEST_ID) ON TBL_102.TITEL_ID = TBL_503.TITEL_ID) ON TBL_113.UITVOERING_ID = TBL_503.UITVOERING_ID " & _
                "WHERE TBL_101.ALIAS_ARTIEST_ID IN (SELECT TBL_101.ALIAS_ARTIEST_ID FROM TBL_101 WHERE TBL_101.ARTIEST LIKE """ & strZoekterm & """) OR TBL_102.TITEL LIKE """ & strZoekterm & """" & _
                ") ORDER BY ARTIEST, TITEL;"
            ElseIf pub_DB_Server_Type = "MySQL" Then
                ' The same three branches with NULL padding, but only the album and track branches
                ' carry LIMIT 0,200; the artist branch has no row cap here.
                strSQL = "" & _
                "(SELECT TBL_101.ARTIEST AS ARTIEST, NULL AS TITEL, NULL AS UITVOERING, TBL_101.ARTIEST_ID AS ARTIEST_ID, NULL AS ALBUM_ID, NULL AS TRACK_ID, 'ARTIEST' AS ITEMTYPE " & _
                "FROM TBL_101 " & _
                "WHERE TBL_101.ALIAS_ARTIEST_ID IN (SELECT TBL_101.ALIAS_ARTIEST_ID FROM TBL_101 WHERE TBL_101.ARTIEST LIKE """ & strZoekterm & """) " & _
                ") UNION ALL (" & _
                "SELECT TBL_101.ARTIEST As ARTIEST, TBL_102.TITEL AS TITEL, NULL As UITVOERING, NULL AS ARTIEST_ID, TBL_502.ALBUM_ID, NULL As TRACK_ID, 'ALBUM' AS ITEMTYPE " & _
                "FROM TBL_102 INNER JOIN (TBL_101 INNER JOIN TBL_502 ON TBL_101.ARTIEST_ID = TBL_502.ARTIEST_ID) ON TBL_102.TITEL_ID = TBL_502.TITEL_ID " & _
                "WHERE TBL_101.ALIAS_ARTIEST_ID IN (SELECT TBL_101.ALIAS_ARTIEST_ID FROM TBL_101 WHERE TBL_101.ARTIEST LIKE """ & strZoekterm & """) OR TBL_102.TITEL LIKE """ & strZoekterm & """ LIMIT 0,200" & _
                ") UNION ALL (" & _
                "SELECT TBL_101.ARTIEST AS ARTIEST, TBL_102.TITEL AS TITEL, TBL_113.UITVOERING AS UITVOERING, NULL AS ARTIEST_ID, NULL AS ALBUM_ID, TBL_503.TRACK_ID AS TRACK_ID, 'TRACK' AS ITEMTYPE " & _
                "FROM TBL_113 RIGHT JOIN (TBL_102 INNER JOIN (TBL_101 INNER JOIN TBL_503 ON TBL_101.ARTIEST_ID = TBL_503.ARTIEST_ID) ON TBL_102.TITEL_ID = TBL_503.TITEL_ID) ON TBL_113.UITVOERING_ID = TBL_503.UITVOERING_ID " & _
                "WHERE TBL_101.ALIAS_ARTIEST_ID IN (SELECT TBL_101.ALIAS_ARTIEST_ID FROM TBL_101 WHERE TBL_101.ARTIEST LIKE """ & strZoekterm & """) OR TBL_102.TITEL LIKE """ & strZoekterm & """" & _
                "LIMIT 0,200" & _
                ") ORDER BY ARTIEST, TITEL;"
            End If
            ' A return value of 0 means the data set is filled, and 1 marks the connection as lost
            ' and leaves the panel empty. Value 2 and any other value do nothing further.
            qryOutputLookUp = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")
            Select Case qryOutputLookUp.intReturnvalue
                Case 0
                    ' Rows are stacked from y = 8: a 16x16 icon at x = 0, and the link label to
                    ' its right. The label's width leaves room for a vertical scroll bar, and y
                    ' advances by each label's final height.
                    If qryOutputLookUp.dsResults.Tables(0).Rows.Count > 0 Then
                        Dim iY As Integer = 8
                        Dim iX As Integer = 0
                        Dim strTextBuffer As String = ""
                        Dim strTooltipText As String = ""
                        Dim iLinkLabelHeight As Integer = llReference.Height + 5
                        Dim sngCount As Short
                        For Each objRow As DataRow In qryOutputLookUp.dsResults.Tables(0).Rows
                            Dim c As New classLinkLabelQuickSearchItem
                            c.ITEM = CStr(objRow.Item("ITEMTYPE"))
                            Dim pbx As New PictureBox
                            pbx.Width = 16
                            pbx.Height = 16
                            ' The icon follows the row's type: image 2 for an artist, 0 for an
                            ' album, 1 for a track.
                            Select Case objRow.Item("ITEMTYPE")
                                Case "ARTIEST"
                                    pbx.Image = ImageList1.Images.Item(2)
                                Case "ALBUM"
                                    pbx.Image = ImageList1.Images.Item(0)
                                Case "TRACK"
                                    pbx.Image = ImageList1.Images.Item(1)
                            End Select
                            ' The counter gives each icon and label a unique name, pbxqs0/llqs0,
                            ' pbxqs1/llqs1 and so on.
                            pbx.Name = "pbxqs" & CStr(sngCount)
                            pbx.Top = iY
                            pbx.Left = iX
                            pnlQuickSearchContent.Controls.Add(pbx)
                            Dim llQuickSearch As New LinkLabel
                            AddHandler llQuickSearch.Click, AddressOf llQuickSearch_Click
                            llQuickSearch.Font = llReference.Font
                            llQuickSearch.Name = "llqs" & CStr(sngCount)
                            llQuickSearch.Top = iY
                            llQuickSearch.Left = pbx.Left + pbx.Width
                            llQuickSearch.Width = pnlQuickSearchContent.ClientRectangle.Width - llQuickSearch.Left - SystemInformation.VerticalScrollBarWidth
                            Select Case objRow.Item("ITEMTYPE")
                                Case "ARTIEST"
                                    strTextBuffer = Replace(CStr(objRow.Item("ARTIEST")), "&", "&&")
                                    strTooltipText = ""
                                    ' Each type reads only its own ID column; the padded ID
                                    ' columns of the other types are never converted.
                                    c.ITEM_ID = CInt(objRow.Item("ARTIEST_ID"))
                                Case "ALBUM"
                                    strTextBuffer = Replace(CStr(objRow.Item("ARTIEST") & " - " & objRow.Item("TITEL")), "&", "&&")
                                    strTooltipText = ""
                                    c.ITEM_ID = CInt(objRow.Item("ALBUM_ID"))
                                Case "TRACK"
                                    ' Track text comes from funcTrackNotation under the global
                                    ' notation setting, with a NULL UITVOERING passed as "". Only
                                    ' tracks get a tooltip, which shows the notation without
                                    ' doubled ampersands.
                                    Dim strTrackNotation As String = funcTrackNotation(CStr(objRow.Item("ARTIEST")), CStr(objRow.Item("TITEL")), NZ_str(objRow.Item("UITVOERING"), ""), intGlobalTrackNotation_Value)
                                    strTextBuffer = Replace(strTrackNotation, "&", "&&")
                                    strTooltipText = strTrackNotation
                                    c.ITEM_ID = CInt(objRow.Item("TRACK_ID"))
                            End Select
                            llQuickSearch.Text = strTextBuffer
                            ToolTip1.SetToolTip(llQuickSearch, strTooltipText)
                            llQuickSearch.Margin = New Padding(0, 0, 0, 0)
                            ' The Tag carries the row's type and ID to llQuickSearch_Click.
                            llQuickSearch.Tag = c
                            llQuickSearch.AutoSize = False
                            ' With AutoSize off, a label whose text is too wide is made tall
                            ' enough to wrap. Example: preferred width 450 and width 200 give
                            ' Ceiling(2.25) = 3 lines of the reference label's height.
                            If llQuickSearch.PreferredWidth > llQuickSearch.Width Then
                                llQuickSearch.Height = Ceiling((llQuickSearch.PreferredWidth / llQuickSearch.Width)) * llReference.Height
                            End If
                            pnlQuickSearchContent.Controls.Add(llQuickSearch)
                            sngCount += 1
                            iY += llQuickSearch.Height
                        Next
                    End If
                    ' Scrolling is switched on even when no rows were found, and the data set is
                    ' then released.
                    pnlQuickSearchContent.AutoScroll = True
                    qryOutputLookUp.dsResults.Dispose()
                Case 1
                    ' The flag is set and the panel stays empty.
                    blDatabaseConnectionLost = True
                Case 2
            End Select
        End If
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub
#End Region

#Region "(sub) tsmiBekijkArtiestFoto_Click"
    ''' <summary>
    ''' Opens the photo viewer modally with the full-size picture of the artist last hovered,
    ''' passing the main form's client size.
    ''' </summary>
    Private Sub tsmiBekijkArtiestFoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiBekijkArtiestFoto.Click
        Dim frmShowPhoto As New Frm_003
        frmShowPhoto.imgReturnFoto = cpaiArtistInfo.PICTURE
        frmShowPhoto.intReturnFrm000Height = Frm_000.ClientSize.Height
        frmShowPhoto.intReturnFrm000Width = Frm_000.ClientSize.Width
        frmShowPhoto.ShowDialog()
    End Sub
#End Region
#Region "(sub) tsmiArtiestInfo_Click"
    Private Sub tsmiArtiestInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiArtiestInfo.Click
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        ' Uses the artist the pointer last entered, held in cpaiArtistInfo.
        subShowArtiestInfo(cpaiArtistInfo.ARTIEST_ID)
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub
#End Region
#Region "(sub) pbAlbum_MouseEnter"
    ''' <summary>
    ''' This handler has no Handles clause, so it runs only for album boxes it has been attached to
    ''' with AddHandler. The Tag it copies is the info object set by
    ''' subLocalPopulatePictureBoxAlbum, and a box whose load failed keeps whatever Tag it had
    ''' before.
    ''' </summary>
    Private Sub pbAlbum_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        cpaiAlbumInfo = sender.Tag
    End Sub
#End Region
#Region "(sub) pbAlbum_DoubleClick"
    Private Sub pbAlbum_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim pb As PictureBox = pnlAlbumGallery.Controls.Item(sender.name)
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        ' The pointer always enters a box before double-clicking it, so cpaiAlbumInfo refers to
        ' the clicked box.
        subShowAlbumInfo(cpaiAlbumInfo.ALBUM_ID)
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub
#End Region
#Region "(sub) pbArtist_MouseEnter"
    ''' <summary>
    ''' Attached with AddHandler like the album handler; it copies the info object that
    ''' subLocalPopulatePictureBoxArtist stored in the box's Tag.
    ''' </summary>
    Private Sub pbArtist_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        cpaiArtistInfo = sender.Tag
    End Sub
#End Region
#Region "(sub) pbArtist_DoubleClick"
    Private Sub pbArtist_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim pb As PictureBox = pnlArtistGallery.Controls.Item(sender.name)
        ' The Nothing check covers a box whose Tag was never set.
        If Not IsNothing(cpaiArtistInfo) Then
            Me.Cursor = Cursors.WaitCursor
            Frm_000.Cursor = Cursors.WaitCursor
            subShowArtiestInfo(cpaiArtistInfo.ARTIEST_ID)
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
        End If
    End Sub
#End Region
#Region "tsmiAlbumsVanDezeArtiest_Click"
    ''' <summary>
    ''' Looks up the artist in TBL_501, then calls CheckAlbum. Only when both succeed does it open
    ''' the artist's album list as a non-modal MDI child of the main form. Each failure resets both
    ''' cursors before ErrorHandling, so the arrow shows while the message is up: 30095 when
    ''' CheckAlbum fails, 30210 when the lookup finds nothing, 30301 for any non-zero return.
    ''' </summary>
    Private Sub tsmiAlbumsVanDezeArtiest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiAlbumsVanDezeArtiest.Click
        Dim qryOutputLookUp As New qryOutputLookUp
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        qryOutputLookUp = qryDoLookUp("ARTIEST_ID", _
                                      "TBL_501", _
                                      "ARTIEST_ID = " & cpaiArtistInfo.ARTIEST_ID, _
                                      blConnectStatus)
        Select Case qryOutputLookUp.intReturnvalue
            Case 0
                ' The result is used as a Boolean: a null result becomes 0 and counts as False,
                ' and any non-zero value counts as True.
                If NZ_int(qryOutputLookUp.strResult, 0) Then
                    If CheckAlbum(cpaiArtistInfo.ARTIEST_ID, -1, 0, pub_DB_Server_Type) Then
                        Dim frmToonArtiestAlbums As New Frm_105()
                        frmToonArtiestAlbums.interface_intArtiestID = cpaiArtistInfo.ARTIEST_ID
                        frmToonArtiestAlbums.MdiParent = Frm_000
                        frmToonArtiestAlbums.Show()
                    Else
                        Me.Cursor = Cursors.Arrow
                        Frm_000.Cursor = Cursors.Arrow
                        ErrorHandling(30095, Me.Text, Me, "")
                    End If
                Else
                    Me.Cursor = Cursors.Arrow
                    Frm_000.Cursor = Cursors.Arrow
                    ErrorHandling(30210, Me.Text, Me, "")
                End If
            Case Else
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ' Any non-zero return from the lookup marks the connection as lost and sets
                ' blConnectStatus to True before the error is reported.
                blDatabaseConnectionLost = True
                blConnectStatus = True
                ErrorHandling(30301, Me.Text, Me, "")
        End Select
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub
#End Region

End Class
