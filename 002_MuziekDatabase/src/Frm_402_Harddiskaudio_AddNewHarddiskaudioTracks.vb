' Runs the final stage of importing hard-disk audio tracks. When the progress panel becomes
' visible, a fixed sequence loads the existing artists, titles, genres, versions, languages and
' qualities. It then matches every working track against them, collects the values that are still
' unknown, inserts those, and finally updates and inserts the tracks themselves. The
' funcLocalGetNew* functions share one pattern: look up each track's value in an existing list,
' copy the stored ID and name onto the track on a hit, and otherwise add the value once to a list
' of new entries whose ID is 0. btnCancelOrNext_Click moves the wizard by hiding the current panel
' and showing the next one, so the import starts when pnlProgress is shown and ends by showing
' pnlSummaryTracks. The steps share form-level lists and the detail progress bar pgbr1, which each
' step resets for its own range.
Imports System.IO
Imports System.Management

Imports MySql
Imports MySql.Data
Imports MySql.Data.MySqlClient

Imports MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_402
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fires on both show and hide, but only the show path does work; the cursor reset at the end
    ''' runs in both cases. Setting pnlProgress.Visible to False near the end re-enters this handler
    ''' with Visible false, which restores the cursors.
    ''' </summary>
    Private Sub pnlProgress_VisibleChanged(sender As Object, e As EventArgs) Handles pnlProgress.VisibleChanged
        If pnlProgress.Visible Then

            ' Reset before Start so the duration logged at the end covers only this run.
            swY.Reset()
            swY.Start()

            Me.Cursor = Cursors.WaitCursor
            Frm_000.Cursor = Cursors.WaitCursor


            System.Threading.Thread.Sleep(50)

            ' Both navigation buttons are hidden while the blocking steps run;
            ' btnCancelOrNext_Click has no action for the progress state in any case.
            btnBack.Visible = False
            btnCancelOrNext.Visible = False

            ' pgbTotal tracks the overall steps: 22 PerformStep calls follow from a start value of
            ' 1. The bar therefore reaches Maximum at the 21st call, and the last call leaves it
            ' at 22.
            pgbTotal.Minimum = 0
            pgbTotal.Value = 1
            pgbTotal.Step = 1
            pgbTotal.Maximum = 22

            ' With an empty working list nothing is loaded or written, but the panel still
            ' switches to the summary and the run is still logged.
            If MyHDAListWorking.Count > 0 Then

                ' Every step follows the same rhythm: set the status text, pause, and refresh the
                ' label so it repaints during blocking work. It then runs the step with pgbr1 as
                ' the detail bar and advances pgbTotal.
                lblVoortgang.Text = "Lijst van bestaande artiesten wordt samengesteld ..."
                subLocalPause(250)
                lblVoortgang.Refresh()
                ' The six lists of existing records loaded in these first steps are the lookup
                ' tables that the funcLocalGetNew* functions match against, so they must be filled
                ' before any matching starts.
                subLocalPopulateListOfArtists(MyArtistList, pgbr1)
                pgbTotal.PerformStep()

                lblVoortgang.Text = "Lijst van bestaande titels wordt samengesteld ..."
                subLocalPause(250)
                lblVoortgang.Refresh()
                subLocalPopulateListOfTitles(MyTitleList, pgbr1)
                pgbTotal.PerformStep()

                lblVoortgang.Text = "Lijst van bestaande genres wordt samengesteld ..."
                subLocalPause(250)
                lblVoortgang.Refresh()
                subLocalPopulateListOfGenres(MyGenreList, pgbr1)
                pgbTotal.PerformStep()

                lblVoortgang.Text = "Lijst van bestaande uitvoeringen wordt samengesteld ..."
                subLocalPause(250)
                lblVoortgang.Refresh()
                subLocalPopulateListOfVersions(MyVersionList, pgbr1)
                pgbTotal.PerformStep()

                lblVoortgang.Text = "Lijst van bestaande talen wordt samengesteld ..."
                subLocalPause(250)
                lblVoortgang.Refresh()
                subLocalPopulateListOfLanguages(MyTaalList, pgbr1)
                pgbTotal.PerformStep()

                lblVoortgang.Text = "Lijst van bestaande kwaliteiten wordt samengesteld ..."
                subLocalPause(250)
                lblVoortgang.Refresh()
                subLocalPopulateListOfQualities(MyKwaliteitList, pgbr1)
                pgbTotal.PerformStep()

                lblVoortgang.Text = "Bijwerken van track-taal op basis van artiest-taal ..."
                subLocalPause(250)
                lblVoortgang.Refresh()
                ' Runs before the new-language pass, so the track languages derived from artists
                ' are the ones later matched against existing languages.
                subLocalSettrackLanguageToNativeArtistLanguage(MyHDAListWorking, pgbr1)
                pgbTotal.PerformStep()

                ' The medium type ID is obtained before any insert and stored in a form field, not
                ' in a local variable.
                intHarddiskMediumtypeID = funcAddMediumTypeHDA(Me)


                lblVoortgang.Text = "Bepalen welke artiesten toegevoegd moeten worden ..."
                '======================================================================================
                subLocalPause(250)
                lblVoortgang.Refresh()

                ' Besides returning the unknown artists, this pass writes the ID, name, verified
                ' flag and language of known artists onto the tracks. That is a second reason it
                ' must come before funcLocalGetNewLanguages.
                myNewArtistList = funcLocalGetNewArtists(MyHDAListWorking, MyArtistList, pgbr1)

                pgbTotal.PerformStep()
                pgbTotal.Invalidate()


                lblVoortgang.Text = "Bepalen welke titels toegevoegd moeten worden ..."
                '======================================================================================
                subLocalPause(250)
                lblVoortgang.Refresh()

                myNewTitleList = funcLocalGetNewTitles(MyHDAListWorking, MyTitleList, pgbr1)

                pgbTotal.PerformStep()
                pgbTotal.Invalidate()

                lblVoortgang.Text = "Bepalen welke genres toegevoegd moeten worden ..."
                '======================================================================================
                subLocalPause(250)
                lblVoortgang.Refresh()

                ' intGlobalHDA_TrackGenreID becomes the genre ID of tracks whose genre is unknown
                ' and is not taken up as a new genre.
                myNewGenreList = funcLocalGetNewGenres(MyHDAListWorking, MyGenreList, intGlobalHDA_TrackGenreID, pgbr1)

                pgbTotal.PerformStep()
                pgbTotal.Invalidate()

                lblVoortgang.Text = "Bepalen welke talen toegevoegd moeten worden ..."
                '======================================================================================
                subLocalPause(250)
                lblVoortgang.Refresh()

                myNewTaalList = funcLocalGetNewLanguages(MyHDAListWorking, MyTaalList, pgbr1)

                pgbTotal.PerformStep()
                pgbTotal.Invalidate()

                lblVoortgang.Text = "Bepalen welke kwaliteiten toegevoegd moeten worden ..."
                '======================================================================================
                subLocalPause(250)
                lblVoortgang.Refresh()

                myNewKwaliteitList = funcLocalGetNewQualities(MyHDAListWorking, MyKwaliteitList, pgbr1)

                pgbTotal.PerformStep()
                pgbTotal.Invalidate()

                lblVoortgang.Text = "Bepalen welke uitvoeringen toegevoegd moeten worden ..."
                '======================================================================================
                subLocalPause(250)
                lblVoortgang.Refresh()

                MyNewVersionList = funcLocalGetNewVersions(MyHDAListWorking, MyVersionList, pgbr1)

                pgbTotal.PerformStep()
                pgbTotal.Invalidate()


                lblVoortgang.Text = "Toevoegen nieuwe genres aan de database ..."
                '======================================================================================
                subLocalPause(250)
                lblVoortgang.Refresh()

                ' New genres are inserted before the new-artist update, because the new artists
                ' were created with GENRE_ID 0 and subLocalUpdateMyNewArtistList receives both the
                ' existing and the new genre lists.
                subLocalAddNewGenre(myNewGenreList, pgbr1)

                pgbTotal.PerformStep()
                pgbTotal.Invalidate()

                lblVoortgang.Text = "Bijwerken nieuwe artiesten met nieuwe genre ..."
                '======================================================================================
                subLocalPause(250)
                lblVoortgang.Refresh()
                subLocalUpdateMyNewArtistList(myNewArtistList, MyGenreList, myNewGenreList, pgbr1)

                pgbTotal.PerformStep()
                pgbTotal.Invalidate()

                lblVoortgang.Text = "Toevoegen nieuwe talen aan de database ..."
                '======================================================================================
                subLocalPause(250)
                lblVoortgang.Refresh()

                subLocalAddNewLanguage(myNewTaalList, pgbr1)

                pgbTotal.PerformStep()
                pgbTotal.Invalidate()

                lblVoortgang.Text = "Toevoegen nieuwe kwaliteiten aan de database ..."
                '======================================================================================
                subLocalPause(250)
                lblVoortgang.Refresh()

                subLocalAddNewQuality(myNewKwaliteitList, pgbr1)

                pgbTotal.PerformStep()
                pgbTotal.Invalidate()

                lblVoortgang.Text = "Nieuwe artiesten toevoegen aan de database ..."
                '======================================================================================
                subLocalPause(250)
                lblVoortgang.Refresh()

                ' Artists, titles and versions are inserted before the two track steps, so every
                ' lookup record is in the database before tracks are updated and added.
                subLocalAddNewArtists(myNewArtistList, pgbr1)

                pgbTotal.PerformStep()
                pgbTotal.Invalidate()

                lblVoortgang.Text = "Nieuwe titels toevoegen aan de database ..."
                '======================================================================================
                subLocalPause(250)
                lblVoortgang.Refresh()

                subLocalAddNewTitles(myNewTitleList, pgbr1)

                pgbTotal.PerformStep()
                pgbTotal.Invalidate()


                lblVoortgang.Text = "Nieuwe uitvoeringen toevoegen aan de database ..."
                '======================================================================================
                subLocalPause(250)
                lblVoortgang.Refresh()


                subLocalAddNewVersions(MyNewVersionList, pgbr1)

                pgbTotal.PerformStep()
                pgbTotal.Invalidate()


                lblVoortgang.Text = "Nieuwe tracks bijwerken ..."
                '======================================================================================
                subLocalPause(250)
                lblVoortgang.Refresh()

                ' The tracks are updated only after all lookup inserts, and they are written to
                ' the database in the step that follows.
                subLocalUpdateListOfHardiskaudiotracks(MyHDAListWorking, pgbr1)

                pgbTotal.PerformStep()
                pgbTotal.Invalidate()

                lblVoortgang.Text = "Nieuwe tracks toevoegen aan de database ..."
                '======================================================================================
                subLocalPause(250)
                lblVoortgang.Refresh()

                subLocalAddListOfTrackToDatabase(MyHDAListWorking, pgbr1)

                pgbTotal.PerformStep()
                pgbTotal.Invalidate()

                subLocalPause(250)
                lblVoortgang.Refresh()

            End If

            ' Hiding this panel re-enters this handler on its hide path. Showing pnlSummaryTracks
            ' then triggers that panel's handler, which fills the results list.
            pnlProgress.Visible = False
            pnlSummaryTracks.Visible = True

            swY.Stop()
            ' The logged time spans everything from the Reset at the start of the show path,
            ' including the pauses between steps.
            WriteToLog("", "Frm_402.pnlProgress.VisibleChanged", swY.ElapsedMilliseconds, "Finished adding harddiskaudiotracks.", False)

        End If

        ' Reached on both show and hide, so the cursors are restored once the panel is hidden
        ' again.
        Me.Cursor = Cursors.Arrow
        Frm_000.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Splits the working tracks into artists already in the database and artists that are not.
    ''' Known artists are written onto the track, and each unknown name is returned once.
    ''' </summary>
    Function funcLocalGetNewArtists(ByRef _ListWorkingHDA As List(Of strucTrack),
                                     ByVal _ListOfExistingArtists As List(Of strucArtiest),
                                     ByRef _Progressbar As ProgressBar) As List(Of strucArtiest)

        Dim swFGNA As New Stopwatch
        Dim strucLocalArtist As strucArtiest
        Dim lstLocalNewArtists As New List(Of strucArtiest)

        swFGNA.Start()

        ' The detail bar gets one step per track, so its range equals the track count; an empty
        ' list gives Maximum 0.
        _Progressbar.Minimum = 0
        _Progressbar.Value = 0
        _Progressbar.Maximum = _ListWorkingHDA.Count

        For Each struchdatrackLocal As strucTrack In _ListWorkingHDA

            ' Find returns Nothing when no existing artist equals this track's artist name under
            ' the = comparison.
            strucLocalArtist = _ListOfExistingArtists.Find(Function(v) v.ARTIEST = struchdatrackLocal.ARTIEST)

            If Not IsNothing(strucLocalArtist) Then
                ' vind artist in de bestaande database

                struchdatrackLocal.ARTIEST_ID = strucLocalArtist.ARTIEST_ID
                struchdatrackLocal.ARTIEST = strucLocalArtist.ARTIEST
                struchdatrackLocal.ARTIESTVERIFIED = True

                ' The track language is taken from the artist's stored language, so a known artist
                ' overrides whatever language the track carried.
                struchdatrackLocal.TAAL_ID = strucLocalArtist.TAAL_ID
                struchdatrackLocal.TAAL = strucLocalArtist.TAAL

            Else
                ' niet in de database
                ' controleer of hij al in de lijst van nieuwe artiesten staat

                struchdatrackLocal.ARTIESTVERIFIED = False

                ' Duplicates collapse here. Example: tracks by X, Y and X, with neither artist
                ' known, produce two entries, X and Y, while all three tracks get ARTIESTVERIFIED
                ' False.
                If Not lstLocalNewArtists.Exists(Function(v) struchdatrackLocal.ARTIEST = v.ARTIEST) Then
                    ' is nog niet toegevoegd

                    Dim strucLocalArtistXX As New strucArtiest

                    ' ID is the entry's position in this new list (0, 1, 2 …), not a database ID.
                    ' The genre name comes from the first track seen for this artist.
                    strucLocalArtistXX.ID = lstLocalNewArtists.Count
                    strucLocalArtistXX.ARTIEST = struchdatrackLocal.ARTIEST
                    strucLocalArtistXX.ARTIEST_ID = 0      ' 0 = nog checken
                    strucLocalArtistXX.GENRE = struchdatrackLocal.GENRE
                    strucLocalArtistXX.GENRE_ID = 0     ' 0 = nog checken

                    lstLocalNewArtists.Add(strucLocalArtistXX)

                End If
            End If

            ' One step per track, matching the Maximum set above.
            _Progressbar.PerformStep()
            _Progressbar.Invalidate()

        Next

        swFGNA.Stop()

        ' The logged count is the number of distinct new names, not the number of tracks that
        ' referred to them.
        WriteToLog("", "Frm_402.funcLocalGetNewArtists", swFGNA.ElapsedMilliseconds, "Count of new artists = " & lstLocalNewArtists.Count & ".", False)

        Return lstLocalNewArtists

    End Function


    ''' <summary>
    ''' Same matching as for artists, but for titles. There is no verified flag or position ID, and
    ''' a new entry holds only the name with TITEL_ID 0.
    ''' </summary>
    Function funcLocalGetNewTitles(ByRef _ListWorkingHDA As List(Of strucTrack),
                                     ByVal _ListOfExistingTitles As List(Of strucTitel),
                                     ByRef _Progressbar As ProgressBar) As List(Of strucTitel)

        Dim swFGNT As New Stopwatch
        Dim strucLocalTitel As strucTitel
        Dim lstLocalNewTitels As New List(Of strucTitel)

        swFGNT.Start()

        _Progressbar.Minimum = 0
        _Progressbar.Value = 0

        _Progressbar.Maximum = _ListWorkingHDA.Count

        For Each struchdatrackLocal As strucTrack In _ListWorkingHDA

            ' A hit copies the stored TITEL_ID and name onto the track; a miss leaves the track's
            ' title fields unchanged here.
            strucLocalTitel = _ListOfExistingTitles.Find(Function(v) v.TITEL = struchdatrackLocal.TITEL)

            If Not IsNothing(strucLocalTitel) Then
                ' vind titel in de bestaande database

                struchdatrackLocal.TITEL_ID = strucLocalTitel.TITEL_ID
                struchdatrackLocal.TITEL = strucLocalTitel.TITEL

            Else
                ' niet in de database
                ' controleer of hij al in de lijst van nieuwe titels staat

                If Not lstLocalNewTitels.Exists(Function(v) struchdatrackLocal.TITEL = v.TITEL) Then
                    ' is nog niet toegevoegd

                    Dim strucLocalTitelXX As New strucTitel
                    ' Each distinct unknown title is listed once, however many tracks carry it.
                    strucLocalTitelXX.TITEL = struchdatrackLocal.TITEL
                    strucLocalTitelXX.TITEL_ID = 0     ' 0 = nog checken

                    lstLocalNewTitels.Add(strucLocalTitelXX)

                End If
            End If

            _Progressbar.PerformStep()
            _Progressbar.Invalidate()

        Next

        swFGNT.Stop()

        WriteToLog("", "Frm_402.funcLocalGetNewTitles", swFGNT.ElapsedMilliseconds, "Count of new titles = " & lstLocalNewTitels.Count & ".", False)

        Return lstLocalNewTitels

    End Function

    ''' <summary>
    ''' Like the other matching passes, but for genres, with an extra rule deciding whether an
    ''' unknown genre is added or replaced by _DefaultTrackGenreID.
    ''' </summary>
    Function funcLocalGetNewGenres(ByRef _ListWorkingHDA As List(Of strucTrack),
                                     ByVal _ListOfExistingGenres As List(Of strucGenre),
                                       _DefaultTrackGenreID As Integer,
                                       ByRef _Progressbar As ProgressBar) As List(Of strucGenre)

        Dim swFGNG As New Stopwatch

        Dim strucLocalGenre As strucGenre
        Dim lstLocalNewGenres As New List(Of strucGenre)

        swFGNG.Start()

        _Progressbar.Minimum = 0
        _Progressbar.Value = 0

        _Progressbar.Maximum = _ListWorkingHDA.Count

        For Each struchdatrackLocal As strucTrack In _ListWorkingHDA

            ' On a miss, a genre becomes new only if blGlobalHDA_TrackUseTagGenre is set and the
            ' track's genre text is non-empty; otherwise the track gets _DefaultTrackGenreID.
            ' Example: with the flag off, a track with an unknown genre gets the default ID and
            ' nothing is added to the new list.
            strucLocalGenre = _ListOfExistingGenres.Find(Function(v) v.GENRE = struchdatrackLocal.GENRE)

            If Not IsNothing(strucLocalGenre) Then

                ' vind genre in de bestaande database

                struchdatrackLocal.GENRE_ID = strucLocalGenre.GENRE_ID
                struchdatrackLocal.GENRE = strucLocalGenre.GENRE

            Else
                ' niet in de database

                If blGlobalHDA_TrackUseTagGenre And struchdatrackLocal.GENRE.Length > 0 Then
                    ' controleer of hij al in de lijst van nieuwe genres staat

                    If Not lstLocalNewGenres.Exists(Function(v) struchdatrackLocal.GENRE = v.GENRE) Then
                        ' is nog niet toegevoegd

                        Dim strucLocalGenreXX As New strucGenre
                        ' Tracks that point to a new genre keep whatever GENRE_ID they had,
                        ' because this function only sets IDs for known genres and for the default
                        ' case.
                        strucLocalGenreXX.GENRE = struchdatrackLocal.GENRE
                        strucLocalGenreXX.GENRE_ID = 0     ' 0 = nog checken

                        lstLocalNewGenres.Add(strucLocalGenreXX)

                    End If

                Else
                    ' take generic genre

                    struchdatrackLocal.GENRE_ID = _DefaultTrackGenreID

                End If

            End If

            ' Advances once per track whatever branch was taken.
            _Progressbar.PerformStep()
            _Progressbar.Invalidate()

        Next

        swFGNG.Stop()

        WriteToLog("", "Frm_402.funcLocalGetNewGenres", swFGNG.ElapsedMilliseconds, "Count of new genres = " & lstLocalNewGenres.Count & ".", False)

        Return lstLocalNewGenres

    End Function

    ''' <summary>
    ''' Matches track languages against the existing languages and returns each unknown language
    ''' once with TAAL_ID 0. An empty language name is handled like any other name.
    ''' </summary>
    Function funcLocalGetNewLanguages(ByRef _ListWorkingHDA As List(Of strucTrack),
                                     ByVal _ListOfExistingLanguages As List(Of strucTaal),
                                       ByRef _Progressbar As ProgressBar) As List(Of strucTaal)


        Dim swFGNL As New Stopwatch

        Dim strucLocalLanguage As strucTaal
        Dim lstLocalNewLanguages As New List(Of strucTaal)

        swFGNL.Start()

        _Progressbar.Minimum = 0
        _Progressbar.Value = 0

        _Progressbar.Maximum = _ListWorkingHDA.Count

        For Each struchdatrackLocal As strucTrack In _ListWorkingHDA

            ' By now the language of tracks by known artists has already been replaced with the
            ' artist's language by funcLocalGetNewArtists.
            strucLocalLanguage = _ListOfExistingLanguages.Find(Function(v) v.TAAL = struchdatrackLocal.TAAL)

            If Not IsNothing(strucLocalLanguage) Then

                ' language was still there in the database

                struchdatrackLocal.TAAL_ID = strucLocalLanguage.TAAL_ID
                struchdatrackLocal.TAAL = strucLocalLanguage.TAAL

            Else
                ' language not yet in the database
                ' controleer of hij al in de lijst van nieuwe talen staat

                If Not lstLocalNewLanguages.Exists(Function(v) struchdatrackLocal.TAAL = v.TAAL) Then
                    ' is nog niet toegevoegd

                    Dim strucLocalLanguageXX As New strucTaal
                    ' Only the name is known for a new language; its ID stays 0 until the insert
                    ' step.
                    strucLocalLanguageXX.TAAL = struchdatrackLocal.TAAL
                    strucLocalLanguageXX.TAAL_ID = 0     ' 0 = nog checken

                    lstLocalNewLanguages.Add(strucLocalLanguageXX)

                End If

            End If


            _Progressbar.PerformStep()
            _Progressbar.Invalidate()

        Next

        swFGNL.Stop()

        WriteToLog("", "Frm_402.funcLocalGetNewLanguages", swFGNL.ElapsedMilliseconds, "Count of new languages = " & lstLocalNewLanguages.Count & ".", False)

        Return lstLocalNewLanguages

    End Function


    ''' <summary>
    ''' Same matching for the quality value of each track, returning distinct unknown qualities with
    ''' KWALITEIT_ID 0.
    ''' </summary>
    Function funcLocalGetNewQualities(ByRef _ListWorkingHDA As List(Of strucTrack),
                                     ByVal _ListOfExistingQualities As List(Of strucKwaliteit),
                                       ByRef _Progressbar As ProgressBar) As List(Of strucKwaliteit)


        Dim swFGNQ As New Stopwatch

        Dim strucLocalQuality As strucKwaliteit
        Dim lstLocalNewQualities As New List(Of strucKwaliteit)

        swFGNQ.Start()

        _Progressbar.Minimum = 0
        _Progressbar.Value = 0

        _Progressbar.Maximum = _ListWorkingHDA.Count

        For Each struchdatrackLocal As strucTrack In _ListWorkingHDA

            ' A hit copies the stored ID and name; a miss adds the name to the new list once.
            strucLocalQuality = _ListOfExistingQualities.Find(Function(v) v.KWALITEIT = struchdatrackLocal.KWALITEIT)

            If Not IsNothing(strucLocalQuality) Then
                ' vind kwaliteit in de bestaande database

                struchdatrackLocal.KWALITEIT_ID = strucLocalQuality.KWALITEIT_ID
                struchdatrackLocal.KWALITEIT = strucLocalQuality.KWALITEIT

            Else
                ' niet in de database

                ' controleer of hij al in de lijst van nieuwe kwaliteiten staat

                If Not lstLocalNewQualities.Exists(Function(v) struchdatrackLocal.KWALITEIT = v.KWALITEIT) Then
                    ' is nog niet toegevoegd

                    Dim strucLocalQualityXX As New strucKwaliteit
                    strucLocalQualityXX.KWALITEIT = struchdatrackLocal.KWALITEIT
                    strucLocalQualityXX.KWALITEIT_ID = 0     ' 0 = nog checken

                    lstLocalNewQualities.Add(strucLocalQualityXX)

                End If
            End If

            _Progressbar.PerformStep()
            _Progressbar.Invalidate()

        Next

        swFGNQ.Stop()

        WriteToLog("", "Frm_402.funcLocalGetNewQualities", swFGNQ.ElapsedMilliseconds, "Count of new qualities = " & lstLocalNewQualities.Count & ".", False)

        Return lstLocalNewQualities

    End Function
    ''' <summary>
    ''' Same matching for the version value of each track, returning distinct unknown versions with
    ''' UITVOERING_ID 0.
    ''' </summary>
    Function funcLocalGetNewVersions(ByRef _ListWorkingHDA As List(Of strucTrack),
                                     ByVal _ListOfExistingVersions As List(Of strucVersion),
                                       ByRef _Progressbar As ProgressBar) As List(Of strucVersion)

        Dim swFGNV As New Stopwatch
        Dim strucLocalVersion As strucVersion
        Dim lstLocalNewVersions As New List(Of strucVersion)

        swFGNV.Start()

        _Progressbar.Minimum = 0
        _Progressbar.Value = 0

        _Progressbar.Maximum = _ListWorkingHDA.Count

        For Each struchdatrackLocal As strucTrack In _ListWorkingHDA

            ' A hit copies the stored ID and name; a miss adds the name to the new list once.
            strucLocalVersion = _ListOfExistingVersions.Find(Function(v) v.UITVOERING = struchdatrackLocal.UITVOERING)

            If Not IsNothing(strucLocalVersion) Then
                ' vind uitvoering in de bestaande database

                struchdatrackLocal.UITVOERING_ID = strucLocalVersion.UITVOERING_ID
                struchdatrackLocal.UITVOERING = strucLocalVersion.UITVOERING

            Else
                ' niet in de database
                ' controleer of hij al in de lijst van nieuwe uitvoeringen staat

                If Not lstLocalNewVersions.Exists(Function(v) struchdatrackLocal.UITVOERING = v.UITVOERING) Then
                    ' is nog niet toegevoegd

                    Dim strucLocalVersionXX As New strucVersion
                    strucLocalVersionXX.UITVOERING = struchdatrackLocal.UITVOERING
                    strucLocalVersionXX.UITVOERING_ID = 0     ' 0 = nog checken

                    lstLocalNewVersions.Add(strucLocalVersionXX)

                End If
            End If

            _Progressbar.PerformStep()
            _Progressbar.Invalidate()

        Next

        swFGNV.Stop()

        WriteToLog("", "Frm_402.funcLocalGetNewVersions", swFGNV.ElapsedMilliseconds, "Count of new versions = " & lstLocalNewVersions.Count & ".", False)

        Return lstLocalNewVersions

    End Function

    ''' <summary>
    ''' Acts only when the panel is shown. It fills the results list, fits the column widths, and
    ''' turns the next button into a close button whose next click reaches the summary branch of
    ''' btnCancelOrNext_Click.
    ''' </summary>
    Private Sub pnlSummaryTracks_VisibleChanged(sender As Object, e As EventArgs) Handles pnlSummaryTracks.VisibleChanged
        If Not pnlSummaryTracks.Visible Then Exit Sub

        subLocalShowResultsTrack()
        Call subAdjustColumnWidthsOfListviews(Me.lstvwResults)
        btnBack.Visible = False
        btnCancelOrNext.Visible = True
        btnCancelOrNext.Text = "Sluiten"
    End Sub

    ''' <summary>
    ''' One click moves exactly one step. The ElseIf chain tests the panels in a fixed order and
    ''' acts on the first visible one, so showing the next panel inside a branch is not picked up
    ''' again in the same click.
    ''' </summary>
    Private Sub btnCancelOrNext_Click(sender As Object, e As EventArgs) Handles btnCancelOrNext.Click


        If pnlTrackStep1.Visible Then
            ' The BNI option needs a non-empty section discriminator; otherwise error 30304 is
            ' shown and the wizard stays on step 1.
            If rbHDATrackBNI.Checked And strGlobalBNI_SectionDiscriminator.Length = 0 Then
                Call ErrorHandling(30304, Me.Text, Me, "")
                Return
            End If

            ' Which panel follows depends on the selection mode and on whether Frm_411 already
            ' supplied tracks.
            pnlTrackStep1.Visible = False

            If rbHDATracksSelectFiles.Checked And (lstNewHarddiskAudioTracksFromFrm_411.Count = 0) Then
                ' if no tracks found in file then go to bottom
                pnlFileNameImportSummary.Visible = True
            ElseIf rbHDATracksSelectFolder.Checked And (lstNewHarddiskAudioTracksFromFrm_411.Count = 0) Then
                ' if no tracks found in folder then scan audio files and show tags
                pnlScanAudiofiles.Visible = True
            ElseIf lstNewHarddiskAudioTracksFromFrm_411.Count > 0 Then
                ' Any tracks supplied by Frm_411 skip the audio-file scan and go straight to the
                ' import summary.
                pnlFileNameImportSummary.Visible = True
            End If

        ElseIf pnlScanAudiofiles.Visible Then
            ' After scanning, the wizard always continues to the import summary.
            pnlScanAudiofiles.Visible = False
            pnlFileNameImportSummary.Visible = True
        ElseIf pnlFileNameImportSummary.Visible Then
            pnlFileNameImportSummary.Visible = False
            ' Showing pnlProgress starts the whole import through its VisibleChanged handler.
            pnlProgress.Visible = True
        ElseIf pnlProgress.Visible Then

        ElseIf pnlSummaryTracks.Visible Then
            ' Only reached from the summary panel, where the button text was set to close.
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Gives new artists IDs and creates them in the database in batches through
    ''' funcLocalArtistCreate. Any ID that call returns is written back onto the matching list
    ''' entry, and the shared elapsed-time total is updated.
    ''' </summary>
    Public Sub subLocalAddNewArtists(ByRef _ListOfNewArtists As List(Of strucArtiest), ByRef _Progresbar As ProgressBar)
        Dim swSLAA As New Stopwatch

        swSLAA.Reset()
        swSLAA.Start()

        If _ListOfNewArtists.Count > 0 Then

            _Progresbar.Minimum = 0
            _Progresbar.Value = 0
            _Progresbar.Maximum = _ListOfNewArtists.Count

            ' IDs count up from one above the current maximum. Example: with a maximum ARTIEST_ID
            ' of 120 and three new artists, they get 121, 122 and 123 before the batches run.
            Dim intID_Next As Integer = GetMax("ARTIEST_ID", "TBL_101", "") + 1

            For Each structLocalArtist As strucArtiest In _ListOfNewArtists
                structLocalArtist.ARTIEST_ID = intID_Next
                intID_Next = intID_Next + 1
            Next

            Dim intAuithorsCount As Integer = _ListOfNewArtists.Count

            ' Batch size depends on the server type: one record per call for MDB, 25 for MySQL.
            Dim intIDStepSize As Int16
            Select Case pub_DB_Server_Type
                Case "MDB"
                    intIDStepSize = 1
                Case "MySQL"
                    intIDStepSize = 25
            End Select

            For j As Integer = 0 To intAuithorsCount - 1 Step intIDStepSize
                Dim strFunctionLocal As String = ""

                Dim intIDx0 As Integer
                ' intIDx0 is the exclusive end of the batch, capped at the count. Example: 60
                ' artists on MySQL give batches 0–24, 25–49 and, since 50+24 ≥ 60, a last batch
                ' 50–59 of ten.
                If j + intIDStepSize - 1 >= intAuithorsCount Then
                    intIDx0 = intAuithorsCount
                Else
                    intIDx0 = j + intIDStepSize
                End If

                ' Records the size of this batch, which is used to advance the bar after the batch
                ' is written.
                Dim intStepLocal As Integer = intIDx0 - j

                Dim strucLocalArtistList As New List(Of class_ArtistData)
                For intNr As Int16 = j To intIDx0 - 1
                    Dim strucLocalArtistDATA As New class_ArtistData

                    strucLocalArtistDATA.strArtist = _ListOfNewArtists(intNr).ARTIEST
                    strucLocalArtistDATA.intArtistID = _ListOfNewArtists(intNr).ARTIEST_ID
                    strucLocalArtistDATA.intGenreID = _ListOfNewArtists(intNr).GENRE_ID
                    ' Every record sent to funcLocalArtistCreate starts with this state string.
                    strucLocalArtistDATA.strState = "NIET_GECONTROLEERD"

                    strucLocalArtistList.Add(strucLocalArtistDATA)
                Next

                funcLocalArtistCreate(strucLocalArtistList)

                For Each strucArtistItem In strucLocalArtistList
                    ' Only items that come back with an intArtistID value are copied. FindIndex by
                    ' name hits a single entry, because funcLocalGetNewArtists adds each name to
                    ' this list once.
                    If Not IsNothing(strucArtistItem.intArtistID) Then

                        Dim intLocalID As Integer = _ListOfNewArtists.FindIndex(Function(v) v.ARTIEST = strucArtistItem.strArtist)
                        _ListOfNewArtists(intLocalID).ARTIEST_ID = strucArtistItem.intArtistID.Value
                    End If

                Next


                ' The bar advances by the batch size, so after the last batch it equals the count
                ' set as Maximum.
                _Progresbar.Value = _Progresbar.Value + intStepLocal
                _Progresbar.Refresh()

            Next

        End If

        swSLAA.Stop()

        ' Adds this run's time to the form-level total, in addition to writing it to the log.
        intEllapsedMilliSeconds = intEllapsedMilliSeconds + swSLAA.ElapsedMilliseconds

        WriteToLog("", "Frm_402.subLocalAddNewArtists", swSLAA.ElapsedMilliseconds, "Count of artistst = " & _ListOfNewArtists.Count & ".", False)

    End Sub


End Class
