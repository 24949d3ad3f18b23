' Partial form class that shows one album's content tree, credits list, film link and rating, and
' handles their context menus and edits. Menu and double-click handlers read the selected tree
' node or credit item and query the database through shared helpers. They then either bring an
' already open detail form to the front or open a new one as an MDI child of Frm_000. Credit add
' and delete go through shared list helpers that keep the list view and lstAlbumCredits together,
' while DoDeleteAlbumCreditFromtracks removes copies of one album credit from every track of
' intAlbumID. Tab pages can be reordered by dragging, with tpgDragNDrop carrying the dragged page
' from MouseDown to MouseUp, and most edits end with a call to OpmaakTabControl for the affected
' page.
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_243
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Album whose tracks are scanned in DoDeleteAlbumCreditFromtracks; the track query is built
    ''' from this value, so it must be set before that method runs.
    ''' </summary>
    Private intAlbumID As Integer
    ''' <summary>
    ''' Set from the film record found when a film title is chosen; keeps its previous value when
    ''' the title text is empty.
    ''' </summary>
    Private intFilmID As Integer

    ''' <summary>
    ''' Tab page being dragged; it is non-Nothing only between a left MouseDown on a tab and the
    ''' next MouseUp, and MouseMove does nothing while it is Nothing.
    ''' </summary>
    Private tpgDragNDrop As TabPage
    ''' <summary>
    ''' Copy of the star control value, narrowed to 16 bits by CShort in srAlbum_ValueChanged.
    ''' </summary>
    Private intUserRating As Int16

    ''' <summary>
    ''' Credit objects behind lstvwAlbumCredits; always passed together with the list view to the
    ''' add and delete helpers so both stay in step.
    ''' </summary>
    Private lstAlbumCredits As List(Of ClassTrackCredit)

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpgDetails As System.Windows.Forms.TabPage
    Friend WithEvents tpgCredits As System.Windows.Forms.TabPage
    Friend WithEvents txtFilmJaar As System.Windows.Forms.TextBox
    Friend WithEvents trvwAlbumInhoud As System.Windows.Forms.TreeView
    Friend WithEvents cbFilmTitel As System.Windows.Forms.ComboBox
    Friend WithEvents srAlbum As StarRateControl.StarRate
    Friend WithEvents lstvwAlbumCredits As System.Windows.Forms.ListView
    Friend WithEvents btnFilmEdit As System.Windows.Forms.Button

#Region "Context menu: Album Contents - Actions"

#Region "  Artiest"

    ''' <summary>
    ''' Opens the artist form for the performer of the selected track. The first TBL_503 row of the
    ''' track gives its artist and alias, and the form is keyed on ALIAS_ARTIEST_ID, so tracks
    ''' credited to different aliases of one artist lead to the same form.
    ''' </summary>
    Private Sub tsmiArtiestInfo1_Click(sender As Object, e As EventArgs) Handles tsmiArtiestInfo1.Click

        Dim strSQL As String
        Dim qry_Results As qryOutputDataSet = New qryOutputDataSet
        Dim CurrRow As DataRow
        Dim blFormOpen As Boolean

        ' Both this form and the MDI parent show the wait cursor during the query, and every
        ' branch of the Select below resets both.
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        Dim CN As cstmTreenode_243
        ' Assumes the selected node is a cstmTreenode_243 carrying TrackID and ArtistID.
        CN = CType(trvwAlbumInhoud.SelectedNode, cstmTreenode_243)

        strSQL = "SELECT TBL_503.ARTIEST_ID, TBL_101.ALIAS_ARTIEST_ID, TBL_503.TRACK_ID FROM TBL_503 INNER JOIN TBL_101 ON TBL_503.ARTIEST_ID = TBL_101.ARTIEST_ID WHERE TBL_503.TRACK_ID = " & CN.TrackID
        qry_Results = mod_Query.qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Not specified")

        ' Return value 0 is the success path; per the comments below, 1 is an error and 2 is no
        ' connection, and those two cases only reset the cursors.
        Select Case qry_Results.intReturnvalue
            Case 0

                If qry_Results.dsResults.Tables(0).Rows.Count > 0 Then
                    CurrRow = qry_Results.dsResults.Tables(0).Rows(0)
                    ' When the node's artist differs from the database row, code 30104 is reported
                    ' but the handler goes on and opens the form from the database row; the
                    ' cursors drop to an arrow only while the message is shown.
                    If Not CN.ArtistID = CurrRow("ARTIEST_ID") Then
                        Me.Cursor = Cursors.Arrow
                        Frm_000.Cursor = Cursors.Arrow
                        ErrorHandling(30104, "Album raadplegen/wijzigen", Me, "")
                        Me.Cursor = Cursors.WaitCursor
                        Frm_000.Cursor = Cursors.WaitCursor
                    End If

                    ' An open Frm_325 showing the same alias artist is reused instead of opening a
                    ' second copy; the search stops at the first match.
                    blFormOpen = False
                    For Each frm_open As Form In Application.OpenForms()
                        If frm_open.Name = "Frm_325" Then
                            Dim frmSelectedForm As Frm_325 = CType(frm_open, Frm_325)
                            If frmSelectedForm.interface_intArtiestID = CurrRow("ALIAS_ARTIEST_ID") Then
                                frmSelectedForm.BringToFront()
                                blFormOpen = True
                                Exit For
                            End If
                        End If
                    Next

                    If Not blFormOpen Then
                        ' A new form opens in edit mode, gets this form as its calling form and
                        ' lives inside Frm_000.
                        Dim frmArtiestWijzig As New Frm_325
                        frmArtiestWijzig.interface_FormMode = enumFormMode.Edit
                        frmArtiestWijzig.interface_intArtiestID = CurrRow("ALIAS_ARTIEST_ID")
                        frmArtiestWijzig.interface_frmCallingForm = Me

                        frmArtiestWijzig.MdiParent = Frm_000
                        frmArtiestWijzig.Show()
                    End If

                    Me.Cursor = Cursors.Arrow
                    Frm_000.Cursor = Cursors.Arrow
                Else
                    ' No TBL_503 row for this track: code 30128 is reported after the cursors are
                    ' reset.
                    Me.Cursor = Cursors.Arrow
                    Frm_000.Cursor = Cursors.Arrow
                    ErrorHandling(30128, "Album raadplegen/wijzigen", Me, "")
                End If
                ' Disposed only on the success path, where dsResults was filled.
                qry_Results.dsResults.Dispose()

            Case 1
                'Error
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
            Case 2
                'No connection
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
        End Select

    End Sub

#End Region

#Region " Trackinfo"

    Private Sub tsmiTrackInfo_Click(sender As Object, e As EventArgs) Handles tsmiTrackInfo.Click
        Call subLocalOpenTrackInfo()
    End Sub

    ''' <summary>
    ''' Public so other code can open the track sheet for the selected node; the context menu and a
    ''' node double-click both call it.
    ''' </summary>
    Public Sub subLocalOpenTrackInfo()

        Dim CN As cstmTreenode_243
        CN = CType(trvwAlbumInhoud.SelectedNode, cstmTreenode_243)

        Dim blFormOpen As Boolean

        ' The track must still exist in TBL_503; NZ_int turns a missing lookup into 0, which sends
        ' the flow to the code 30128 branch.
        If NZ_int(DoLookUp("TRACK_ID", "TBL_503", "TRACK_ID = " & CN.TrackID), 0) <> 0 Then
            Me.Cursor = Cursors.WaitCursor

            blFormOpen = False
            ' Open Frm_203 instances are matched on track ID, so this path opens at most one sheet
            ' per track.
            For Each frm_open As Form In Application.OpenForms
                If frm_open.Name = "Frm_203" Then
                    Dim frmSelectedForm As Frm_203 = CType(frm_open, Frm_203)
                    If frmSelectedForm.interface_intTrackID = CN.TrackID Then
                        frmSelectedForm.BringToFront()
                        blFormOpen = True
                        Exit For
                    End If
                End If
            Next

            If Not blFormOpen Then
                Dim frmTrackInfo As New Frm_203
                frmTrackInfo.interface_intTrackID = CN.TrackID
                ' The same ID is passed as both the shown track and the editing track.
                frmTrackInfo.interface_intEditingTrackID = CN.TrackID
                frmTrackInfo.interface_frmCallingForm = Me
                frmTrackInfo.MdiParent = Frm_000
                frmTrackInfo.Show()
            End If

            Me.Cursor = Cursors.Arrow
        Else
            ErrorHandling(30128, Me.Text, Me, "")
        End If

    End Sub

#End Region

#End Region

#Region " Naar Track info sheet springen"
    ''' <summary>
    ''' A right click does not change a TreeView's selection by itself, so the clicked node is made
    ''' the selection here; the context menu handlers read SelectedNode and would otherwise act on
    ''' the previously selected node.
    ''' </summary>
    Private Sub trvwAlbumInhoud_NodeMouseClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles trvwAlbumInhoud.NodeMouseClick
        trvwAlbumInhoud.SelectedNode = e.Node
    End Sub

    Private Sub trvwAlbumInhoud_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles trvwAlbumInhoud.NodeMouseDoubleClick
        Call subLocalOpenTrackInfo()
    End Sub
#End Region

#Region " Credits"

    ''' <summary>
    ''' Opens the artist form for the credit chosen in the credits list. The item's Tag holds a
    ''' ClassTrackCredit, and the credited artist is mapped to its alias ID before the open-forms
    ''' search, as in tsmiArtiestInfo1_Click.
    ''' </summary>
    Private Sub tsmiCreditArtiestInfo_Click(sender As Object, e As EventArgs) Handles tsmiCreditArtiestInfo.Click

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        Dim intGekliktArtiestID, intGekliktAliasArtiestID As Integer
        Dim cstTrackCredit As New ClassTrackCredit

        ' The new ClassTrackCredit above is replaced here by the first selected item's Tag, so an
        ' item must be selected when the menu is used.
        cstTrackCredit = CType(lstvwAlbumCredits.SelectedItems(0).Tag, ClassTrackCredit)
        intGekliktArtiestID = cstTrackCredit.ArtistID
        intGekliktAliasArtiestID = GetAliasArtiestID(intGekliktArtiestID, pub_DB_Server_Type)

        ' The alias ID is used as a Boolean: any non-zero ID counts as found, while 0 goes to the
        ' code 30126 branch.
        If intGekliktAliasArtiestID Then
            Dim blFormOpen As Boolean = False

            For Each frmOpenForm As Form In Application.OpenForms
                If frmOpenForm.Name = "Frm_325" Then
                    Dim frmSelectedForm As Frm_325 = CType(frmOpenForm, Frm_325)
                    If frmSelectedForm.interface_intArtiestID = intGekliktAliasArtiestID Then
                        frmSelectedForm.BringToFront()
                        blFormOpen = True
                        Exit For
                    End If
                End If
            Next

            If blFormOpen = False Then
                ' Unlike the tree-node handler, no calling form is passed to this instance.
                Dim frmArtiest As New Frm_325
                frmArtiest.interface_FormMode = enumFormMode.Edit

                frmArtiest.interface_intArtiestID = intGekliktAliasArtiestID
                frmArtiest.MdiParent = Frm_000
                frmArtiest.Show()
            End If

            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
        Else

            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ErrorHandling(30126, Me.Text, Me, "")

        End If
    End Sub

    ''' <summary>
    ''' Opens the album search form Frm_105 filtered on the credited artist's alias, but only when
    ''' CheckAlbum reports a match for that artist; otherwise code 30095 is shown, and code 30211
    ''' when no alias ID is found.
    ''' </summary>
    Private Sub tsmiCreditAlbumsVanDezeArtiest_Click(sender As Object, e As EventArgs) Handles tsmiCreditAlbumsVanDezeArtiest.Click

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        Dim intGekliktArtiestID, intGekliktAliasArtiestID As Integer
        Dim cstTrackCredit As New ClassTrackCredit

        cstTrackCredit = CType(lstvwAlbumCredits.SelectedItems(0).Tag, ClassTrackCredit)

        intGekliktArtiestID = cstTrackCredit.ArtistID
        intGekliktAliasArtiestID = GetAliasArtiestID(intGekliktArtiestID, pub_DB_Server_Type)

        If intGekliktAliasArtiestID Then
            If CheckAlbum(intGekliktAliasArtiestID, -1, 0, pub_DB_Server_Type) Then
                Dim frmZoekenINLEZEN As New Frm_105

                frmZoekenINLEZEN.interface_intArtiestID = intGekliktAliasArtiestID
                frmZoekenINLEZEN.MdiParent = Frm_000
                frmZoekenINLEZEN.Show()

                Frm_000.Cursor = Cursors.Arrow
                Me.Cursor = Cursors.Arrow
            Else
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30095, Me.Text, Me, "")
            End If
        Else
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ErrorHandling(30211, Me.Text, Me, "")
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the albums handler, but it checks with CheckTrack and opens Frm_101 with two
    ''' empty strings; a missing alias ID reports code 30212.
    ''' </summary>
    Private Sub tsmiCreditTracksVanDezeArtiest_Click(sender As Object, e As EventArgs) Handles tsmiCreditTracksVanDezeArtiest.Click

        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor

        Dim intGekliktArtiestID, intGekliktAliasArtiestID As Integer
        Dim cstTrackCredit As New ClassTrackCredit

        cstTrackCredit = CType(lstvwAlbumCredits.SelectedItems(0).Tag, ClassTrackCredit)

        intGekliktArtiestID = cstTrackCredit.ArtistID
        intGekliktAliasArtiestID = GetAliasArtiestID(intGekliktArtiestID, pub_DB_Server_Type)

        If intGekliktAliasArtiestID Then
            If CheckTrack(intGekliktAliasArtiestID, -1, pub_DB_Server_Type) = True Then
                Dim frmZoekenINLEZEN As New Frm_101("", "")

                frmZoekenINLEZEN.interface_intArtiestID = intGekliktAliasArtiestID
                frmZoekenINLEZEN.MdiParent = Frm_000
                frmZoekenINLEZEN.Show()

                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
            Else
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                ErrorHandling(30095, Me.Text, Me, "")
            End If
        Else
            Me.Cursor = Cursors.Arrow
            Frm_000.Cursor = Cursors.Arrow
            ErrorHandling(30212, Me.Text, Me, "")
        End If

    End Sub

    ''' <summary>
    ''' Removes the selected credit from both the list view and lstAlbumCredits, then resizes the
    ''' columns and calls OpmaakTabControl for the credits page.
    ''' </summary>
    Private Sub tsmiCreditVerwijder_Click(sender As Object, e As EventArgs) Handles tsmiCreditVerwijder.Click

        Call subDeleteTrackCreditFromListview(lstvwAlbumCredits, lstAlbumCredits)
        Call subAdjustColumnWidthsOfListviews(lstvwAlbumCredits)
        Call OpmaakTabControl(tpgCredits.Name)

    End Sub

    ''' <summary>
    ''' Removes, from every track of intAlbumID, the credit rows whose artist and role match the
    ''' given album credit. Each track's credit collection (TBL_033) is joined to the credit details
    ''' (TBL_034); each match loses both rows, and if it was the collection's last row the track's
    ''' CREDITVERZAMELING_ID is rewritten as well.
    ''' </summary>
    Public Sub DoDeleteAlbumCreditFromtracks(ByVal intAlbumCreditArtiestID As Integer, ByVal intAlbumCreditRolID As Integer)
        Dim strSQL As String

        'Je kan met DoDeleteTrackCreditFromAlbumTracks2 NIET gewoon alle sporen verwijderen omdat die credit een kopie is van de albumcredit. 

        Dim rstResults As DataSet

        Dim intCreditVerzamelingID As Integer
        Dim blDeleteCreditverzameling As Boolean

        'Alle kopiën van albumcredits verwijderen

        strSQL = "SELECT TBL_503.TRACK_ID FROM TBL_503 WHERE TBL_503.ALBUM_ID = " & intAlbumID

        ' The MDB and MySQL branches run the same steps and differ only in adapter and connection;
        ' any other server type does nothing.
        If pub_DB_Server_Type = "MDB" Then
            Dim adp_TracksVanAlbum = New OleDb.OleDbDataAdapter(strSQL, pub_MDB_DatabaseVerbinding)

            rstResults = New DataSet
            adp_TracksVanAlbum.Fill(rstResults, "DATASET_1")

            If rstResults.Tables(0).Rows.Count > 0 Then
                Dim CurrRow1 As DataRow
                For Each CurrRow1 In rstResults.Tables(0).Rows
                    ' A match needs both the artist and the role, so the same artist under another
                    ' role stays on the track.
                    strSQL = "SELECT TBL_503.TRACK_ID, TBL_503.CREDITVERZAMELING_ID, TBL_033.CREDIT_ID, TBL_034.ARTIEST_ID, TBL_034.ROL_ID " & _
                            "FROM TBL_503 INNER JOIN (TBL_034 INNER JOIN TBL_033 ON TBL_034.CREDIT_ID = TBL_033.CREDIT_ID) ON TBL_503.CREDITVERZAMELING_ID = TBL_033.CREDIT_VERZAMELING_ID " & _
                            "WHERE TBL_503.TRACK_ID = " & CurrRow1("TRACK_ID") & " AND TBL_034.ARTIEST_ID = " & intAlbumCreditArtiestID & " AND TBL_034.ROL_ID = " & intAlbumCreditRolID

                    Dim adp_CreditVanAlbumTrack = New OleDb.OleDbDataAdapter(strSQL, pub_MDB_DatabaseVerbinding)

                    Dim rstResults2 = New DataSet
                    adp_CreditVanAlbumTrack.Fill(rstResults2, "DATASET_2")

                    If rstResults2.Tables(0).Rows.Count > 0 Then
                        Dim CurrRow2 As DataRow
                        For Each CurrRow2 In rstResults2.Tables(0).Rows
                            ' The count is taken before the delete below, so a count of 1 means
                            ' this credit is the collection's last one. Example: a collection of 2
                            ' credits that both match; the first pass counts 2 and keeps the link,
                            ' the second counts 1 and rewrites the track's CREDITVERZAMELING_ID.
                            intCreditVerzamelingID = DoLookUp("CREDITVERZAMELING_ID", "TBL_503", "TRACK_ID = " & CurrRow1("TRACK_ID"))
                            If DoCount("CREDIT_ID", "TBL_033", "CREDIT_VERZAMELING_ID = " & intCreditVerzamelingID, pub_DB_Server_Type) = 1 Then
                                blDeleteCreditverzameling = True
                            Else
                                blDeleteCreditverzameling = False
                            End If

                            'BEGIN
                            strSQL = "DELETE TBL_033.* " &
                                               "FROM TBL_033 " &
                                               "WHERE TBL_033.CREDIT_ID = " & CurrRow2("CREDIT_ID")
                            DoRunSQL(strSQL, pub_DB_Server_Type)

                            ' The value written is what NZ_str(ReturnNullWaarde(0), "null")
                            ' returns, after intCreditVerzamelingID is reset to 0.
                            If blDeleteCreditverzameling = True Then
                                'Lookup vanuit tbl_503 Credit_verzameling_id = degene van de trackid in de lookup vanuit tbl_034
                                intCreditVerzamelingID = 0

                                strSQL = "UPDATE TBL_503 SET TBL_503.CREDITVERZAMELING_ID = " & NZ_str(ReturnNullWaarde(intCreditVerzamelingID), "null") &
                                                                    " WHERE TBL_503.TRACK_ID = " & CurrRow1("TRACK_ID")

                                DoRunSQL(strSQL, pub_DB_Server_Type)

                                'Update credit verzamelling
                            End If

                            ' TBL_034 rows go last, after the TBL_033 row that refers to them
                            ' through CREDIT_ID.
                            strSQL = "DELETE TBL_034.* " &
                                               "FROM TBL_034 " &
                                               "WHERE TBL_034.CREDIT_ID = " & CurrRow2("CREDIT_ID")
                            DoRunSQL(strSQL, pub_DB_Server_Type)
                            'END
                        Next
                    End If

                    ' A new adapter and DataSet are built for each track, so both are disposed
                    ' inside the loop.
                    rstResults2.Dispose()
                    adp_CreditVanAlbumTrack.Dispose()
                Next
            End If

            rstResults.Dispose()
            adp_TracksVanAlbum.Dispose()

        ElseIf pub_DB_Server_Type = "MySQL" Then
            ' Same steps as the MDB branch, using the MySQL connection.
            Dim adp_TracksVanAlbum = New MySql.Data.MySqlClient.MySqlDataAdapter(strSQL, pub_MySQL_DatabaseVerbinding)

            rstResults = New DataSet
            adp_TracksVanAlbum.Fill(rstResults, "DATASET_1")

            If rstResults.Tables(0).Rows.Count > 0 Then
                Dim CurrRow1 As DataRow
                For Each CurrRow1 In rstResults.Tables(0).Rows
                    strSQL = "SELECT TBL_503.TRACK_ID, TBL_503.CREDITVERZAMELING_ID, TBL_033.CREDIT_ID, TBL_034.ARTIEST_ID, TBL_034.ROL_ID " & _
                            "FROM TBL_503 INNER JOIN (TBL_034 INNER JOIN TBL_033 ON TBL_034.CREDIT_ID = TBL_033.CREDIT_ID) ON TBL_503.CREDITVERZAMELING_ID = TBL_033.CREDIT_VERZAMELING_ID " & _
                            "WHERE TBL_503.TRACK_ID = " & CurrRow1("TRACK_ID") & " AND TBL_034.ARTIEST_ID = " & intAlbumCreditArtiestID & " AND TBL_034.ROL_ID = " & intAlbumCreditRolID

                    Dim adp_CreditVanAlbumTrack = New MySql.Data.MySqlClient.MySqlDataAdapter(strSQL, pub_MySQL_DatabaseVerbinding)

                    Dim rstResults2 = New DataSet
                    adp_CreditVanAlbumTrack.Fill(rstResults2, "DATASET_2")

                    If rstResults2.Tables(0).Rows.Count > 0 Then
                        Dim CurrRow2 As DataRow
                        For Each CurrRow2 In rstResults2.Tables(0).Rows
                            intCreditVerzamelingID = DoLookUp("CREDITVERZAMELING_ID", "TBL_503", "TRACK_ID = " & CurrRow1("TRACK_ID"))
                            ' As in the MDB branch, counted before the delete so that 1 marks the
                            ' last credit of the collection.
                            If DoCount("CREDIT_ID", "TBL_033", "CREDIT_VERZAMELING_ID = " & intCreditVerzamelingID, pub_DB_Server_Type) = 1 Then
                                blDeleteCreditverzameling = True
                            Else
                                blDeleteCreditverzameling = False
                            End If

                            strSQL = "DELETE TBL_033.* " &
                                           "FROM TBL_033 " &
                                           "WHERE TBL_033.CREDIT_ID = " & CurrRow2("CREDIT_ID")
                            DoRunSQL(strSQL, pub_DB_Server_Type)

                            If blDeleteCreditverzameling = True Then
                                'Lookup vanuit tbl_503 Credit_verzameling_id = degene van de trackid in de lookup vanuit tbl_034
                                intCreditVerzamelingID = 0

                                strSQL = "UPDATE TBL_503 SET TBL_503.CREDITVERZAMELING_ID = " & NZ_str(ReturnNullWaarde(intCreditVerzamelingID), "null") &
                                                                    " WHERE TBL_503.TRACK_ID = " & CurrRow1("TRACK_ID")

                                DoRunSQL(strSQL, pub_DB_Server_Type)

                                'Update credit verzamelling
                            End If


                            ' Detail rows are removed after their TBL_033 row, in the same order
                            ' as the MDB branch.
                            strSQL = "DELETE TBL_034.* " &
                                           "FROM TBL_034 " &
                                           "WHERE TBL_034.CREDIT_ID = " & CurrRow2("CREDIT_ID")
                            DoRunSQL(strSQL, pub_DB_Server_Type)
                        Next
                    End If
                    rstResults2.Dispose()
                    adp_CreditVanAlbumTrack.Dispose()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a credit of kind "ALBUM" through the shared helper with this form as owner; the columns
    ''' and credits page are then refreshed as after a delete.
    ''' </summary>
    Private Sub tsmiAlbumCreditToevoegen_Click(sender As Object, e As EventArgs) Handles tsmiAlbumCreditToevoegen.Click

        Call subCreditAddToListview(lstvwAlbumCredits, lstAlbumCredits, Me, "ALBUM", True)
        Call subAdjustColumnWidthsOfListviews(lstvwAlbumCredits)
        Call OpmaakTabControl(tpgCredits.Name)

    End Sub

#End Region

#Region " Film/TV Info"

    ''' <summary>
    ''' Looks up the chosen film by title and type and stores its ID and year. The display text of
    ''' cbFilmType maps to a type code, and an unlisted or empty type keeps the default "FILM"; for
    ''' example "TV-serie" calls FilmInfoGetByDetails with "TVSERIE".
    ''' </summary>
    Private Sub cbFilmTitel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbFilmTitel.SelectedIndexChanged

        Dim strFilmType As String = "FILM"
        Dim film As class_FilmData = New class_FilmData

        ' An empty title leaves intFilmID, the year text and the edit button unchanged.
        If cbFilmTitel.Text.Length > 0 Then

            Select Case cbFilmType.Text
                Case "Film"
                    strFilmType = "FILM"
                Case "TV-serie"
                    strFilmType = "TVSERIE"
                Case "Musical"
                    strFilmType = "MUSICAL"
                Case "(Rock)opera"
                    strFilmType = "OPERA"
            End Select

            film = FilmInfoGetByDetails(cbFilmTitel.Text, strFilmType, pub_DB_Server_Type)

            intFilmID = film.intFilmID
            txtFilmJaar.Text = film.strFilmYear

            btnFilmEdit.Enabled = True

            Call OpmaakTabControl(tpgDetails.Name)
        End If

    End Sub

#End Region

#Region " Tab drag & drop"

    ''' <summary>
    ''' A drag starts only for the left button and only when a tab is selected with a non-empty
    ''' header rectangle; that page is kept in tpgDragNDrop.
    ''' </summary>
    Private Sub TabControl1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TabControl1.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If Not (TabControl1.SelectedTab Is Nothing) Then
                If Not TabControl1.GetTabRect(TabControl1.SelectedIndex).IsEmpty Then
                    tpgDragNDrop = TabControl1.SelectedTab
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' While dragging, a hand cursor shows over any other tab and the default cursor over the
    ''' dragged one; a point outside all tab headers counts as the last tab.
    ''' </summary>
    Private Sub TabControl1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TabControl1.MouseMove
        If Not IsNothing(tpgDragNDrop) Then
            Dim currentPos As TabPage = GetTabPageFromXY(e.X, e.Y, Me.TabControl1)

            If IsNothing(currentPos) Then
                currentPos = TabControl1.TabPages(TabControl1.TabPages.Count - 1)
            End If

            Dim currentTabRectangle As Drawing.Rectangle = Me.TabControl1.GetTabRect(Me.TabControl1.TabPages.IndexOf(currentPos))

            If Me.TabControl1.TabPages.IndexOf(currentPos) < Me.TabControl1.TabPages.IndexOf(tpgDragNDrop) Then
                Me.TabControl1.Cursor = Cursors.Hand
            ElseIf Me.TabControl1.TabPages.IndexOf(currentPos) > Me.TabControl1.TabPages.IndexOf(tpgDragNDrop) Then
                Me.TabControl1.Cursor = Cursors.Hand
            Else
                Me.TabControl1.Cursor = Cursors.Default
            End If

        End If

    End Sub

    ''' <summary>
    ''' Drops the dragged page next to the tab under the pointer, or at the end when no tab header
    ''' is under it.
    ''' </summary>
    Private Sub TabControl1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TabControl1.MouseUp
        Dim currentPos As TabPage = GetTabPageFromXY(e.X, e.Y, Me.TabControl1)

        Dim selectedTabRectangle As Drawing.Rectangle = Me.TabControl1.GetTabRect(Me.TabControl1.TabPages.IndexOf(Me.TabControl1.SelectedTab))

        If Not IsNothing(tpgDragNDrop) Then
            If IsNothing(currentPos) Then
                currentPos = TabControl1.TabPages(TabControl1.TabPages.Count - 1)
            End If

            ' Moving left: after Remove the target keeps its index, so inserting there puts the
            ' page just before it. Example: A,B,C with C dropped on A; Remove gives A,B, A is at
            ' 0, Insert at 0 gives C,A,B.
            If Me.TabControl1.TabPages.IndexOf(currentPos) < Me.TabControl1.TabPages.IndexOf(tpgDragNDrop) Then
                Me.TabControl1.TabPages.Remove(tpgDragNDrop)
                Me.TabControl1.TabPages.Insert(Me.TabControl1.TabPages.IndexOf(currentPos), tpgDragNDrop)
                Me.TabControl1.SelectedTab = tpgDragNDrop
            ElseIf Me.TabControl1.TabPages.IndexOf(currentPos) > Me.TabControl1.TabPages.IndexOf(tpgDragNDrop) Then
                Me.TabControl1.TabPages.Remove(tpgDragNDrop)
                Me.TabControl1.TabPages.Insert(Me.TabControl1.TabPages.IndexOf(currentPos) + 1, tpgDragNDrop)
                Me.TabControl1.SelectedTab = tpgDragNDrop
            End If

            ' Cleared on every drop, including a drop on the page itself, so MouseMove stays idle
            ' until the next MouseDown.
            tpgDragNDrop = Nothing

            Me.TabControl1.Cursor = Cursors.Default

            Me.TabControl1.Refresh()
        End If

    End Sub


#End Region

#Region "Star Rate"


    ''' <summary>
    ''' The event arguments are not used; the rating is read straight from the control's Value.
    ''' </summary>
    Private Sub srAlbum_ValueChanged(ByVal Value As Integer, ByVal UserChanged As Boolean) Handles srAlbum.ValueChanged

        intUserRating = CShort(srAlbum.Value)

        Call OpmaakTabControl(tpgDetails.Name)
    End Sub

#End Region

    ''' <summary>
    ''' The date and price fields only trigger OpmaakTabControl for the details page; their text is
    ''' not checked here.
    ''' </summary>
    Private Sub txtAanschafDatum_TextChanged(sender As Object, e As EventArgs) Handles txtAanschafDatum.TextChanged
        Call OpmaakTabControl(tpgDetails.Name)
    End Sub

    Private Sub txtOntvangstDatum_TextChanged(sender As Object, e As EventArgs) Handles txtOntvangstDatum.TextChanged
        Call OpmaakTabControl(tpgDetails.Name)
    End Sub

    Private Sub txtAanschafPrijs_TextChanged(sender As Object, e As EventArgs) Handles txtAanschafPrijs.TextChanged
        Call OpmaakTabControl(tpgDetails.Name)
    End Sub

End Class
