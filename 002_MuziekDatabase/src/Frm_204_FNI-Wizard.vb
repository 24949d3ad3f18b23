' Drives the back navigation of a multi-step wizard form and fills the in-memory track list
' lstOfTracks that the wizard works on. btnBack_Click treats strScenario as a stack of scenario
' codes. Stepping back usually pops the top, logs the new top into strScenarioFull, copies it into
' strScenarioX and swaps which group box in pnlStep1 is visible.
' subLocalInitalizeFNIWizardCompleteren merges the stored tracks of album intAlbumID into
' lstOfTracks, sorts them by disc and track, and seeds placeholders if the list ends up empty.
' subLocalInitalizeListFNIManualInput only appends placeholder tracks for the current medium type.
' Neither fill method clears lstOfTracks, so whatever the list already holds when they are called
' shapes the result.
Imports MuziekDatabase.MuziekDatabase
Imports MuziekDatabase.MuziekDatabase.Functions
Imports OfficePickers

Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Step 1 holds the group boxes that btnBack_Click cycles through; from step 2 the Back button
    ''' only returns to step 1.
    ''' </summary>
    Friend WithEvents pnlStep1 As System.Windows.Forms.Panel
    Friend WithEvents pnlStep2 As System.Windows.Forms.Panel

    Friend WithEvents gbAlbumOnlyOrAlbumWithTracks As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Mirrors the top entry of strScenario; btnBack_Click reassigns it after every pop.
    ''' </summary>
    Public Property strScenarioX As String

    ''' <summary>
    ''' In step 1 the blocks below are separate If statements checked in order. Each block reveals
    ''' only a box tested by an earlier block, so a box shown by one block is not stepped back again
    ''' in the same click; reordering the blocks would chain several steps into one click. Every pop
    ''' needs at least two entries in strScenario, because the new top is read right after RemoveAt.
    ''' </summary>
    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        If pnlStep1.Visible Then

            If gbTagsOrBNI.Visible Then
                ' Only C_0 pops here. With E_1 or E_2 on top the stack is left as is and only the
                ' visible box changes. Hiding gbTagsOrBNI in both cases keeps the second
                ' gbTagsOrBNI block further down from running as well.
                If strScenario.Item(strScenario.Count - 1) = "C_0" Then
                    strScenario.RemoveAt(strScenario.Count - 1)
                    strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                    strScenarioX = strScenario.Item(strScenario.Count - 1)
                    gbSelectAlbumType.Visible = True
                    gbTagsOrBNI.Visible = False
                ElseIf strScenario.Item(strScenario.Count - 1) = "E_1" Or strScenario.Item(strScenario.Count - 1) = "E_2" Then
                    gbSelectAlbum.Visible = True
                    gbTagsOrBNI.Visible = False
                End If
            End If

            If gbInCollection.Visible Then
                ' B_0 or B_0_1 on top leads back to album selection, and A_0 leads back to album
                ' type; any other top leaves gbInCollection showing.
                If strScenario.Item(strScenario.Count - 1) = "B_0" Or strScenario.Item(strScenario.Count - 1) = "B_0_1" Then
                    strScenario.RemoveAt(strScenario.Count - 1)
                    strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                    strScenarioX = strScenario.Item(strScenario.Count - 1)
                    gbSelectAlbum.Visible = True
                    gbInCollection.Visible = False
                ElseIf strScenario.Item(strScenario.Count - 1) = "A_0" Then
                    strScenario.RemoveAt(strScenario.Count - 1)
                    strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                    strScenarioX = strScenario.Item(strScenario.Count - 1)
                    gbSelectAlbumType.Visible = True
                    gbInCollection.Visible = False
                End If
            End If

            If gbDataSourceExternalOrManual.Visible Then
                ' B_5 and B_6 return to the album-type box without popping, so that code stays on
                ' the stack.
                If strScenario.Item(strScenario.Count - 1) = "B_5" Or strScenario.Item(strScenario.Count - 1) = "B_6" Then
                    gbSelectAlbumType.Visible = True
                    gbDataSourceExternalOrManual.Visible = False
                ElseIf strScenario.Item(strScenario.Count - 1) = "A_1" Or strScenario.Item(strScenario.Count - 1) = "A_2" Then
                    strScenario.RemoveAt(strScenario.Count - 1)
                    strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                    strScenarioX = strScenario.Item(strScenario.Count - 1)
                    gbInCollection.Visible = True
                    gbDataSourceExternalOrManual.Visible = False
                ElseIf strScenario.Item(strScenario.Count - 1) = "B_0" Then
                    strScenario.RemoveAt(strScenario.Count - 1)
                    strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                    strScenarioX = strScenario.Item(strScenario.Count - 1)
                    If strScenario.Item(strScenario.Count - 1) = "F_0" Then
                        gbSelectAlbum.Visible = True
                        gbDataSourceExternalOrManual.Visible = False
                    ElseIf strScenario.Item(strScenario.Count - 1) = "B_0_1" Then
                        gbInCollection.Visible = True
                        gbDataSourceExternalOrManual.Visible = False
                    End If
                End If
            End If

            If gbGetExternalData.Visible Then
                ' Pops whatever is on top, but switches boxes only when the exposed entry is A_2,
                ' B_0 or A_1.
                strScenario.RemoveAt(strScenario.Count - 1)
                strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                strScenarioX = strScenario.Item(strScenario.Count - 1)
                If strScenario.Item(strScenario.Count - 1) = "A_2" Or strScenario.Item(strScenario.Count - 1) = "B_0" Or strScenario.Item(strScenario.Count - 1) = "A_1" Then
                    gbDataSourceExternalOrManual.Visible = True
                    gbGetExternalData.Visible = False
                End If
            End If

            If gbTagsOrBNI.Visible Then
                ' Reached only when the earlier gbTagsOrBNI block left the box visible, that is
                ' when the top was not C_0, E_1 or E_2; the pop is taken before the new top is
                ' tested for F_0.
                strScenario.RemoveAt(strScenario.Count - 1)
                strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                strScenarioX = strScenario.Item(strScenario.Count - 1)
                If strScenario.Item(strScenario.Count - 1) = "F_0" Then
                    gbSelectAlbum.Visible = True
                    gbTagsOrBNI.Visible = False
                End If
            End If

            If gbSelectAudioFiles.Visible Then
                strScenario.RemoveAt(strScenario.Count - 1)
                strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                strScenarioX = strScenario.Item(strScenario.Count - 1)
                gbTagsOrBNI.Visible = True
                gbSelectAudioFiles.Visible = False
            End If

            If gbAlbumOnlyOrAlbumWithTracks.Visible Then
                ' A_3 goes back to fetching external data, and A_4 goes back to the
                ' external-or-manual choice.
                If strScenario.Item(strScenario.Count - 1) = "A_3" Then
                    strScenario.RemoveAt(strScenario.Count - 1)
                    strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                    strScenarioX = strScenario.Item(strScenario.Count - 1)
                    gbGetExternalData.Visible = True
                    gbAlbumOnlyOrAlbumWithTracks.Visible = False
                ElseIf strScenario.Item(strScenario.Count - 1) = "A_4" Then
                    strScenario.RemoveAt(strScenario.Count - 1)
                    strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                    strScenarioX = strScenario.Item(strScenario.Count - 1)
                    gbDataSourceExternalOrManual.Visible = True
                    gbAlbumOnlyOrAlbumWithTracks.Visible = False
                End If
            End If

            If gbSelectExpressMode.Visible Then
                ' The code on top picks the box that returns: A_5 gives the
                ' album-only-or-with-tracks choice, E_1, E_2, C_1 and C_2 give audio file
                ' selection, B_2 gives external data, and D_1 gives the in-collection question.
                If strScenario.Item(strScenario.Count - 1) = "A_5" Then
                    strScenario.RemoveAt(strScenario.Count - 1)
                    strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                    strScenarioX = strScenario.Item(strScenario.Count - 1)
                    gbAlbumOnlyOrAlbumWithTracks.Visible = True
                    gbSelectExpressMode.Visible = False
                ElseIf strScenario.Item(strScenario.Count - 1) = "E_1" Or strScenario.Item(strScenario.Count - 1) = "E_2" Then
                    strScenario.RemoveAt(strScenario.Count - 1)
                    strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                    strScenarioX = strScenario.Item(strScenario.Count - 1)
                    gbSelectAudioFiles.Visible = True
                    gbSelectExpressMode.Visible = False
                ElseIf strScenario.Item(strScenario.Count - 1) = "B_2" Then
                    strScenario.RemoveAt(strScenario.Count - 1)
                    strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                    strScenarioX = strScenario.Item(strScenario.Count - 1)
                    gbGetExternalData.Visible = True
                    gbSelectExpressMode.Visible = False
                ElseIf strScenario.Item(strScenario.Count - 1) = "C_2" Or strScenario.Item(strScenario.Count - 1) = "C_1" Then
                    strScenario.RemoveAt(strScenario.Count - 1)
                    strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                    strScenarioX = strScenario.Item(strScenario.Count - 1)
                    gbSelectAudioFiles.Visible = True
                    gbSelectExpressMode.Visible = False
                ElseIf strScenario.Item(strScenario.Count - 1) = "D_1" Then
                    strScenario.RemoveAt(strScenario.Count - 1)
                    strScenarioFull.Add(strScenario.Item(strScenario.Count - 1))
                    strScenarioX = strScenario.Item(strScenario.Count - 1)
                    gbInCollection.Visible = True
                    gbSelectExpressMode.Visible = False
                End If
            End If
        ElseIf pnlStep2.Visible Then

            ' Step 1 reappears with whichever box was last visible there; the scenario stack is
            ' not touched.
            pnlStep1.Visible = True
            pnlStep2.Visible = False


        End If
    End Sub

    ''' <summary>
    ''' Merges the stored tracks of album intAlbumID into lstOfTracks. A row whose disc and track
    ''' match an existing entry, or that meets a disc-0 track-0 entry, overwrites that entry in
    ''' place; any other row is appended. Example: the list holds disc 1 tracks 1 and 2 at indexes 0
    ''' and 1, and the rows are (1,1), (1,2), (1,3). (1,1) matches index 0. (1,2) matches index 1
    ''' and moves i to 1. (1,3) scans only index 1, finds no match and is appended at index 2.
    ''' </summary>
    Public Sub subLocalInitalizeFNIWizardCompleteren()

        'Setup a variable of type Data.DataSet.
        Dim strSQL As String
        Dim Reader As New qryOutputDataSet
        ' Lower bound of the backward scan. It is only ever raised to the index of a match, so
        ' entries before the last matched one are not searched again for later rows.
        Dim i As Short
        Dim blAddNewTrackToList As Boolean
        Dim subsq As classTextboxSuggestionListArtist

        ' The flag is set here and set again at the start of each row, so a row that does not
        ' match is added.
        blAddNewTrackToList = True


        ' Album artist and title are looked up only for a nonzero album ID.
        If intAlbumID <> 0 Then
            subsq = New classTextboxSuggestionListArtist
            subsq = ns_Functions.GetArtiestFromAlbumOrTrack(intAlbumID, pub_DB_Server_Type, "ALBUM")
            MyAlbumArtistData.strArtist = subsq.ARTIEST
            strAlbumTitel = ns_Functions.GetTitelFromAlbumOrTrack(intAlbumID, pub_DB_Server_Type, "ALBUM")
        End If


        ' The album ID is concatenated as a number. The ORDER BY delivers rows disc by disc and
        ' then track by track, and the merge loop's forward-moving lower bound i depends on that
        ' order.
        strSQL = "SELECT TBL_503.ALBUM_ID, TBL_503.TRACK_ID, TBL_101.ARTIEST, TBL_102.TITEL, TBL_503.TRACKNUMMER, " &
                        "TBL_503.DISC_OR_SIDE, TBL_503.HDA_BESTAND_LOCATIE, TBL_503.IS_HDA, TBL_503.HDA_BESTAND_NAAM " &
                        "FROM TBL_102 INNER JOIN (TBL_101 INNER JOIN TBL_503 ON TBL_101.ARTIEST_ID = TBL_503.ARTIEST_ID) On TBL_102.TITEL_ID = TBL_503.TITEL_ID " &
                        "WHERE TBL_503.ALBUM_ID = " & intAlbumID &
                        " ORDER BY TBL_503.DISC_OR_SIDE, TBL_503.TRACKNUMMER;"

        'Call Function qryGetDataSet to retrieve data.

        Reader = qryGetDataSet(strSQL, blConnectStatus, pub_DB_Server_Type, "Frm_204.subLocalInitalizeFNIWizardCompleteren")

        ' 0 is the success path and 1 flags a lost connection. For 2 and any other value,
        ' lstOfTracks only goes through the sort and the empty-list fallback below.
        Select Case Reader.intReturnvalue
            Case 0

                If Reader.dsResults.Tables(0).Rows.Count > 0 Then

                    'Assign the first Track in the list as the start point for a test for an equality "disc-tracknumber" 
                    i = 0

                    For Each drData As DataRow In Reader.dsResults.Tables(0).Rows

                        ' The flags are reset for each row. The scan runs from the end of the list
                        ' down to i; since it keeps going after a match, the lowest matching index
                        ' at or above i ends up in i. In effect a row is appended exactly when no
                        ' entry from i to the end matches it.
                        Dim intTrackIndex As Integer = 0
                        Dim blSameDiscAndTrackNumber As Boolean = False
                        blAddNewTrackToList = True

                        'we now loop through the collection from "bottom" to "top"
                        For x = lstOfTracks.Count - 1 To i Step -1

                            'check for equality of "disc-tracknumber" --> this is: in the Access database the record is already present

                            If (lstOfTracks(x).intDiscNumber = drData("DISC_OR_SIDE") And lstOfTracks(x).intTrackNumber = drData("TRACKNUMMER")) Or (lstOfTracks(x).intDiscNumber = 0 And lstOfTracks(x).intTrackNumber = 0) Then

                                'we now know the index of the record
                                i = x

                                'we now know that a replacement of the oject at index i is necessary, so we do NOT want to add a new track
                                '--> set blAddNewTrackToList to false and inform the system that we DID found the index
                                blAddNewTrackToList = False
                                ' Once this is set, the ElseIf below is skipped for the rest of
                                ' this row's scan, so a lower entry further down cannot switch
                                ' adding back on.
                                blSameDiscAndTrackNumber = True

                            ElseIf drData("TRACKNUMMER") > lstOfTracks(x).intTrackNumber And Not blSameDiscAndTrackNumber Then

                                'When the code comes here, it means that the for-next loop went until the record with the next higher track number as the one from the Access database was found. 
                                'If blAddNewTrackToList was not explicitly set to False, then this would mean that the for-next loop has not found it, implying that the record is not yet present in the memory collection

                                blAddNewTrackToList = True ' (indicating that we now want to add it to the memory list).

                            End If

                        Next x

                        ' Appended rows land at the end of the list, after i, so later rows in the
                        ' same pass can still match them.
                        If blAddNewTrackToList Then 'insert/replace

                            Dim x1 As New ClassFileNameImport

                            x1.intTrackID = drData("TRACK_ID")
                            x1.intDiscNumber = drData("DISC_OR_SIDE")
                            x1.intTrackNumber = drData("TRACKNUMMER")
                            x1.strArtiest = drData("ARTIEST")
                            x1.strTitel = drData("TITEL")
                            ' The key is disc times 100 plus track: disc 2, track 5 gives 205, and
                            ' disc 1, track 12 gives 112.
                            x1.intSortDiscAndTrackNumber = drData("DISC_OR_SIDE") * 100 + drData("TRACKNUMMER")
                            x1.blIsHDA = ns_Functions.NZ_str(drData("IS_HDA"), False)
                            x1.strAudioFilePath = ns_Functions.NZ_str(drData("HDA_BESTAND_LOCATIE"), "")
                            x1.strAudioFileName = ns_Functions.NZ_str(drData("HDA_BESTAND_NAAM"), "")

                            lstOfTracks.Add(x1)

                        Else

                            ' Fetches the entry found by the scan; its index was left in i.
                            Dim x1 As ClassFileNameImport = lstOfTracks(i)

                            With x1

                                .intTrackID = drData("TRACK_ID")
                                .intDiscNumber = drData("DISC_OR_SIDE")
                                .intTrackNumber = drData("TRACKNUMMER")
                                .strArtiest = drData("ARTIEST")
                                .strTitel = drData("TITEL")
                                .intSortDiscAndTrackNumber = drData("DISC_OR_SIDE") * 100 + drData("TRACKNUMMER")
                                .blIsHDA = ns_Functions.NZ_str(drData("IS_HDA"), False)
                                .strAudioFilePath = ns_Functions.NZ_str(drData("HDA_BESTAND_LOCATIE"), "")
                                .strAudioFileName = ns_Functions.NZ_str(drData("HDA_BESTAND_NAAM"), "")

                            End With

                            '######################################################
                            'Step 4 -->replace the old objec by the new one

                            intTrackIndex = lstOfTracks.IndexOf(x1) 'This should be your current position in the List.

                            ' Removing and re-inserting at the same index keeps the entry's
                            ' position; the sort after the loop orders the list anyway.
                            lstOfTracks.RemoveAt(intTrackIndex)

                            lstOfTracks.Insert(intTrackIndex, x1)

                            '######################################################


                        End If


                    Next drData

                End If

                ' The dataset is disposed only on the success path.
                Reader.dsResults.Dispose()

            Case 1
                blDatabaseConnectionLost = True

            Case 2

        End Select

        ' Orders by disc and then by track, comparing the fields directly rather than
        ' intSortDiscAndTrackNumber; for example, disc 1 track 12 sorts before disc 2 track 1.
        lstOfTracks.Sort(Function(x, y) If(x.intDiscNumber <> y.intDiscNumber, x.intDiscNumber.CompareTo(y.intDiscNumber), x.intTrackNumber.CompareTo(y.intTrackNumber)))

        ' Adds one track-1 placeholder per disc or side only when the list is still empty after
        ' the merge. With CountOfDiscsOrSides at 0 the loop runs no times and the list stays
        ' empty.
        If lstOfTracks.Count = 0 Then

            For i2 As Short = 1 To CShort(comMediumtype.CountOfDiscsOrSides)

                Dim x1 As New ClassFileNameImport

                x1.intTrackID = 0
                x1.intDiscNumber = CShort(i2)
                x1.intTrackNumber = 1
                x1.strArtiest = "Artiest"
                x1.strTitel = "Titel"
                x1.intSortDiscAndTrackNumber = i2 * 100 + 1
                x1.blIsHDA = False
                x1.strAudioFilePath = ""
                x1.strAudioFileName = ""

                lstOfTracks.Add(x1)


            Next

        End If

    End Sub

    ''' <summary>
    ''' Appends placeholder tracks for manual input without clearing lstOfTracks. Digital or
    ''' hard-disk media with more than one disc, and every analog medium, get one track-1 entry per
    ''' disc or side. Every other case, including a digital medium with a single disc, gets one
    ''' entry for disc 1.
    ''' </summary>
    Public Sub subLocalInitalizeListFNIManualInput()

        If (comMediumtype.Type = enumMediumType.Digitaal Or comMediumtype.Type = enumMediumType.Harddisk) And comMediumtype.CountOfDiscsOrSides > 1 Then

            For i As Short = 0 To CShort(comMediumtype.CountOfDiscsOrSides - 1)

                Dim x1 As New ClassFileNameImport

                x1.intTrackID = 0
                x1.intDiscNumber = CShort(i + 1)
                x1.intTrackNumber = 1
                x1.strArtiest = "Artiest"
                x1.strTitel = "Titel"
                x1.intSortDiscAndTrackNumber = (i + 1) * 100 + 1
                x1.blIsHDA = False
                x1.strAudioFilePath = ""
                x1.strAudioFileName = ""

                lstOfTracks.Add(x1)


            Next

        ElseIf comMediumtype.Type = enumMediumType.Analoog Then

            ' Analog media use the count as it stands: a count of 2 gives keys 101 and 201, and a
            ' count of 0 gives no entries at all.
            For i As Short = 0 To CShort(comMediumtype.CountOfDiscsOrSides - 1)

                Dim x1 As New ClassFileNameImport

                x1.intTrackID = 0
                x1.intDiscNumber = CShort(i + 1)
                x1.intTrackNumber = 1
                x1.strArtiest = "Artiest"
                x1.strTitel = "Titel"
                x1.intSortDiscAndTrackNumber = (i + 1) * 100 + 1
                x1.blIsHDA = False
                x1.strAudioFilePath = ""
                x1.strAudioFileName = ""

                lstOfTracks.Add(x1)

            Next

        Else

            Dim x1 As New ClassFileNameImport

            x1.intTrackID = 0
            x1.intDiscNumber = CShort(1)
            x1.intTrackNumber = 1
            x1.strArtiest = "Artiest"
            x1.strTitel = "Titel"
            ' 101 is disc 1, track 1, the same key the loops build with (i + 1) * 100 + 1.
            x1.intSortDiscAndTrackNumber = 101
            x1.blIsHDA = False
            x1.strAudioFilePath = ""
            x1.strAudioFileName = ""

            lstOfTracks.Add(x1)

        End If

    End Sub

End Class
