Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

''' <summary>
''' Discogs: the collection (per folder) and the wantlist of the linked Discogs account, with for
''' each release whether it is in MuziekDatabase (TBL_035 linked to an album of TBL_502). A release
''' that is not yet there is added with the album wizard (Frm_204, scenario D_0), which reports
''' back through subLocalRealTimeUpdate.
''' </summary>
Partial Public Class Frm_501
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills two list views from Discogs, the collection of the chosen folder and the wantlist,
    ''' both fetched page by page, and marks each row with the MuziekDatabase album linked to it.
    ''' Each row keeps its Discogs item in Tag and the linked album ID as text in Name, "0" when
    ''' there is none; the button and event handlers read both back from the selected row. Adding a
    ''' release opens the album wizard and remembers the item and its state in dciPending and
    ''' dsPending until the wizard calls subLocalRealTimeUpdate. That call links the album through
    ''' funcSynchronizeWithDiscogs and then clears the pending item.
    ''' </summary>
    Private lstDiscogsCollectionFolders As New List(Of class_DiscogsCollectionFolders)
    ''' <summary>
    ''' True while the folder combo is being refilled, so cbFolder_SelectedIndexChanged does not
    ''' fetch the collection once per change; subLocalRefresh fills both lists itself afterwards.
    ''' </summary>
    Private blLoading As Boolean
    ''' <summary>
    ''' The Discogs item handed to the album wizard, linked to the new album when it reports back.
    ''' </summary>
    Private dciPending As class_DiscogsCollectionItemByFolderData
    ''' <summary>
    ''' Set together with dciPending and turned later into the two Boolean flags (in collection,
    ''' wanted) passed to funcSynchronizeWithDiscogs.
    ''' </summary>
    Private dsPending As enumDiscogsState

    Private Sub Frm_501_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The fourth column holds the folder name for the collection and the rating for the
        ' wantlist. Other code reads SubItems(1) as the title and SubItems(4) as the "In
        ' MuziekDatabase" text, so this column order must stay.
        For Each lv As ListView In New ListView() {lstvCollection, lstvWantlist}
            lv.Columns.Add("Artiest", 200)
            lv.Columns.Add("Titel", 240)
            lv.Columns.Add("Jaar", 50)
            lv.Columns.Add(If(lv Is lstvCollection, "Map", "Waardering"), 110)
            lv.Columns.Add("In MuziekDatabase", 110)
        Next
        subLocalRefresh()
    End Sub

    ''' <summary>
    ''' Reads folders, collection and wantlist again from Discogs.
    ''' </summary>
    Public Sub subLocalRefresh()
        lstvCollection.Items.Clear()
        lstvWantlist.Items.Clear()
        ' Both lists are already cleared, so without an account the form shows only this message.
        If blGlobalDiscogsAuthorizedForAccount = False Then
            lblAccount.Text = "Er is geen Discogs-account gekoppeld (Instellingen, tabblad Discogs)."
            btnAddToMuziekDatabase.Enabled = False
            btnRemoveFromDiscogs.Enabled = False
            btnRefresh.Enabled = False
            Exit Sub
        End If
        If CheckInternetConnection() = False Then
            ErrorHandling(30271, Me.Text, Me, "")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        lblAccount.Text = "Discogs-account: " & strGlobalDiscogsUserName

        blLoading = True
        ' The folder shown before the refresh stays selected if Discogs still returns a folder
        ' with that name; otherwise the first folder is chosen. With no folders the combo stays
        ' empty and funcLocalFolderID returns 0.
        Dim strFolder As String = cbFolder.Text
        lstDiscogsCollectionFolders = funcDiscogsGetCollectionFolders(strGlobalDiscogsUserName, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret)
        cbFolder.Items.Clear()
        For Each dcf As class_DiscogsCollectionFolders In lstDiscogsCollectionFolders
            cbFolder.Items.Add(dcf.name)
        Next
        If cbFolder.Items.Contains(strFolder) Then
            cbFolder.Text = strFolder
        ElseIf cbFolder.Items.Count > 0 Then
            cbFolder.SelectedIndex = 0
        End If
        blLoading = False

        subLocalFillCollection()
        subLocalFillWantlist()
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Matches by name, so of two folders with the same name the first wins; returns 0 when no name
    ''' matches.
    ''' </summary>
    Private Function funcLocalFolderID() As Integer
        For Each dcf As class_DiscogsCollectionFolders In lstDiscogsCollectionFolders
            If dcf.name = cbFolder.Text Then Return dcf.id
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Falls back to the ID as text, so an unknown folder 7 is shown as "7".
    ''' </summary>
    Private Function funcLocalFolderName(ByVal intFolderID As Integer) As String
        For Each dcf As class_DiscogsCollectionFolders In lstDiscogsCollectionFolders
            If dcf.id = intFolderID Then Return dcf.name
        Next
        Return CStr(intFolderID)
    End Function

    ''' <summary>
    ''' The album linked to a Discogs release in TBL_035 (for the collection by its instance, for the
    ''' wantlist by the wanted flag); 0 when none.
    ''' </summary>
    Private Function funcLocalAlbumID(ByVal intReleaseCode As Integer, ByVal intInstanceID As Integer) As Integer
        ' For release 123 with instance 456 this yields "... RELEASE_CODE = 123 AND
        ' TBL_035.INSTANCE_ID = 456)". An instance of 0 or less selects the wantlist link instead.
        ' NZ_int turns a missing album into 0.
        Dim strCondition As String = "TBL_502.DISCOGS_ID IN (SELECT TBL_035.DISCOGS_ID FROM TBL_035 WHERE TBL_035.RELEASE_CODE = " & CInt(intReleaseCode) &
            If(intInstanceID > 0, " AND TBL_035.INSTANCE_ID = " & CInt(intInstanceID), " AND TBL_035.IN_WANTEDLIST <> 0") & ")"
        Return NZ_int(DoLookUp("ALBUM_ID", "TBL_502", strCondition), 0)
    End Function

    Private Function funcLocalArtists(ByVal dci As class_DiscogsCollectionItemByFolderData) As String
        Dim strArtists As String = ""
        If dci.basic_information IsNot Nothing AndAlso dci.basic_information.artists IsNot Nothing Then
            For Each jda As JSONDiscogsArtists In dci.basic_information.artists
                ' Joins the names with ", ", so artists A and B give "A, B"; the result is empty
                ' when there is no basic information.
                strArtists &= If(strArtists = "", "", ", ") & jda.name
            Next
        End If
        Return strArtists
    End Function

    Private Sub subLocalAddItem(ByVal lv As ListView, ByVal dci As class_DiscogsCollectionItemByFolderData, ByVal strFourth As String)
        Dim lvi As New ListViewItem(funcLocalArtists(dci))
        lvi.SubItems.Add(If(dci.basic_information Is Nothing, "", dci.basic_information.title))
        lvi.SubItems.Add(If(dci.basic_information Is Nothing, "", dci.basic_information.year))
        lvi.SubItems.Add(strFourth)
        ' Collection rows are matched by their instance, while wantlist rows pass 0 so the wanted
        ' flag is used.
        Dim intAlbumID As Integer = funcLocalAlbumID(dci.id, If(lv Is lstvCollection, dci.instance_id, 0))
        lvi.SubItems.Add(If(intAlbumID > 0, "Ja", "Nee"))
        lvi.Tag = dci
        ' btnAddToMuziekDatabase_Click and btnRemoveFromDiscogs_Click parse this with CInt.
        ' subLocalRealTimeUpdateAttributeChangedTitle compares it as text.
        lvi.Name = CStr(intAlbumID)
        lv.Items.Add(lvi)
    End Sub

    Private Sub subLocalFillCollection()
        lstvCollection.BeginUpdate()
        lstvCollection.Items.Clear()
        Dim intPage As Integer = 1
        Dim objPagination As class_DiscogsPagination = Nothing
        Do
            ' The loop condition reads objPagination.pages, so this call must fill objPagination.
            ' If it reports 3 pages, pages 1, 2 and 3 are fetched.
            For Each dci As class_DiscogsCollectionItemByFolderData In funcDiscogsCollectionItemsByFolder(strGlobalDiscogsUserName, funcLocalFolderID(), intPage, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, objPagination)
                subLocalAddItem(lstvCollection, dci, funcLocalFolderName(dci.folder_id))
            Next
            intPage += 1
        Loop While intPage <= objPagination.pages
        lstvCollection.EndUpdate()
        ' The tab caption shows the number of rows, e.g. "Collectie (42)".
        tpgCollection.Text = "Collectie (" & lstvCollection.Items.Count & ")"
    End Sub

    Private Sub subLocalFillWantlist()
        lstvWantlist.BeginUpdate()
        lstvWantlist.Items.Clear()
        Dim intPage As Integer = 1
        Dim objPagination As class_DiscogsPagination = Nothing
        Do
            For Each dci As class_DiscogsCollectionItemByFolderData In funcDiscogsWantlist(strGlobalDiscogsUserName, intPage, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, objPagination)
                ' For the wantlist, the fourth column shows the rating.
                subLocalAddItem(lstvWantlist, dci, CStr(dci.rating))
            Next
            intPage += 1
        Loop While intPage <= objPagination.pages
        lstvWantlist.EndUpdate()
        tpgWantlist.Text = "Verlanglijst (" & lstvWantlist.Items.Count & ")"
    End Sub

    Private Function funcLocalSelectedList() As ListView
        ' Any tab other than the wantlist tab counts as the collection.
        Return If(tcDiscogs.SelectedTab Is tpgWantlist, lstvWantlist, lstvCollection)
    End Function

    Private Sub cbFolder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbFolder.SelectedIndexChanged
        ' Skipped during subLocalRefresh, which refills the collection once after restoring the
        ' folder.
        If blLoading = False Then
            Me.Cursor = Cursors.WaitCursor
            subLocalFillCollection()
            Me.Cursor = Cursors.Arrow
        End If
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        subLocalRefresh()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the album wizard with the selected release; a release already in MuziekDatabase opens
    ''' its album window instead.
    ''' </summary>
    Private Sub btnAddToMuziekDatabase_Click(sender As Object, e As EventArgs) Handles btnAddToMuziekDatabase.Click, lstvCollection.DoubleClick, lstvWantlist.DoubleClick
        Dim lv As ListView = funcLocalSelectedList()
        If lv.SelectedItems.Count = 0 Then Exit Sub
        Dim dci As class_DiscogsCollectionItemByFolderData = DirectCast(lv.SelectedItems(0).Tag, class_DiscogsCollectionItemByFolderData)
        ' The album ID stored by subLocalAddItem decides between opening the album and starting
        ' the wizard.
        Dim intAlbumID As Integer = CInt(lv.SelectedItems(0).Name)

        If intAlbumID > 0 Then
            Dim frmAlbum As New Frm_243
            frmAlbum.interface_intAlbumID = intAlbumID
            frmAlbum.interface_frmCallingForm = Me
            frmAlbum.MdiParent = Me.MdiParent
            frmAlbum.Show()
            Exit Sub
        End If

        ' Stored before the wizard is shown. Starting a second wizard before the first reports
        ' back overwrites this, so only the latest release gets linked.
        dciPending = dci
        ' Rows from the wantlist go to the wizard as Wanted, all other rows as InCollection.
        dsPending = If(lv Is lstvWantlist, enumDiscogsState.Wanted, enumDiscogsState.InCollection)
        Dim frmWizzard As New Frm_204
        frmWizzard.funcPreValidations()
        frmWizzard.interface_intAlbumID = 0
        frmWizzard.interface_frmCallingForm = Me
        frmWizzard.interface_intDiscogsReleaseCode = dci.id
        frmWizzard.interface_dsCurrentDiscogsState = dsPending
        frmWizzard.interface_blAddHDAAlbum = False
        frmWizzard.interface_blWizardCompleteren = False
        frmWizzard.MdiParent = Me.MdiParent
        frmWizzard.Show()
    End Sub

    ''' <summary>
    ''' Removes the selected release from the Discogs collection (its instance) or the wantlist,
    ''' and its link in TBL_035.
    ''' </summary>
    Private Sub btnRemoveFromDiscogs_Click(sender As Object, e As EventArgs) Handles btnRemoveFromDiscogs.Click
        Dim lv As ListView = funcLocalSelectedList()
        If lv.SelectedItems.Count = 0 Then Exit Sub
        Dim dci As class_DiscogsCollectionItemByFolderData = DirectCast(lv.SelectedItems(0).Tag, class_DiscogsCollectionItemByFolderData)
        If CustomMessagebox(Me.Text, Me, "Wil je """ & lv.SelectedItems(0).SubItems(1).Text & """ verwijderen van je Discogs-" & If(lv Is lstvWantlist, "verlanglijst", "collectie") & "?",
                            enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = False Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        Dim blRemoved As Boolean
        If lv Is lstvWantlist Then
            blRemoved = funcDiscogsWantedListAddOrRemove(dci.id, strConsumerKey, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, strGlobalDiscogsUserName, "DELETE")
        Else
            ' Removal from the collection counts as done only when the returned error number is 0.
            blRemoved = funcDiscogsCollectionRemoveRelease(dci.id, dci.instance_id, strConsumerKey, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret, strGlobalDiscogsUserName).intErrorNumber = 0
        End If
        ' A Name of "0" means the row has no album in MuziekDatabase.
        If blRemoved AndAlso CInt(lv.SelectedItems(0).Name) = 0 Then
            ' Only a link without an album goes; an album keeps its Discogs data.
            funcSynchronizeWithDiscogs(0, 0, dci.id, dci.folder_id, dci.instance_id, False, False, "DELETE", Me)
        End If
        Me.Cursor = Cursors.Arrow
        If blRemoved Then
            ' The row disappears only after Discogs reports success; on failure it stays and an
            ' error is shown.
            lv.SelectedItems(0).Remove()
        Else
            CustomMessagebox(Me.Text, Me, "Het album is vanwege een fout niet verwijderd van Discogs!", enumButtonType.TypeOK, enumIconType.TypeError)
        End If
    End Sub

    ''' <summary>
    ''' Called by the album wizard when it has added an album for a Discogs release (D_2, D_3):
    ''' links the album to the release instance it was started for and shows the new state.
    ''' </summary>
    Public Sub subLocalRealTimeUpdate(ByVal intAlbumID As Integer)
        If dciPending IsNot Nothing Then
            ' Reads the Discogs record of the new album. With no DISCOGS_ID the sync is skipped,
            ' but the rows are still marked below.
            Dim intDiscogsID As Integer = NZ_int(DoLookUp("DISCOGS_ID", "TBL_502", "ALBUM_ID = " & CInt(intAlbumID)), 0)
            If intDiscogsID > 0 Then
                funcSynchronizeWithDiscogs(0, intDiscogsID, dciPending.id, dciPending.folder_id, dciPending.instance_id,
                                           dsPending = enumDiscogsState.InCollection, dsPending = enumDiscogsState.Wanted, "UPDATE", Me)
            End If
        End If
        For Each lv As ListView In New ListView() {lstvCollection, lstvWantlist}
            For Each lvi As ListViewItem In lv.Items
                ' Rows are matched by reference to the pending item, so only rows built from that
                ' exact object change.
                If lvi.Tag Is dciPending Then
                    lvi.Name = CStr(intAlbumID)
                    lvi.SubItems(4).Text = "Ja"
                End If
            Next
        Next
        ' Cleared so that a later report from another wizard does not link this release again.
        dciPending = Nothing
    End Sub

    ''' <summary>
    ''' A title changed in the album editor: rows linked to that album show the new title.
    ''' </summary>
    Public Sub subLocalRealTimeUpdateAttributeChangedTitle(ByVal strTitleOld As String, ByVal strTitleNew As String, ByVal strMode As String, ByVal intAlbumID As Integer)
        For Each lv As ListView In New ListView() {lstvCollection, lstvWantlist}
            For Each lvi As ListViewItem In lv.Items
                ' A row changes only when both its album ID and its current title match; strMode
                ' is not used here.
                If lvi.Name = CStr(intAlbumID) AndAlso lvi.SubItems(1).Text = strTitleOld Then lvi.SubItems(1).Text = strTitleNew
            Next
        Next
    End Sub

End Class
