' Partial part of the Frm_411 form that handles folder-history navigation, a few toolbar and menu
' actions, and the sorting and data-holder classes the form uses. Back, Next and the history
' drop-down all share lstFolderNavigation and intFolderNavigationIndex. Each looks up a tree node
' whose Name equals the stored path, waits until bgwGetFolderSyncStatus is idle, selects the node
' and then sets the Back, Next and Parent buttons from the new index.
' blNavigationFolderButtonPressed is True only while these handlers change the selection. The same
' partial part also adds hard-disk-audio tracks to Frm_402, pushes edits from another form into
' the list view, starts a paste, and defines the comparers that order list items, tree nodes,
' folders and files.
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_411
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True only while a history handler (Back, Next or the drop-down) is changing the tree
    ''' selection, and set back to False before focus moves; code that runs on that selection change
    ''' can read it to tell a history jump from a user click.
    ''' </summary>
    Private blNavigationFolderButtonPressed As Boolean

    ''' <summary>
    ''' Navigation polls IsBusy on this worker and selects no node until it is idle. WithEvents lets
    ''' the Handles clauses in this form attach to it.
    ''' </summary>
    Friend WithEvents bgwGetFolderSyncStatus As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Back, Next and Parent are enabled and disabled and given tooltips from the history index;
    ''' their hover handlers turn the text DodgerBlue on enter and WindowText on leave.
    ''' </summary>
    Friend WithEvents tsbtnNavBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnNavNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnNavParent As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Steps one entry back in the history and selects that folder in the tree. Example: history
    ''' ["C:\A","C:\B","C:\C"] at index 2 gives index 1 and path "C:\B". Back is then enabled with
    ''' "Terug naar C:\A", and Next with "Vooruit naar C:\C".
    ''' </summary>
    Public Sub subLocalNavigateThroughFoldersBack()

        Dim strPath As String = ""

        Dim tvnTreenode() As TreeNode

        ' Times the whole navigation; the elapsed milliseconds go into the log entry at the end.
        Dim swStopWatch As New Stopwatch

        swStopWatch.Start()

        ' Raised before the selection changes, so anything that reacts to the selection sees a
        ' history jump.
        blNavigationFolderButtonPressed = True

        If lstFolderNavigation.Count > 0 Then

            ' The index is decremented before the list is read, so the path used is the entry just
            ' before the current one.
            intFolderNavigationIndex = intFolderNavigationIndex - 1

            strPath = lstFolderNavigation(intFolderNavigationIndex)

            'Gets treenode from current path
            tvnTreenode = trvwFolders.Nodes.Find(strPath, True)

            ' Called before the new folder is selected, with the FILE type and CHECKED_AUDIO_MATCH
            ' status, to reset the album or track details area.
            subInitializeAlbumOrTrackDetails(CustomListviewItem_A.enumFolderContentType.FILE, CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH)

            If tvnTreenode.Length = 0 Then

                ' The direct lookup failed, so the parent folder's node is expanded and the path
                ' searched again.
                tvnTreenode = funcLocalFindNodeThroughParent(strPath)

                ' When the fallback also finds nothing, the selection is left as it was, and the
                ' path box below shows the node that was already selected.
                If tvnTreenode.Length = 0 Then
                Else
                    'Wait for getting folder icons synchronozation status to be busy
                    Do While bgwGetFolderSyncStatus.IsBusy
                        'Wait 10 ms
                        Threading.Thread.Sleep(10)
                        ' DoEvents pumps queued window messages. A BackgroundWorker reports
                        ' completion through the UI thread, so without it IsBusy would not clear
                        ' while this loop runs. The 10 ms sleep keeps the loop from spinning at
                        ' full speed.
                        Application.DoEvents()
                    Loop

                    trvwFolders.SelectedNode = tvnTreenode(0)

                    If lstvwFolderContents.Items.Count > 0 Then
                        ' Selecting the first item makes its details show at once after the folder
                        ' changes.
                        lstvwFolderContents.Items(0).Selected = True
                    End If

                End If


                ' Root nodes show their Text in the path box; every other node shows its stored
                ' Path.
                Dim cstvnNode As CustomTreeNode_A = trvwFolders.SelectedNode

                If cstvnNode.IsRootNode = True Then
                    txtFullPath.Text = cstvnNode.Text
                Else
                    txtFullPath.Text = cstvnNode.Path
                End If

            Else
                ' In the direct-hit case the node is only expanded and selected; the path box and
                ' first-item selection are not touched here.
                tvnTreenode(0).Expand()

                trvwFolders.SelectedNode = tvnTreenode(0)

            End If

            ' At index 0 there is nothing further back, so Back is disabled. Its tooltip is
            ' cleared and its colour reset, because it can still show the hover colour.
            If intFolderNavigationIndex = 0 Then
                tsbtnNavBack.Enabled = False
                tsbtnNavBack.ToolTipText = ""
                tsbtnNavBack.ForeColor = Color.FromKnownColor(KnownColor.WindowText)

            ElseIf intFolderNavigationIndex > 0 Then
                tsbtnNavBack.Enabled = True
                tsbtnNavBack.ToolTipText = "Terug naar " & lstFolderNavigation(intFolderNavigationIndex - 1) & " (ALT + PIJL LINKS)"
            End If

            ' Next is enabled while later entries exist. Example: with 3 entries, index 1 < 2
            ' enables it, and index 2 disables it.
            If intFolderNavigationIndex < (lstFolderNavigation.Count - 1) Then
                tsbtnNavNext.Enabled = True
                tsbtnNavNext.ToolTipText = "Vooruit naar " & lstFolderNavigation(intFolderNavigationIndex + 1) & " (ALT + PIJL RECHTS)"
            Else
                tsbtnNavNext.Enabled = False
                tsbtnNavNext.ToolTipText = ""
                tsbtnNavNext.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
            End If

            ' Parent is enabled only if the selected folder's node has a parent. When no node was
            ' found, Parent keeps its previous state.
            If tvnTreenode.Length = 0 Then
            ElseIf IsNothing(tvnTreenode(0).Parent) = False Then
                tsbtnNavParent.Enabled = True
            Else
                tsbtnNavParent.Enabled = False
                tsbtnNavParent.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
            End If

        End If

        ' Cleared before focus moves, so focus-driven handlers do not treat it as history
        ' navigation.
        blNavigationFolderButtonPressed = False

        ' Focus goes to the content list when it has items, otherwise back to the tree.
        If lstvwFolderContents.Items.Count > 0 Then
            lstvwFolderContents.Focus()
        Else
            trvwFolders.Focus()
        End If

        swStopWatch.Stop()

        ' Logs the duration and target; it uses the node's Text when found, or the raw history
        ' path otherwise.
        ns_Functions.WriteToLog("", "Frm_411.subLocalNavigateThroughFoldersBack", swStopWatch.ElapsedMilliseconds, "Target folder: " & If(tvnTreenode.Length > 0, tvnTreenode(0).Text, strPath), False)

    End Sub

    ''' <summary>
    ''' Mirror of the Back method, stepping one entry forward. Example: history
    ''' ["C:\A","C:\B","C:\C"] at index 0 gives index 1. Both buttons are then enabled: Back with
    ''' "C:\A" and Next with "C:\C".
    ''' </summary>
    Public Sub subLocalNavigateThroughFoldersNext()

        Dim strPath As String = ""

        Dim tvnTreenode() As TreeNode

        Dim swStopWatch As New Stopwatch

        swStopWatch.Start()

        blNavigationFolderButtonPressed = True


        If lstFolderNavigation.Count > 0 Then

            ' The index is incremented before the list is read, so the path used is the entry just
            ' after the current one.
            intFolderNavigationIndex = intFolderNavigationIndex + 1

            strPath = lstFolderNavigation(intFolderNavigationIndex)

            'Gets treenode from current path
            tvnTreenode = trvwFolders.Nodes.Find(strPath, True)

            subInitializeAlbumOrTrackDetails(CustomListviewItem_A.enumFolderContentType.FILE, CustomListviewItem_A.enumSyncStatus.CHECKED_AUDIO_MATCH)

            If tvnTreenode.Length = 0 Then

                ' In this fallback the parent folder of the history path is expanded and the
                ' search is repeated.
                tvnTreenode = funcLocalFindNodeThroughParent(strPath)

                ' When the fallback also finds nothing, the earlier selection stays, and the path
                ' box shows that node.
                If tvnTreenode.Length = 0 Then
                Else
                    'Wait for getting folder icons synchronozation status to be busy
                    Do While bgwGetFolderSyncStatus.IsBusy
                        'Wait 10 ms
                        Threading.Thread.Sleep(10)
                        ' Keeps messages flowing so the worker's completion reaches the UI thread
                        ' and IsBusy can turn False.
                        Application.DoEvents()
                    Loop

                    trvwFolders.SelectedNode = tvnTreenode(0)

                    If lstvwFolderContents.Items.Count > 0 Then
                        lstvwFolderContents.Items(0).Selected = True
                    End If

                End If

                ' The path box shows Text for a root node, or the stored Path for any other node.
                Dim cstvnNode As CustomTreeNode_A = trvwFolders.SelectedNode

                If cstvnNode.IsRootNode = True Then
                    txtFullPath.Text = cstvnNode.Text
                Else
                    txtFullPath.Text = cstvnNode.Path
                End If

            Else
                ' When the node is found directly, it is only expanded and selected.
                tvnTreenode(0).Expand()

                trvwFolders.SelectedNode = tvnTreenode(0)


            End If

            ' The same button-state rules as Back, based on the index just reached.
            If intFolderNavigationIndex = 0 Then
                tsbtnNavBack.Enabled = False
                tsbtnNavBack.ToolTipText = ""
                tsbtnNavBack.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
            ElseIf intFolderNavigationIndex > 0 Then
                tsbtnNavBack.Enabled = True
                tsbtnNavBack.ToolTipText = "Terug naar " & lstFolderNavigation(intFolderNavigationIndex - 1) & " (ALT + PIJL LINKS)"
            End If

            If intFolderNavigationIndex < (lstFolderNavigation.Count - 1) Then
                tsbtnNavNext.Enabled = True
                tsbtnNavNext.ToolTipText = "Vooruit naar " & lstFolderNavigation(intFolderNavigationIndex + 1) & " (ALT + PIJL RECHTS)"
            Else
                tsbtnNavNext.Enabled = False
                tsbtnNavNext.ToolTipText = ""
                tsbtnNavNext.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
            End If


            ' Parent follows the found node's Parent; nothing changes when no node was found.
            If tvnTreenode.Length = 0 Then
            ElseIf IsNothing(tvnTreenode(0).Parent) = False Then
                tsbtnNavParent.Enabled = True
            Else
                tsbtnNavParent.Enabled = False
                tsbtnNavParent.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
            End If

        End If

        blNavigationFolderButtonPressed = False

        If lstvwFolderContents.Items.Count > 0 Then
            lstvwFolderContents.Focus()
        Else
            trvwFolders.Focus()
        End If

        swStopWatch.Stop()

        ' Log entry named after this method, with elapsed time and target folder.
        ns_Functions.WriteToLog("", "Frm_411.subLocalNavigateThroughFoldersNext", swStopWatch.ElapsedMilliseconds, "Target folder: " & If(tvnTreenode.Length > 0, tvnTreenode(0).Text, strPath), False)

    End Sub

    ''' <summary>
    ''' Runs the same forward navigation as the Next toolbar button.
    ''' </summary>
    Private Sub btnNavNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        subLocalNavigateThroughFoldersNext()
    End Sub

    Private Sub tsbtnNavBack_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnNavBack.MouseEnter
        tsbtnNavBack.ForeColor = Color.DodgerBlue
    End Sub

    Private Sub tsbtnNavBack_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnNavBack.MouseLeave
        tsbtnNavBack.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
    End Sub

    ''' <summary>
    ''' Jumps straight to a folder picked from the history drop-down, cuts off all later history,
    ''' and rebuilds the drop-down. Unlike Back and Next, it also refreshes the Parent button's
    ''' tooltip and Tag.
    ''' </summary>
    Private Sub tsbtnddNavFolders_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsbtnddNavFolders.DropDownItemClicked

        Dim strPath As String

        Dim tvnTreenode() As TreeNode

        blNavigationFolderButtonPressed = True

        ' Drop-down items show the path as their text, so the text is also the key searched in the
        ' tree.
        strPath = e.ClickedItem.Text

        'Gets treenode from current path
        tvnTreenode = trvwFolders.Nodes.Find(strPath, True)

        ' Drop-down items are listed newest first with Tag set to their position, so the history
        ' index is Count - (Tag + 1). Example: 4 entries and Tag 0 (top item) give index 3; Tag 3
        ' gives index 0.
        intFolderNavigationIndex = lstFolderNavigation.Count - (CInt(e.ClickedItem.Tag) + 1)

        ' When no node matches, the selection is left unchanged.
        If tvnTreenode.Length = 0 Then
        Else
            'Wait for getting folder icons synchronozation status to be busy
            Do While bgwGetFolderSyncStatus.IsBusy
                'Wait 10 ms
                Threading.Thread.Sleep(10)
                Application.DoEvents()
            Loop

            trvwFolders.SelectedNode = tvnTreenode(0)

            If lstvwFolderContents.Items.Count > 0 Then
                lstvwFolderContents.Items(0).Selected = True
            End If

        End If

        ' Reads whatever node is now selected, whether or not the lookup succeeded, and shows its
        ' Text (root) or Path.
        Dim cstvnNode As CustomTreeNode_A = trvwFolders.SelectedNode

        If cstvnNode.IsRootNode = True Then
            txtFullPath.Text = cstvnNode.Text

        Else
            txtFullPath.Text = cstvnNode.Path

        End If

        'Remove those paths which are after the path which was clicked
        Dim i As Int16
        ' The loop limits are evaluated once, so removing inside the loop does not shorten it. It
        ' runs Count - 1 - index times, each time dropping the last entry. Example: 4 entries and
        ' index 1 run i = 2 to 3, removing two entries and leaving 2.
        For i = intFolderNavigationIndex + 1 To lstFolderNavigation.Count - 1
            lstFolderNavigation.RemoveAt(lstFolderNavigation.Count - 1)
        Next

        'Make a reversed copy of lstNavigateFolders
        Dim lstRev As New List(Of String)
        ' The copy is reversed so the newest entry is listed first, which the Tag-to-index formula
        ' above depends on.
        lstRev.AddRange(lstFolderNavigation)

        lstRev.Reverse()

        ' The drop-down is emptied and rebuilt from the trimmed history, so removed entries
        ' disappear from the menu.
        tsbtnddNavFolders.DropDownItems.Clear()
        For Each strLine As String In lstRev
            'Add reversed path to menu items
            tsbtnddNavFolders.DropDownItems.Add(strLine)
        Next

        i = 0
        ' Each item's Tag is set to its position in the menu (0 at the top), which is the value
        ' read back when an item is clicked.
        For Each tsddbtnMenuItem As ToolStripDropDownItem In tsbtnddNavFolders.DropDownItems
            tsddbtnMenuItem.Tag = i
            i = i + 1
        Next


        ' At index 0 Back is disabled and reset; otherwise its tooltip names the previous entry.
        If intFolderNavigationIndex = 0 Then
            tsbtnNavBack.Enabled = False
            tsbtnNavBack.ToolTipText = ""
            tsbtnNavBack.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        ElseIf intFolderNavigationIndex > 0 Then
            tsbtnNavBack.Enabled = True
            tsbtnNavBack.ToolTipText = "Terug naar " & lstFolderNavigation(intFolderNavigationIndex - 1) & " (ALT + PIJL LINKS)"
        End If

        ' After the trim the clicked entry is last, so this normally disables Next.
        If intFolderNavigationIndex < (lstFolderNavigation.Count - 1) Then
            tsbtnNavNext.Enabled = True
            tsbtnNavNext.ToolTipText = "Vooruit naar " & lstFolderNavigation(intFolderNavigationIndex + 1) & " (ALT + PIJL RECHTS)"
        Else
            tsbtnNavNext.Enabled = False
            tsbtnNavNext.ToolTipText = ""
            tsbtnNavNext.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        End If


        ' Parent's Tag takes the parent node's Name (its path key), and its tooltip takes the
        ' parent's Text. At a top node both are cleared and the button is disabled.
        If tvnTreenode.Length = 0 Then
        ElseIf IsNothing(tvnTreenode(0).Parent) = False Then
            tsbtnNavParent.Enabled = True
            tsbtnNavParent.ToolTipText = "Omhoog naar " & tvnTreenode(0).Parent.Text & " (ALT + PIJL OMHOOG)"
            tsbtnNavParent.Tag = tvnTreenode(0).Parent.Name
        Else
            tsbtnNavParent.Enabled = False
            tsbtnNavParent.ToolTipText = ""
            tsbtnNavParent.Tag = ""
            tsbtnNavParent.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        End If

        blNavigationFolderButtonPressed = False

        If lstvwFolderContents.Items.Count > 0 Then
            lstvwFolderContents.Focus()
        Else
            trvwFolders.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The Back button runs the one-step back navigation.
    ''' </summary>
    Private Sub tsbtnNavBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnNavBack.Click
        subLocalNavigateThroughFoldersBack()
    End Sub

    Private Sub tsbtnNavNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnNavNext.Click
        subLocalNavigateThroughFoldersNext()
    End Sub

    ''' <summary>
    ''' The Parent button runs the parent-folder navigation.
    ''' </summary>
    Private Sub tsbtnNavParent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnNavParent.Click
        subLocalNavigateThroughFoldersParent()
    End Sub

    Private Sub tsbtnNavNext_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnNavNext.MouseLeave
        tsbtnNavNext.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
    End Sub

    Private Sub tsbtnNavParent_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnNavParent.MouseLeave
        tsbtnNavParent.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
    End Sub

    Private Sub tsbtnNavNext_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnNavNext.MouseEnter
        tsbtnNavNext.ForeColor = Color.DodgerBlue
    End Sub

    Private Sub tsbtnNavParent_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnNavParent.MouseEnter
        tsbtnNavParent.ForeColor = Color.DodgerBlue
    End Sub

    ''' <summary>
    ''' Highlights the current history entry each time the drop-down opens. Every item is first
    ''' reset to the normal font and Control colour, then the current one is made bold and tinted.
    ''' </summary>
    Private Sub tsbtnddNavFolders_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnddNavFolders.DropDownOpened

        ' Static locals are created on the first call and reused after that. So the fonts use the
        ' drop-down button's font as it was when the menu first opened.
        Static fntBoldMenuItem As New Font(tsbtnddNavFolders.Font.Name, tsbtnddNavFolders.Font.Size, FontStyle.Bold)
        Static fntNormalMenuItem As New Font(tsbtnddNavFolders.Font.Name, tsbtnddNavFolders.Font.Size, FontStyle.Regular)

        For Each tsddbiNavItem As ToolStripDropDownItem In tsbtnddNavFolders.DropDownItems
            tsddbiNavItem.BackColor = Color.FromKnownColor(KnownColor.Control)
            tsddbiNavItem.Font = fntNormalMenuItem
        Next

        ' Index -1 (no position yet) highlights the top item.
        If intFolderNavigationIndex = -1 Then
            tsbtnddNavFolders.DropDownItems(0).BackColor = Color.FromArgb(181, 215, 243)
            tsbtnddNavFolders.DropDownItems(0).Font = fntBoldMenuItem
        Else
            ' Inverse of the Tag mapping: menu position = Count - (index + 1). Example: 4 entries
            ' at index 3 highlight item 0; at index 0 they highlight item 3.
            tsbtnddNavFolders.DropDownItems(lstFolderNavigation.Count - (intFolderNavigationIndex + 1)).BackColor = Color.FromArgb(181, 215, 243)
            tsbtnddNavFolders.DropDownItems(lstFolderNavigation.Count - (intFolderNavigationIndex + 1)).Font = fntBoldMenuItem
        End If

    End Sub

    ''' <summary>
    ''' Sends the selected list items to the hard-disk-audio form, but only when the global
    ''' hard-disk-audio settings are marked complete. Otherwise it offers to open the settings form.
    ''' </summary>
    Private Sub tsmiAddHarddiskaudioTrack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiAddHarddiskaudioTrack.Click

        Dim lstHarddiskaudioTracks As New List(Of String)

        If Mod_variabelen.blGlobalHDA_ConfigComplete Then

            ' Each selected item's Tag value is collected as one track entry.
            For Each clivFolderContent As CustomListviewItem_A In lstvwFolderContents.SelectedItems
                'Add harddiskaudio track
                lstHarddiskaudioTracks.Add(clivFolderContent.Tag)
            Next

            'Add file to media list
            Dim blIsFrm_402Open As Boolean = False
            ' Frm_402 is detected by its form Name. An open one gets the tracks added to its list and
            ' is activated; otherwise it is created and shown as an MDI child of Frm_000, and the
            ' track list is handed over before Show.
            For Each frmOpenForm As Form In Application.OpenForms
                'Check if forms Frm_402 is still open
                If frmOpenForm.Name = "Frm_402" Then : blIsFrm_402Open = True : DirectCast(frmOpenForm, Frm_402).interface_lstNewHarddiskaudioTracks.AddRange(lstHarddiskaudioTracks) : frmOpenForm.Activate() : End If
            Next

            ' No Frm_402 found: a new one is created with the collected list and shown as an MDI
            ' child of Frm_000, with a wait cursor while it loads.
            If Not blIsFrm_402Open Then
                Me.Cursor = Cursors.WaitCursor
                Dim Frm_402 As New Frm_402

                Frm_402.interface_lstNewHarddiskaudioTracks = lstHarddiskaudioTracks

                Frm_402.MdiParent = Frm_000
                Frm_402.Show()

                Me.Cursor = Cursors.Arrow

            End If

        Else

            ' CustomMessagebox returns True for 'Ja'. Only then is the settings form opened or
            ' brought forward.
            If CustomMessagebox(Me.Text, Me, "Niet alle noodzakelijke instellingen voor harddiskaudio zijn opgegeven. Wil je dit nu doen? Klik op 'Ja' en raadpleeg het tabblad 'Harddiskaudio'.", Mod_Foutafhandeling.enumButtonType.TypeYesNo, Mod_Foutafhandeling.enumIconType.TypeQuestion) Then

                Dim blIsFrm_804Open As Boolean = False
                For Each frmOpenForm As Form In Application.OpenForms
                    'Check if forms Frm_804 is still open
                    If frmOpenForm.Name = "Frm_804" Then : blIsFrm_804Open = True : End If
                Next

                ' The settings form is found by its Name. A new one is made an MDI child of this
                ' form, and an open one is brought to the front.
                If Not blIsFrm_804Open Then
                    Me.Cursor = Cursors.WaitCursor
                    Dim Frm_804 As New Frm_804

                    Frm_804.MdiParent = Me
                    Frm_804.Show()

                    Me.Cursor = Cursors.Arrow
                Else
                    For Each frmOpenForm As Form In Application.OpenForms
                        If frmOpenForm.Name = "Frm_804" Then : frmOpenForm.BringToFront() : End If
                    Next
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Applies edits made to a track elsewhere to the matching list item, the hard-disk-audio item
    ''' list, and the detail labels if that track is the only selection.
    ''' </summary>
    Public Sub subLocalRealTimeUpdateFrm_203(ByVal _Artist As String, ByVal _ArtistID As Integer, ByVal _Title As String, ByVal _Version As String, ByVal _Genre As String, ByVal _Composer As String, ByVal _Year As String, ByVal _Quality As String, ByVal _TrackTime As String, ByVal _EditingAlbumOrTrackID As Integer)

        Dim clvEditingTrack As CustomListviewItem_A = Nothing

        ' The loop does not stop at a match, so when several items share the TrackID the last one
        ' wins. When none match, nothing is changed.
        For Each clvTrack As CustomListviewItem_A In lstvwFolderContents.Items
            If clvTrack.TrackID = _EditingAlbumOrTrackID Then
                clvEditingTrack = clvTrack
            End If
        Next

        If IsNothing(clvEditingTrack) = False Then
            'Check if album name has been corrected and update harddisk album object
            Dim objHarddiskAlbum As class_HDA_File_Item = lstHDAItems.Find(Function(objItem As class_HDA_File_Item) objItem.TRACK_ID = clvEditingTrack.TrackID)

            If IsNothing(objHarddiskAlbum) = False Then
                If objHarddiskAlbum.ARTIEST_ID <> _ArtistID Then
                    'Update artist ID
                    objHarddiskAlbum.ARTIEST_ID = _ArtistID
                End If
            End If

            clvEditingTrack.ArtiestID = _ArtistID
            clvEditingTrack.Artiest = _Artist
            clvEditingTrack.Titel = _Title
            clvEditingTrack.Uitvoering = _Version
            clvEditingTrack.Genre = _Genre
            clvEditingTrack.Componist = _Composer
            clvEditingTrack.Jaar = _Year
            clvEditingTrack.Kwaliteit = _Quality
            clvEditingTrack.TrackTime = _TrackTime

            ' Labels are refreshed only when exactly one item is selected and it is the edited
            ' track; with several or none selected they stay as they are.
            If lstvwFolderContents.SelectedItems.Count = 1 Then
                Dim clivTrack As CustomListviewItem_A = lstvwFolderContents.SelectedItems(0)
                If clivTrack.TrackID = _EditingAlbumOrTrackID Then
                    ' A Label treats a single "&" as a mnemonic marker, so it is doubled to show
                    ' it literally. Year and track time are shown without this escape.
                    lblArtiest.Text = Replace(clvEditingTrack.Artiest, "&", "&&")
                    lblTitel.Text = Replace(clvEditingTrack.Titel, "&", "&&")
                    lblUitvoering.Text = Replace(clvEditingTrack.Uitvoering, "&", "&&")
                    lblComponist.Text = Replace(clvEditingTrack.Componist, "&", "&&")
                    lblGenre.Text = Replace(clvEditingTrack.Genre, "&", "&&")
                    lblJaar.Text = clvEditingTrack.Jaar
                    lblKwaliteit.Text = Replace(clvEditingTrack.Kwaliteit, "&", "&&")
                    lblTracktijd.Text = clvEditingTrack.TrackTime
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Pastes into the chosen list item's folder. The target is the selected item, or, if nothing
    ''' is selected, the item kept in the menu's Tag.
    ''' </summary>
    Private Sub tsmiFilePaste_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles tsmiFilePaste.MouseDown

        Dim _blSourceDirectoriesInListview As Boolean

        Dim _clivFolderContent As CustomListviewItem_A
        If lstvwFolderContents.SelectedItems.Count = 0 Then
            _clivFolderContent = tsmiFilePaste.Tag
        Else
            _clivFolderContent = lstvwFolderContents.SelectedItems(0)
        End If

        ' The target path comes from the item's FilePath.
        Dim _strPath As String = _clivFolderContent.FilePath

        ' One source-folder item anywhere in the list is enough to block the paste.
        For Each clivTrack As CustomListviewItem_A In lstvwFolderContents.Items
            If clivTrack.IsBronMap = True Then
                _blSourceDirectoriesInListview = True
                Exit For
            End If
        Next

        If _blSourceDirectoriesInListview = False Then

            ' Cleared so the paste routine knows this call came from the menu and not from a right
            ' mouse click.
            blPasteViaRightMouseClick = False

            Call subLocalActionPaste(ns_Functions.ReturnUniformPad(_strPath))
        Else
            ' When the list holds source folders, error 30109 is reported and nothing is pasted.
            ErrorHandling(30109, "MuziekDatabase Verkenner", Me, "")
        End If
    End Sub

    ''' <summary>
    ''' Orders list items: folders before files, then by the chosen column. Descending reverses
    ''' every result, so folders then come after files.
    ''' </summary>
    Class ListviewItemSorter
        Implements IComparer

        ''' <summary>
        ''' Column index (0 name, 1 date, 2 size) and direction, fixed at construction.
        ''' </summary>
        Private col As Integer
        Private order As System.Windows.Forms.SortOrder

        Public Sub New(ByVal column As Integer, ByVal _order As System.Windows.Forms.SortOrder)
            col = column
            order = _order
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

            Dim intReturnCompare As Integer

            Dim thisx As CustomListviewItem_A = CType(x, CustomListviewItem_A)
            Dim thisy As CustomListviewItem_A = CType(y, CustomListviewItem_A)

            ' The result stays 0 for any column not handled below, such as column 2 for folders.
            intReturnCompare = 0

            ' Two folders: column 0 compares item text, column 1 parses the date text; other
            ' columns leave 0.
            If thisx.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER And thisy.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER Then

                If col = 0 Then
                    'Naam
                    If String.Compare(thisx.Text, thisy.Text) < 0 Then
                        intReturnCompare = -1
                    ElseIf String.Compare(thisx.Text, thisy.Text) > 0 Then
                        intReturnCompare = 1
                    Else
                        ' Equal names return 0 here directly; direction has no effect on 0.
                        Return 0
                    End If
                ElseIf col = 1 Then
                    'Datum gewijzigd
                    Dim FolderDate1 As Date = Date.Parse(thisx.SubItems(col).Text)
                    Dim FolderDate2 As Date = Date.Parse(thisy.SubItems(col).Text)
                    If FolderDate1 < FolderDate2 Then
                        intReturnCompare = -1
                    ElseIf FolderDate1 > FolderDate2 Then
                        intReturnCompare = 1
                    Else
                        intReturnCompare = 0
                    End If
                End If

            ElseIf thisx.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER And thisy.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE Then
                ' A folder against a file gives -1 before direction is applied; Descending turns
                ' it into 1.
                intReturnCompare = -1

            ElseIf thisx.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE And thisy.FolderContentType = CustomListviewItem_A.enumFolderContentType.FOLDER Then
                intReturnCompare = 1

            ElseIf thisx.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE And thisy.FolderContentType = CustomListviewItem_A.enumFolderContentType.FILE Then

                ' Two files: column 0 compares names without extension, so "a.mp3" and "a.flac"
                ' rank as equal.
                If col = 0 Then
                    'Naam
                    Dim Text1 As String = IO.Path.GetFileNameWithoutExtension(thisx.SubItems(col).Text)
                    Dim Text2 As String = IO.Path.GetFileNameWithoutExtension(thisy.SubItems(col).Text)
                    If String.Compare(Text1, Text2) < 0 Then
                        intReturnCompare = -1
                    ElseIf String.Compare(Text1, Text2) > 0 Then
                        intReturnCompare = 1
                    Else
                        intReturnCompare = 0
                    End If
                ElseIf col = 1 Then
                    'Datum gewijzigd
                    Dim FileDate1 As Date
                    ' An empty date cell is taken as the current time, via Now turned into text
                    ' and parsed back. Files without a date therefore sort as newest when
                    ' ascending.
                    If thisx.SubItems(col).Text.Length = 0 Then
                        FileDate1 = Date.Parse(CStr(Now))
                    Else
                        FileDate1 = Date.Parse(thisx.SubItems(col).Text)
                    End If

                    Dim FileDate2 As Date
                    If thisy.SubItems(col).Text.Length = 0 Then
                        FileDate2 = Date.Parse(CStr(Now))
                    Else
                        FileDate2 = Date.Parse(thisy.SubItems(col).Text)
                    End If

                    If FileDate1 < FileDate2 Then
                        intReturnCompare = -1
                    ElseIf FileDate1 > FileDate2 Then
                        intReturnCompare = 1
                    Else
                        intReturnCompare = 0
                    End If
                ElseIf col = 2 Then
                    'Grootte
                    Dim Size1 As Single = thisx.FileSize
                    Dim Size2 As Single = thisy.FileSize

                    If Size1 < Size2 Then
                        intReturnCompare = -1
                    ElseIf Size1 > Size2 Then
                        intReturnCompare = 1
                    Else
                        intReturnCompare = 0
                    End If
                End If

            End If

            ' Descending negates the result: -1 becomes 1, and 0 stays 0.
            If order = Windows.Forms.SortOrder.Descending Then
                intReturnCompare = intReturnCompare * -1
            End If

            Return intReturnCompare

        End Function

    End Class

    ''' <summary>
    ''' Orders tree nodes by level, using only the first node's Level and flags. Below level 1,
    ''' nodes sort by text, unless the first node is a root or source folder (then 0). At level 1
    ''' they sort by BronmapPrio; at level 0 the result is 0.
    ''' </summary>
    Class TreeNodeSorter
        Implements IComparer

        Public Sub New()
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

            Dim tmpReturnValue As Integer
            Dim thisx As CustomTreeNode_A = DirectCast(x, CustomTreeNode_A)
            Dim thisy As CustomTreeNode_A = DirectCast(y, CustomTreeNode_A)

            ' Text order uses String.Compare, which is culture-aware and case-sensitive by
            ' default.
            If thisx.Level > 1 Then
                If thisx.IsRootNode = False And thisx.IsBronMap = False Then
                    tmpReturnValue = String.Compare(thisx.Text, thisy.Text)
                Else
                    tmpReturnValue = 0
                End If
            ElseIf thisx.Level = 1 Then
                ' Level-1 nodes are ordered by BronmapPrio, lowest first. Equal priorities return
                ' 0.
                If thisx.BronmapPrio < thisy.BronmapPrio Then
                    ' Example: priorities 1 and 3 give -1, so priority 1 comes first.
                    tmpReturnValue = -1
                ElseIf thisx.BronmapPrio > thisy.BronmapPrio Then
                    tmpReturnValue = 1
                Else
                    tmpReturnValue = 0
                End If
            ElseIf thisx.Level = 0 Then
            End If

            Return tmpReturnValue

        End Function

    End Class

    ''' <summary>
    ''' TreeNode carrying the folder's artist and album IDs, a source-folder priority, root and
    ''' source-folder flags, and its full path. The path box shows Path for every node except roots.
    ''' </summary>
    Class CustomTreeNode_A
        Inherits TreeNode

        Private _ArtiestID As Integer = 0
        Private _AlbumID As Integer = 0
        ''' <summary>
        ''' Default priority is 99, so nodes without a set priority sort after those with lower
        ''' values.
        ''' </summary>
        Private _BronmapPrio As Int16 = 99
        Private _IsRootNode As Boolean = False
        Private _IsBronMap As Boolean = False
        Private _Path As String = ""


        Public Property ArtiestID() As Int32
            Get
                Return _ArtiestID
            End Get
            Set(ByVal value As Int32)
                _ArtiestID = value
            End Set
        End Property
        Public Property AlbumID() As Int32
            Get
                Return _AlbumID
            End Get
            Set(ByVal value As Int32)
                _AlbumID = value
            End Set
        End Property
        ''' <summary>
        ''' The property is Int32 but the backing field is Int16, so setting a value above 32767 or
        ''' below -32768 throws an OverflowException.
        ''' </summary>
        Public Property BronmapPrio() As Int32
            Get
                Return _BronmapPrio
            End Get
            Set(ByVal value As Int32)
                _BronmapPrio = value
            End Set
        End Property
        Public Property IsRootNode() As Boolean
            Get
                Return _IsRootNode
            End Get
            Set(ByVal value As Boolean)
                _IsRootNode = value
            End Set
        End Property
        Public Property IsBronMap() As Boolean
            Get
                Return _IsBronMap
            End Get
            Set(ByVal value As Boolean)
                _IsBronMap = value
            End Set
        End Property
        ''' <summary>
        ''' Full folder path, shown in the path box for any non-root node.
        ''' </summary>
        Public Property Path() As String
            Get
                Return _Path
            End Get
            Set(ByVal value As String)
                _Path = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One clipboard entry: the action, the item's full and short name, size, last-write time, sync
    ''' status and track ID, plus a flag that starts False.
    ''' </summary>
    Public Class class_clipboard

        Public Action As String
        Public FullName As String
        Public Name As String
        Public Size As String
        Public LastWriteTime As String
        Public SyncStatus As CustomListviewItem_A.enumSyncStatus
        ''' <summary>
        ''' Starts False, so an entry counts as unsuccessful until code sets it.
        ''' </summary>
        Public FileSystemSuccesfull As Boolean = False
        Public TrackID As Integer

    End Class

    ''' <summary>
    ''' Hard-disk-audio track entry. TRACK_ID is the key matched when track edits arrive, and
    ''' ARTIEST_ID is kept in step there.
    ''' </summary>
    Class class_HDA_File_Item
        Public TRACK_ID As Integer
        Public ARTIEST_ID As Integer
        Public LOCATION As String
        Public NAME As String
        Public UITVOERING As String
    End Class

    ''' <summary>
    ''' Hard-disk-audio album folder entry: album ID, artist ID and location.
    ''' </summary>
    Class class_HDA_Folder_Item
        Public ALBUM_ID As Integer
        Public ARTIEST_ID As Integer
        Public LOCATION As String
    End Class

    ''' <summary>
    ''' Album cover entry keyed by album ID, holding the cover name, the hard-disk-audio location
    ''' and the full cover path.
    ''' </summary>
    Class class_AlbumCover
        Public ALBUM_ID As Integer
        Public HOES As String
        Public HDA_LOCATIE As String
        Public HOES_FULL_PATH As String
    End Class

    ''' <summary>
    ''' Dragged file: its name and the list item it came from.
    ''' </summary>
    Class class_DragAndDropListOfFiles
        Public FileName As String
        Public ListviewItem As ListViewItem
    End Class

    ''' <summary>
    ''' Dragged folder with its album and artist IDs, whether it is a hard-disk-audio album or has
    ''' subfolders, its list item and the subfolder paths.
    ''' </summary>
    Class class_DragAndDropListOfFolders
        Public FolderName As String
        Public FolderShortName As String
        Public IsHDAAlbum As Boolean
        Public AlbumID As Integer
        Public ArtiestID As Integer
        Public ContainsSubFolder As Boolean
        Public ListviewItem As ListViewItem
        Public lstSubfolders As List(Of String)
    End Class

    ''' <summary>
    ''' Sorts DirectoryInfo objects by Name with String.Compare.
    ''' </summary>
    Class FolderNameComparer
        Implements IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                Implements System.Collections.IComparer.Compare
            ' The variables are typed Object, so .name is resolved late at run time; a
            ' non-DirectoryInfo argument fails at the CType.
            Dim dirinfo1 As Object = CType(x, IO.DirectoryInfo)
            Dim dirinfo2 As Object = CType(y, IO.DirectoryInfo)

            If String.Compare(dirinfo1.name, dirinfo2.name) < 0 Then
                Return -1
            ElseIf String.Compare(dirinfo1.name, dirinfo2.name) > 0 Then
                Return 1
            Else
                Return 0
            End If
        End Function
    End Class

    ''' <summary>
    ''' Sorts FileInfo objects ascending by name without extension, so files differing only in
    ''' extension compare equal.
    ''' </summary>
    Class FileNameComparer_FilenameUp
        Implements IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                Implements System.Collections.IComparer.Compare
            Dim fileinfo1 As IO.FileInfo = CType(x, IO.FileInfo)
            Dim fileinfo2 As IO.FileInfo = CType(y, IO.FileInfo)

            If String.Compare(IO.Path.GetFileNameWithoutExtension(fileinfo1.Name), IO.Path.GetFileNameWithoutExtension(fileinfo2.Name)) < 0 Then
                Return -1
            ElseIf String.Compare(IO.Path.GetFileNameWithoutExtension(fileinfo1.Name), IO.Path.GetFileNameWithoutExtension(fileinfo2.Name)) > 0 Then
                Return 1
            Else
                Return 0
            End If
        End Function
    End Class

    Partial Class FileNameComparer_FilenameDown
        Implements IComparer

    End Class

    ''' <summary>
    ''' Fallback when a folder's node is not in the tree: the parent folder's node is expanded and
    ''' the folder is searched again. Gives no nodes when the folder has no parent or the parent's
    ''' node is not in the tree either.
    ''' </summary>
    Private Function funcLocalFindNodeThroughParent(ByVal strPath As String) As TreeNode()
        ' Starts as an empty array, so callers can always test Length without checking for
        ' Nothing.
        Dim tvnTreenode As TreeNode() = New TreeNode() {}
        ' GetParent returns Nothing for a drive root such as "C:\", and then the empty array is
        ' returned.
        Dim diParentFolder As IO.DirectoryInfo = IO.Directory.GetParent(strPath)

        If IsNothing(diParentFolder) = False Then
            tvnTreenode = trvwFolders.Nodes.Find(diParentFolder.FullName, True)

            If tvnTreenode.Length > 0 Then
                tvnTreenode(0).Expand()

                ' The second search uses the full path again, so it succeeds only if a node Named
                ' exactly strPath exists after the parent has been expanded.
                tvnTreenode = trvwFolders.Nodes.Find(strPath, True)
            End If
        End If
        Return tvnTreenode
    End Function

End Class
