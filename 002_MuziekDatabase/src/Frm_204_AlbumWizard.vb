' Adds an album and its imported tracks to the database in one pass, and handles tab dragging and
' the album-information text toolbar. The pass first resolves or creates the album artist and
' title. In the new-album scenarios it creates the album record, then saves its images. For each
' track it resolves or creates the artist, title, genre, language and quality, then saves the
' track against the album ID. The last entry of strScenario decides which of these steps run and
' which summary appears. The tab handlers share tpgDragNDrop: mouse down sets it, mouse move reads
' it and mouse up clears it.
Imports System.Drawing.Text
Imports System.Math
Imports System.Threading
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Rebar
Imports MuziekDatabase.classCoverArtKF
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_204
    Inherits Form

    ''' <summary>
    ''' Returns True when the album step ran, even if no tracks were saved. Returns False when the
    ''' user declines the duplicate prompt or a genre ID is missing. Both this form and Frm_000 show
    ''' a wait cursor, which is reset to an arrow on every exit path.
    ''' </summary>
    Public Function funcLocalExpressMode() As Boolean

        Me.Cursor = Cursors.WaitCursor

        Frm_000.Cursor = Cursors.WaitCursor

        pnlResultExpressMode.Visible = True
        lblResultExpressMode.Text = ""

        prgbExpressMode.Minimum = 0
        ' One progress step for the album and one per track. For example, 10 tracks give a maximum
        ' of 11. Skipped tracks do not advance the bar, so it can stop short of the maximum.
        prgbExpressMode.Maximum = (lstOfTracks.Count + 1)
        prgbExpressMode.Value = 0

        Dim blAddAlbum As Boolean
        Dim blAlbumAdded As Boolean

        ' Both the artist genre and the track genre must be set (non-zero), because new artists
        ' and their genres are built from them. Otherwise the else branch raises error 30270 and
        ' nothing is written.
        If intGlobalHDA_ArtiestGenreID <> 0 And intGlobalHDA_TrackGenreID <> 0 Then

            ' Fills the track list from the completion or manual-input source before any database
            ' work. Other data methods use lstOfTracks as it already is.
            If blWizardCompleteren = True Then
                Call subLocalInitalizeFNIWizardCompleteren()
            Else
                If blGetDataMethodIsManual = True Then
                    Call subLocalInitalizeListFNIManualInput()
                End If
            End If

            ' A name that is present but not yet in the database becomes a new artist with ID 0
            ' and the global artist genre. The album takes that genre and no language. An empty
            ' name also takes the lookup branch below.
            If Len(MyAlbumArtistData.strArtist) > 0 And ModDatabaseActions.funcCheckArtistExistence(MyAlbumArtistData.strArtist, pub_DB_Server_Type) = 0 Then
                'Maak een nieuwe artiest aan
                MyAlbumArtistData.intArtistID = 0
                MyAlbumArtistData.intGenreID = intGlobalHDA_ArtiestGenreID

                intAlbumGenreID = intGlobalHDA_ArtiestGenreID
                intAlbumTaalID = 0
            Else
                Dim myArtistData As New classTextboxSuggestionListArtist
                myArtistData = GetArtistID(MyAlbumArtistData.strArtist, pub_DB_Server_Type)
                MyAlbumArtistData.intArtistID = myArtistData.ARTIEST_ID

                'en haal dan de default gegevens op
                Dim myAttributes As New class_ArtistDefaultAttributes
                myAttributes = ModDatabaseActions.funcGetArtistDefaultAttributes(MyAlbumArtistData.intArtistID, "")
                intAlbumGenreID = myAttributes.intGenreID
                ' When the artist defaults carry no language, intAlbumTaalID is left as it was
                ' rather than reset to 0.
                If IsNothing(myAttributes.intTaalID) = False Then intAlbumTaalID = myAttributes.intTaalID
            End If
            Dim myTitelData As New classTextboxSuggestionListTitle
            ' The lookup uses the raw title. Only a missing, non-empty title is cleaned: brackets
            ' removed, cut to 100 characters, and converted by the album-title setting. The
            ' cleaned title is then created.
            myTitelData = GetTitleID(strAlbumTitel, pub_DB_Server_Type)
            If Len(strAlbumTitel) > 0 And myTitelData.TITEL_ID = 0 Then
                'Maak een nieuwe titel aan.
                strAlbumTitel = DoDeleteHaakje(strAlbumTitel)
                strAlbumTitel = ReturnMaxLengte(strAlbumTitel, 100)
                strAlbumTitel = DoTekstConversie(strAlbumTitel, intGlobalTxtConvert_Album_Title)
                intAlbumTitelID = funcCreateTitle(strAlbumTitel)
            Else
                intAlbumTitelID = myTitelData.TITEL_ID
            End If

            ' A True result is treated as "album with this artist and title already exists", which
            ' triggers the yes/no question below.
            blAddAlbum = CheckAlbum(MyAlbumArtistData.intArtistID, intAlbumTitelID, intAlbumID, pub_DB_Server_Type)

            ' The current scenario is always the last entry of strScenario. Only A_10, C_3, C_5
            ' and D_2 ask about duplicates; D_3 and every other scenario proceed as if the answer
            ' were yes.
            If blAddAlbum = True And (strScenario.Item(strScenario.Count - 1) = "A_10" Or strScenario.Item(strScenario.Count - 1) = "C_3" Or strScenario.Item(strScenario.Count - 1) = "C_5" Or strScenario.Item(strScenario.Count - 1) = "D_2") Then
                ' The arrow cursor is shown only while the dialog is open, and the wait cursor is
                ' restored after the answer.
                Me.Cursor = Cursors.Arrow
                Frm_000.Cursor = Cursors.Arrow
                If CustomMessagebox(Me.Text, Me, "Er bestaat al een album in je database met dezelfde artiest en titel. Doorgaan met toevoegen?", enumButtonType.TypeYesNo, enumIconType.TypeQuestion) = True Then
                    blAddAlbum = True
                Else
                    blAddAlbum = False
                End If
                Me.Cursor = Cursors.WaitCursor
                Frm_000.Cursor = Cursors.WaitCursor
            Else
                blAddAlbum = True
            End If

            If blAddAlbum = True Then

                lblResultExpressMode.Text = "Toevoegen album ..."
                lblResultExpressMode.Refresh()

                ' Only these five scenarios create the artist and album records. In the others,
                ' tracks are added to whatever album intAlbumID already holds.
                If strScenario.Item(strScenario.Count - 1) = "A_10" Or strScenario.Item(strScenario.Count - 1) = "C_3" Or strScenario.Item(strScenario.Count - 1) = "C_5" Or strScenario.Item(strScenario.Count - 1) = "D_2" Or strScenario.Item(strScenario.Count - 1) = "D_3" Then

                    MyAlbumArtistData.strState = "NIET_GECONTROLEERD"
                    ModDatabaseActions.funcArtistCreate(MyAlbumArtistData)

                    'Indien details toevoegen en een Discogs-album geselecteerd, voeg dan de Discogs-release toe aan de Discogs-tabel en kopieer de Discogs-cover
                    If strScenario.Item(strScenario.Count - 1) = "D_3" Then
                        ' For D_3 without a Discogs ID, the next free ID is the highest DISCOGS_ID
                        ' in TBL_502 plus one; a maximum of 41 gives 42. The synchronisation call
                        ' returns the table index that is kept for later use.
                        If IsNothing(intDiscogsID) OrElse intDiscogsID = 0 Then intDiscogsID = GetMax("DISCOGS_ID", "TBL_502", "") + 1
                        intDiscogsTableIndex = funcSynchronizeWithDiscogs(intDiscogsTableIndex, intDiscogsID, intDiscogsReleaseCode, intDiscogsFolderID, intDiscogsInstanceID, True, False, "UPDATE", Me)
                    Else
                        If IsNothing(intDiscogsID) Then intDiscogsID = 0
                    End If

                    ' The returned album ID is needed by the image save and by every track save
                    ' that follows, so this call must precede them. A missing language becomes 0
                    ' through NZ_int.
                    intAlbumID = ns_Functions.DoSaveAlbumGegevens(intAlbumTitelID, MyAlbumArtistData.intArtistID, intAlbumGenreID, False, False, True, False, False, False, False, False, False, comMediumtype.ID, intMediumNummer, Nothing, 0, 0, 0, "", "", "", "", 0, "", 0, "", NZ_int(intAlbumTaalID, 0), "", 0, intDiscogsID, "", blAlbumIsHDA, strHDAPath)

                End If

                ' The image collection is built first, then the Discogs images are added, and only
                ' then is it saved under the album ID. Reordering these calls would save an
                ' incomplete collection.
                Call subLocalGetAlbumImageCollection(True)

                Call subLocalAddDiscogsImagesToImageCollection(False)

                Call subSaveAlbumImageCollection(intAlbumID, caicX)

                lblResultExpressMode.Text = "Album toegevoegd!"
                lblResultExpressMode.Refresh()

                ' This is the album's own step on the progress bar.
                prgbExpressMode.Value = prgbExpressMode.Value + 1

                intCountOfTracksAdded = 0
                Dim intTurnNumber As Int16 = 1

                ' These are declared outside the loop, so a value left from one track carries into
                ' the next unless it is reassigned.
                Dim intGenreID As Integer
                Dim intTaalID As Integer
                Dim intQualityID As Integer

                For Each objFNI As ClassFileNameImport In lstOfTracks

                    ' A track with no language text keeps intTaalID from the previous track. Empty
                    ' text resets it to 0, and an unknown language is created on the fly.
                    If IsNothing(objFNI.strTaal) = False Then
                        If objFNI.strTaal.Length > 0 Then
                            Dim myTaal As New classTextboxSuggestionListLanguage
                            myTaal = GetLanguageID(objFNI.strTaal, pub_DB_Server_Type)
                            If myTaal.LANGUAGE_ID = 0 Then
                                intTaalID = funcCreateLanguage(objFNI.strTaal)
                            Else
                                intTaalID = myTaal.LANGUAGE_ID
                            End If
                        Else
                            intTaalID = 0
                        End If
                    End If

                    ' Unlike language, a missing quality resets to 0, and an empty one also
                    ' resets to 0.
                    If IsNothing(objFNI.strKwaliteit) = False Then
                        If objFNI.strKwaliteit.Length > 0 Then
                            Dim myQuality As New classTextboxSuggestionListQuality
                            myQuality = GetQualityID(objFNI.strKwaliteit, pub_DB_Server_Type)
                            If myQuality.QUALITY_ID = 0 Then
                                intQualityID = funcCreateQuality(objFNI.strKwaliteit)
                            Else
                                intQualityID = myQuality.QUALITY_ID
                            End If
                        Else
                            intQualityID = 0
                        End If
                    Else
                        intQualityID = 0
                    End If

                    ' Comparing an integer with Nothing tests against 0. Tracks without a track
                    ' number are skipped entirely.
                    If objFNI.intTrackNumber <> Nothing Then

                        ' Only tracks without an existing track ID are saved. Tracks that already
                        ' have one are neither counted nor shown on the progress bar.
                        If objFNI.intTrackID = Nothing Then

                            Dim myArtistInput As New class_ArtistData
                            myArtistInput.strArtist = objFNI.strArtiest
                            myArtistInput.intGenreID = intGlobalHDA_ArtiestGenreID
                            myArtistInput.strState = "NIET_GECONTROLEERD"

                            Dim strTitel As String = objFNI.strTitel
                            ' The disc number is what is passed to the save as the turn value.
                            Dim intTurn As Int16 = objFNI.intDiscNumber

                            ' A new track artist gets the global track genre. Its ID is read back
                            ' from myArtistInput after funcArtistCreate has run.
                            If Len(myArtistInput.strArtist) > 0 And ModDatabaseActions.funcCheckArtistExistence(myArtistInput.strArtist, pub_DB_Server_Type) = 0 Then
                                'Maak een nieuwe artiest aan
                                intTrackArtiestID = 0
                                intGenreID = intGlobalHDA_TrackGenreID
                                ModDatabaseActions.funcArtistCreate(myArtistInput)
                                intTrackArtiestID = myArtistInput.intArtistID
                            Else
                                Dim myArtistData As New classTextboxSuggestionListArtist
                                myArtistData = GetArtistID(myArtistInput.strArtist, pub_DB_Server_Type)
                                intTrackArtiestID = myArtistData.ARTIEST_ID

                                ' An existing artist is mapped to its alias target before its
                                ' defaults are read. The genre and language therefore come from
                                ' the resolved artist.
                                intTrackArtiestID = GetAliasArtiestID(intTrackArtiestID, pub_DB_Server_Type)

                                'en haal dan de default gegevens op
                                Dim myAttributes As New class_ArtistDefaultAttributes
                                myAttributes = ModDatabaseActions.funcGetArtistDefaultAttributes(intTrackArtiestID, "")
                                intGenreID = myAttributes.intGenreID
                                ' The artist's default language only fills in when the track
                                ' itself supplied none (intTaalID still 0).
                                If IsNothing(myAttributes.intTaalID) = False And intTaalID = Nothing Then
                                    intTaalID = myAttributes.intTaalID
                                End If
                            End If

                            ' A genre named on the track overrides the artist genre. An unknown
                            ' name is stripped of brackets, cut to 50 characters, written back
                            ' into the track object, and then created.
                            If IsNothing(objFNI.strGenre) = False Then
                                If objFNI.strGenre.Length > 0 Then
                                    Dim myGenre As New classTextboxSuggestionListGenre
                                    myGenre = GetGenreID(objFNI.strGenre, 0, pub_DB_Server_Type)
                                    If myGenre.GENRE_ID <> 0 Then
                                        intGenreID = myGenre.GENRE_ID
                                    Else
                                        objFNI.strGenre = ReturnMaxLengte(DoDeleteHaakje(objFNI.strGenre), 50)
                                        intGenreID = funcCreateGenre(objFNI.strGenre)
                                    End If
                                End If
                            End If

                            ' Same create-or-reuse rule as the album title, but the new title is
                            ' converted with the track-title setting.
                            myTitelData = New classTextboxSuggestionListTitle
                            myTitelData = GetTitleID(strTitel, pub_DB_Server_Type)
                            If Len(strTitel) > 0 And myTitelData.TITEL_ID = 0 Then
                                'Maak een nieuwe titel aan.
                                strTitel = DoDeleteHaakje(strTitel)
                                strTitel = ReturnMaxLengte(strTitel, 100)
                                strTitel = DoTekstConversie(strTitel, intGlobalTxtConvert_Track_Title)
                                intTrackTitelID = funcCreateTitle(strTitel)
                            Else
                                intTrackTitelID = myTitelData.TITEL_ID
                            End If

                            ' The duration string is converted to an integer before saving, and
                            ' the returned track ID replaces intTrackID.
                            intTrackID = ns_Functions.DoSaveTrackGegevens(intTrackArtiestID, intTrackTitelID, intAlbumID, comMediumtype.ID, intMediumNummer, objFNI.intTrackNumber, objFNI.strJaar, 0, intGenreID, ConvertTrackDurationFromStringToInteger(objFNI.strTrackTijd), objFNI.strTrackInfo, Nothing, intTurn, False, False, False, Nothing, Nothing, "", False, "", True, intQualityID, 0, "", False, False, False, False, "", "", False, False, False, False, False, False, objFNI.blIsHDA, objFNI.strAudioFilePath, objFNI.strAudioFileName, intTaalID, Nothing, 0, 0, 0, "")

                            intCountOfTracksAdded += 1
                            ' The total shown is the full list count, including tracks skipped
                            ' above. "Track 3 van 5" can therefore end with fewer than 5 added.
                            lblResultExpressMode.Text = "Track " & intCountOfTracksAdded & " van " & lstOfTracks.Count & " toegevoegd!"
                            lblResultExpressMode.Refresh()

                            prgbExpressMode.Value = prgbExpressMode.Value + 1
                            intTurnNumber = intTurnNumber + 1

                            ' A 250 ms wait per saved track that keeps pumping messages, so the
                            ' label and progress bar repaint between tracks. Twelve tracks add at
                            ' least three seconds. Other form events can be handled during this
                            ' pause.
                            Dim Timer As New Stopwatch()
                            Timer.Start()
                            Do Until Timer.ElapsedMilliseconds >= 250
                                Application.DoEvents()
                            Loop

                        End If

                    End If

                Next

                ' Set even when every track was skipped, because success here means the album step
                ' ran.
                blAlbumAdded = True

            Else
                blAlbumAdded = False
            End If

            Me.Cursor = Cursors.Arrow

            Frm_000.Cursor = Cursors.Arrow

        Else
            Me.Cursor = Cursors.Arrow

            Frm_000.Cursor = Cursors.Arrow
            Call ErrorHandling(30270, Me.Text, Me, "")
            blAlbumAdded = False
        End If
        ' The progress bar is hidden on both the success and error paths.
        prgbExpressMode.Visible = False


        ' Album-creating scenarios report the album plus the track count. When the album was not
        ' added, the failure text appears only if the panel is tagged "NOK"; otherwise the label
        ' keeps its last text.
        If strScenario.Item(strScenario.Count - 1) = "A_10" Or strScenario.Item(strScenario.Count - 1) = "C_3" Or strScenario.Item(strScenario.Count - 1) = "C_5" Or strScenario.Item(strScenario.Count - 1) = "D_2" Or strScenario.Item(strScenario.Count - 1) = "D_3" Then
            If blAlbumAdded = True Then
                lblResultExpressMode.Text = "Het album en " & intCountOfTracksAdded & " tracks zijn toegevoegd!"
            ElseIf pnlResultExpressMode.Tag = "NOK" Then
                lblResultExpressMode.Text = "Het album is niet toegevoegd!"
            End If
        ElseIf strScenario.Item(strScenario.Count - 1) = "B_4" Or strScenario.Item(strScenario.Count - 1) = "E_4" Or strScenario.Item(strScenario.Count - 1) = "E_6" Then
            Select Case intCountOfTracksAdded
                Case Is = 0
                    lblResultExpressMode.Text = "Er zijn geen tracks toegevoegd aan het album!"
                Case Is = 1
                    lblResultExpressMode.Text = "Het album is aangevuld met " & intCountOfTracksAdded & " track!"
                Case Is > 1
                    lblResultExpressMode.Text = "Het album is aangevuld met " & intCountOfTracksAdded & " tracks!"
            End Select
        End If

        ' The wizard ends here. Cancel and Back disappear, and Next takes Cancel's position with
        ' the label "Sluiten".
        btnCancel.Visible = False
        btnBack.Visible = False
        btnNext.Left = btnCancel.Left
        btnNext.Text = "Sluiten"

        prgbProgress.Visible = False

        Return blAlbumAdded

    End Function

    ''' <summary>
    ''' Each change re-applies the formatting of the track details tab page.
    ''' </summary>
    Private Sub chkTrack4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTrack4.CheckedChanged
        Call OpmaakTabControlTrack(tpgDetails.Name)
    End Sub

    Private Sub chkTrack5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTrack5.CheckedChanged
        Call OpmaakTabControlTrack(tpgDetails.Name)
    End Sub

    ''' <summary>
    ''' Records the selected tab as the one being dragged. The drag does not start when there is no
    ''' selected tab or its header rectangle is empty.
    ''' </summary>
    Private Sub TabControlAlbum_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControlAlbum.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim tpg As TabPage = TabControlAlbum.SelectedTab
            If tpg Is Nothing OrElse TabControlAlbum.GetTabRect(TabControlAlbum.SelectedIndex).IsEmpty Then Exit Sub
            tpgDragNDrop = TabControlAlbum.SelectedTab 'On left click, sets the current tab to be dragged.
        End If
    End Sub

    Private Sub TabControlTrack_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControlTrack.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim tpg As TabPage = TabControlTrack.SelectedTab
            If tpg Is Nothing OrElse TabControlTrack.GetTabRect(TabControlTrack.SelectedIndex).IsEmpty Then Exit Sub
            tpgDragNDrop = TabControlTrack.SelectedTab 'On left click, sets the current tab to be dragged.
        End If
    End Sub

    ''' <summary>
    ''' Runs only while a drag is in progress. With the cursor outside any tab header, the last tab
    ''' counts as the target. The hand cursor means a move would happen; the default cursor means
    ''' the target is the dragged tab itself.
    ''' </summary>
    Private Sub TabControlAlbum_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControlAlbum.MouseMove
        If IsNothing(tpgDragNDrop) = False Then
            'An item has been picked up for dragging
            Dim tpgMover As TabPage = ns_Functions.GetTabPageFromXY(e.X, e.Y, TabControlAlbum)
            'Which tab are we hovering?
            If IsNothing(tpgMover) Then 'When no tab is found (cursor hovering where there are no tabs)
                tpgMover = TabControlAlbum.TabPages.Item(TabControlAlbum.TabPages.Count - 1)
            End If
            Dim t As Rectangle = TabControlAlbum.GetTabRect(TabControlAlbum.TabPages.IndexOf(tpgMover))
            'The rectangular area that represents the given tab. Used for positioning of a DragImage.
            If TabControlAlbum.TabPages.IndexOf(tpgMover) < TabControlAlbum.TabPages.IndexOf(tpgDragNDrop) Then
                TabControlAlbum.Cursor = Cursors.Hand 'Making the cursor look prettier. Can be done with images too.
            ElseIf TabControlAlbum.TabPages.IndexOf(tpgMover) > TabControlAlbum.TabPages.IndexOf(tpgDragNDrop) Then
                TabControlAlbum.Cursor = Cursors.Hand
            Else
                TabControlAlbum.Cursor = Cursors.Default
            End If
        End If
    End Sub

    Private Sub TabControlTrack_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControlTrack.MouseMove
        If IsNothing(tpgDragNDrop) = False Then
            'An item has been picked up for dragging
            Dim tpgMover As TabPage = ns_Functions.GetTabPageFromXY(e.X, e.Y, TabControlTrack)
            'Which tab are we hovering?
            If IsNothing(tpgMover) Then 'When no tab is found (cursor hovering where there are no tabs)
                tpgMover = TabControlTrack.TabPages.Item(TabControlTrack.TabPages.Count - 1)
            End If
            Dim t As Rectangle = TabControlTrack.GetTabRect(TabControlTrack.TabPages.IndexOf(tpgMover))
            'The rectangular area that represents the given tab. Used for positioning of a DragImage.
            If TabControlTrack.TabPages.IndexOf(tpgMover) < TabControlTrack.TabPages.IndexOf(tpgDragNDrop) Then
                TabControlTrack.Cursor = Cursors.Hand 'Making the cursor look prettier. Can be done with images too.
            ElseIf TabControlTrack.TabPages.IndexOf(tpgMover) > TabControlTrack.TabPages.IndexOf(tpgDragNDrop) Then
                TabControlTrack.Cursor = Cursors.Hand
            Else
                TabControlTrack.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moving left, the tab is inserted at the target's index: with A B C D, dropping D on B gives
    ''' A D B C. Moving right, removal shifts the target down by one, so it is inserted after the
    ''' target: dropping B on D gives A C D B. Dropping a tab on itself only ends the drag.
    ''' </summary>
    Private Sub TabControlAlbum_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControlAlbum.MouseUp
        Dim tpgMover As TabPage = ns_Functions.GetTabPageFromXY(e.X, e.Y, TabControlAlbum)
        'Which tab are we hovering?
        Dim t As Rectangle = TabControlAlbum.GetTabRect(TabControlAlbum.TabPages.IndexOf(TabControlAlbum.SelectedTab))

        ' Without a pending drag from MouseDown, a mouse up does nothing.
        If IsNothing(tpgDragNDrop) = False Then
            If IsNothing(tpgMover) Then 'When no tab is found (cursor hovering where there are no tabs)
                tpgMover = TabControlAlbum.TabPages.Item(TabControlAlbum.TabPages.Count - 1)
            End If
            If TabControlAlbum.TabPages.IndexOf(tpgMover) < TabControlAlbum.TabPages.IndexOf(tpgDragNDrop) Then
                TabControlAlbum.TabPages.Remove(tpgDragNDrop) 'Remove tab being dragged
                TabControlAlbum.TabPages.Insert(TabControlAlbum.TabPages.IndexOf(tpgMover), tpgDragNDrop) 'Insert the item to the given index
                TabControlAlbum.SelectedTab = tpgDragNDrop
            ElseIf TabControlAlbum.TabPages.IndexOf(tpgMover) > TabControlAlbum.TabPages.IndexOf(tpgDragNDrop) Then
                TabControlAlbum.TabPages.Remove(tpgDragNDrop)
                TabControlAlbum.TabPages.Insert(TabControlAlbum.TabPages.IndexOf(tpgMover) + 1, tpgDragNDrop)
                TabControlAlbum.SelectedTab = tpgDragNDrop
            End If
            tpgDragNDrop = Nothing 'Dropped so we no longer need this.
            TabControlAlbum.Cursor = Cursors.Default 'Back to normal.
            TabControlAlbum.Refresh() 'Invalidate tab area rectangle with a repaint instruction.
        End If

    End Sub

    ''' <summary>
    ''' Same reordering rules as the album tab control, and tpgDragNDrop is the same shared field.
    ''' </summary>
    Private Sub TabControlTrack_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControlTrack.MouseUp
        Dim tpgMover As TabPage = ns_Functions.GetTabPageFromXY(e.X, e.Y, TabControlTrack)
        'Which tab are we hovering?
        Dim t As Rectangle = TabControlTrack.GetTabRect(TabControlTrack.TabPages.IndexOf(TabControlTrack.SelectedTab))

        If IsNothing(tpgDragNDrop) = False Then
            If IsNothing(tpgMover) Then 'When no tab is found (cursor hovering where there are no tabs)
                tpgMover = TabControlTrack.TabPages.Item(TabControlTrack.TabPages.Count - 1)
            End If
            If TabControlTrack.TabPages.IndexOf(tpgMover) < TabControlTrack.TabPages.IndexOf(tpgDragNDrop) Then
                TabControlTrack.TabPages.Remove(tpgDragNDrop) 'Remove tab being dragged
                TabControlTrack.TabPages.Insert(TabControlTrack.TabPages.IndexOf(tpgMover), tpgDragNDrop) 'Insert the item to the given index
                TabControlTrack.SelectedTab = tpgDragNDrop
            ElseIf TabControlTrack.TabPages.IndexOf(tpgMover) > TabControlTrack.TabPages.IndexOf(tpgDragNDrop) Then
                TabControlTrack.TabPages.Remove(tpgDragNDrop)
                TabControlTrack.TabPages.Insert(TabControlTrack.TabPages.IndexOf(tpgMover) + 1, tpgDragNDrop)
                TabControlTrack.SelectedTab = tpgDragNDrop
            End If
            tpgDragNDrop = Nothing 'Dropped so we no longer need this.
            TabControlTrack.Cursor = Cursors.Default 'Back to normal.
            TabControlTrack.Refresh() 'Invalidate tab area rectangle with a repaint instruction.
        End If

    End Sub

    ''' <summary>
    ''' Stores the new star rating for later saving and refreshes the album details tab formatting.
    ''' </summary>
    Private Sub srAlbum_ValueChanged(ByVal Value As Integer, ByVal UserChanged As Boolean) Handles srAlbum.ValueChanged
        intUserRatingAlbum = srAlbum.Value
        Call OpmaakTabControlAlbum(tpgAlbumDetails.Name)
    End Sub

    ''' <summary>
    ''' Stores the track rating and refreshes the track details tab formatting.
    ''' </summary>
    Private Sub srTrack_ValueChanged(ByVal Value As Integer, ByVal UserChanged As Boolean) Handles srTrack.ValueChanged
        intUserRatingTrack = srTrack.Value
        Call OpmaakTabControlTrack(tpgDetails.Name)
    End Sub

    ''' <summary>
    ''' Each edit of these text boxes refreshes the formatting of its details tab page.
    ''' </summary>
    Private Sub txtTrackIntro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTrackIntro.TextChanged
        Call OpmaakTabControlTrack(tpgDetails.Name)
    End Sub

    Private Sub txtTrackEinde_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTrackEinde.TextChanged
        Call OpmaakTabControlTrack(tpgDetails.Name)
    End Sub

    Private Sub txtAlbumAanschafDatum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlbumAanschafDatum.TextChanged
        Call OpmaakTabControlAlbum(tpgAlbumDetails.Name)
    End Sub
    Private Sub txtAlbumOntvangstDatum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlbumOntvangstDatum.TextChanged
        Call OpmaakTabControlAlbum(tpgAlbumDetails.Name)
    End Sub

    Private Sub txtAlbumAanschafPrijs_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlbumAanschafPrijs.TextChanged
        Call OpmaakTabControlAlbum(tpgAlbumDetails.Name)
    End Sub

    ''' <summary>
    ''' Applies the chosen font name, with the current size box value, to the selected text. The
    ''' returned RTF replaces the whole content of the box.
    ''' </summary>
    Private Sub tscbAlbumFont_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscbAlbumFont.DropDownClosed
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        Dim sngFontSize As Single
        ' An empty size box means 8 pt. Text that is not a number also means 8 pt.
        If Len(tscbAlbumFontSize.Text) = 0 Then
            sngFontSize = 8
        ElseIf Single.TryParse(tscbAlbumFontSize.Text, sngFontSize) = False Then
            sngFontSize = 8
        End If
        rtxtAlbumInformatie.Rtf = funcRTFChangeFontOfSelectedText(rtxtAlbumInformatie, tscbAlbumFont.Text, sngFontSize)
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow
    End Sub

    Private Sub tscbAlbumFontSize_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscbAlbumFontSize.DropDownClosed
        Me.Cursor = Cursors.WaitCursor
        Frm_000.Cursor = Cursors.WaitCursor
        Dim sngFontSize As Single

        ' Same 8 pt fallback as the font-name handler. Here the size changes and the font name is
        ' taken from the font box.
        If Len(tscbAlbumFontSize.Text) = 0 Then
            sngFontSize = 8
        ElseIf Single.TryParse(tscbAlbumFontSize.Text, sngFontSize) = False Then
            sngFontSize = 8
        End If
        rtxtAlbumInformatie.Rtf = funcRTFChangeFontOfSelectedText(rtxtAlbumInformatie, tscbAlbumFont.Text, sngFontSize)
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' The colour is applied directly to the current selection, without rebuilding the RTF.
    ''' </summary>
    Private Sub tscpAlbum_SelectedColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tscpAlbum.SelectedColorChanged
        rtxtAlbumInformatie.SelectionColor = tscpAlbum.Color
    End Sub

    ''' <summary>
    ''' The button and the size text are passed along with a mode string that selects which style is
    ''' toggled.
    ''' </summary>
    Private Sub tsbAlbumBold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAlbumBold.Click
        Call DoRTFChangeFontStyle(rtxtAlbumInformatie, tsbAlbumBold, tscbAlbumFontSize.Text, "ToBold")
    End Sub

    Private Sub tsbAlbumItalic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAlbumItalic.Click
        Call DoRTFChangeFontStyle(rtxtAlbumInformatie, tsbAlbumItalic, tscbAlbumFontSize.Text, "ToItalic")
    End Sub

    Private Sub tsbAlbumUnderline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAlbumUnderline.Click
        Call DoRTFChangeFontStyle(rtxtAlbumInformatie, tsbAlbumUnderline, tscbAlbumFontSize.Text, "ToUnderline")
    End Sub

    Private Sub tsbAlbumBullets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbAlbumBullets.Click
        ' A 20-pixel bullet indent is set before toggling, so newly bulleted text always uses that
        ' indent.
        rtxtAlbumInformatie.BulletIndent = 20
        If rtxtAlbumInformatie.SelectionBullet = False Then
            rtxtAlbumInformatie.SelectionBullet = True
        Else
            rtxtAlbumInformatie.SelectionBullet = False
        End If
    End Sub

    ''' <summary>
    ''' Cut and copy use the rich text box's own clipboard support.
    ''' </summary>
    Private Sub tsbAlbumCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAlbumCut.Click
        rtxtAlbumInformatie.Cut()
    End Sub

    Private Sub tsbAlbumCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAlbumCopy.Click
        rtxtAlbumInformatie.Copy()
    End Sub

    ''' <summary>
    ''' Paste goes through subLocalDoPasteText instead of the box's built-in Paste.
    ''' </summary>
    Private Sub tsbAlbumPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAlbumPaste.Click
        Call subLocalDoPasteText(rtxtAlbumInformatie)
    End Sub

End Class
