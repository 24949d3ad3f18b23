' This part of the album form runs two areas: the picture gallery on the images tab, and the
' Discogs ribbon that links the album to the user's Discogs collection or wanted list. The gallery
' routine loads the album's image list into caicX once and appends a placeholder entry for adding
' an image. It then maps the entries not marked Deleted onto numbered picture boxes and labels,
' and label edits write back into those same list objects. Each Discogs handler calls a remote
' function, stores the outcome in the form's release, folder, instance and table-index fields and
' in dsCurrentDiscogsState, and then passes that state to subLocalProcesTabpageDiscogs. Each
' panel's VisibleChanged handler resets its controls when the panel appears, and
' strOldDiscogsFolderName being Nothing blocks folder moves while no collection instance is shown.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports MuziekDatabase.MuziekDatabase.Classes.ns_HDAConnection
Imports System.Data.OleDb
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_243
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed to subPopulatePicturebox together with every image that is shown.
    ''' </summary>
    Dim strCurrentHDALocation As String
    ''' <summary>
    ''' Returned by funcSynchronizeWithDiscogs and fed back into it on the next call. After a
    ''' DELETE, -1 counts as success; after a CREATE on the add path, 0 counts as failure.
    ''' </summary>
    Dim intDiscogsTableIndex As Integer
    ''' <summary>
    ''' The DISCOGS_ID value written to TBL_502 for this album. It is reset to 0 when the album
    ''' leaves the collection, and a value of 0 is replaced by GetMax plus one on add.
    ''' </summary>
    Dim intDiscogsID As Integer
    ''' <summary>
    ''' Folder of the current collection instance. It is the source folder when moving, and it picks
    ''' the folder name shown when the in-collection panel appears.
    ''' </summary>
    Dim intDiscogsFolderID As Integer
    Dim intDiscogsInstanceID As Integer
    ''' <summary>
    ''' Maps the folder names in cbDiscogsFolder to folder ids. funcLocalDiscogsMoveFolder and the
    ''' in-collection panel handler both iterate it, so it must be filled before either of them
    ''' runs.
    ''' </summary>
    Dim lstDiscogsCollectionFolders As List(Of class_DiscogsCollectionFolders)
    ''' <summary>
    ''' Decides the blInCollection and blWanted flags sent with every sync call. It is reassigned
    ''' after each Discogs action before the tab page is refreshed.
    ''' </summary>
    Dim dsCurrentDiscogsState As enumDiscogsState
    ''' <summary>
    ''' Folder name shown when the in-collection panel last appeared, used to restore the combo box
    ''' after a failed move. It is Nothing while the unknown panel is shown, which makes the
    ''' folder-change handler do nothing.
    ''' </summary>
    Dim strOldDiscogsFolderName As String

    'Related to editable components
    Dim intImageCollectionID As Integer 'Primary key

    ''' <summary>
    ''' Disabled every time the in-collection panel becomes visible.
    ''' </summary>
    Friend WithEvents btnDiscogsCollectionDisconnect As Button

#Region "Procedure for images in frame-image"

    ''' <summary>
    ''' Picture boxes and cstmAlbumImageLabel controls are matched by number: box n (by Name) and
    ''' label n (by ID) show the n-th entry not marked Deleted. With 6 boxes and 3 images plus the
    ''' placeholder, boxes and labels 1 to 4 are shown, 5 and 6 are hidden, and box 4 holds the
    ''' placeholder. With 8 live entries, all 6 boxes are filled, visibility is left as it is, and
    ''' Next is enabled.
    ''' </summary>
    Public Sub subLocalGetAlbumImageCollection()
        Dim cntrlContainer As Control
        Dim shntCounter As Int16 = 0
        Dim shntCounterFilled As Int16 = 0
        Dim intX As Int16
        Dim ami As class_AlbumImage
        Dim pb As PictureBox
        Dim lbl As cstmAlbumImageLabel

        btnAlbumImagePrevious.Enabled = False
        btnAlbumImageNext.Enabled = False

        ' The comparison is on the exact type name, so only plain PictureBox controls are counted
        ' as slots.
        For Each cntrlContainer In Me.tpgImages.Controls
            If cntrlContainer.GetType.ToString = "System.Windows.Forms.PictureBox" Then
                shntCounter += 1
            End If
        Next

        'Add array for the number of pictureboxes => there will always be space for a new image
        ami = New class_AlbumImage
        ' Placeholder entry with ImageID -1 and IsResourceImage True. It is drawn as the "new
        ' image" slot, and double-clicking it starts an add.
        ami.ImageID = -1
        ami.ImageName = ""
        ami.IsMainImage = False
        ami.IsResourceImage = True
        ami.Label = ""
        ami.DatabaseAction = enumDatabaseAction.NotModified

        ' The collection is fetched and the placeholder appended only while caicX has no list.
        ' Later calls, such as after a resize, reuse the in-memory list with its pending
        ' DatabaseAction marks and get no second placeholder.
        If IsNothing(caicX.lstAlbumImages) = True Then
            caicX = funcGetAlbumImageCollection(intImageCollectionID, blConnectStatus, pub_DB_Server_Type)

            If IsNothing(caicX.lstAlbumImages) = True Then
                Dim lstAlbum As New List(Of class_AlbumImage)
                lstAlbum.Add(ami)
                caicX.lstAlbumImages = lstAlbum
            Else
                caicX.lstAlbumImages.Add(ami)
            End If

        End If

        ' This test counts every entry, including those marked Deleted, against the number of
        ' boxes.
        If caicX.lstAlbumImages.Count > shntCounter Then
            btnAlbumImageNext.Enabled = True
        End If

        ' When every live entry fits in a box, boxes and labels past that count are hidden and
        ' shntCounterFilled becomes the number of boxes left visible.
        If caicX.lstAlbumImages.FindAll(Function(x) x.DatabaseAction <> enumDatabaseAction.Deleted).Count <= shntCounter Then
            For Each cntrlContainer In Me.tpgImages.Controls
                If cntrlContainer.GetType.ToString = "System.Windows.Forms.PictureBox" Then
                    ' Each picture box Name must convert to an integer, otherwise CType throws
                    ' here.
                    If CType(cntrlContainer.Name, Integer) <= caicX.lstAlbumImages.FindAll(Function(x) x.DatabaseAction <> enumDatabaseAction.Deleted).Count Then
                        cntrlContainer.Visible = True
                        shntCounterFilled += 1
                    Else
                        cntrlContainer.Visible = False
                    End If
                End If
            Next

            For Each cntrlContainer In Me.tpgImages.Controls
                If cntrlContainer.GetType.ToString = "MuziekDatabase.cstmAlbumImageLabel" Then
                    lbl = cntrlContainer
                    If lbl.ID <= caicX.lstAlbumImages.FindAll(Function(x) x.DatabaseAction <> enumDatabaseAction.Deleted).Count Then
                        lbl.Visible = True
                    Else
                        lbl.Visible = False
                    End If
                End If
            Next
        Else
            ' More live entries than boxes: every box gets an entry.
            shntCounterFilled = shntCounter
        End If

        ' Box n shows the n-th entry not marked Deleted, and the box number is 1-based.
        Dim lstShown As List(Of class_AlbumImage) = caicX.lstAlbumImages.FindAll(Function(x) x.DatabaseAction <> enumDatabaseAction.Deleted)
        For intX = 1 To shntCounterFilled
            pb = funcGetImageCollectionPicturebox(intX, tpgImages)
            lbl = funcGetImageCollectionLabel(intX, tpgImages)

            ' Box numbers are 1-based and the list is 0-based, so box 1 takes lstShown(0).
            ami = lstShown(intX - 1)

            subPopulatePicturebox(pb, ami, strCurrentHDALocation)
            ' The picture box and the label hold the same list object, so handlers that change it
            ' through Tag change caicX directly.
            pb.Tag = ami
            lbl.Tag = ami
            subSetImageCollectionTextbox(lbl, ami.IsMainImage)
            ' The placeholder's label is fixed text and read-only, and txt_Validated ignores that
            ' text.
            If ami.IsResourceImage = True Then
                lbl.Text = "* Nieuwe afbeelding *"
                lbl.ReadOnly = True
            Else
                If ami.Label.Length = 0 Then
                    ' The default caption uses the position in the full list, with Deleted entries
                    ' counted: the third entry becomes "Afbeelding 3" even if an earlier one was
                    ' deleted.
                    lbl.Text = "Afbeelding " & caicX.lstAlbumImages.FindIndex(Function(y) y Is ami) + 1
                    ' TextOld is the baseline that txt_Validated compares against to detect a real
                    ' edit.
                    lbl.TextOld = lbl.Text
                Else
                    lbl.Text = ami.Label
                    lbl.TextOld = lbl.Text
                End If

                lbl.ReadOnly = False

            End If
        Next

    End Sub

    ''' <summary>
    ''' Looks up the hovered control by name on the images tab and stores it in the Tag of
    ''' cmsImageCollection when it is a picture box.
    ''' </summary>
    Private Sub pb_MouseEnter(sender As Object, e As EventArgs)
        Dim ctrl As Control

        ctrl = Me.tpgImages.Controls.Item(sender.name)
        If ctrl.GetType.ToString = "System.Windows.Forms.PictureBox" Then
            Me.cmsImageCollection.Tag = CType(Me.tpgImages.Controls.Item(sender.name), PictureBox)
        End If

    End Sub

    ''' <summary>
    ''' Only a double-click on the placeholder entry starts adding an image; real images ignore it.
    ''' </summary>
    Private Sub pb_MouseDoubleClick(sender As Object, e As EventArgs)
        Dim pb As PictureBox
        Dim ami As class_AlbumImage

        pb = Me.tpgImages.Controls.Item(sender.name)
        ami = pb.Tag

        If ami.IsResourceImage = True Then
            subLocalImageCollectionAdd()
        End If

    End Sub

    ''' <summary>
    ''' Runs only when the text differs from TextOld and is not the placeholder text. The cleaned
    ''' text goes into the shared list entry, and the entry is marked Updated only when it was
    ''' NotModified, so any other mark it carries is kept.
    ''' </summary>
    Private Sub txt_Validated(sender As Object, e As EventArgs)
        Dim lbl As cstmAlbumImageLabel
        Dim ami As class_AlbumImage

        lbl = CType(sender, cstmAlbumImageLabel)

        If lbl.TextOld <> lbl.Text And lbl.Text <> "* Nieuwe afbeelding *" Then
            lbl.Text = DoDeleteHaakje(lbl.Text)
            ami = lbl.Tag
            ami.Label = lbl.Text
            If ami.DatabaseAction = enumDatabaseAction.NotModified Then
                ami.DatabaseAction = enumDatabaseAction.Updated
            End If
            lbl.TextOld = lbl.Text
        End If

    End Sub

    ''' <summary>
    ''' The gallery controls are rebuilt for the new size and filled again from the existing caicX
    ''' list, so unsaved label edits and deletions remain.
    ''' </summary>
    Private Sub Frm_243_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Me.Tag = Me.WindowState.ToString

        subLocalDisposeImageGalleryContainers()
        subLocalCreateImageGalleryContainers()
        subLocalGetAlbumImageCollection()
    End Sub

#End Region

#Region "Procedure for the ribbon Discogs"

    ''' <summary>
    ''' A successful remote DELETE moves the album to Unknown, while a failure keeps it Wanted. The
    ''' panel is refreshed before any error message is shown.
    ''' </summary>
    Private Sub btnDiscogsWantedListDelete_Click(sender As Object, e As EventArgs) Handles btnDiscogsWantedListDelete.Click
        Dim blRemove As Boolean

        blRemove = funcDiscogsWantedListAddOrRemove(intDiscogsReleaseCode, strConsumerKey, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, strGlobalDiscogsUserName, "DELETE")

        If blRemove = True Then
            dsCurrentDiscogsState = enumDiscogsState.Unknown
        Else
            dsCurrentDiscogsState = enumDiscogsState.Wanted
        End If

        subLocalProcesTabpageDiscogs(dsCurrentDiscogsState)

        If blRemove = False Then
            CustomMessagebox(Me.Text, Me, "Het album is niet verwijderd van je Discogs-verlanglijst!", enumButtonType.TypeOK, enumIconType.TypeError)
        End If

    End Sub

    ''' <summary>
    ''' The checkbox acts as a confirmation: the delete button is usable only while it is ticked.
    ''' </summary>
    Private Sub chkDiscogsWantedListDelete_CheckedChanged(sender As Object, e As EventArgs) Handles chkDiscogsWantedListDelete.CheckedChanged
        If chkDiscogsWantedListDelete.Checked = True Then
            btnDiscogsWantedListDelete.Enabled = True
        Else
            btnDiscogsWantedListDelete.Enabled = False
        End If
    End Sub

    Private Sub cbDiscogsFolder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDiscogsFolder.SelectedIndexChanged
        Dim DiscogsFolderID As Integer

        ' Nothing here means the unknown panel is showing, so there is no instance to move.
        If IsNothing(strOldDiscogsFolderName) = True Then
            Exit Sub
        End If

        ' On -1 the combo box goes back to the name stored when the panel appeared.
        DiscogsFolderID = funcLocalDiscogsMoveFolder()

        If DiscogsFolderID = -1 Then
            cbDiscogsFolder.Text = strOldDiscogsFolderName
            CustomMessagebox(Me.Text, Me, "Het album is vanwege een fout niet verplaatst naar de gewenste Discogs-folder!", enumButtonType.TypeOK, enumIconType.TypeInformation)
        End If

    End Sub

    ''' <summary>
    ''' Returns the new folder id on success or -1 on failure. The release is moved from
    ''' intDiscogsFolderID to the folder whose name matches the combo box, with rating 0. If no name
    ''' matches, the target id stays 0; if several names match, the last one wins. On success the
    ''' folder field and the synchronized table are updated with CREATE. The cursors are reset on
    ''' both paths.
    ''' </summary>
    Public Function funcLocalDiscogsMoveFolder() As Integer
        Dim DiscogsFolderID As Integer
        Dim blRelease As Boolean
        Dim blInCollection As Boolean
        Dim blWanted As Boolean
        Dim intRating As New Short

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        ' The state is turned into the two flags stored in the synchronized table.
        Select Case dsCurrentDiscogsState
            Case enumDiscogsState.Unknown
                blInCollection = False
                blWanted = False
            Case enumDiscogsState.InCollection
                blInCollection = True
                blWanted = False
            Case enumDiscogsState.Wanted
                blInCollection = False
                blWanted = True
        End Select

        For Each dcf As class_DiscogsCollectionFolders In lstDiscogsCollectionFolders
            If dcf.name = cbDiscogsFolder.Text Then
                DiscogsFolderID = dcf.id
            End If
        Next

        intRating = 0

        blRelease = funcDiscogsChangeRatingOfRelease(intDiscogsReleaseCode, strConsumerKey, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, strGlobalDiscogsUserName, intDiscogsFolderID, DiscogsFolderID, intRating, intDiscogsInstanceID)

        If blRelease = True Then
            intDiscogsFolderID = DiscogsFolderID
            'Update synchronized table
            intDiscogsTableIndex = funcSynchronizeWithDiscogs(intDiscogsTableIndex, intDiscogsID, intDiscogsReleaseCode, intDiscogsFolderID, intDiscogsInstanceID, blInCollection, blWanted, "CREATE", Me)

            funcLocalDiscogsMoveFolder = DiscogsFolderID
        Else
            funcLocalDiscogsMoveFolder = -1
        End If

        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Function

    ''' <summary>
    ''' Confirmation checkbox for the collection delete button.
    ''' </summary>
    Private Sub chkDiscogsCollectionDelete_CheckedChanged(sender As Object, e As EventArgs) Handles chkDiscogsCollectionDelete.CheckedChanged
        If chkDiscogsCollectionDelete.Checked = True Then
            btnDiscogsCollectionDelete.Enabled = True
        Else
            btnDiscogsCollectionDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The remote instance is removed first. Only when that succeeds are TBL_502.DISCOGS_ID cleared
    ''' and the sync row deleted.
    ''' </summary>
    Private Sub btnDiscogsCollectionDelete_Click(sender As Object, e As EventArgs) Handles btnDiscogsCollectionDelete.Click
        Dim dcd As New class_DiscogsCollectionData
        Dim blInCollection As Boolean
        Dim blWanted As Boolean
        Dim strQuery As String
        Dim shntRes As Short

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        Select Case dsCurrentDiscogsState
            Case enumDiscogsState.Unknown
                blInCollection = False
                blWanted = False
            Case enumDiscogsState.InCollection
                blInCollection = True
                blWanted = False
            Case enumDiscogsState.Wanted
                blInCollection = False
                blWanted = True
        End Select

        dcd = funcDiscogsCollectionRemoveRelease(intDiscogsReleaseCode, intDiscogsInstanceID, strConsumerKey, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, strGlobalDiscogsUserName)

        ' The local link and sync row are removed only once the remote removal has succeeded.
        If dcd.intErrorNumber = 0 Then
            'Update main table
            strQuery = "UPDATE TBL_502 Set TBL_502.DISCOGS_ID = NULL WHERE TBL_502.ALBUM_ID = " & intAlbumID
            ' Assigning Nothing to an Integer sets it to 0. The table index is set to 0 before the
            ' DELETE sync call, and that call's result decides the outcome below.
            shntRes = qryRunSQL(strQuery, pub_DB_Server_Type, "Not specified")
            intDiscogsID = Nothing
            intDiscogsTableIndex = 0

            'Update synchronized table
            intDiscogsTableIndex = funcSynchronizeWithDiscogs(intDiscogsTableIndex, intDiscogsID, intDiscogsReleaseCode, intDiscogsFolderID, intDiscogsInstanceID, blInCollection, blWanted, "DELETE", Me)
        End If

        ' Both steps must succeed to reach Unknown. If the remote removal succeeds but the sync
        ' returns, say, 5, the state goes back to InCollection and the error is shown, even though
        ' TBL_502 has already been cleared.
        If dcd.intErrorNumber <> 0 Or intDiscogsTableIndex <> -1 Then
            dsCurrentDiscogsState = enumDiscogsState.InCollection

            CustomMessagebox(Me.Text, Me, "Het album is vanwege een fout niet verwijderd van je Discogs-collectie!", enumButtonType.TypeOK, enumIconType.TypeError)
        ElseIf dcd.intErrorNumber = 0 And intDiscogsTableIndex = -1 Then
            dsCurrentDiscogsState = enumDiscogsState.Unknown
        End If

        subLocalProcesTabpageDiscogs(dsCurrentDiscogsState)

        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Either choice enables the single add button. The unknown panel handler unticks both choices
    ''' and disables the button again.
    ''' </summary>
    Private Sub rbDiscogsAddToCollection_CheckedChanged(sender As Object, e As EventArgs) Handles rbDiscogsAddToCollection.CheckedChanged
        If rbDiscogsAddToCollection.Checked = True Then
            btnDiscogsAddToWantedListOrCollection.Enabled = True
        End If
    End Sub

    Private Sub rbDiscogsAddToWantedList_CheckedChanged(sender As Object, e As EventArgs) Handles rbDiscogsAddToWantedList.CheckedChanged
        If rbDiscogsAddToWantedList.Checked = True Then
            btnDiscogsAddToWantedListOrCollection.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The release code is parsed first. A non-numeric code reports error 30050 and returns before
    ''' the cursors change.
    ''' </summary>
    Private Sub btnDiscogsAddToWantedListOrCollection_Click(sender As Object, e As EventArgs) Handles btnDiscogsAddToWantedListOrCollection.Click
        Dim blAdd As Boolean = False
        Dim dcgt As New class_DiscogsGetCollectionItem
        Dim detector As Integer
        Dim intReleaseCode As Integer

        Try
            intReleaseCode = CInt(txtDiscogsReleaseCode.Text)
        Catch ex As Exception
            ErrorHandling(30050, Me.Text, Me, "")
            Exit Sub
        End Try

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        If rbDiscogsAddToCollection.Checked = True Then
            'Add to collection
            Dim lstCollection As New List(Of class_DiscogsGetCollectionItem)
            ' Fetches the user's existing collection instances of this release so that one can be
            ' reused instead of adding a duplicate.
            lstCollection = funcDiscogsCollectionListOfItemsByReleaseCode(strGlobalDiscogsUserName, CType(txtDiscogsReleaseCode.Text, Integer), strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret)
            Dim dcdCollection As class_DiscogsCollectionData

            If lstCollection.Count = 0 Then
                'Do nothing
            ElseIf lstCollection.Count > 0 Then
                dcgt = New class_DiscogsGetCollectionItem
                detector = 0
                Me.Cursor = Cursors.WaitCursor
                ' Instances are checked until a check returns 1 or more. A result of -1 also
                ' selects the instance but keeps the loop going. For results A=-1, B=0, C=2, dcgt
                ' ends as C and any later instances are not checked.
                For Each test In lstCollection
                    If detector < 1 Then
                        If IsNothing(intDiscogsID) = True Then
                            intDiscogsID = 0
                        End If

                        detector = funcDiscogsReleaseCollectionCheck(intDiscogsID, test.id, test.instance_id)
                        If detector = -1 Or detector > 0 Then
                            dcgt = test
                        End If
                    End If
                Next
            End If

            ' An album without a link gets the next DISCOGS_ID, as the album wizard gives it.
            If intDiscogsID = 0 Then intDiscogsID = GetMax("DISCOGS_ID", "TBL_502", "") + 1

            ' No reusable instance was found, so the release is added remotely, passing 1 as the
            ' last argument, and written to the synchronized table. A remote error, or a table
            ' index of 0, clears the release, folder and instance fields and leaves the album
            ' Unknown.
            If dcgt.id = 0 Then
                'Not present in the collection of the Discogs-user, so
                'add the release to the collection
                dcdCollection = New class_DiscogsCollectionData
                dcdCollection = funcDiscogsCollectionAddRelease(CType(txtDiscogsReleaseCode.Text, Integer), strConsumerKey, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, strGlobalDiscogsUserName, 1)

                'Update synchronized table
                intDiscogsTableIndex = funcSynchronizeWithDiscogs(intDiscogsTableIndex, intDiscogsID, dcdCollection.intDiscogsReleaseCode, dcdCollection.intDiscogsFolderID, dcdCollection.intDiscogsInstanceID, True, False, "CREATE", Me)

                If dcdCollection.intErrorNumber <> 0 Or intDiscogsTableIndex = 0 Then
                    intDiscogsReleaseCode = 0
                    intDiscogsFolderID = 0
                    intDiscogsInstanceID = 0
                    dsCurrentDiscogsState = enumDiscogsState.Unknown
                Else
                    intDiscogsReleaseCode = dcdCollection.intDiscogsReleaseCode
                    intDiscogsFolderID = dcdCollection.intDiscogsFolderID
                    intDiscogsInstanceID = dcdCollection.intDiscogsInstanceID
                    dsCurrentDiscogsState = enumDiscogsState.InCollection
                End If

                subLocalProcesTabpageDiscogs(dsCurrentDiscogsState)

                ' The cursors are reset before the modal message so the dialog does not show a
                ' wait cursor.
                If dcdCollection.intErrorNumber <> 0 Or intDiscogsTableIndex = 0 Then
                    Me.Cursor = Cursors.Arrow
                    Frm_000.Cursor = Cursors.Arrow

                    CustomMessagebox(Me.Text, Me, "Het album is vanwege een fout niet aan je Discogs-collectie toegevoegd!", enumButtonType.TypeOK, enumIconType.TypeInformation)
                End If
            Else
                ' An existing collection instance is reused without a remote add; the synchronized
                ' table is written.
                intDiscogsReleaseCode = dcgt.id
                ' TBL_502 gets the DISCOGS_ID through a parameterized update below, but only when
                ' the album ends up InCollection.
                intDiscogsFolderID = dcgt.folder_id
                intDiscogsInstanceID = dcgt.instance_id
                dsCurrentDiscogsState = enumDiscogsState.InCollection

                'Update synchronized table
                intDiscogsTableIndex = funcSynchronizeWithDiscogs(intDiscogsTableIndex, intDiscogsID, intDiscogsReleaseCode, intDiscogsFolderID, intDiscogsInstanceID, True, False, "CREATE", Me)

                subLocalProcesTabpageDiscogs(dsCurrentDiscogsState)
            End If

            'Update main table
            If dsCurrentDiscogsState = enumDiscogsState.InCollection Then funcParameterRun("UPDATE TBL_502 SET TBL_502.DISCOGS_ID = @DISCOGS_ID WHERE TBL_502.ALBUM_ID = @ALBUM_ID", intDiscogsID, intAlbumID)

        ElseIf rbDiscogsAddToWantedList.Checked = True Then
            'Add to wanted-list
            Dim blWantedListAdd As Boolean
            ' A failed POST is retried as a PUT. Success of either request makes the album Wanted;
            ' failure of both leaves it Unknown and shows an error.
            Dim blWantedListEdit As Boolean
            blAdd = False

            blWantedListAdd = funcDiscogsWantedListAddOrRemove(CType(txtDiscogsReleaseCode.Text, Integer), strConsumerKey, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, strGlobalDiscogsUserName, "POST")

            If blWantedListAdd = False Then
                blWantedListEdit = funcDiscogsWantedListAddOrRemove(CType(txtDiscogsReleaseCode.Text, Integer), strConsumerKey, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, strGlobalDiscogsUserName, "PUT")
                If blWantedListEdit = True Then
                    blAdd = True
                    dsCurrentDiscogsState = enumDiscogsState.Wanted
                Else
                    blAdd = False
                End If
            Else
                blAdd = True
            End If

            If blAdd = True Then
                dsCurrentDiscogsState = enumDiscogsState.Wanted
            Else
                dsCurrentDiscogsState = enumDiscogsState.Unknown
            End If

            subLocalProcesTabpageDiscogs(dsCurrentDiscogsState)

            If blAdd = False Then
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow

                CustomMessagebox(Me.Text, Me, "Het album is niet toegevoegd aan je Discogs-verlanglijst!", enumButtonType.TypeOK, enumIconType.TypeError)
            End If

        End If

        ' Final cursor reset for every path that gets past the parse check.
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Each time the panel appears, the delete controls are disarmed and the combo box shows the
    ''' current folder. The old name is stored after Text is set, so any SelectedIndexChanged raised
    ''' by setting Text still sees Nothing when coming from the unknown panel and does not move
    ''' anything. If no folder id matches, the old name keeps its earlier value.
    ''' </summary>
    Private Sub pnlDiscogsInCollection_VisibleChanged(sender As Object, e As EventArgs) Handles pnlDiscogsInCollection.VisibleChanged
        If pnlDiscogsInCollection.Visible = True Then
            Me.chkDiscogsCollectionDelete.Checked = False
            Me.btnDiscogsCollectionDelete.Enabled = False
            Me.btnDiscogsCollectionDisconnect.Enabled = False

            For Each DiscogsCollectionFolder In lstDiscogsCollectionFolders
                If DiscogsCollectionFolder.id = intDiscogsFolderID Then
                    Me.cbDiscogsFolder.Text = DiscogsCollectionFolder.name
                    strOldDiscogsFolderName = cbDiscogsFolder.Text
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Clearing the old folder name disarms the folder-change handler, and focus moves to the
    ''' release code box ready for a new link.
    ''' </summary>
    Private Sub pnlDiscogsUnknown_VisibleChanged(sender As Object, e As EventArgs) Handles pnlDiscogsUnknown.VisibleChanged
        If pnlDiscogsUnknown.Visible = True Then
            Me.rbDiscogsAddToCollection.Checked = False
            Me.rbDiscogsAddToWantedList.Checked = False
            Me.btnDiscogsAddToWantedListOrCollection.Enabled = False
            strOldDiscogsFolderName = Nothing
            Me.txtDiscogsReleaseCode.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Resets the delete confirmation whenever the wanted-list panel is shown.
    ''' </summary>
    Private Sub pnlDiscogsWanted_VisibleChanged(sender As Object, e As EventArgs) Handles pnlDiscogsWanted.VisibleChanged
        If pnlDiscogsWanted.Visible = True Then
            Me.chkDiscogsWantedListDelete.Checked = False
            Me.btnDiscogsWantedListDelete.Enabled = False
        End If
    End Sub

#End Region

End Class
