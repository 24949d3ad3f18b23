Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports Bass.Net
Imports MySql.Data.MySqlClient
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_402
    Inherits Form

    ''' <summary>
    ''' Medium type ID written into MEDIUMTYPE_ID for every inserted track. Whatever value the field
    ''' holds when subLocalAddListOfTrackToDatabase runs is the value stored.
    ''' </summary>
    Private intHarddiskMediumtypeID As Integer

    ''' <summary>
    ''' Lists of newly found artists, titles, genres, versions, languages and qualities.
    ''' subLocalUpdateListOfHardiskaudiotracks uses them as lookup tables, matching on the name text
    ''' to get the ID for a track.
    ''' </summary>
    Private myNewArtistList As List(Of strucArtiest)
    Private myNewTitleList As List(Of strucTitel)
    Private myNewGenreList As List(Of strucGenre)
    Private MyNewVersionList As List(Of strucVersion)
    Private myNewTaalList As List(Of strucTaal)
    Private myNewKwaliteitList As List(Of strucKwaliteit)

    ''' <summary>
    ''' Running total of milliseconds. Each routine here adds its own stopwatch time to it, so it
    ''' holds the summed duration of all phases run on this form.
    ''' </summary>
    Private intEllapsedMilliSeconds As Integer

    ''' <summary>
    ''' Status label; the insert routines set its text before their long-running database work.
    ''' </summary>
    Friend WithEvents lblVoortgang As Label

#Region "Fase 17 - Uw listen vernieuwd, nu de collecties in de database observeren."
    ''' <summary>
    ''' Gives IDs to tracks whose ARTIEST_ID, TITEL_ID, GENRE_ID, TAAL_ID, KWALITEIT_ID or
    ''' UITVOERING_ID is still 0 by looking up the track's name text in the matching new list. A
    ''' zero ID is what marks an attribute as unresolved. One track can appear in several of the six
    ''' filtered lists and is then handled once per list.
    ''' </summary>
    Public Sub subLocalUpdateListOfHardiskaudiotracks(ByRef _ListOfTracks As List(Of strucTrack), ByRef _Progressbar As ProgressBar)
        Dim ListOfTracksArtistIDNULL As New List(Of strucTrack)
        Dim ListOfTracksTitelIDNULL As New List(Of strucTrack)
        Dim ListOfTracksGenreIDNULL As New List(Of strucTrack)
        Dim ListOfTracksTaalIDNULL As New List(Of strucTrack)
        Dim ListOfTracksKwaliteitIDNULL As New List(Of strucTrack)
        Dim ListOfTracksVersionIDNULL As New List(Of strucTrack)
        Dim mySW As Stopwatch = New Stopwatch
        mySW.Reset()
        mySW.Start()
        'Filter the list of tracks imported from file, who are not empty for the several attributes - #5A2018-01-27#
        ListOfTracksArtistIDNULL = _ListOfTracks.FindAll(Function(x) x.ARTIEST_ID = 0) 'Ref. MW_XML_header_settings_files.vb
        ' Each FindAll is evaluated once, up front, so the six lists and their counts are fixed
        ' before any ID is assigned.
        ListOfTracksTitelIDNULL = _ListOfTracks.FindAll(Function(x) x.TITEL_ID = 0)
        ListOfTracksGenreIDNULL = _ListOfTracks.FindAll(Function(x) x.GENRE_ID = 0)
        ListOfTracksTaalIDNULL = _ListOfTracks.FindAll(Function(x) x.TAAL_ID = 0)
        ListOfTracksKwaliteitIDNULL = _ListOfTracks.FindAll(Function(x) x.KWALITEIT_ID = 0)
        ListOfTracksVersionIDNULL = _ListOfTracks.FindAll(Function(x) x.UITVOERING_ID = 0)
        'Determine the primary key of ARTIEST_ID, TITEL_ID, GENRE_ID, TAAL_ID, KWALITEIT_ID en UITVOERING_ID for the list of tracks imported from file - #5A2018-01-27#
        _Progressbar.Minimum = 0
        _Progressbar.Value = 0
        ' The maximum is the sum of all six filtered counts and each loop steps once per track, so
        ' the bar ends exactly full. For example, 3 tracks missing an artist plus 2 missing a
        ' title gives a maximum of 5.
        _Progressbar.Maximum = ListOfTracksArtistIDNULL.Count + ListOfTracksTitelIDNULL.Count + ListOfTracksGenreIDNULL.Count + ListOfTracksTaalIDNULL.Count + ListOfTracksKwaliteitIDNULL.Count + ListOfTracksVersionIDNULL.Count
        _Progressbar.Step = 1
        ' The artist lookup matches on the exact ARTIEST text, so case or spacing differences give
        ' no match. ARTIESTVERIFIED is cleared for every track handled here.
        For Each myTrack In ListOfTracksArtistIDNULL
            Dim ArtistName As String = myTrack.ARTIEST
            Dim myArtist As New strucArtiest
            ' List.Find returns the default value for the element type when no element matches the
            ' predicate.
            myArtist = myNewArtistList.Find(Function(x) x.ARTIEST = ArtistName) 'Ref. Database_manipulations.vb
            myTrack.ARTIEST_ID = myArtist.ARTIEST_ID
            myTrack.ARTIEST_ID = myArtist.ARTIEST_ID
            myTrack.ARTIESTVERIFIED = False
            _Progressbar.PerformStep()
            _Progressbar.Invalidate()
        Next
        For Each myTrack In ListOfTracksTitelIDNULL
            Dim TitleName As String = myTrack.TITEL
            Dim myTitle As New strucTitel
            myTitle = myNewTitleList.Find(Function(x) x.TITEL = TitleName) 'Ref. Database_manipulations.vb
            myTrack.TITEL_ID = myTitle.TITEL_ID
            _Progressbar.PerformStep()
            _Progressbar.Invalidate()
        Next
        For Each myTrack In ListOfTracksGenreIDNULL
            Dim GenreName As String = myTrack.GENRE
            Dim myGenre As New strucGenre
            myGenre = myNewGenreList.Find(Function(x) x.GENRE = GenreName) 'Ref. Database_manipulations.vb
            myTrack.GENRE_ID = myGenre.GENRE_ID
            _Progressbar.PerformStep()
            _Progressbar.Invalidate()
        Next
        ' Language, quality and version use the same name-to-ID lookup as artist, but fall back to
        ' 0 when the lookup result is Nothing. The track then stays in the unresolved state.
        For Each myTrack In ListOfTracksTaalIDNULL 'Enkele bestanden hebben geen taal eigenschap
            Dim LanguageName As String = myTrack.TAAL
            Dim myLanguage As New strucTaal
            myLanguage = myNewTaalList.Find(Function(x) x.TAAL = LanguageName) 'Ref. Database_manipulations.vb
            If Not IsNothing(myLanguage) Then
                myTrack.TAAL_ID = myLanguage.TAAL_ID
            Else
                myTrack.TAAL_ID = 0
            End If
            _Progressbar.PerformStep()
            _Progressbar.Invalidate()
        Next
        For Each myTrack In ListOfTracksKwaliteitIDNULL
            Dim QualityName As String = myTrack.KWALITEIT
            Dim myQuality As New strucKwaliteit
            myQuality = myNewKwaliteitList.Find(Function(x) x.KWALITEIT = QualityName) 'Ref. Database_manipulations.vb
            If Not IsNothing(myQuality) Then
                myTrack.KWALITEIT_ID = myQuality.KWALITEIT_ID
            Else
                myTrack.KWALITEIT_ID = 0
            End If
            _Progressbar.PerformStep()
            _Progressbar.Invalidate()
        Next
        For Each myTrack In ListOfTracksVersionIDNULL 'Enkele bestanden hebben geen versie eigenschap
            Dim MyVersionName As String = myTrack.UITVOERING
            Dim MyVersion As New strucVersion
            MyVersion = MyNewVersionList.Find(Function(x) x.UITVOERING = MyVersionName) 'Ref. Database_manipulations.vb
            If Not IsNothing(MyVersion) Then
                myTrack.UITVOERING_ID = MyVersion.UITVOERING_ID
            Else
                myTrack.UITVOERING_ID = 0
            End If
            _Progressbar.PerformStep()
            _Progressbar.Invalidate()

        Next

        ' The elapsed time is both added to the form-wide total and written to the log together
        ' with the six per-attribute counts.
        mySW.Stop()
        intEllapsedMilliSeconds += mySW.ElapsedMilliseconds
        WriteToLog("", NameOf(Frm_402) & "." & NameOf(subLocalUpdateListOfHardiskaudiotracks), mySW.ElapsedMilliseconds, "Count of tracks updated (ARTIEST_ID) = " & ListOfTracksArtistIDNULL.Count & " ; " & "Count of tracks updated (TITEL_ID) = " & ListOfTracksTitelIDNULL.Count & " ; " & "Count of tracks updated (GENRE_ID) = " & ListOfTracksGenreIDNULL.Count & " ; " & "Count of tracks updated (TAAL_ID) = " & ListOfTracksTaalIDNULL.Count & " ; " & "Count of tracks updated (KWALITEIT_ID) = " & ListOfTracksKwaliteitIDNULL.Count & " ; " & "Count of tracks updated (UITVOERING_ID) = " & ListOfTracksVersionIDNULL.Count & ".", False)

    End Sub
#End Region

#Region "Fase 18 - Verrijk elk van de lijsten met een id-veld."
    ''' <summary>
    ''' Creates each new genre through funcCreateGenre and stores the returned ID in the list
    ''' element, one call per genre, with the progress bar sized to the list count. An empty list
    ''' leaves the bar at 0 of 0 and only logs.
    ''' </summary>
    Public Sub subLocalAddNewGenre(ByRef _NewGenreList As List(Of strucGenre), ByRef _Progressbar As ProgressBar)
        Dim mySW As Stopwatch = New Stopwatch
        mySW.Reset()
        mySW.Start()
        _Progressbar.Minimum = 0
        _Progressbar.Value = 0
        _Progressbar.Step = 1
        _Progressbar.Maximum = _NewGenreList.Count
        For Each _Genre In _NewGenreList
            _Genre.GENRE_ID = funcCreateGenre(_Genre.GENRE)
            _Progressbar.PerformStep()
            _Progressbar.Invalidate()
        Next
        mySW.Stop()
        intEllapsedMilliSeconds += mySW.ElapsedMilliseconds
        WriteToLog("", NameOf(Frm_402) & "." & NameOf(subLocalAddNewGenre), mySW.ElapsedMilliseconds, "Count of genre = " & _NewGenreList.Count & ".", False)
    End Sub

    ''' <summary>
    ''' Same pattern as the genre routine, but for languages via funcCreateLanguage, storing the
    ''' returned TAAL_ID per element.
    ''' </summary>
    Public Sub subLocalAddNewLanguage(ByRef _NewTaalList As List(Of strucTaal), ByRef _ProgressBar As ProgressBar)
        Dim mySW As Stopwatch = New Stopwatch
        mySW.Reset()
        mySW.Start()
        _ProgressBar.Minimum = 0
        _ProgressBar.Value = 0
        _ProgressBar.Step = 1
        _ProgressBar.Maximum = _NewTaalList.Count
        For Each _Language In _NewTaalList
            _Language.TAAL_ID = funcCreateLanguage(_Language.TAAL)
            _ProgressBar.PerformStep()
            _ProgressBar.Invalidate()
        Next
        mySW.Stop()
        intEllapsedMilliSeconds += mySW.ElapsedMilliseconds
        WriteToLog("", NameOf(Frm_402) & "." & NameOf(subLocalAddNewLanguage), mySW.ElapsedMilliseconds, "Count of languages added = " & _NewTaalList.Count & ".", False)
    End Sub

    ''' <summary>
    ''' Same pattern for qualities via funcCreateQuality, storing the returned KWALITEIT_ID per
    ''' element.
    ''' </summary>
    Public Sub subLocalAddNewQuality(ByRef _NewQualityList As List(Of strucKwaliteit), ByRef _Progressbar As ProgressBar)
        Dim mySW As Stopwatch = New Stopwatch
        mySW.Reset()
        mySW.Start()
        _Progressbar.Minimum = 0
        _Progressbar.Value = 0
        _Progressbar.Step = 1
        _Progressbar.Maximum = _NewQualityList.Count
        For Each _Quality In _NewQualityList
            _Quality.KWALITEIT_ID = funcCreateQuality(_Quality.KWALITEIT)
            _Progressbar.PerformStep()
            _Progressbar.Invalidate()
        Next
        mySW.Stop()
        intEllapsedMilliSeconds += mySW.ElapsedMilliseconds
        WriteToLog("", NameOf(Frm_402) & "." & NameOf(subLocalAddNewQuality), mySW.ElapsedMilliseconds, "Count of qualities added = " & _NewQualityList.Count & ".", False)
    End Sub

    ''' <summary>
    ''' Inserts the tracks into TBL_503 with consecutive new TRACK_IDs. For MDB it runs one INSERT
    ''' ... SELECT per track; for MySQL it sends multi-row INSERT ... VALUES statements of up to 50
    ''' rows. Every row is marked as a hard-disk track (IS_HDA TRUE, INVERZAMELING TRUE, the other
    ''' flags FALSE), and DATUM_IN and DATUM_WIJZIG get the same timestamp.
    ''' </summary>
    Public Sub subLocalAddListOfTrackToDatabase(_ListOfTracks As List(Of strucTrack), ByRef _Progressbar As ProgressBar)
        Dim strActionQuery As String
        Dim strActionQueryValues As String
        Dim strDatumInWijzig As String
        Dim intTrackID As Integer
        Dim intDurationInSeconds As Integer
        Dim intReturnValue As Short = 0
        Dim intLastAddedTrackID As Integer = 0

        Dim mySW As Stopwatch = New Stopwatch
        mySW.Reset()
        mySW.Start()
        _Progressbar.Minimum = 0
        _Progressbar.Value = 0
        _Progressbar.Maximum = _ListOfTracks.Count
        lblVoortgang.Text = "Toevoegen tracks aan de database ..."
        ' Refresh repaints the label at once, so the message shows before the loops below keep the
        ' thread busy.
        lblVoortgang.Refresh()
        subLocalPause(250)
        strDatumInWijzig = "null"
        strActionQueryValues = ""
        ' The timestamp is taken once, so all rows of this run share one DATUM_IN and
        ' DATUM_WIJZIG. MDB gets the locale-dependent CStr(Now) text, while MySQL gets the
        ' yyyy-MM-dd HH:mm:ss form. For any other server type it stays the text null.
        If pub_DB_Server_Type = "MDB" Then
            strDatumInWijzig = CStr(Now)
        ElseIf pub_DB_Server_Type = "MySQL" Then
            strDatumInWijzig = Format(Now, "yyyy") & "-" & Format(Now, "MM") & "-" & Format(Now, "dd") & " " & Format(Now, "HH:mm:ss")
        End If
        ' New IDs continue from the highest TRACK_ID currently in TBL_503. For example, a maximum
        ' of 900 makes the first inserted track 901, the next 902, and so on.
        intTrackID = GetMax("TRACK_ID", "TBL_503", "") + 1
        If pub_DB_Server_Type = "MDB" Then
            For Each _Track In _ListOfTracks
                intDurationInSeconds = ConvertTrackDurationFromStringToInteger(_Track.TIJD)
                _Track.TRACK_ID = intTrackID
                ' Text values sit inside double-quoted literals, with each embedded double quote
                ' doubled so it stays part of the value. Optional IDs and the track number pass
                ' through ReturnNullWaarde and NZ_str, so an absent value is written as the SQL
                ' keyword null.
                strActionQuery = "INSERT INTO TBL_503 ( TRACK_ID, TITEL_ID, ARTIEST_ID, ALBUM_ID, GENRE_ID, GEREMASTERD, NUMMER1, COVER, REMSCHIJF, INVERZAMELING, SINGLEVERSIE, ORIGINELE_UITVOERING, ONGEMASTERD, CHECK_1, CHECK_2, CHECK_3, CHECK_4, CHECK_5, MEDIUMTYPE_ID, IS_HDA, HDA_BESTAND_LOCATIE, HDA_BESTAND_NAAM, TRACKNUMMER, TRACKTIJD, TRACKJAAR, TRACKINFO, DATUM_IN, DATUM_WIJZIG, UITVOERING_ID, TAAL_ID, KWALITEIT_ID ) " &
                                "SELECT " & _Track.TRACK_ID & " AS TRACK_ID, " & _Track.TITEL_ID & " AS TITEL_ID, " & _Track.ARTIEST_ID & " AS ARTIEST_ID, " & NZ_str(ReturnNullWaarde(_Track.ALBUM_ID), "null") & " AS ALBUM_ID, " & _Track.GENRE_ID & " AS GENRE_ID, FALSE AS GEREMASTERD, FALSE AS NUMMER1, FALSE AS COVER, FALSE AS REMSCHIJF, TRUE AS INVERZAMELING, FALSE AS SINGLEVERSIE, FALSE AS ORIGINELE_UITVOERING, FALSE AS ONGEMASTERD, FALSE AS CHECK_1, FALSE AS CHECK_2, FALSE AS CHECK_3, FALSE AS CHECK_4, FALSE AS CHECK_5, " & intHarddiskMediumtypeID & " AS MEDIUMTYPE_ID, TRUE AS IS_HDA, """ & Replace(_Track.HDA_BESTAND_LOCATIE, """", """""") & """ AS HDA_BESTAND_LOCATIE, """ & Replace(_Track.HDA_BESTAND_NAAM, """", """""") & """ AS HDA_BESTAND_NAAM, " & NZ_str(ReturnNullWaarde(_Track.TRACKNUMMER), "null") & " AS TRACKNUMMER, " & WriteIntegerToDatabase(intDurationInSeconds) & " AS TRACKTIJD, """ & Replace(NZ_str(_Track.TRACKJAAR, ""), """", """""") & """ AS TRACKJAAR, """ & Replace(_Track.TRACKINFO, """", """""") & """ AS TRACKINFO, " & """" & strDatumInWijzig & """ AS DATUM_IN, " & """" & strDatumInWijzig & """ AS DATUM_WIJZIG, " & NZ_str(ReturnNullWaarde(_Track.UITVOERING_ID), "null") & " AS UITVOERING_ID, " & NZ_str(ReturnNullWaarde(_Track.TAAL_ID), "null") & " AS TAAL_ID, " & NZ_str(ReturnNullWaarde(_Track.KWALITEIT_ID), "null") & " AS KWALITEIT_ID"
                DoRunSQL(strActionQuery, pub_DB_Server_Type)
                ' The ID and the progress bar advance after every statement whatever DoRunSQL
                ' reports.
                intTrackID += 1
                _Progressbar.Value += 1
                _Progressbar.Refresh()
            Next
        ElseIf pub_DB_Server_Type = "MySQL" Then
            Dim rowsAffected As Integer
            Dim lngAantalTypeLogKeys As Integer = _ListOfTracks.Count
            Dim intRecordsMutieerbaar As Short = 50
            ' Walks the list in windows of 50 rows; each window becomes one INSERT statement.
            For inti = 0 To lngAantalTypeLogKeys - 1 Step intRecordsMutieerbaar
                strActionQueryValues = ""
                Dim intLoopInSamengesteldeArray As Integer
                ' Works out the exclusive end of the window. With 120 tracks the windows start at
                ' 0, 50 and 100. For 100, 100+49 >= 120, so the end is 120 and the batch holds 20
                ' rows. For 0, 49 < 120, so the end is 50.
                If inti + intRecordsMutieerbaar - 1 >= lngAantalTypeLogKeys Then
                    intLoopInSamengesteldeArray = lngAantalTypeLogKeys
                Else
                    intLoopInSamengesteldeArray = inti + intRecordsMutieerbaar
                End If
                rowsAffected = intLoopInSamengesteldeArray - inti

                For teller As Integer = inti To intLoopInSamengesteldeArray - 1
                    Dim strTrackData As String
                    Dim myTrack As strucTrack
                    myTrack = _ListOfTracks.Item(teller)
                    ' IDs are handed out row by row as the VALUES text is built, so they stay
                    ' consecutive across batches even when one batch fails.
                    myTrack.TRACK_ID = intTrackID
                    ' The column order in this tuple must match the column list in the INSERT
                    ' below, with each value in the same position.
                    strTrackData = "( " & myTrack.TRACK_ID & ", " & myTrack.TITEL_ID & ", " & myTrack.ARTIEST_ID & ", " & NZ_str(ReturnNullWaarde(myTrack.ALBUM_ID), "null") & ", " & myTrack.GENRE_ID & ", FALSE, FALSE, FALSE, FALSE, TRUE, FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, FALSE, " & intHarddiskMediumtypeID & ", TRUE, """ & EscapeMySqlText(myTrack.HDA_BESTAND_LOCATIE) & """, """ & EscapeMySqlText(myTrack.HDA_BESTAND_NAAM) & """, " & NZ_str(ReturnNullWaarde(myTrack.TRACKNUMMER), "null") & ", " & WriteIntegerToDatabase(ConvertTrackDurationFromStringToInteger(myTrack.TIJD)) & ", " & """" & EscapeMySqlText(NZ_str(myTrack.TRACKJAAR, "")) & """" & ", """ & EscapeMySqlText(myTrack.TRACKINFO) & """, """ & strDatumInWijzig & """, """ & strDatumInWijzig & """, " & NZ_str(ReturnNullWaarde(myTrack.UITVOERING_ID), "null") & ", " & NZ_str(ReturnNullWaarde(myTrack.TAAL_ID), "null") & ", " & NZ_str(ReturnNullWaarde(myTrack.KWALITEIT_ID), "null") & " )"
                    If strActionQueryValues.Length = 0 Then
                        strActionQueryValues = strTrackData
                    Else
                        strActionQueryValues = strActionQueryValues & ", " & strTrackData
                    End If
                    intTrackID = intTrackID + 1
                Next

                '1. Samengesteld uitvoeren query
                strActionQuery = "INSERT INTO TBL_503 (" & " TRACK_ID, TITEL_ID, ARTIEST_ID, ALBUM_ID, GENRE_ID, GEREMASTERD, NUMMER1, COVER, REMSCHIJF, INVERZAMELING, SINGLEVERSIE, ORIGINELE_UITVOERING, ONGEMASTERD, CHECK_1, CHECK_2, CHECK_3, CHECK_4, CHECK_5, MEDIUMTYPE_ID, IS_HDA, HDA_BESTAND_LOCATIE, HDA_BESTAND_NAAM, TRACKNUMMER, TRACKTIJD, TRACKJAAR, TRACKINFO, DATUM_IN, DATUM_WIJZIG, UITVOERING_ID, TAAL_ID, KWALITEIT_ID ) " & "VALUES " & strActionQueryValues
                ' A return value of 0 is treated as success. Only then are the row count and the
                ' progress bar moved forward, so after a failed batch the bar stays short of its
                ' maximum.
                intReturnValue = qryRunSQL(strActionQuery, pub_DB_Server_Type, "Not specified")
                If intReturnValue = 0 Then
                    'Tracking bijwerken
                    intLastAddedTrackID = intLastAddedTrackID + rowsAffected
                    _Progressbar.Value += rowsAffected
                    _Progressbar.Refresh()
                End If

            Next
        End If
        mySW.Stop()
        intEllapsedMilliSeconds += mySW.ElapsedMilliseconds
        WriteToLog("", NameOf(Frm_402) & "." & NameOf(subLocalAddListOfTrackToDatabase), mySW.ElapsedMilliseconds, "Count of tracks added to the database = " & _ListOfTracks.Count & ".", False)

    End Sub

    ''' <summary>
    ''' Adds the new titles to TBL_102 and stores each one's TITEL_ID in the list. MDB creates them
    ''' one by one through funcCreateTitle. MySQL first assigns consecutive IDs from the current
    ''' maximum and then inserts in batches of up to 50 rows.
    ''' </summary>
    Public Sub subLocalAddNewTitles(ByRef _ListOfNewTitles As List(Of strucTitel), ByRef _Progresbar As ProgressBar)
        Dim strUniekeNieuweTitelID As String = ""
        Dim strSQL As String = ""
        Dim intReturnValue As Short = 0
        Dim intTitlesAdded As Integer = 0
        Dim rowsAffected As Integer = 0
        Dim mySW As Stopwatch = New Stopwatch
        mySW.Reset()
        mySW.Start()
        _Progresbar.Minimum = 0
        _Progresbar.Value = 0
        _Progresbar.Maximum = _ListOfNewTitles.Count
        lblVoortgang.Text = "Toevoegen nieuwe titels aan de database ..."
        lblVoortgang.Refresh()
        subLocalPause(250)
        Dim lngAantalTypeLogKeys As Integer = _ListOfNewTitles.Count
        If pub_DB_Server_Type = "MDB" Then
            _Progresbar.Step = 1
            For Each _Title In _ListOfNewTitles
                _Title.TITEL_ID = funcCreateTitle(_Title.TITEL)
                _Progresbar.PerformStep()
                _Progresbar.Invalidate()
            Next
        ElseIf pub_DB_Server_Type = "MySQL" Then

            Dim intRecordsMutieerbaar As Short = 50
            ' The IDs are all assigned before any insert runs, so every element has its TITEL_ID
            ' even if a later batch is not stored.
            Dim IntFirstID As Integer = GetMax("TITEL_ID", "TBL_102", "") + 1
            For Each _Title In _ListOfNewTitles
                _Title.TITEL_ID = IntFirstID
                IntFirstID = IntFirstID + 1
            Next
            ' The bar steps 50 per successful batch. A last partial batch still steps 50, but
            ' PerformStep never takes Value past Maximum. With 120 titles the bar reads 50, 100,
            ' then 120.
            _Progresbar.Step = 50
            ' Batch bounds are computed exactly as in the track insert: windows of 50 with a
            ' shorter final window.
            For i = 0 To lngAantalTypeLogKeys - 1 Step intRecordsMutieerbaar
                Dim strActionQueryValues As String = ""
                Dim intLoopInSamengesteldeArray As Integer
                If i + intRecordsMutieerbaar - 1 >= lngAantalTypeLogKeys Then
                    intLoopInSamengesteldeArray = lngAantalTypeLogKeys
                Else
                    intLoopInSamengesteldeArray = i + intRecordsMutieerbaar
                End If
                rowsAffected = intLoopInSamengesteldeArray - i

                For teller As Integer = i To intLoopInSamengesteldeArray - 1
                    If strActionQueryValues.Length = 0 Then
                        strActionQueryValues = "( " & _ListOfNewTitles(teller).TITEL_ID & ", """ & EscapeMySqlText(_ListOfNewTitles(teller).TITEL) & """ )"
                    Else
                        strActionQueryValues = strActionQueryValues & ", " & "(" & _ListOfNewTitles(teller).TITEL_ID & ", """ & EscapeMySqlText(_ListOfNewTitles(teller).TITEL) & """ )"
                    End If
                Next
                '1.Samengesteld uitvoeren query
                strSQL = "INSERT INTO TBL_102 ( TITEL_ID, TITEL ) " & "VALUES " & strActionQueryValues
                intReturnValue = qryRunSQL(strSQL, pub_DB_Server_Type, "Not specified")
                ' A nonzero return skips the counter and progress update for that batch and moves
                ' on to the next one.
                If intReturnValue = 0 Then
                    'Tracking bijwerken
                    intTitlesAdded = intTitlesAdded + rowsAffected
                    _Progresbar.PerformStep()
                    _Progresbar.Invalidate()
                End If
            Next
        End If
        mySW.Stop()
        intEllapsedMilliSeconds += mySW.ElapsedMilliseconds
        WriteToLog("", NameOf(Frm_402) & "." & NameOf(subLocalAddNewTitles), mySW.ElapsedMilliseconds, "Count of titles = " & _ListOfNewTitles.Count & ".", False)
    End Sub

    ''' <summary>
    ''' Doubles every double quote so the text can sit inside a double-quoted SQL literal. For
    ''' example, Say "Hi" becomes Say ""Hi"".
    ''' </summary>
    Private Shared Function EscapeMySqlText(ByVal value As String) As String
        ' Nothing passes through as Nothing instead of being turned into an empty string.
        If value Is Nothing Then Return Nothing
        Return Replace(value, """", """""")
    End Function
#End Region

End Class
