' When pnlStep2 becomes visible, the form builds an album tree from shared form state: the
' scenario list, comMediumtype, lstOfTracks, the HDA flags and intAlbumID. So those fields must be
' filled before the panel is shown. subLocalGetAlbumDetails_1 fills them for one album ID, and
' subLocalGetAlbumDetails_3 lists matching albums to choose from. The image routine downloads
' images from Discogs, saves them as JPEG files and records them in caicX.lstAlbumImages, which
' the gallery loading at the end of the panel setup reads from.
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_204
    Inherits Form

#Region "Events"

    ''' <summary>
    ''' Runs each time pnlStep2's visibility flips but acts only when it becomes visible;
    ''' strScenario must hold at least one entry, because its last item is read repeatedly to pick
    ''' the layout.
    ''' </summary>
    Private Sub pnlStep2_VisibleChanged(sender As Object, e As EventArgs) Handles pnlStep2.VisibleChanged

        If pnlStep2.Visible = True Then

            ' Both this form and Frm_000 show the wait cursor, and both are set back to the arrow
            ' only at the end of this block.
            Me.Cursor = Cursors.WaitCursor
            Frm_000.Cursor = Cursors.WaitCursor

            prgbProgress.Visible = False

            ' An album stored on hard disk gets its folder path, its tracks and the play button;
            ' otherwise the HDA tab and the track tag and file-data tab pages are taken out of
            ' their tab controls.
            If blAlbumIsHDA = True Then
                chkIsHDA.Checked = True
                lblAlbumHDALocation.Text = strHDAPath
                subLocalGetHDAAlbumTracks()
                OpmaakFolderInhoud()
                btnPlayAlbum.Visible = True
            Else
                TabControlAlbum.Controls.Remove(tpgAlbumHDA)
                TabControlTrack.Controls.Remove(tpgTrackTags)
                TabControlTrack.Controls.Remove(tpgTrackBestandsGegevens)
                btnPlayAlbum.Visible = False
            End If

            ' For the scenario codes A_11, A_12, A_8 and A_6 the track collection group box is not
            ' formatted, and further below the root gets no context menu and no disc, side or
            ' track nodes are built.
            If strScenario.Item(strScenario.Count - 1) <> "A_11" And strScenario.Item(strScenario.Count - 1) <> "A_12" And
               strScenario.Item(strScenario.Count - 1) <> "A_8" And strScenario.Item(strScenario.Count - 1) <> "A_6" Then
                OpmaakGroupBoxTrackCollectie()
            End If

            ' In scenarios A_11 and A_12 the album is shown as not in the collection and quality
            ' and location can't be edited; every other scenario shows it as in the collection.
            ' AutoCheck is off in both branches, so the user can't toggle the box by clicking.
            If strScenario.Item(strScenario.Count - 1) = "A_11" Or strScenario.Item(strScenario.Count - 1) = "A_12" Then
                chkInVerzameling.Checked = False
                chkInVerzameling.AutoCheck = False
                lblAlbumMediumTypeEnNummer.Text = ""
                cbAlbumKwaliteit.Enabled = False
                txtAlbumLocatie.Enabled = False
            Else
                chkInVerzameling.Checked = True
                chkInVerzameling.AutoCheck = False
                cbAlbumKwaliteit.Enabled = True
                txtAlbumLocatie.Enabled = True
            End If

            trvwAlbum.Nodes.Clear()

            ' The root node stands for the album itself: when completing an existing album it
            ' carries intAlbumID and is green (EXISTING), otherwise it is red (CREATED) with ID 0.
            Dim ndRootNode As New cstmTreeNode
            If blWizardCompleteren = True Then
                ndRootNode.TreeNodeType = cstmTreeNode.EnumTreeNodeType.ALBUM
                ndRootNode.DatabaseState = cstmTreeNode.enumDatabaseState.EXISTING
                ndRootNode.AlbumOrTrackID = intAlbumID
                ndRootNode.ListID = 0
                ndRootNode.DiscOrSide = 0
                ndRootNode.ForeColor = Color.Green
            Else
                If blGetDataMethodIsManual Then
                    MyAlbumArtistData.strArtist = "Artiest"
                    strAlbumTitel = "Titel"
                    If strScenario.Item(strScenario.Count - 1) <> "A_12" And
                       strScenario.Item(strScenario.Count - 1) <> "I" And strScenario.Item(strScenario.Count - 1) <> "J" Then
                        subLocalInitalizeListFNIManualInput()
                    End If
                End If
                ndRootNode.TreeNodeType = cstmTreeNode.EnumTreeNodeType.ALBUM
                ndRootNode.DatabaseState = cstmTreeNode.enumDatabaseState.CREATED
                ndRootNode.AlbumOrTrackID = 0
                ndRootNode.ListID = 0
                ndRootNode.DiscOrSide = 0
                ndRootNode.ForeColor = Color.Red
            End If
            If strScenario.Item(strScenario.Count - 1) <> "A_11" And strScenario.Item(strScenario.Count - 1) <> "A_12" And
               strScenario.Item(strScenario.Count - 1) <> "A_8" And strScenario.Item(strScenario.Count - 1) <> "A_6" Then
                ' The disc/side context menu goes on the root only for a single disc or side when
                ' no hard-disk album is being added; with several discs or sides the menu goes on
                ' each disc or side node instead.
                If comMediumtype.CountOfDiscsOrSides = 1 Then
                    If blAddHDAAlbum = False Then
                        ndRootNode.ContextMenuStrip = cmsDiscSide
                    End If
                Else
                    ndRootNode.ContextMenuStrip = Nothing
                End If
            Else
                ndRootNode.ContextMenuStrip = Nothing
            End If
            ' The root text is "artist - title", e.g. "Artiest - Titel" for a fresh manual entry.
            ndRootNode.Artist = MyAlbumArtistData.strArtist
            ndRootNode.Title = strAlbumTitel
            ndRootNode.Text = MyAlbumArtistData.strArtist & " - " & strAlbumTitel
            ndRootNode.ImageIndex = 0
            ndRootNode.SelectedImageIndex = 0
            trvwAlbum.Nodes.Add(ndRootNode)

            If strScenario.Item(strScenario.Count - 1) <> "A_11" And strScenario.Item(strScenario.Count - 1) <> "A_12" And
               strScenario.Item(strScenario.Count - 1) <> "A_8" And strScenario.Item(strScenario.Count - 1) <> "A_6" Then

                Dim shtLoopNumber As Short
                Dim shtSkipNumber As Short
                ' One pass per disc or side of the medium type, so comMediumtype must not be
                ' Nothing when this runs.
                For shtLoopNumber = 1 To comMediumtype.CountOfDiscsOrSides

                    shtSkipNumber = 1

                    ' Digital and hard-disk media with more than one disc get a "Disc n" node per
                    ' pass, holding the tracks whose intDiscNumber equals n.
                    If (comMediumtype.Type = enumMediumType.Digitaal Or comMediumtype.Type = enumMediumType.Harddisk) And comMediumtype.CountOfDiscsOrSides > 1 Then

                        Dim ndTempDiscNode As New cstmTreeNode
                        If blAddHDAAlbum = False Then
                            ndTempDiscNode.ContextMenuStrip = cmsDiscSide
                        End If
                        ndTempDiscNode.TreeNodeType = cstmTreeNode.EnumTreeNodeType.DISC_OR_SIDE
                        ndTempDiscNode.DatabaseState = cstmTreeNode.enumDatabaseState.IRRELEVANT
                        ndTempDiscNode.AlbumOrTrackID = 0
                        ndTempDiscNode.ListID = 0
                        ndTempDiscNode.DiscOrSide = shtLoopNumber
                        ndTempDiscNode.Text = "Disc " & shtLoopNumber
                        ndTempDiscNode.Artist = ""
                        ndTempDiscNode.Title = ""
                        ndTempDiscNode.ImageIndex = 0
                        ndTempDiscNode.SelectedImageIndex = 0
                        ndRootNode.Nodes.Add(ndTempDiscNode)

                        For Each clsTrackInList As ClassFileNameImport In lstOfTracks
                            ' Tracks with track number 0 are left out of the tree, and so is a
                            ' track whose intDiscNumber matches none of the disc numbers looped
                            ' over.
                            If clsTrackInList.intTrackNumber <> 0 And clsTrackInList.intDiscNumber = shtLoopNumber Then
                                Dim ndTempTrackNode As New cstmTreeNode
                                ndTempTrackNode.TreeNodeType = cstmTreeNode.EnumTreeNodeType.TRACK
                                ' A track without a database ID (0) is new and red; one with an ID
                                ' already exists and is green.
                                If clsTrackInList.intTrackID = 0 Then
                                    ndTempTrackNode.DatabaseState = cstmTreeNode.enumDatabaseState.CREATED
                                    ndTempTrackNode.ForeColor = Color.Red
                                Else
                                    ndTempTrackNode.DatabaseState = cstmTreeNode.enumDatabaseState.EXISTING
                                    ndTempTrackNode.ForeColor = Color.Green
                                End If
                                ndTempTrackNode.AlbumOrTrackID = clsTrackInList.intTrackID
                                ' ListID keeps the track's position in lstOfTracks, so a node can
                                ' be mapped back to its list entry; IndexOf returns the first
                                ' matching entry.
                                ndTempTrackNode.ListID = lstOfTracks.IndexOf(clsTrackInList)
                                ndTempTrackNode.DiscOrSide = clsTrackInList.intDiscNumber
                                ' The label format is "number. artist - title", e.g. track 3 by X
                                ' titled Y gives "3. X - Y".
                                ndTempTrackNode.Text = clsTrackInList.intTrackNumber & ". " & clsTrackInList.strArtiest & " - " & clsTrackInList.strTitel
                                ndTempTrackNode.Artist = clsTrackInList.strArtiest
                                ndTempTrackNode.Title = clsTrackInList.strTitel
                                ndTempTrackNode.ImageIndex = 2
                                ndTempTrackNode.SelectedImageIndex = 2
                                ndTempDiscNode.Nodes.Add(ndTempTrackNode)
                                ndTempTrackNode = Nothing
                                shtSkipNumber += 1
                            End If
                        Next

                        ndTempDiscNode = Nothing

                    ElseIf comMediumtype.Type = enumMediumType.Analoog Then


                        ' Analogue media get one side node per pass, labelled by letter. Chr(64 +
                        ' n) gives "A" for side 1 and "B" for side 2. Side nodes use image index 1
                        ' instead of the disc image 0.
                        Dim ndTempSideANode As New cstmTreeNode
                        If blAddHDAAlbum = False Then
                            ndTempSideANode.ContextMenuStrip = cmsDiscSide
                        End If
                        ndTempSideANode.TreeNodeType = cstmTreeNode.EnumTreeNodeType.DISC_OR_SIDE
                        ndTempSideANode.DatabaseState = cstmTreeNode.enumDatabaseState.IRRELEVANT
                        ndTempSideANode.AlbumOrTrackID = 0
                        ndTempSideANode.ListID = 0
                        ndTempSideANode.DiscOrSide = shtLoopNumber
                        ndTempSideANode.Text = "Kant " & Chr(64 + shtLoopNumber)
                        ndTempSideANode.Artist = ""
                        ndTempSideANode.Title = ""
                        ndTempSideANode.ImageIndex = 1
                        ndTempSideANode.SelectedImageIndex = 1
                        ndRootNode.Nodes.Add(ndTempSideANode)

                        For Each clsTrackInList As ClassFileNameImport In lstOfTracks
                            If clsTrackInList.intTrackNumber <> 0 And clsTrackInList.intDiscNumber = shtLoopNumber Then
                                Dim ndTempTrackNode As New cstmTreeNode
                                ndTempTrackNode.TreeNodeType = cstmTreeNode.EnumTreeNodeType.TRACK
                                If clsTrackInList.intTrackID = 0 Then
                                    ndTempTrackNode.DatabaseState = cstmTreeNode.enumDatabaseState.CREATED
                                    ndTempTrackNode.ForeColor = Color.Red
                                Else
                                    ndTempTrackNode.DatabaseState = cstmTreeNode.enumDatabaseState.EXISTING
                                    ndTempTrackNode.ForeColor = Color.Green
                                End If
                                ndTempTrackNode.AlbumOrTrackID = clsTrackInList.intTrackID
                                ndTempTrackNode.ListID = lstOfTracks.IndexOf(clsTrackInList)
                                ndTempTrackNode.DiscOrSide = clsTrackInList.intDiscNumber
                                ndTempTrackNode.Text = clsTrackInList.intTrackNumber & ". " & clsTrackInList.strArtiest & " - " & clsTrackInList.strTitel
                                ndTempTrackNode.Artist = clsTrackInList.strArtiest
                                ndTempTrackNode.Title = clsTrackInList.strTitel
                                ndTempTrackNode.ImageIndex = 2
                                ndTempTrackNode.SelectedImageIndex = 2
                                ndTempSideANode.Nodes.Add(ndTempTrackNode)
                                ndTempTrackNode = Nothing
                                shtSkipNumber += 1
                            End If
                        Next
                        ndTempSideANode = Nothing
                        shtSkipNumber += 1

                    Else
                        ' The remaining cases, such as a digital or hard-disk medium with one
                        ' disc, put every numbered track straight under the root with no disc
                        ' level; this branch runs once for each pass of the outer loop.
                        For Each clsTrackInList As ClassFileNameImport In lstOfTracks
                            If clsTrackInList.intTrackNumber <> 0 Then
                                Dim ndTempTrackNode As New cstmTreeNode
                                ndTempTrackNode.TreeNodeType = cstmTreeNode.EnumTreeNodeType.TRACK
                                If clsTrackInList.intTrackID = 0 Then
                                    ndTempTrackNode.DatabaseState = cstmTreeNode.enumDatabaseState.CREATED
                                    ndTempTrackNode.ForeColor = Color.Red
                                Else
                                    ndTempTrackNode.DatabaseState = cstmTreeNode.enumDatabaseState.EXISTING
                                    ndTempTrackNode.ForeColor = Color.Green
                                End If
                                ndTempTrackNode.AlbumOrTrackID = clsTrackInList.intTrackID
                                ndTempTrackNode.ListID = lstOfTracks.IndexOf(clsTrackInList)
                                ndTempTrackNode.DiscOrSide = clsTrackInList.intDiscNumber
                                ndTempTrackNode.Text = clsTrackInList.intTrackNumber & ". " & clsTrackInList.strArtiest & " - " & clsTrackInList.strTitel
                                ndTempTrackNode.Artist = clsTrackInList.strArtiest
                                ndTempTrackNode.Title = clsTrackInList.strTitel
                                ndTempTrackNode.ImageIndex = 2
                                ndTempTrackNode.SelectedImageIndex = 2
                                ndRootNode.Nodes.Add(ndTempTrackNode)
                                ndTempTrackNode = Nothing
                                shtSkipNumber += 1
                            End If
                        Next
                    End If

                Next
            End If

            ' Once the tree is built, it is expanded, the album group box is filled from the root
            ' node and all album tabs are formatted.
            trvwAlbum.ExpandAll()
            subLocalGetGroupBoxAlbumData(trvwAlbum.Nodes.Item(0))

            OpmaakTabControlAlbum("ALL")
            ' The previous-selection field is set to the root before the root is selected, so both
            ' start at the same node.
            ndPreviouslySelectedNode = trvwAlbum.Nodes.Item(0)
            trvwAlbum.SelectedNode = trvwAlbum.Nodes.Item(0)

            ' The form now acts as a closing step: Next reads "OK" with a close tooltip, Back is
            ' hidden and disabled, and Cancel is relabelled "Sluiten" only when completing an
            ' existing album.
            btnNext.Text = "OK"
            ToolTip1.SetToolTip(btnNext, "Sluit dit formulier")
            If blWizardCompleteren = True Then
                btnCancel.Text = "Sluiten"
                ToolTip1.SetToolTip(btnCancel, "Sluit dit formulier")
            End If
            btnBack.Visible = False
            trvwAlbum.Focus()
            btnBack.Enabled = False
            btnCancel.Enabled = True

            ' Credit edit and delete start disabled while add stays available, both for the album
            ' and for its tracks.
            btnAlbumCreditEdit.Enabled = False
            btnAlbumCreditAdd.Enabled = True
            btnAlbumCreditDelete.Enabled = False

            btnTrackCreditEdit.Enabled = False
            btntrackCreditAdd.Enabled = True
            btntrackCreditDelete.Enabled = False

            ' The gallery containers are disposed and recreated before the album's images are
            ' loaded, so controls from an earlier pass are not reused; the images tab is formatted
            ' after loading.
            subLocalDisposeImageGalleryContainers()
            subLocalCreateImageGalleryContainers()
            subLocalGetAlbumImageCollection(False)
            OpmaakTabControlAlbum(tpgImages.Name)

            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow

        End If

    End Sub

    ''' <summary>
    ''' Downloads each image in lstImage, saves it as a JPEG in the album cover folder and adds it
    ''' to caicX.lstAlbumImages as a created image. Afterwards it logs the total time, how many
    ''' images were fetched and the summed disk-write time.
    ''' </summary>
    Public Sub subLocalAddDiscogsImagesToImageCollection(_UpdateProgressBar As Boolean)

        Dim intAlbumImageSequence As Short = 0
        ' Seconds elapsed since the literal start date up to local Now form the file-name prefix;
        ' with a prefix of 500 the first saved image is "500-0.jpeg" and the next "500-1.jpeg".
        Dim intDiffSeconds As Integer = DateDiff("s", "#1-Jan-1970#", Now)
        Dim swStopwatchFileWrite As New Stopwatch
        swStopwatchFileWrite.Start()

        Dim intFileDiskAccessTime As Integer
        Dim sht_ImageCount As Short

        For Each strImageURI As String In lstImage
            Dim myPictureBoxItemImageSelect As New PictureBox

            Dim shtAttemptCount As Short = 0
            Dim bmpImage As Bitmap
            ' Each image gets at most two download attempts, and the loop stops early once a
            ' bitmap comes back.
            Do
                bmpImage = funcDiscogsGetImage(strImageURI)
                shtAttemptCount += 1
            Loop Until Not IsNothing(bmpImage) Or shtAttemptCount = 2

            ' A failed download is skipped: nothing is saved and the sequence number is not
            ' advanced, so saved file names stay consecutive.
            If Not IsNothing(bmpImage) = True Then
                Dim swStopwatchDiskAccess As New Stopwatch
                myPictureBoxItemImageSelect.Image = bmpImage
                strFotoPad = intDiffSeconds & "-" & intAlbumImageSequence & ".jpeg"
                ' Only the Save call is timed here; these times are summed for the log line, while
                ' the outer stopwatch also covers the downloads.
                swStopwatchDiskAccess.Start()
                myPictureBoxItemImageSelect.Image.Save(strGlobalFolderAlbumCover & strFotoPad, System.Drawing.Imaging.ImageFormat.Jpeg)
                swStopwatchDiskAccess.Stop()
                intFileDiskAccessTime += swStopwatchDiskAccess.ElapsedMilliseconds
                ' Resource placeholder entries are taken out before the new image is added, and
                ' one placeholder is appended after it, so the placeholder ends up as the last
                ' entry of the list.
                Dim lstOfResourceImages As New List(Of Integer) ' List that holds positions in the AlbumImage list that may be removed
                Dim lstTempMyAlbumImages As New List(Of class_AlbumImage)
                lstTempMyAlbumImages = caicX.lstAlbumImages.FindAll(Function(x) x.IsResourceImage = True) ' Create collection
                For Each clsImage As class_AlbumImage In lstTempMyAlbumImages ' Loop through collection to find positions
                    caicX.lstAlbumImages.RemoveAt(caicX.lstAlbumImages.FindIndex(Function(x) x.ImageName = clsImage.ImageName)) ' Remove image from collection
                Next


                Dim clsAlbumImageAdd As New class_AlbumImage
                clsAlbumImageAdd.ImageID = 0
                clsAlbumImageAdd.ImageName = strFotoPad
                ' The first real image in an otherwise empty list becomes the main image; later
                ' ones are not main.
                If caicX.lstAlbumImages.Count = 0 Then
                    clsAlbumImageAdd.IsMainImage = True
                Else
                    clsAlbumImageAdd.IsMainImage = False
                End If
                clsAlbumImageAdd.IsResourceImage = False
                clsAlbumImageAdd.Label = ""
                clsAlbumImageAdd.DatabaseAction = enumDatabaseAction.Created
                caicX.lstAlbumImages.Add(clsAlbumImageAdd)

                ' The re-added placeholder has ID -1, an empty name and action NotModified.
                Dim clsAlbumImageAdd2 As New class_AlbumImage
                clsAlbumImageAdd2.ImageID = -1
                clsAlbumImageAdd2.ImageName = ""
                clsAlbumImageAdd2.IsMainImage = False
                clsAlbumImageAdd2.IsResourceImage = True
                clsAlbumImageAdd2.Label = ""
                clsAlbumImageAdd2.DatabaseAction = enumDatabaseAction.NotModified
                caicX.lstAlbumImages.Add(clsAlbumImageAdd2)

                intAlbumImageSequence += 1
                sht_ImageCount += 1
            End If
            ' The bitmap and the PictureBox are disposed on every pass, after the file has been
            ' written.
            If Not IsNothing(bmpImage) Then bmpImage.Dispose()
            myPictureBoxItemImageSelect.Dispose()

            ' The progress bar advances once per URI, successful or not, so its Maximum must leave
            ' room for lstImage.Count steps beyond its starting Value, or setting Value throws.
            pgbDiscogsAlbumImagesDownload.Value += 1
            pgbDiscogsAlbumImagesDownload.Refresh()

        Next

        swStopwatchFileWrite.Stop()

        ns_Functions.WriteToLog("", "Frm_204.subLocalAddDiscogsImagesToImageCollection", swStopwatchFileWrite.ElapsedMilliseconds, "Albumimages fetched from Discogs; count of images in list = " & lstImage.Count & "; count of images succesfull fetched = " & sht_ImageCount & "; nett disk save time = " & intFileDiskAccessTime & ".", False)

    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' Loads one album by ID into the form fields: medium type, medium number, incomplete,
    ''' in-collection, HDA flags and image collection ID. It also enables Next when the album
    ''' selection box is shown. If no row matches, the fields are reset to a new-album state.
    ''' </summary>
    Public Sub subLocalGetAlbumDetails_1(_AlbumID As Integer)

        Dim strAlbumQuery As String = ""
        Dim AlbumResultDataset As New qryOutputDataSet

        ' The artist join uses ALIAS_ARTIEST_ID, so several artist rows sharing that alias can
        ' yield more than one row; the loop then keeps the values of the last row.
        strAlbumQuery = "SELECT " & _
            "TBL_502.ALBUM_ID, " & _
            "TBL_502.MEDIUMTYPE_ID, " & _
            "TBL_502.MEDIUMNUMMER, " & _
            "TBL_502.IS_HDA, " & _
            "TBL_101.ARTIEST, " & _
            "TBL_102.TITEL, " & _
            "TBL_502.INCOMPLEET, " & _
            "TBL_502.IN_VERZAMELING, " & _
            "TBL_502.IMAGE_COLLECTION_ID " & _
            "FROM (TBL_102 INNER JOIN TBL_502 ON TBL_102.TITEL_ID = TBL_502.TITEL_ID) " & _
            "INNER JOIN TBL_101 On TBL_502.ARTIEST_ID = TBL_101.ALIAS_ARTIEST_ID " & _
            "WHERE TBL_502.ALBUM_ID = " & _AlbumID

        ' The rows are read only when intReturnvalue reports Succes.
        AlbumResultDataset = qryGetDataSet(strAlbumQuery, blConnectStatus, pub_DB_Server_Type, "Frm_204.subLocalGetAlbumDetails_1")

        Dim intTempMediumType As Integer

        Select Case AlbumResultDataset.intReturnvalue

            Case enumReturnValue.Succes
                If AlbumResultDataset.dsResults.Tables(0).Rows.Count > 0 Then

                    For Each dr As DataRow In AlbumResultDataset.dsResults.Tables(0).Rows
                        intAlbumID = dr.Item("ALBUM_ID")
                        intTempMediumType = NZ_int(dr.Item("MEDIUMTYPE_ID"), 0)
                        intMediumNummer = NZ_int(dr.Item("MEDIUMNUMMER"), 0)
                        blIncompleet = NZ_bl(dr.Item("INCOMPLEET"), False)
                        blInVerzameling = NZ_bl(dr.Item("IN_VERZAMELING"), False)
                        blAlbumIsHDA = NZ_bl(dr.Item("IS_HDA"), False)
                        ' blAddHDAAlbum follows the album's HDA flag; the tree builder uses it to
                        ' decide whether the root, disc and side nodes get the disc/side context
                        ' menu.
                        blAddHDAAlbum = blAlbumIsHDA
                        intImageCollectionID = NZ_int(dr.Item("IMAGE_COLLECTION_ID"), 0)
                    Next

                    ' For a hard-disk medium type the disc count is taken from the album itself,
                    ' so the tree shows as many disc nodes as that album has.
                    comMediumtype = GetMediumtypePropertiesNEW(intTempMediumType)

                    If Not IsNothing(comMediumtype) Then
                        If comMediumtype.Type = enumMediumType.Harddisk And intAlbumID <> 0 Then
                            comMediumtype.CountOfDiscsOrSides = funcGetHarddiskAudioAlbumCountOfDiscs(intAlbumID)
                        End If
                    End If

                    If gbSelectAlbum.Visible = True Then
                        btnNext.Enabled = True
                    End If

                Else
                    ' With no matching row the album is treated as new: ID 0, no medium type,
                    ' medium number 0, incomplete and not in the collection, and the button for
                    ' free medium numbers is enabled. blAlbumIsHDA and intImageCollectionID keep
                    ' their earlier values.
                    intAlbumID = 0
                    If gbSelectAlbum.Visible = True Then
                        btnNext.Enabled = False
                    End If

                    btnGetAvailableMediumtypeNummers.Enabled = True
                    comMediumtype = Nothing
                    intMediumNummer = 0
                    blIncompleet = True
                    blInVerzameling = False
                End If
                AlbumResultDataset.dsResults.Dispose()

            ' A lost connection only raises the shared flag; on failure nothing changes, so
            ' earlier field values remain, and the dataset is disposed only in the success branch.
            Case enumReturnValue.LostConnection
                blDatabaseConnectionLost = True

            Case enumReturnValue.Failed
                'Do nothing

        End Select

    End Sub

    ''' <summary>
    ''' Searches for albums whose artist and title contain the given texts and lists each match in
    ''' lstvAlbumsToBeCompleted; each list item carries that album's IDs and flags.
    ''' </summary>
    Public Sub subLocalGetAlbumDetails_3(_AlbumArtist As String, _AlbumTitle As String)

        Dim strArtistQuery As String = ""
        Dim AlbumResultDataset As New qryOutputDataSet
        Dim blTracklistEvenRow As Boolean = True

        ' The list is cleared first, so a failed or empty search leaves it empty.
        lstvAlbumsToBeCompleted.Items.Clear()

        ' Double quotes in the search texts are doubled because the values sit inside
        ' double-quoted LIKE patterns with % on both sides; the RIGHT JOINs keep albums that have
        ' no medium type row or no uitvoering row.
        strArtistQuery = "SELECT " & _
            "TBL_502.ALBUM_ID, " & _
            "TBL_502.MEDIUMTYPE_ID, " & _
            "TBL_502.MEDIUMNUMMER, " & _
            "TBL_502.IS_HDA, " & _
            "TBL_101.ARTIEST, " & _
            "TBL_102.TITEL, " & _
            "TBL_502.INCOMPLEET, " & _
            "TBL_502.IN_VERZAMELING, " & _
            "TBL_502.IMAGE_COLLECTION_ID, " & _
            "TBL_014.NAME, " &
            "TBL_113.UITVOERING " & _
            "FROM TBL_113 RIGHT JOIN (TBL_101 INNER JOIN (TBL_102 INNER JOIN (TBL_014 RIGHT JOIN TBL_502 ON TBL_014.MEDIUMTYPE_ID = TBL_502.MEDIUMTYPE_ID) ON TBL_102.TITEL_ID = TBL_502.TITEL_ID) ON TBL_101.ARTIEST_ID = TBL_502.ARTIEST_ID) ON TBL_113.UITVOERING_ID = TBL_502.UITVOERING_ID " & _
            "WHERE TBL_101.ARTIEST LIKE ""%" & Replace(_AlbumArtist, """", """""") & "%"" AND TBL_102.TITEL LIKE ""%" & Replace(_AlbumTitle, """", """""") & "%"";"

        AlbumResultDataset = qryGetDataSet(strArtistQuery, blConnectStatus, pub_DB_Server_Type, "Frm_204.subLocalGetAlbumDetails_3")

        Dim MyListItem As cstmListviewItemSelectAlbumToBeCompleted
        Dim AlbumText As String

        Select Case AlbumResultDataset.intReturnvalue

            Case enumReturnValue.Succes
                If AlbumResultDataset.dsResults.Tables(0).Rows.Count > 0 Then

                    For Each dr As DataRow In AlbumResultDataset.dsResults.Tables(0).Rows
                        MyListItem = New cstmListviewItemSelectAlbumToBeCompleted
                        MyListItem.AlbumID = dr.Item("ALBUM_ID")
                        MyListItem.MediumTypeID = NZ_int(dr.Item("MEDIUMTYPE_ID"), 0)
                        MyListItem.MediumTypeNumber = NZ_int(dr.Item("MEDIUMNUMMER"), 0)
                        MyListItem.InCompleet = NZ_bl(dr.Item("INCOMPLEET"), False)
                        MyListItem.InVerzameling = NZ_bl(dr.Item("IN_VERZAMELING"), False)
                        MyListItem.IsHDA = NZ_bl(dr.Item("IS_HDA"), False)
                        MyListItem.ImageCollectionID = NZ_int(dr.Item("IMAGE_COLLECTION_ID"), 0)
                        ' The display text is "artist - title", plus the uitvoering in brackets
                        ' when there is one; e.g. artist X, title Y and uitvoering Live give "X -
                        ' Y (Live)".
                        If NZ_str(dr.Item("UITVOERING"), "").ToString.Length > 0 Then
                            AlbumText = dr.Item("ARTIEST") & " - " & dr.Item("TITEL") & " (" & dr.Item("UITVOERING") & ")"
                        Else
                            AlbumText = dr.Item("ARTIEST") & " - " & dr.Item("TITEL")
                        End If

                        ' Hard-disk albums add the medium type name and collection albums add the
                        ' name and medium number, e.g. "X - Y (LP: 12)"; other albums get no
                        ' suffix.
                        If NZ_bl(dr.Item("IS_HDA"), False) = True Then
                            MyListItem.Text = AlbumText & " (" & dr.Item("NAME") & ")"
                        Else
                            If NZ_bl(dr.Item("IN_VERZAMELING"), False) = False Then
                                MyListItem.Text = AlbumText
                            Else
                                MyListItem.Text = AlbumText & " (" & dr.Item("NAME") & ": " & dr.Item("MEDIUMNUMMER") & ")"
                            End If
                        End If
                        ' Rows alternate colours, and the first row gets clrUnEvenRow.
                        If blTracklistEvenRow = True Then
                            MyListItem.BackColor = clrUnEvenRow
                        Else
                            MyListItem.BackColor = clrEvenRow
                        End If
                        lstvAlbumsToBeCompleted.Items.Add(MyListItem)
                        blTracklistEvenRow = Not blTracklistEvenRow
                    Next

                Else
                End If
                AlbumResultDataset.dsResults.Dispose()

            Case enumReturnValue.LostConnection
                blDatabaseConnectionLost = True

            Case enumReturnValue.Failed
                'Do nothing

        End Select

        ' Column widths are adjusted on every outcome, including an empty or failed search.
        subAdjustColumnWidthsOfListviews(lstvAlbumsToBeCompleted)

    End Sub

#End Region

End Class
