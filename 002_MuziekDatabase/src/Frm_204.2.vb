' Handles closing of the album form, Frm_204. It chooses between three outcomes: undoing
' everything the form wrote to the database, a plain confirmed close, or an accepted close. When
' the dialog was not accepted and the wizard is not complete, the user must confirm first. The
' album's track sound records, track and album credit collections, tracks, album row and images
' are then deleted children first, with one path per database server type, and Discogs is
' synchronised in DELETE mode. Every close that goes ahead saves window geometry and tab order,
' then hides and disposes the form. Declining a confirmation sets e.Cancel so the form stays open.
Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Album key used in every SELECT, DELETE and UPDATE of the undo path, and written into the
    ''' close log.
    ''' </summary>
    Private intAlbumID As Integer
    ''' <summary>
    ''' Selects the close path when the dialog was not accepted: False undoes the album after
    ''' confirmation, True only asks whether to close.
    ''' </summary>
    Private blWizardCompleteren As Boolean
    Private intDiscogsTableIndex As Integer
    ''' <summary>
    ''' Nullable Discogs key; the undo path sets it to 0 before handing it to
    ''' funcSynchronizeWithDiscogs.
    ''' </summary>
    Private intDiscogsID As Integer?
    Private intDiscogsReleaseCode As Integer
    Private intDiscogsFolderID As Integer
    Private intDiscogsInstanceID As Integer
    ''' <summary>
    ''' Mapped to the in-collection and wanted flags that funcSynchronizeWithDiscogs receives when
    ''' the album is undone.
    ''' </summary>
    Private dsCurrentDiscogsState As enumDiscogsState
    ''' <summary>
    ''' Used only by the MDB undo path to delete the album's TBL_041 rows; the MySQL path finds them
    ''' through a join on TBL_502 instead.
    ''' </summary>
    Private intImageCollectionID As Integer
    ''' <summary>
    ''' Compared with "Album toevoegen" and "Album aanvullen" to choose the mode text of the close
    ''' log; any other title writes no log line.
    ''' </summary>
    Private strFormTitle As String
    ''' <summary>
    ''' Cast to Frm_501 on an accepted close in scenarios D_2 and D_3, so in those scenarios the
    ''' calling form must be a Frm_501.
    ''' </summary>
    Private frmCallingForm As Form
    ''' <summary>
    ''' Only the last entry is read on an accepted close, so the list must hold at least one entry
    ''' by then, or Item(Count - 1) throws.
    ''' </summary>
    Private strScenario As List(Of String)
    ''' <summary>
    ''' Joined with ";" into the Flow part of the close log.
    ''' </summary>
    Private strScenarioFull As List(Of String)

    ''' <summary>
    ''' Its tab page order is saved on every close that is not cancelled.
    ''' </summary>
    Friend WithEvents TabControlTrack As TabControl

    ''' <summary>
    ''' Runs for every close attempt, whatever triggered it; setting e.Cancel keeps the form open,
    ''' and all other paths dispose the form from inside this handler.
    ''' </summary>
    Private Sub Frm_204_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim strSQL As String
        Dim blIsInCollection As Boolean
        Dim blIsWanted As Boolean

        ' There is no Case Else, so any other state leaves both flags at their default False, the
        ' same result as Unknown.
        Select Case dsCurrentDiscogsState
            Case enumDiscogsState.Unknown
                blIsInCollection = False
                blIsWanted = False
            Case enumDiscogsState.InCollection
                blIsInCollection = True
                blIsWanted = False
            Case enumDiscogsState.Wanted
                blIsInCollection = False
                blIsWanted = True
        End Select

        Dim blHasDiscogsIDInAlbum As Boolean = False
        Dim blHasDiscogsIDInTrack As Boolean = False

        ' Any result other than OK, including Cancel or None from the title-bar close button,
        ' takes the confirmation route.
        If Not Me.DialogResult = Windows.Forms.DialogResult.OK Then
            ' The prompt asks whether to close and undo everything; only a Yes answer starts the
            ' deletes below.
            If blWizardCompleteren = False Then
                If CustomMessagebox(Me.Text, Me, "Weet je zeker dat je dit formulier wil sluiten en alles ongedaan wil maken?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                    ' definieer Me.Text als de titel van deze messagebox,
                    ' toon vraag-pictogram,
                    ' toon boodschap met knoppen: Ja en Nee

                    strSQL = "SELECT TBL_503.TRACK_ID, TBL_503.SOUND_ID " &
                             "FROM TBL_503 " &
                             "WHERE TBL_503.ALBUM_ID = " & intAlbumID

                    ' First pass: detach and delete the sound records of every track of the album.
                    ' The same SELECT and loop are repeated per server type because each needs its
                    ' own adapter class and connection.
                    If Mod_variabelen.pub_DB_Server_Type = "MDB" Then
                        Dim dtaTracks As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, Mod_variabelen.pub_MDB_DatabaseVerbinding)
                        Dim dstTracks As DataSet = New DataSet
                        ' The DataSet is new, so Tables(0) is the table this Fill creates,
                        ' whatever name is passed.
                        dtaTracks.Fill(dstTracks, "TBL_CREDITVERZAMELING_ID")

                        ' An album without tracks yields zero rows, and the loop is skipped.
                        If dstTracks.Tables(0).Rows.Count > 0 Then
                            For Each row As DataRow In dstTracks.Tables(0).Rows

                                'Verwijder alle records in TBL_029
                                strSQL = "DELETE TBL_029.* " &
                                         "FROM TBL_029 " &
                                         "WHERE TBL_029.SOUND_ID = " & NZ_int(row.Item("SOUND_ID"), 0)
                                ' The third argument names this handler as the caller for
                                ' qryRunSQL; the server type chooses which connection it uses.
                                qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")

                                ' Clears the track's link after its TBL_029 rows are gone, so the
                                ' track no longer points at deleted sound data.
                                strSQL = "UPDATE TBL_503 " &
                                         "SET TBL_503.SOUND_ID = NULL " &
                                         "WHERE TBL_503.TRACK_ID = " & row.Item("TRACK_ID")
                                qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")
                            Next
                        End If

                        dstTracks.Dispose()
                        dtaTracks.Dispose()

                    ElseIf Mod_variabelen.pub_DB_Server_Type = "MySQL" Then
                        ' MySQL branch of the first pass; it issues the same statements as the MDB
                        ' branch through the MySQL adapter.
                        Dim dtaTracks As MySql.Data.MySqlClient.MySqlDataAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter(strSQL, Mod_variabelen.pub_MySQL_DatabaseVerbinding)
                        Dim dstTracks As DataSet = New DataSet
                        dtaTracks.Fill(dstTracks, "TBL_503_CREDITVERZAMELING_ID")

                        If dstTracks.Tables(0).Rows.Count > 0 Then
                            For Each row As DataRow In dstTracks.Tables(0).Rows

                                'Verwijder alle records in TBL_029
                                strSQL = "DELETE TBL_029.* " &
                                         "FROM TBL_029 " &
                                         "WHERE TBL_029.SOUND_ID = " & NZ_int(row.Item("SOUND_ID"), 0)
                                qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")

                                strSQL = "UPDATE TBL_503 " &
                                         "SET TBL_503.SOUND_ID = NULL " &
                                         "WHERE TBL_503.TRACK_ID = " & row.Item("TRACK_ID")
                                qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")
                            Next
                        End If

                        dstTracks.Dispose()
                        dtaTracks.Dispose()

                    End If


                    'Verwijder records in verschillende tabellen
                    strSQL = "SELECT TBL_503.TRACK_ID, TBL_503.CREDITVERZAMELING_ID, TBL_503.ALBUM_ID " &
                             "FROM TBL_503 " &
                             "WHERE TBL_503.ALBUM_ID = " & intAlbumID

                    ' Second pass, per server type: remove track credits, the tracks, album
                    ' credits, the album and its images, always deleting link rows before the rows
                    ' they point at.
                    If Mod_variabelen.pub_DB_Server_Type = "MDB" Then
                        Dim dtaTracks As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, Mod_variabelen.pub_MDB_DatabaseVerbinding)
                        Dim dstTracks As DataSet = New DataSet
                        dtaTracks.Fill(dstTracks, "TBL_CREDITVERZAMELING_ID")


                        If dstTracks.Tables(0).Rows.Count > 0 Then
                            For Each row As DataRow In dstTracks.Tables(0).Rows

                                ' The credit IDs are read into dstCreditID before the TBL_033
                                ' links are deleted, because afterwards they could no longer be
                                ' found through the collection ID.
                                strSQL = "SELECT TBL_033.CREDIT_VERZAMELING_ID, TBL_033.CREDIT_ID " &
                                         "FROM TBL_033 " &
                                         "WHERE TBL_033.CREDIT_VERZAMELING_ID = " & NZ_int(row.Item("CREDITVERZAMELING_ID"), 0)
                                Dim dtaCreditID As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, pub_MDB_DatabaseVerbinding)
                                Dim dstCreditID As DataSet = New DataSet
                                dtaCreditID.Fill(dstCreditID, "TBL_CREDIT_ID")

                                'Verwijder eerst de koppeling naar de verzameling in TBL_503
                                strSQL = "DELETE TBL_033.* " &
                                         "FROM TBL_033 " &
                                         "WHERE TBL_033.CREDIT_VERZAMELING_ID = " & NZ_int(row.Item("CREDITVERZAMELING_ID"), 0)
                                ' A track whose CREDITVERZAMELING_ID is null gets the fallback 0
                                ' from NZ_int, so the statement becomes "WHERE
                                ' TBL_033.CREDIT_VERZAMELING_ID = 0".
                                qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")

                                strSQL = "UPDATE TBL_503 " &
                                         "SET TBL_503.CREDITVERZAMELING_ID = Null " &
                                         "WHERE TBL_503.TRACK_ID = " & row.Item("TRACK_ID")
                                qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")

                                ' Deletes the TBL_034 rows of each credit ID saved before the link
                                ' rows were removed; a collection with no credits skips this loop.
                                For Each rsc As DataRow In dstCreditID.Tables(0).Rows

                                    strSQL = "DELETE TBL_034.* " &
                                             "FROM TBL_034 " &
                                             "WHERE TBL_034.CREDIT_ID = " & rsc.Item("CREDIT_ID")
                                    qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")
                                Next
                            Next
                        End If
                        dstTracks.Dispose()

                        ' Tracks are deleted only after their sound, credit and collection links
                        ' have been cleared in the loops above.
                        strSQL = "DELETE TBL_503.* " &
                                 "FROM TBL_503 " &
                                 "WHERE TBL_503.ALBUM_ID = " & intAlbumID
                        qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")

                        ' Album-level credits use the same pattern as the track credits: read the
                        ' IDs, delete the TBL_031 links, clear the album's link, then delete the
                        ' TBL_032 rows per credit.
                        strSQL = "SELECT TBL_502.CREDIT_VERZAMELING_ID " &
                                 "FROM TBL_502 " &
                                 "WHERE TBL_502.ALBUM_ID = " & intAlbumID

                        Dim dtaAlbumCredit As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, pub_MDB_DatabaseVerbinding)
                        Dim dstAlbumCredit As DataSet = New DataSet
                        dtaAlbumCredit.Fill(dstAlbumCredit, "TBL_ALBUM_CREDITVERZAMELING_ID")

                        If dstAlbumCredit.Tables(0).Rows.Count > 0 Then
                            For Each raw As DataRow In dstAlbumCredit.Tables(0).Rows

                                ' As with the tracks, credit IDs are captured before their TBL_031
                                ' link rows are deleted.
                                strSQL = "SELECT TBL_031.CREDIT_VERZAMELING_ID, TBL_031.CREDIT_ID " &
                                         "FROM TBL_031 " &
                                         "WHERE TBL_031.CREDIT_VERZAMELING_ID = " & NZ_int(raw.Item("CREDIT_VERZAMELING_ID"), 0)
                                Dim dtaCreditID As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, pub_MDB_DatabaseVerbinding)
                                Dim dstCreditID As DataSet = New DataSet
                                dtaCreditID.Fill(dstCreditID, "TBL_CREDIT_ID")

                                'Verwijder eerst de koppeling naar de verzameling
                                strSQL = "DELETE TBL_031.* " &
                                         "FROM TBL_031 " &
                                         "WHERE TBL_031.CREDIT_VERZAMELING_ID = " & NZ_int(raw.Item("CREDIT_VERZAMELING_ID"), 0)
                                qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")

                                strSQL = "UPDATE TBL_502 " &
                                         "SET TBL_502.CREDIT_VERZAMELING_ID = Null " &
                                         "WHERE TBL_502.ALBUM_ID = " & intAlbumID
                                qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")

                                For Each rsc As DataRow In dstCreditID.Tables(0).Rows

                                    ' Deletes the TBL_032 rows of each credit ID read before the
                                    ' TBL_031 links were removed.
                                    strSQL = "DELETE TBL_032.* " &
                                                 "FROM TBL_032 " &
                                                 "WHERE TBL_032.CREDIT_ID = " & rsc.Item("CREDIT_ID")
                                    qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")
                                Next
                                dstCreditID.Dispose()

                            Next
                        End If
                        dstAlbumCredit.Dispose()

                        ' The album row goes after its credit collection has been emptied and
                        ' unlinked.
                        strSQL = "DELETE TBL_502.* " &
                                 "FROM TBL_502 " &
                                 "WHERE TBL_502.ALBUM_ID = " & intAlbumID
                        qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")

                        strSQL = "UPDATE TBL_502 " &
                                 "SET TBL_502.DISCOGS_ID = NULL " &
                                 "WHERE TBL_502.ALBUM_ID = " & intAlbumID
                        qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")

                        ' The MDB path deletes images by the form's stored collection ID,
                        ' independent of TBL_502, so this can run after the album row is gone.
                        strSQL = "DELETE TBL_041.* " &
                                 "FROM TBL_041 " &
                                 "WHERE TBL_041.IMAGE_COLLECTION_ID = " & intImageCollectionID
                        qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")

                        ' Reset values
                        intDiscogsID = 0
                        ' The index is set to 0 and then replaced by the return value of the
                        ' DELETE synchronisation. The call receives the collection and wanted
                        ' flags from the Select Case at the top.
                        intDiscogsTableIndex = 0
                        intDiscogsTableIndex = funcSynchronizeWithDiscogs(intDiscogsTableIndex, intDiscogsID, intDiscogsReleaseCode, intDiscogsFolderID, intDiscogsInstanceID, blIsInCollection, blIsWanted, "DELETE", Me)



                        ' Geometry is stored together with host name and Windows user, so it is
                        ' kept per machine and per user.
                        subSaveFormPositionAndSize(Name, Top, Left, Width, Height, strHostnameCurrentSystem, strWindowsUser, WindowState.ToString)

                        ' Saves the page order of both tab controls before the form is disposed.
                        Call DoSaveArtiestTabPagesOrder(Name, False, TabControlAlbum)
                        Call DoSaveArtiestTabPagesOrder(Name, False, TabControlTrack)

                        ' Hide, minimise, then Dispose. The same three steps end every close path
                        ' that is not cancelled.
                        Me.Hide()
                        Me.WindowState = FormWindowState.Minimized
                        Me.Dispose()

                    ElseIf Mod_variabelen.pub_DB_Server_Type = "MySQL" Then
                        ' strSQL still holds the track SELECT built before the MDB/MySQL split, so
                        ' both branches read the same rows.
                        Dim dtaTracks As MySql.Data.MySqlClient.MySqlDataAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter(strSQL, Mod_variabelen.pub_MySQL_DatabaseVerbinding)
                        Dim dstTracks As DataSet = New DataSet
                        dtaTracks.Fill(dstTracks, "TBL_503_CREDITVERZAMELING_ID")

                        If dstTracks.Tables(0).Rows.Count > 0 Then
                            For Each row As DataRow In dstTracks.Tables(0).Rows

                                strSQL = "SELECT TBL_033.CREDIT_VERZAMELING_ID, TBL_033.CREDIT_ID " &
                                         "FROM TBL_033 " &
                                         "WHERE TBL_033.CREDIT_VERZAMELING_ID = " & NZ_int(row.Item("CREDITVERZAMELING_ID"), 0)
                                Dim dtaCreditID As MySql.Data.MySqlClient.MySqlDataAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter(strSQL, pub_MySQL_DatabaseVerbinding)
                                Dim dstCreditID As DataSet = New DataSet
                                dtaCreditID.Fill(dstCreditID, "TBL_CREDIT_ID")

                                'Verwijder eerst de koppeling naar de verzameling in TBL_503
                                strSQL = "DELETE TBL_033.* " &
                                         "FROM TBL_033 " &
                                         "WHERE TBL_033.CREDIT_VERZAMELING_ID = " & NZ_int(row.Item("CREDITVERZAMELING_ID"), 0)
                                qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")

                                strSQL = "UPDATE TBL_503 " &
                                         "SET TBL_503.CREDITVERZAMELING_ID = Null " &
                                         "WHERE TBL_503.TRACK_ID = " & row.Item("TRACK_ID")
                                qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")

                                For Each rsc As DataRow In dstCreditID.Tables(0).Rows

                                    strSQL = "DELETE TBL_034.* " &
                                             "FROM TBL_034 " &
                                             "WHERE TBL_034.CREDIT_ID = " & rsc.Item("CREDIT_ID")
                                    qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")
                                Next
                            Next
                        End If
                        dstTracks.Dispose()
                        ' Only the reference to the adapter is dropped here; the DataSet is
                        ' disposed on the line above.
                        dtaTracks = Nothing


                        strSQL = "DELETE TBL_503.* " &
                                 "FROM TBL_503 " &
                                 "WHERE TBL_503.ALBUM_ID = " & intAlbumID
                        qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")

                        strSQL = "SELECT TBL_502.CREDIT_VERZAMELING_ID " &
                                 "FROM TBL_502 " &
                                 "WHERE TBL_502.ALBUM_ID = " & intAlbumID
                        Dim dtaAlbumCredit As MySql.Data.MySqlClient.MySqlDataAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter(strSQL, pub_MySQL_DatabaseVerbinding)
                        Dim dstAlbumCredit As DataSet = New DataSet
                        dtaAlbumCredit.Fill(dstAlbumCredit, "TBL_502_CREDITVERZAMELING_ID")

                        If dstAlbumCredit.Tables(0).Rows.Count > 0 Then
                            For Each raw As DataRow In dstAlbumCredit.Tables(0).Rows

                                strSQL = "SELECT TBL_031.CREDIT_VERZAMELING_ID, TBL_031.CREDIT_ID " &
                                         "FROM TBL_031 " &
                                         "WHERE TBL_031.CREDIT_VERZAMELING_ID = " & NZ_int(raw.Item("CREDIT_VERZAMELING_ID"), 0)
                                Dim dtaCreditID As MySql.Data.MySqlClient.MySqlDataAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter(strSQL, pub_MySQL_DatabaseVerbinding)
                                Dim dstCreditID As DataSet = New DataSet
                                dtaCreditID.Fill(dstCreditID, "TBL_CREDIT_ID")

                                'Verwijder eerst de koppeling naar de verzameling
                                strSQL = "DELETE TBL_031.* " &
                                         "FROM TBL_031 " &
                                         "WHERE TBL_031.CREDIT_VERZAMELING_ID = " & NZ_int(raw.Item("CREDIT_VERZAMELING_ID"), 0)
                                qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")


                                strSQL = "UPDATE TBL_502 " &
                                         "SET TBL_502.CREDIT_VERZAMELING_ID = Null " &
                                         "WHERE TBL_502.ALBUM_ID = " & intAlbumID
                                qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")

                                For Each rsc As DataRow In dstCreditID.Tables(0).Rows

                                    strSQL = "DELETE TBL_032.* " &
                                             "FROM TBL_032 " &
                                             "WHERE TBL_032.CREDIT_ID = " & rsc.Item("CREDIT_ID")
                                    qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")
                                Next
                                dstCreditID.Dispose()

                            Next
                        End If
                        dstAlbumCredit.Dispose()


                        ' Images are located through a join on TBL_502, so this delete must run
                        ' before the TBL_502 row is deleted below, or the join would match
                        ' nothing.
                        strSQL = "DELETE TBL_041.* " &
                                 "FROM TBL_041 INNER JOIN TBL_502 ON TBL_041.IMAGE_COLLECTION_ID = TBL_502.IMAGE_COLLECTION_ID " &
                                 "WHERE TBL_502.ALBUM_ID = " & intAlbumID
                        qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")

                        strSQL = "DELETE TBL_502.* " &
                                 "FROM TBL_502 " &
                                 "WHERE TBL_502.ALBUM_ID = " & intAlbumID
                        qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")

                        strSQL = "UPDATE TBL_502 " &
                                 "SET TBL_502.DISCOGS_ID = NULL " &
                                 "WHERE TBL_502.ALBUM_ID = " & intAlbumID
                        qryRunSQL(strSQL, Mod_variabelen.pub_DB_Server_Type, "Frm_204.FormClosing")

                        ' Reset values
                        intDiscogsID = 0
                        intDiscogsTableIndex = 0
                        ' Same Discogs DELETE synchronisation as in the MDB branch, with the ID
                        ' and index reset to 0 first.
                        intDiscogsTableIndex = funcSynchronizeWithDiscogs(intDiscogsTableIndex, intDiscogsID, intDiscogsReleaseCode, intDiscogsFolderID, intDiscogsInstanceID, blIsInCollection, blIsWanted, "DELETE", Me)

                        subSaveFormPositionAndSize(Name, Top, Left, Width, Height, strHostnameCurrentSystem, strWindowsUser, WindowState.ToString)

                        Call DoSaveArtiestTabPagesOrder(Name, False, TabControlAlbum)
                        Call DoSaveArtiestTabPagesOrder(Name, False, TabControlTrack)

                        Me.Hide()
                        Me.WindowState = FormWindowState.Minimized
                        Me.Dispose()
                    Else
                        ' Reached when the server type is neither "MDB" nor "MySQL": nothing is
                        ' deleted and the close is cancelled.
                        e.Cancel = True
                    End If
                Else
                    ' The user answered No to the undo question, so nothing is deleted and the
                    ' form stays open.
                    e.Cancel = True
                End If

            Else
                ' The wizard is complete, so the data is kept and the close needs only a Yes
                ' answer.
                If CustomMessagebox(Me.Text, Me, "Weet je zeker dat je dit formulier wilt sluiten?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                    subSaveFormPositionAndSize(Name, Top, Left, Width, Height, strHostnameCurrentSystem, strWindowsUser, WindowState.ToString)

                    Call DoSaveArtiestTabPagesOrder(Name, False, TabControlAlbum)
                    Call DoSaveArtiestTabPagesOrder(Name, False, TabControlTrack)

                    Me.Hide()
                    Me.WindowState = FormWindowState.Minimized
                    Me.Dispose()
                Else
                    ' The user answered No, so the form stays open.
                    e.Cancel = True
                End If
            End If

        Else
            ' Accepted close: in scenarios D_2 and D_3, the last step recorded, the calling
            ' Frm_501 is told to refresh this album in real time.
            If strScenario.Item(strScenario.Count - 1) = "D_2" Or strScenario.Item(strScenario.Count - 1) = "D_3" Then
                Dim frmFormToUpdate As Frm_501 = frmCallingForm
                frmFormToUpdate.subLocalRealTimeUpdate(intAlbumID)
            End If

            ' An accepted close never asks for confirmation and never deletes anything; it only
            ' saves layout and disposes.
            subSaveFormPositionAndSize(Name, Top, Left, Width, Height, strHostnameCurrentSystem, strWindowsUser, WindowState.ToString)

            Call DoSaveArtiestTabPagesOrder(Name, False, TabControlAlbum)
            Call DoSaveArtiestTabPagesOrder(Name, False, TabControlTrack)

            Me.Hide()
            Me.WindowState = FormWindowState.Minimized
            Me.Dispose()
        End If

        ' Logging runs after the form has been disposed and uses only fields of this instance.
        ' Example: title "Album toevoegen", album 12 and scenario steps A_1 and D_2 give "Mode:
        ' add album, ALBUM_ID = 12; DialogResult = 'OK'; Flow: A_1;D_2.".
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            If strFormTitle = "Album toevoegen" Then
                WriteToLog("", "Frm_204.FormClosing", 0, "Mode: add album, ALBUM_ID = " & intAlbumID & "; DialogResult = 'OK'; Flow: " & Join(strScenarioFull.ToArray(), ";") & ".", False)
            ElseIf strFormTitle = "Album aanvullen" Then
                WriteToLog("", "Frm_204.FormClosing", 0, "Mode: complete album, ALBUM_ID = " & intAlbumID & "; DialogResult = 'OK'; Flow: " & Join(strScenarioFull.ToArray(), ";") & ".", False)
            End If
        ElseIf Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
            ' A cancelled close is logged with the same fields as an accepted one. A DialogResult
            ' of None, such as after the title-bar close button, matches neither branch and writes
            ' no log line.
            If strFormTitle = "Album toevoegen" Then
                WriteToLog("", "Frm_204.FormClosing", 0, "Mode: add album, ALBUM_ID = " & intAlbumID & "; DialogResult = 'Cancel'; Flow: " & Join(strScenarioFull.ToArray(), ";") & ".", False)
            ElseIf strFormTitle = "Album aanvullen" Then
                WriteToLog("", "Frm_204.FormClosing", 0, "Mode: complete album, ALBUM_ID = " & intAlbumID & "; DialogResult = 'Cancel'; Flow: " & Join(strScenarioFull.ToArray(), ";") & ".", False)
            End If
        End If

    End Sub

End Class
