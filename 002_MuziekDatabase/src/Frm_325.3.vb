' Shows the artist form's handlers for the discography tree, the alias list and the track and
' album credit lists, and checks alias deletion. Most menu handlers set a wait cursor on this form
' and on the MDI parent Frm_000, and most check with DoLookUp that a detail row exists. They then
' look through Application.OpenForms for a detail form of the right name and ID, bringing it to
' the front or opening a new MDI child. They restore the arrow cursor before any ErrorHandling
' message. The album credit, track credit and band lists are the data that
' funcLocalCheckAliasInUse searches, and lstCollectionOfAliases holds each alias's pending
' database action.
Imports System.Data.OleDb
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_325
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Audio player used by tsmiSpeelAudiobestand_Click; it is cleared and then set to an open
  ''' Frm_013 or a new one on every play request.
  ''' </summary>
  Private frmAudioPlayer As Frm_013
  ''' <summary>
  ''' Band member entries whose BandMemberName is compared against an alias name before that alias
  ''' may be deleted.
  ''' </summary>
  Private lstCollectionOfBands As List(Of classBandCollectionItem)


  ''' <summary>
  ''' Album credits of this artist; each entry's ListOfCredits is searched by artist name in
  ''' funcLocalCheckAliasInUse, and the list is handed to subLocalDeleteFromListviewCredit-style
  ''' helpers.
  ''' </summary>
  Private lstCollectionOfAlbumCredits As List(Of classAlbumOrTrackCredit)
  ''' <summary>
  ''' Track credits, searched the same way as the album credits and passed with lstvwTrackCredits to
  ''' subLocalDeleteFromListviewCredit when a credit is removed.
  ''' </summary>
  Private lstCollectionOfTrackCredits As List(Of classAlbumOrTrackCredit)

  ''' <summary>
  ''' Title passed to ErrorHandling for most messages raised by this form.
  ''' </summary>
  Private strFormTitle As String

  ''' <summary>
  ''' Tab page whose Name is handed to subLocalAdjustLayOutTabControl after the alias list changes.
  ''' </summary>
  Friend WithEvents tpgDetails As TabPage
  Friend WithEvents trvwDiscography As TreeView
  Friend WithEvents lstvwTrackCredits As ListView
  Friend WithEvents lstvwAlbumCredits As ListView

#Region "Functies"
#Region "Event handlers"
#Region "Treeview discografie"
  ''' <summary>
  ''' Makes the node under the mouse the selected node, so that a right-click context menu acts on
  ''' the clicked node; every discography menu handler reads trvwDiscography.SelectedNode.
  ''' </summary>
  Private Sub trvwDiscography_NodeMouseClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles trvwDiscography.NodeMouseClick
    trvwDiscography.SelectedNode = e.Node
  End Sub
  ''' <summary>
  ''' Opens or brings forward the album detail form for the selected discography node. The node must
  ''' be a CstmTreeNodeDiscography, since the CType cast at the top throws for any other node type
  ''' and a missing selection leaves Nothing.
  ''' </summary>
  Private Sub tsmiAlbumInfo1_Click(sender As Object, e As EventArgs) Handles tsmiAlbumInfo1.Click

    ' The new instance made here is replaced by the cast of the selected node below.
    Dim SelectedCstmTreeNodeDiscography As New CstmTreeNodeDiscography

    Me.Cursor = Cursors.WaitCursor             'Muis verandert in wachten
    Frm_000.Cursor = Cursors.WaitCursor        'Muis verandert in wachten

    SelectedCstmTreeNodeDiscography = CType(trvwDiscography.SelectedNode, CstmTreeNodeDiscography)

    ' The album ID is concatenated as a number into the filter; a lookup that NZ_int turns into 0
    ' counts as no TBL_502 detail row, which leads to error 30214.
    If NZ_int(DoLookUp("ALBUM_ID", "TBL_502", "ALBUM_ID = " & SelectedCstmTreeNodeDiscography.AlbumID), 0) <> 0 Then

      Dim blFoundForm As Boolean = False
      ' Forms are matched by their Name string first and only then cast, so other open forms are
      ' never cast; the first Frm_243 showing the same album ID wins and the loop stops.
      For Each frm As Form In Application.OpenForms
        If frm.Name = "Frm_243" Then
          Dim AlbumDetailsForm As Frm_243 = CType(frm, Frm_243)
          If AlbumDetailsForm.interface_intAlbumID = SelectedCstmTreeNodeDiscography.AlbumID Then
            AlbumDetailsForm.BringToFront()
            blFoundForm = True
            Exit For
          End If
        End If
      Next

      ' A new album form gets its album ID, this form as caller and Frm_000 as MDI parent, all set
      ' before Show is called.
      If Not blFoundForm Then
        Dim AlbumDetailsForm As New Frm_243
        AlbumDetailsForm.interface_intAlbumID = SelectedCstmTreeNodeDiscography.AlbumID
        AlbumDetailsForm.interface_frmCallingForm = Me
        AlbumDetailsForm.MdiParent = Frm_000
        AlbumDetailsForm.Show()                                                              'toon formulier
      End If

    Else
      ' The cursor is reset before ErrorHandling so the message is shown with an arrow; the reset
      ' after the If repeats it with no further effect.
      Me.Cursor = Cursors.Arrow      'muis verandert in pijl
      Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl
      Call ErrorHandling(30214, strFormTitle, Me, "")
    End If

    Me.Cursor = Cursors.Arrow      'muis verandert in pijl
    Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl

  End Sub
  ''' <summary>
  ''' Same flow as tsmiAlbumInfo1_Click, for the tsmiAlbumInfo menu item: TBL_502 lookup on the
  ''' node's AlbumID, reuse or creation of Frm_243, error 30214 when no detail row exists.
  ''' </summary>
  Private Sub tsmiAlbumInfo_Click(sender As Object, e As EventArgs) Handles tsmiAlbumInfo.Click
    Me.Cursor = Cursors.WaitCursor      'Muis verandert in wachten
    Frm_000.Cursor = Cursors.WaitCursor      'Muis verandert in wachten

    Dim SelectedCstmTreeNodeDiscography As CstmTreeNodeDiscography = CType(trvwDiscography.SelectedNode, CstmTreeNodeDiscography)

    '---------------------------------------------------------------------------------------
    ' afhandelen foutcode 30214 wanneer van dit album geen details zijn ingevuld
    '---------------------------------------------------------------------------------------
    If NZ_int(DoLookUp("ALBUM_ID", "TBL_502", "ALBUM_ID = " & SelectedCstmTreeNodeDiscography.AlbumID), 0) <> 0 Then

      '---------------------------------------------------------------------------------------
      ' roep album info formulier op
      '---------------------------------------------------------------------------------------

      Dim blFoundForm As Boolean = False
      For Each frm As Form In Application.OpenForms
        If frm.Name = "Frm_243" Then
          Dim AlbumDetailsForm As Frm_243 = CType(frm, Frm_243)
          If AlbumDetailsForm.interface_intAlbumID = SelectedCstmTreeNodeDiscography.AlbumID Then
            AlbumDetailsForm.BringToFront()
            blFoundForm = True
            Exit For
          End If
        End If
      Next

      If Not blFoundForm Then
        Dim AlbumDetailsForm As New Frm_243
        AlbumDetailsForm.interface_intAlbumID = SelectedCstmTreeNodeDiscography.AlbumID
        AlbumDetailsForm.interface_frmCallingForm = Me
        AlbumDetailsForm.MdiParent = Frm_000
        AlbumDetailsForm.Show()                                                              'toon formulier
      End If

    Else
      Me.Cursor = Cursors.Arrow      'muis verandert in pijl
      Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl
      Call ErrorHandling(30214, strFormTitle, Me, "")
    End If

    Me.Cursor = Cursors.Arrow      'muis verandert in pijl
    Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl
  End Sub
  ''' <summary>
  ''' Track counterpart of the album handlers: looks up the node's TrackID in TBL_503, reuses an
  ''' open Frm_203 showing that track or opens a new one, and reports 30128 when there is no detail
  ''' row.
  ''' </summary>
  Private Sub tsmiTrackInfo1_Click(sender As Object, e As EventArgs) Handles tsmiTrackInfo.Click
    Me.Cursor = Cursors.WaitCursor      'Muis verandert in wachten
    Frm_000.Cursor = Cursors.WaitCursor      'Muis verandert in wachten

    '---------------------------------------------------------------------------------------
    ' haal track ID van geselecteerde node op
    '---------------------------------------------------------------------------------------
    Dim SelectedCstmTreeNodeDiscography As CstmTreeNodeDiscography = CType(trvwDiscography.SelectedNode, CstmTreeNodeDiscography)

    '---------------------------------------------------------------------------------------
    ' afhandelen foutcode 30128 wanneer van dit track geen details zijn ingevuld
    '---------------------------------------------------------------------------------------
    If NZ_int(DoLookUp("TRACK_ID", "TBL_503", "TRACK_ID = " & SelectedCstmTreeNodeDiscography.TrackID), 0) <> 0 Then

      '---------------------------------------------------------------------------------------
      ' roep track info formulier op
      '---------------------------------------------------------------------------------------

      Dim blFoundForm As Boolean = False
      For Each frm As Form In Application.OpenForms
        If frm.Name = "Frm_203" Then
          Dim TrackDetailsForm As Frm_203 = CType(frm, Frm_203)
          If TrackDetailsForm.interface_intTrackID = SelectedCstmTreeNodeDiscography.TrackID Then
            TrackDetailsForm.BringToFront()
            blFoundForm = True
            Exit For
          End If
        End If
      Next

      If Not blFoundForm Then
        Dim TrackDetailsForm As New Frm_203
        TrackDetailsForm.interface_frmCallingForm = Me
        TrackDetailsForm.interface_intTrackID = SelectedCstmTreeNodeDiscography.TrackID
        TrackDetailsForm.MdiParent = Frm_000
        TrackDetailsForm.Show()                                                              'toon formulier
      End If

    Else
      Me.Cursor = Cursors.Arrow      'muis verandert in pijl
      Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl
      Call ErrorHandling(30128, strFormTitle, Me, "")
    End If

    Me.Cursor = Cursors.Arrow      'muis verandert in pijl
    Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl
  End Sub
  ''' <summary>
  ''' Plays the selected node's track in the audio player after checking that its file exists. An
  ''' already open Frm_013 is reused; otherwise a new one is opened as an MDI child.
  ''' </summary>
  Private Sub tsmiSpeelAudiobestand_Click(sender As Object, e As EventArgs) Handles tsmiSpeelAudiobestand.Click
    Me.Cursor = Cursors.WaitCursor      'Muis verandert in wachten
    Frm_000.Cursor = Cursors.WaitCursor      'Muis verandert in wachten

    Dim intTrackId As Integer
    Dim blCheckFileExistence As Boolean
    Dim SelectedCstmTreeNodeDiscography As CstmTreeNodeDiscography = CType(trvwDiscography.SelectedNode, CstmTreeNodeDiscography)

    ' Location and file name are joined with no separator added, so HDA_FileLocation must already
    ' end with a path separator for the path to be valid.
    blCheckFileExistence = CheckFileExistence(SelectedCstmTreeNodeDiscography.HDA_FileLocation & SelectedCstmTreeNodeDiscography.HDA_FileName)
    If blCheckFileExistence = True Then
      '---------------------------------------------------------------------------------------
      ' geef track ID mee aan Frm_013
      '---------------------------------------------------------------------------------------
      intTrackId = SelectedCstmTreeNodeDiscography.TrackID         'get track ID
      '---------------------------------------------------------------------------------------
      ' controleren of Frm_013 al geopend is
      '---------------------------------------------------------------------------------------
      frmAudioPlayer = Nothing
      ' The loop has no Exit For, so if several Frm_013 instances are open the last one in
      ' OpenForms is used.
      For Each frm As Form In Application.OpenForms
        If frm.Name = "Frm_013" Then
          frmAudioPlayer = CType(frm, Frm_013)
        End If
      Next
      '---------------------------------------------------------------------------------------
      ' ja, het werd reeds therug geopend.
      '---------------------------------------------------------------------------------------
      If Not IsNothing(frmAudioPlayer) Then  'if so, use it
        ' The playlist handed over holds a single item that carries only the TrackID, with an
        ' empty FileName.
        Dim lstUpdatedPlaylistItems As New List(Of Frm_013.classPlaylistItem)
        Dim updatedPlaylistItem As New Frm_013.classPlaylistItem

        updatedPlaylistItem.TrackID = SelectedCstmTreeNodeDiscography.TrackID
        updatedPlaylistItem.FileName = ""
        lstUpdatedPlaylistItems.Add(updatedPlaylistItem)

        ' Assigning the property hands the player a new one-item list.
        frmAudioPlayer.interface_ListPlaylistItems = lstUpdatedPlaylistItems

        ' An already running player is started with False, unlike the True used for a freshly
        ' created one.
        frmAudioPlayer.StartUp(False)
      Else
        '---------------------------------------------------------------------------------------
        ' neen, formulier nog niet geladen
        '---------------------------------------------------------------------------------------
        frmAudioPlayer = New Frm_013
        Dim lstNewPlaylistItems As New List(Of Frm_013.classPlaylistItem)
        Dim newPlaylistItem As New Frm_013.classPlaylistItem

        newPlaylistItem.TrackID = SelectedCstmTreeNodeDiscography.TrackID
        newPlaylistItem.FileName = ""
        lstNewPlaylistItems.Add(newPlaylistItem)

        frmAudioPlayer.interface_ListPlaylistItems = lstNewPlaylistItems
        ' The new player is made a non-top-level MDI child of Frm_000 before it is shown.
        frmAudioPlayer.TopLevel = False
        frmAudioPlayer.MdiParent = Frm_000
        frmAudioPlayer.Show()                   'Start Frm_013 zijnde audiospeler
        ' StartUp(True) runs only after Show, so initialisation happens on a form that is already
        ' displayed.
        frmAudioPlayer.StartUp(True)            'Initialiseren Frm_013 zijnde audiospeler
      End If
      Me.Cursor = Cursors.Arrow      'pijl naar standaard
      Frm_000.Cursor = Cursors.Arrow      'pijl naar standaard
    Else
      '---------------------------------------------------------------------------------------
      ' Toon foutmelding
      '---------------------------------------------------------------------------------------
      Me.Cursor = Cursors.Arrow      'pijl naar standaard
      Frm_000.Cursor = Cursors.Arrow      'pijl naar standaard
      ' Error 30043 is raised when the joined file path does not exist; no player is touched in
      ' that case.
      Call ErrorHandling(30043, strFormTitle, Me, "")
    End If
  End Sub
#End Region
#Region "Treeview Aliassen"
  ''' <summary>
  ''' Returns 1 when _AliasName equals any artist name in the album credits, the track credits or
  ''' the band member list, otherwise 0. The comparison is by name only. Every loop runs to the end,
  ''' without stopping early, so all three flags are filled for the log line. Example: an alias
  ''' found only in one track credit returns 1 and logs "albumcredits: False; trackcredits: True;
  ''' bands: False." The scan time from the stopwatch is logged in milliseconds.
  ''' </summary>
  Public Function funcLocalCheckAliasInUse(ByVal _ArtistAliasID As Integer, ByVal _AliasName As String,
                                           ByVal _lstCollectionOfAlbumCredit As List(Of classAlbumOrTrackCredit),
                                           ByVal _lstCollectionOfTrackCredit As List(Of classAlbumOrTrackCredit),
                                           ByVal _lstCollectionOfBands As List(Of classBandCollectionItem)) As Short
    Dim intReturnValue As Short = 0
    Dim myStopWatch As New Stopwatch
    Dim blUsedInAlbumCredits As Boolean = False
    Dim blUsedInTrackCredits As Boolean = False
    Dim blUsedInBands As Boolean = False

    myStopWatch.Start()

    'loop door elk item in album credits
    For Each AlbumCredit As classAlbumOrTrackCredit In _lstCollectionOfAlbumCredit
      'loop door elk item in de lijst zang, muzik, ...
      For Each AlbumCreditItem As classAlbumOrTrackCreditItem In AlbumCredit.ListOfCredits
        ' Any match sets both the source flag and the return value; later matches leave the return
        ' value at 1.
        If AlbumCreditItem.ArtistName = _AliasName Then
          blUsedInAlbumCredits = True
          intReturnValue = 1
        End If
      Next
    Next
    'loop door elk item in track credits
    For Each TrackCredit As classAlbumOrTrackCredit In _lstCollectionOfTrackCredit
      'loop door elk item in de lijst zang, muzik, ...
      For Each TrackCreditItem As classAlbumOrTrackCreditItem In TrackCredit.ListOfCredits
        If TrackCreditItem.ArtistName = _AliasName Then
          blUsedInTrackCredits = True
          intReturnValue = 1
        End If
      Next
    Next
    'loop door elk item in band lijst
    For Each BandMember As classBandCollectionItem In _lstCollectionOfBands
      ' Band members are compared by BandMemberName, one level deep, unlike the two-level credit
      ' lists.
      If BandMember.BandMemberName = _AliasName Then
        blUsedInBands = True
        intReturnValue = 1
      End If
    Next
    myStopWatch.Stop()
    ' The log message differs by outcome, and only the "used" message lists which of the three
    ' sources matched.
    If intReturnValue = 0 Then
      WriteToLog("", "Frm_325.funcLocalCheckAliasInUse", CInt(myStopWatch.ElapsedMilliseconds), "Alias not in use.", False)
    Else
      WriteToLog("", "Frm_325.funcLocalCheckAliasInUse", CInt(myStopWatch.ElapsedMilliseconds), "Alias is used: albumcredits: " & blUsedInAlbumCredits & "; trackcredits: " & blUsedInTrackCredits & "; bands: " & blUsedInBands & ".", False)
    End If
    Return intReturnValue
  End Function

  ''' <summary>
  ''' Deletes the first selected alias if its name appears in no credit or band list, otherwise
  ''' shows 30049. An item must be selected, and its text must match an alias in
  ''' lstCollectionOfAliases, because the result of Find is used directly.
  ''' </summary>
  Private Sub btnAliasVerwijderen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAliasDelete.Click
    Dim SelectedListviewItem As New ListViewItem
    SelectedListviewItem = lstvAlias.SelectedItems.Item(0)
    Dim ArtistAlias As New classArtistAlias
    ' Find returns the first alias whose name equals the item text; two unrenamed new aliases
    ' share the placeholder text, so the first of them is found.
    ArtistAlias = lstCollectionOfAliases.Find(Function(r) r.ArtistAliasName = SelectedListviewItem.Text)

    ' returnvaue checken
    If funcLocalCheckAliasInUse(ArtistAlias.ArtistAliasID, ArtistAlias.ArtistAliasName, lstCollectionOfAlbumCredits, lstCollectionOfTrackCredits, lstCollectionOfBands) = 0 Then
      SelectedListviewItem.Remove()
      ' Row background colours are reapplied because removing an item shifts the rows below it.
      InitializeBackGroundColorForListview(lstvAlias)  'background color instellen
      'alleen op "deleted" zetten wanneer niet newly created
      If ArtistAlias.DatabaseAction = enumDatabaseAction.Created Then
        lstCollectionOfAliases.Remove(ArtistAlias)
      Else
        ArtistAlias.DatabaseAction = enumDatabaseAction.Deleted
      End If
    Else
      Call ErrorHandling(30049, strFormTitle, Me, "")
    End If
    ' The tab layout is adjusted whether or not the alias was removed.
    Call subLocalAdjustLayOutTabControl(tpgDetails.Name)
  End Sub
  ''' <summary>
  ''' Adds a placeholder alias to both the list view and lstCollectionOfAliases, then starts
  ''' in-place editing of its label. The list item text and the alias name use the same placeholder
  ''' string, which lets the delete handler find this alias by the item text.
  ''' </summary>
  Private Sub btnAliasToevoegen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAliasAdd.Click
    Dim NewListviewItem As New ListViewItem
    ' Tag "0" on the item matches the alias ID 0 given to the new record below.
    NewListviewItem.Tag = "0"
    NewListviewItem.Text = "Nieuwe alias ..."
    lstvAlias.Items.Add(NewListviewItem)
    NewListviewItem.Selected = True

    Call subLocalAdjustLayOutTabControl(tpgDetails.Name)

    Dim ArtistAlias As New classArtistAlias

    ArtistAlias.ArtistAliasID = 0
    ArtistAlias.ArtistAliasName = "Nieuwe alias ..."
    ArtistAlias.ArtistAliasNameNew = "Nieuwe alias ..."
    ' Created marks an alias that exists only in memory; the delete handler removes such aliases
    ' from the collection instead of flagging them.
    ArtistAlias.DatabaseAction = enumDatabaseAction.Created
    InitializeBackGroundColorForListview(lstvAlias)

    lstCollectionOfAliases.Add(ArtistAlias)

    ' Editing starts after the alias is in the collection, so the collection already holds a
    ' matching entry for the new item.
    NewListviewItem.BeginEdit()

  End Sub
#End Region
#Region "Track credit"
  ''' <summary>
  ''' Opens the track detail form for the selected track credit, whose AlbumOrTrackID holds the
  ''' track ID in this list. An item must be selected, and it must be a cstmListviewItemCredit.
  ''' </summary>
  Private Sub tsmiTrackinfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiTrackCreditTrackInfo.Click

    Me.Cursor = Cursors.WaitCursor      'Muis verandert in wachten
    Frm_000.Cursor = Cursors.WaitCursor      'Muis verandert in wachten

    Dim intTrackID As Integer
    Dim cstmListviewItem As cstmListviewItemCredit = CType(lstvwTrackCredits.SelectedItems.Item(0), cstmListviewItemCredit)

    intTrackID = cstmListviewItem.AlbumOrTrackID

    '---------------------------------------------------------------------------------------
    ' afhandelen foutcode 30128 wanneer van dit track geen details zijn ingevuld
    '---------------------------------------------------------------------------------------
    If NZ_int(DoLookUp("TRACK_ID", "TBL_503", "TRACK_ID = " & intTrackID), 0) <> 0 Then

      '---------------------------------------------------------------------------------------
      ' roep track info formulier op
      '---------------------------------------------------------------------------------------
      Me.Cursor = Cursors.WaitCursor      'Muis verandert in wachten
      Dim blFoundForm As Boolean = False
      ' An open Frm_203 showing the same track is brought forward instead of opening a second one.
      For Each frm As Form In Application.OpenForms
        If frm.Name = "Frm_203" Then
          Dim TrackDetailsForm As Frm_203 = CType(frm, Frm_203)
          If TrackDetailsForm.interface_intTrackID = intTrackID Then
            TrackDetailsForm.BringToFront()
            blFoundForm = True
            Exit For
          End If
        End If
      Next

      If Not blFoundForm Then
        Dim TrackDetailsForm As New Frm_203
        TrackDetailsForm.MdiParent = Frm_000
        TrackDetailsForm.interface_frmCallingForm = Me
        TrackDetailsForm.interface_intTrackID = intTrackID
        TrackDetailsForm.Show()                                                              'toon formulier
      End If

      Me.Cursor = Cursors.Arrow      'muis verandert in pijl
      Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl

    Else
      Me.Cursor = Cursors.Arrow      'muis verandert in pijl
      Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl
      Call ErrorHandling(30128, strFormTitle, Me, "")
    End If

  End Sub
  ''' <summary>
  ''' Removes the selected track credit from both the list view and lstCollectionOfTrackCredits
  ''' through the shared helper, then refits the column widths.
  ''' </summary>
  Private Sub tsmiVerwijderTrackCredit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiTrackCreditDelete.Click
    Call subLocalDeleteFromListviewCredit(lstvwTrackCredits, lstCollectionOfTrackCredits)
    Call subAdjustColumnWidthsOfListviews(lstvwTrackCredits)
  End Sub
  ''' <summary>
  ''' Opens the artist form for the performer of the selected track credit. The query joins TBL_503
  ''' with TBL_101 to get the track's ARTIEST_ID and its ALIAS_ARTIEST_ID, and only the first row is
  ''' used. A differing main artist only raises warning 30104, after which the form still opens for
  ''' ALIAS_ARTIEST_ID.
  ''' </summary>
  Private Sub tsmiArtiestInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiTrackCreditArtiestInfo.Click
    Dim strSQL As String
    Dim rowResults As DataRow
    Dim qryOutput As New qryOutputDataSet
    Dim blFoundForm As Boolean

    Me.Cursor = Cursors.WaitCursor      'Muis verandert in wachten
    Frm_000.Cursor = Cursors.WaitCursor      'Muis verandert in wachten

    Dim cstmListviewItem As cstmListviewItemCredit = CType(lstvwTrackCredits.SelectedItems.Item(0), cstmListviewItemCredit)
    Dim intTrackID As Integer = cstmListviewItem.AlbumOrTrackID
    Dim intMainArtistID As Integer = cstmListviewItem.MainArtiestID

    strSQL = "SELECT TBL_503.ARTIEST_ID, TBL_101.ALIAS_ARTIEST_ID, TBL_503.TRACK_ID "
    strSQL = strSQL & "FROM TBL_503 INNER JOIN TBL_101 ON TBL_503.ARTIEST_ID = TBL_101.ARTIEST_ID "
    ' The track ID is concatenated as a number into the WHERE clause.
    strSQL = strSQL & "WHERE TBL_503.TRACK_ID = " & intTrackID

    qryOutput = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")

    ' Only return value 0 reads the results; for 1 and 2 nothing is shown here and the cursor is
    ' simply reset after the Select.
    Select Case qryOutput.intReturnvalue
      Case 0  'select gelukt
        '---------------------------------------------------------------------------------------
        ' controleren of record gevonden werd
        '---------------------------------------------------------------------------------------
        If qryOutput.dsResults.Tables(0).Rows.Count > 0 Then
          rowResults = qryOutput.dsResults.Tables(0).Rows(0)
          ' Compares the list item's main artist with the track's stored ARTIEST_ID; on a mismatch
          ' the cursor is set to an arrow for message 30104 and then back to waiting, because the
          ' lookup continues.
          If intMainArtistID = rowResults("ARTIEST_ID") Then
            'goed
          Else
            Me.Cursor = Cursors.Arrow      'muis verandert in pijl
            Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl
            Call ErrorHandling(30104, "Artiest raadplegen/wijzigen", Me, "")
            Me.Cursor = Cursors.WaitCursor      'Muis verandert in wachten
            Frm_000.Cursor = Cursors.WaitCursor      'Muis verandert in wachten
          End If

          '---------------------------------------------------------------------------------------
          ' roep artiest formulier op
          '---------------------------------------------------------------------------------------
          blFoundForm = False
          ' The search covers every open Frm_325, including this form, so a form already showing
          ' ALIAS_ARTIEST_ID is brought to the front instead of being opened again.
          For Each frm As Form In Application.OpenForms
            If frm.Name = "Frm_325" Then
              Dim TrackDetailsForm As Frm_325 = CType(frm, Frm_325)
              If TrackDetailsForm.interface_intArtiestID = rowResults("ALIAS_ARTIEST_ID") Then 'Artist already loaded
                TrackDetailsForm.BringToFront()
                blFoundForm = True
                Exit For
              End If
            End If
          Next
          If Not blFoundForm Then 'Artist not yet loadad, load form
            ' A new instance of this same form class is opened in Edit mode for the alias artist,
            ' with this form set as its caller.
            Dim TrackDetailsForm As New Frm_325
            TrackDetailsForm.interface_FormMode = enumFormMode.Edit
            TrackDetailsForm.interface_intArtiestID = rowResults("ALIAS_ARTIEST_ID")
            TrackDetailsForm.interface_frmCallingForm = Me
            TrackDetailsForm.MdiParent = Frm_000
            TrackDetailsForm.Show()                                                              'toon formulier
          End If
          Me.Cursor = Cursors.Arrow      'muis verandert in pijl
          Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl
        Else
          ' An empty result set means the track has no TBL_503 row and gives error 30128.
          Me.Cursor = Cursors.Arrow      'muis verandert in pijl
          Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl
          Call ErrorHandling(30128, strFormTitle, Me, "")
        End If
        ' The data set is disposed only after a successful select.
        qryOutput.dsResults.Dispose()

      Case 1 'select niet gelukt
      Case 2  'geen verbinding met de databank

    End Select
    Me.Cursor = Cursors.Arrow
    Frm_000.Cursor = Cursors.Arrow
  End Sub
  ''' <summary>
  ''' Opens a new Frm_105 listing the albums of the credited artist, after mapping the credit's main
  ''' artist to its alias artist ID. No search of open forms is made, so each request opens another
  ''' instance. Error 30211 is shown when TBL_501 has no row for that ID, and 30095 when CheckAlbum
  ''' returns False.
  ''' </summary>
  Private Sub tsmiAlbumsVanDezeArtiest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiTrackCreditAlbumsVanDezeArtiest.Click
    Dim intArtistID As Integer = 0
    Dim intMainArtistID As Integer = 0

    Me.Cursor = Cursors.WaitCursor      'Muis verandert in wachten
    Frm_000.Cursor = Cursors.WaitCursor      'Muis verandert in wachten

    Dim cstmListviewItem As cstmListviewItemCredit = CType(lstvwTrackCredits.SelectedItems.Item(0), cstmListviewItemCredit)
    intArtistID = cstmListviewItem.MainArtiestID
    ' All later checks and the opened form use the mapped ID from GetAliasArtiestID, not the
    ' credit's own MainArtiestID.
    intMainArtistID = GetAliasArtiestID(cstmListviewItem.MainArtiestID, pub_DB_Server_Type)

    '---------------------------------------------------------------------------------------
    ' Controleren of er reeds albums aan gekoppeld zijn
    '---------------------------------------------------------------------------------------
    If NZ_int(DoLookUp("ARTIEST_ID", "TBL_501", "ARTIEST_ID = " & intMainArtistID), 0) <> 0 Then
      '---------------------------------------------------------------------------------------
      ' nagaan of Missing of Unknown
      '---------------------------------------------------------------------------------------
      If CheckAlbum(intMainArtistID, -1, 0, pub_DB_Server_Type) Then
        Dim frmArtistAlbums As New Frm_105
        frmArtistAlbums.interface_intArtiestID = intMainArtistID
        frmArtistAlbums.MdiParent = Frm_000
        frmArtistAlbums.Show()                                                              'toon formulier
        Me.Cursor = Cursors.Arrow      'muis verandert in pijl
        Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl
      Else
        Me.Cursor = Cursors.Arrow      'muis verandert in pijl
        Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl
        Call ErrorHandling(30095, strFormTitle, Me, "")
      End If
    Else
      Me.Cursor = Cursors.Arrow      'muis verandert in pijl
      Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl
      Call ErrorHandling(30211, strFormTitle, Me, "")
    End If
  End Sub
  ''' <summary>
  ''' Opens a new Frm_101 listing the tracks of the credited artist's alias artist. A MainArtiestID
  ''' of 0 stops at once with error 30126. Error 30212 follows when TBL_501 has no row, and 30095
  ''' when CheckTrack does not return -1.
  ''' </summary>
  Private Sub tsmiTracksVanDezeArtiest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiTrackCreditTracksVanDezeArtiest.Click
    Me.Cursor = Cursors.WaitCursor      'Muis verandert in wachten
    Frm_000.Cursor = Cursors.WaitCursor      'Muis verandert in wachten

    Dim intArtistID As Integer
    Dim cstmListviewItem As cstmListviewItemCredit = CType(lstvwTrackCredits.SelectedItems.Item(0), cstmListviewItemCredit)
    intArtistID = cstmListviewItem.MainArtiestID
    If intArtistID <> 0 Then

      Dim intAliasArtiestID As Integer = GetAliasArtiestID(intArtistID, pub_DB_Server_Type)
      '---------------------------------------------------------------------------------------
      ' controleren of de artiest tracks heeft
      '---------------------------------------------------------------------------------------
      If NZ_int(DoLookUp("ARTIEST_ID", "TBL_501", "ARTIEST_ID = " & intAliasArtiestID), 0) <> 0 Then
        '---------------------------------------------------------------------------------------
        ' artiest heeft tracks
        '---------------------------------------------------------------------------------------
        If CheckTrack(intAliasArtiestID, -1, pub_DB_Server_Type) = -1 Then
          ' The track list form is built with two empty strings and a new instance is opened each
          ' time.
          Dim frmArtistTracks As New Frm_101("", "")
          frmArtistTracks.interface_intArtiestID = intAliasArtiestID
          frmArtistTracks.MdiParent = Frm_000
          frmArtistTracks.Show()             'toon formulier
          Me.Cursor = Cursors.Arrow      'muis verandert in pijl
          Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl
        Else
          Me.Cursor = Cursors.Arrow      'muis verandert in pijl
          Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl
          Call ErrorHandling(30095, strFormTitle, Me, "")
        End If
      Else
        Me.Cursor = Cursors.Arrow      'muis verandert in pijl
        Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl
        Call ErrorHandling(30212, strFormTitle, Me, "")
      End If
    Else
      Me.Cursor = Cursors.Arrow      'muis verandert in pijl
      Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl
      Call ErrorHandling(30126, strFormTitle, Me, "")
    End If
  End Sub
#End Region
#Region "Album credit"
  ''' <summary>
  ''' Runs for both the album credit menu item and a double-click on the album credit list. At least
  ''' one item must be selected, because the handler reads item 0 directly, and its AlbumOrTrackID
  ''' holds the album ID here.
  ''' </summary>
  Private Sub tsmiAlbumInfo2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAlbumCreditAlbumInfo.Click, lstvwAlbumCredits.DoubleClick
    Me.Cursor = Cursors.WaitCursor      'Muis verandert in wachten
    Frm_000.Cursor = Cursors.WaitCursor      'Muis verandert in wachten

    Dim intAlbumID As Integer
    Dim cstmListviewItem As cstmListviewItemCredit = CType(lstvwAlbumCredits.SelectedItems.Item(0), cstmListviewItemCredit)

    intAlbumID = cstmListviewItem.AlbumOrTrackID

    '---------------------------------------------------------------------------------------
    ' afhandelen foutcode 30128 wanneer van dit album geen details zijn ingevuld
    '---------------------------------------------------------------------------------------
    If NZ_int(DoLookUp("ALBUM_ID", "TBL_502", "ALBUM_ID = " & intAlbumID), 0) <> 0 Then

      '---------------------------------------------------------------------------------------
      ' roep album info formulier op
      '---------------------------------------------------------------------------------------
      Me.Cursor = Cursors.WaitCursor      'Muis verandert in wachten
      Frm_000.Cursor = Cursors.WaitCursor      'Muis verandert in wachten

      Dim blFoundForm As Boolean = False
      ' An open Frm_243 already showing the same album is brought forward; otherwise a new MDI
      ' child is created with this form as its caller.
      For Each frm As Form In Application.OpenForms
        If frm.Name = "Frm_243" Then
          Dim AlbumDetailsForm As Frm_243 = CType(frm, Frm_243)
          If AlbumDetailsForm.interface_intAlbumID = intAlbumID Then
            AlbumDetailsForm.BringToFront()
            blFoundForm = True
            Exit For
          End If
        End If
      Next

      If Not blFoundForm Then
        Dim AlbumDetailsForm As New Frm_243
        AlbumDetailsForm.interface_intAlbumID = intAlbumID
        AlbumDetailsForm.interface_frmCallingForm = Me
        AlbumDetailsForm.MdiParent = Frm_000
        AlbumDetailsForm.Show()                                                              'toon formulier
      End If

      Me.Cursor = Cursors.Arrow      'muis verandert in pijl
      Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl

    Else
      Me.Cursor = Cursors.Arrow      'muis verandert in pijl
      Frm_000.Cursor = Cursors.Arrow      'muis verandert in pijl
      Call ErrorHandling(30128, strFormTitle, Me, "")
    End If

  End Sub
#End Region
#End Region
#End Region
End Class
