Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

''' <summary>
''' Discogs: the folders of the linked account's collection. "All" (0) and "Uncategorized" (1)
''' belong to Discogs and cannot be changed; the user's own folders can be added, renamed and,
''' when empty, deleted.
''' </summary>
Partial Public Class Frm_502
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loading fills the list. Through subLocalFillFolders this also sets which buttons are
    ''' enabled.
    ''' </summary>
    Private Sub Frm_502_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        subLocalFillFolders()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from what Discogs returns for the linked account. Each item's Tag keeps
    ''' the folder object, so the handlers below can read its id, name and count back. It runs after
    ''' every add, rename and delete, even a failed one, so the list always shows Discogs' current
    ''' state.
    ''' </summary>
    Public Sub subLocalFillFolders()
        Me.Cursor = Cursors.WaitCursor
        lstvFolders.Items.Clear()
        For Each dcf As class_DiscogsCollectionFolders In funcDiscogsGetCollectionFolders(strGlobalDiscogsUserName, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret)
            Dim lvi As New ListViewItem(dcf.name)
            lvi.SubItems.Add(CStr(dcf.count))
            lvi.Tag = dcf
            lstvFolders.Items.Add(lvi)
        Next
        Me.Cursor = Cursors.Arrow
        ' After Clear nothing is selected, so rename and delete stay disabled until a folder is
        ' picked again.
        subLocalSetEnabledState()
    End Sub

    ''' <summary>
    ''' Returns Nothing when no row is selected. When several rows are selected, only the first one
    ''' counts.
    ''' </summary>
    Private Function funcLocalSelectedFolder() As class_DiscogsCollectionFolders
        If lstvFolders.SelectedItems.Count = 0 Then Return Nothing
        Return DirectCast(lstvFolders.SelectedItems(0).Tag, class_DiscogsCollectionFolders)
    End Function

    ''' <summary>
    ''' Only ids above 1 can be renamed. Delete also needs a count of 0: a folder with id 5 and
    ''' count 3 can be renamed but not deleted.
    ''' </summary>
    Private Sub subLocalSetEnabledState()
        Dim dcf As class_DiscogsCollectionFolders = funcLocalSelectedFolder()
        btnFolderRename.Enabled = dcf IsNot Nothing AndAlso dcf.id > 1
        btnFolderDelete.Enabled = dcf IsNot Nothing AndAlso dcf.id > 1 AndAlso dcf.count = 0
    End Sub

    Private Sub lstvFolders_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstvFolders.SelectedIndexChanged
        subLocalSetEnabledState()
    End Sub

    Private Sub btnFolderAdd_Click(sender As Object, e As EventArgs) Handles btnFolderAdd.Click
        ' A blank answer stops here without calling Discogs. This includes one made only of spaces
        ' and the empty string InputBox gives on Cancel.
        Dim strName As String = Trim(InputBox("Naam van de nieuwe map:", Me.Text))
        If strName = "" Then Exit Sub
        ' Id 0 with a name asks for a new folder. Rename passes the folder's id with a name, and
        ' delete passes the id with Nothing.
        If funcDiscogsCollectionFolderEdit(0, strName, strGlobalDiscogsUserName, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret) = False Then
            CustomMessagebox(Me.Text, Me, "De map is vanwege een fout niet aangemaakt!", enumButtonType.TypeOK, enumIconType.TypeError)
        End If
        subLocalFillFolders()
    End Sub

    ''' <summary>
    ''' Double-clicking the list also lands here. Because of that, the id guard below repeats the
    ''' button rule for All and Uncategorized.
    ''' </summary>
    Private Sub btnFolderRename_Click(sender As Object, e As EventArgs) Handles btnFolderRename.Click, lstvFolders.DoubleClick
        Dim dcf As class_DiscogsCollectionFolders = funcLocalSelectedFolder()
        If dcf Is Nothing OrElse dcf.id <= 1 Then Exit Sub
        Dim strName As String = Trim(InputBox("Nieuwe naam van de map:", Me.Text, dcf.name))
        ' The answer is trimmed before the comparison. So "Rock " for the folder "Rock" counts as
        ' unchanged and nothing is sent.
        If strName = "" Or strName = dcf.name Then Exit Sub
        If funcDiscogsCollectionFolderEdit(dcf.id, strName, strGlobalDiscogsUserName, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret) = False Then
            CustomMessagebox(Me.Text, Me, "De map is vanwege een fout niet hernoemd!", enumButtonType.TypeOK, enumIconType.TypeError)
        End If
        subLocalFillFolders()
    End Sub

    Private Sub btnFolderDelete_Click(sender As Object, e As EventArgs) Handles btnFolderDelete.Click
        Dim dcf As class_DiscogsCollectionFolders = funcLocalSelectedFolder()
        ' This guard only repeats the id rule. The empty-folder condition is enforced solely by
        ' the button's enabled state.
        If dcf Is Nothing OrElse dcf.id <= 1 Then Exit Sub
        ' CustomMessagebox returns False when the user answers No.
        If CustomMessagebox(Me.Text, Me, "Wil je de map """ & dcf.name & """ verwijderen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = False Then Exit Sub
        If funcDiscogsCollectionFolderEdit(dcf.id, Nothing, strGlobalDiscogsUserName, strConsumerSecret, strDiscogsUserToken, strDiscogsUserTokenSecret) = False Then
            CustomMessagebox(Me.Text, Me, "De map is vanwege een fout niet verwijderd!", enumButtonType.TypeOK, enumIconType.TypeError)
        End If
        subLocalFillFolders()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
