' Checks that each lookup id held by the form matches a row in its lookup table, and deals with
' any id that does not. Both functions use the same pattern for each attribute. They select the
' row by id. When a successful query returns no rows, they either insert a new row named from the
' matching control, with an id one above the current maximum, or, for artists and films, blank the
' controls and zero the id. The id fields are rewritten in place, so code that reads them
' afterwards sees an id with an existing row, a freshly inserted id, or 0. A lost connection is
' reported through the shared Mod_Variabelen.blDatabaseConnectionLost flag, and each function ends
' by logging its elapsed time and result.
Imports VB = Microsoft.VisualBasic
Imports MuziekDatabase.MuziekDatabase.Functions


Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Title id in TBL_102 for the track; funcLocalCheckAttributesTrack replaces it with a newly
    ''' inserted id when no row matches it.
    ''' </summary>
    Dim intTrackTitelID As Integer
    ''' <summary>
    ''' Composer id in TBL_103; it is checked only when txtTrackComposer has text, and it is
    ''' replaced by a new id when its row is missing.
    ''' </summary>
    Dim intTrackComponistID As Integer
    ''' <summary>
    ''' Quality id in TBL_106 for the track; it is checked only when cbTrackKwaliteit holds text.
    ''' </summary>
    Dim intTrackKwaliteitID As Integer
    ''' <summary>
    ''' Id into TBL_112, checked only when cbTrackMuziekUitgever holds text; a missing row is
    ''' inserted using that combo's text.
    ''' </summary>
    Dim intTrackMuziekUitgeverID As Integer

    ''' <summary>
    ''' Cover artist id in TBL_101. Like the other artist ids it is never inserted: a missing row
    ''' zeroes it, clears txtTrackCoverArtist and makes the track check return False.
    ''' </summary>
    Dim intCoverArtiestID As Integer
    ''' <summary>
    ''' Cover title id in TBL_102, the same table that holds album and track titles, so all three
    ''' draw new ids from one TITEL_ID sequence.
    ''' </summary>
    Dim intCoverTitelID As Integer

    ''' <summary>
    ''' Film id in TBL_111 for the track; a missing row zeroes it and clears the track's film type,
    ''' title and year controls.
    ''' </summary>
    Dim intTrackFilmID As Integer

    ''' <summary>
    ''' Cleared together with cbTrackFilmType and cbTrackFilmTitel when the track film id has no
    ''' row.
    ''' </summary>
    Friend WithEvents txtTrackFilmJaar As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Cleared together with cbAlbumFilmType and cbAlbumFilmTitel when the album film id has no
    ''' row.
    ''' </summary>
    Friend WithEvents txtAlbumFilmJaar As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Its text becomes the TITEL of a new TBL_102 row when the track title id has no row.
    ''' </summary>
    Friend WithEvents txtTrackTitle As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Non-empty text here turns on the composer check, and that text names any composer row that
    ''' is inserted.
    ''' </summary>
    Friend WithEvents txtTrackComposer As System.Windows.Forms.TextBox


    ''' <summary>
    ''' Checks the album artist, title, genre, label, language, quality, film and shop ids in that
    ''' order, repairing each one before moving on to the next. Only a missing artist or film row
    ''' makes it return False; inserted rows and skipped checks do not change the result.
    ''' </summary>
    Public Function funcLocalCheckAttributesAlbum() As Boolean

        Dim strSQL As String = ""
        ' Reassigned by every query below; each result's DataSet is disposed only in the success
        ' branch.
        Dim qryDataSet As New mod_Query.qryOutputDataSet
        ' Times the whole check for the log entry written at the end.
        Dim myWatch As Stopwatch = New Stopwatch

        ' Starts True and is only ever set to False, so a single missing artist or film is enough
        ' to make the function return False.
        Dim blResult As Boolean = True

        myWatch.Start()


        'check album feader data
        strSQL = "SELECT TBL_101.ARTIEST_ID, TBL_101.ARTIEST FROM TBL_101 WHERE TBL_101.ARTIEST_ID = " & MyAlbumArtistData.intArtistID

        ' The artist id is concatenated as a number straight into the WHERE clause; an id of 0
        ' matches only if TBL_101 has a row with ARTIEST_ID 0.
        qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesAlbum")

        ' Only return code 0 is followed by reading dsResults; the other codes never touch it.
        Select Case qryDataSet.intReturnvalue
            Case 0 'OK
                ' Zero rows means the stored artist id refers to no row.
                If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                    'if AlbumArtist doesn't exist
                    txtAlbumArtist.Text = ""
                    ' Both Text and Tag are cleared so that neither still reflects the missing
                    ' artist.
                    txtAlbumArtist.Tag = ""
                    ' Zeroed so the shared artist id no longer refers to a missing row; the artist
                    ' is cleared rather than re-created.
                    MyAlbumArtistData.intArtistID = 0
                    blResult = False
                End If

                ' Freed only after a successful query; the other return codes leave dsResults
                ' untouched.
                qryDataSet.dsResults.Dispose()

            Case 1 'No Connection
                ' Sets the shared flag and carries on with the next check instead of returning
                ' early.
                Mod_Variabelen.blDatabaseConnectionLost = True

            Case 2 'otherwise
                'irrelevant

        End Select


        '###########################################################################


        'check album title data
        strSQL = "SELECT TBL_102.TITEL_ID, TBL_102.TITEL FROM TBL_102 WHERE TBL_102.TITEL_ID = " & intAlbumTitelID

        ' The title check always runs, even for id 0, so an album with no stored title id gets a
        ' fresh TBL_102 row from txtAlbumTitle.
        qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesAlbum")

        Select Case qryDataSet.intReturnvalue
            Case 0 'OK
                ' Example: if GetMAX reports 41 as the highest TITEL_ID, the title is inserted as
                ' 42 and intAlbumTitelID becomes 42. Double quotes in the text are doubled and the
                ' whole value is wrapped in double quotes, so Say "Hi" is written as "Say ""Hi"""
                ' in the statement.
                If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                    'if AlbumTitle doesn't exist

                    'set new value of TITEL_ID
                    intAlbumTitelID = ns_Functions.GetMAX("TITEL_ID", "TBL_102", "") + 1

                    'preform the sql
                    strSQL = "INSERT INTO TBL_102 ( TITEL_ID, TITEL ) VALUES ( " & intAlbumTitelID & ", """ & txtAlbumTitle.Text.Replace("""", """""") & """ );"
                    ' The new id is already stored in intAlbumTitelID when this insert runs, so
                    ' later code reads the new value.
                    mod_Query.qryRunSQL(strSQL, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesAlbum")


                End If

                qryDataSet.dsResults.Dispose()

            Case 1 'No Connection
                Mod_Variabelen.blDatabaseConnectionLost = True

            Case 2 'otherwise
                'irrelevant

        End Select

        '###############################################################################

        'check album genre
        strSQL = "SELECT TBL_104.GENRE_ID, TBL_104.GENRE FROM TBL_104 WHERE TBL_104.GENRE_ID = " & intAlbumGenreID

        ' The genre check also runs unconditionally, so a genre id with no matching row always
        ' produces a new TBL_104 row named from txtAlbumGenre, whatever that text is.
        qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesAlbum")

        Select Case qryDataSet.intReturnvalue
            Case 0 'OK
                ' A new genre gets the next GENRE_ID; with a highest value of 7, the album genre
                ' becomes 8.
                If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                    'if AlbumGenre doesn't exist

                    'set new value of GENRE_ID
                    intAlbumGenreID = ns_Functions.GetMAX("GENRE_ID", "TBL_104", "") + 1

                    'preform the sql
                    strSQL = "INSERT INTO TBL_104 ( GENRE_ID, GENRE ) VALUES ( " & intAlbumGenreID & ", """ & txtAlbumGenre.Text.Replace("""", """""") & """ );"
                    ' Same insert scheme as the title: the id is assigned first, then the row is
                    ' written with the escaped control text.
                    mod_Query.qryRunSQL(strSQL, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesAlbum")


                End If

                qryDataSet.dsResults.Dispose()

            Case 1 'No Connection
                Mod_Variabelen.blDatabaseConnectionLost = True

            Case 2 'otherwise
                'irrelevant

        End Select

        '###############################################################################

        'check album label
        If intAlbumLabelID <> 0 Then
            ' The label is checked only for a nonzero id, so an album without a label never gets a
            ' placeholder row.
            strSQL = "SELECT TBL_105.LABEL_ID, TBL_105.LABEL FROM TBL_105 WHERE TBL_105.LABEL_ID = " & intAlbumLabelID

            qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesAlbum")

            Select Case qryDataSet.intReturnvalue
                Case 0 'OK
                    ' A nonzero label id with no row is replaced by a new TBL_105 row that takes
                    ' txtAlbumLabel's text.
                    If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                        'if AlbumLabel doesn't exist

                        'set new value of LABEL_ID
                        intAlbumLabelID = ns_Functions.GetMAX("LABEL_ID", "TBL_105", "") + 1

                        'preform the sql
                        strSQL = "INSERT INTO TBL_105 ( LABEL_ID, LABEL ) VALUES ( " & intAlbumLabelID & ", """ & txtAlbumLabel.Text.Replace("""", """""") & """ );"
                        ' Runs the label insert; intAlbumLabelID already holds the new id.
                        mod_Query.qryRunSQL(strSQL, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesAlbum")


                    End If

                    ' Disposed whether or not an insert took place.
                    qryDataSet.dsResults.Dispose()

                Case 1 'No Connection
                    ' Sets the flag as in the checks above; later checks still run.
                    Mod_Variabelen.blDatabaseConnectionLost = True

                Case 2 'otherwise
                    'irrelevant

            End Select
        End If

        '################################################################################

        If intAlbumTaalID <> 0 Then
            'check album taal
            strSQL = "SELECT TBL_108.TAAL_ID, TBL_108.TAAL FROM TBL_108 WHERE TBL_108.TAAL_ID = " & intAlbumTaalID

            ' The language is skipped for id 0; otherwise a missing row is re-created from the
            ' combo box cbAlbumTaal rather than from a TextBox.
            qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesAlbum")

            Select Case qryDataSet.intReturnvalue
                Case 0 'OK
                    ' No row for the language id means a new TBL_108 row is made with the next
                    ' TAAL_ID.
                    If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                        'if AlbumTaal doesn't exist

                        'set new value of TAAL_ID
                        intAlbumTaalID = ns_Functions.GetMAX("TAAL_ID", "TBL_108", "") + 1

                        'preform the sql
                        strSQL = "INSERT INTO TBL_108 ( TAAL_ID, TAAL ) VALUES ( " & intAlbumTaalID & ", """ & cbAlbumTaal.Text.Replace("""", """""") & """ );"
                        ' Inserts the language row under the id just stored in intAlbumTaalID.
                        mod_Query.qryRunSQL(strSQL, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesAlbum")


                    End If

                    qryDataSet.dsResults.Dispose()

                Case 1 'No Connection
                    Mod_Variabelen.blDatabaseConnectionLost = True

                Case 2 'otherwise
                    'irrelevant

            End Select
        End If

        '################################################################################
        If intAlbumKwaliteitID <> 0 Then
            'check album kwaliteit
            strSQL = "SELECT TBL_106.KWALITEIT_ID, TBL_106.KWALITEIT FROM TBL_106 WHERE TBL_106.KWALITEIT_ID = " & intAlbumKwaliteitID

            ' Quality follows the language pattern: it is skipped for id 0, and a missing row is
            ' inserted into TBL_106 from cbAlbumKwaliteit.
            qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesAlbum")

            Select Case qryDataSet.intReturnvalue
                Case 0 'OK
                    ' A missing quality takes the next KWALITEIT_ID above the current maximum.
                    If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                        'if AlbumKwaliteit doesn't exist

                        'set new value of KWALITEIT_ID
                        intAlbumKwaliteitID = ns_Functions.GetMAX("KWALITEIT_ID", "TBL_106", "") + 1

                        'preform the sql
                        strSQL = "INSERT INTO TBL_106 ( KWALITEIT_ID, KWALITEIT ) VALUES ( " & intAlbumKwaliteitID & ", """ & cbAlbumKwaliteit.Text.Replace("""", """""") & """ );"
                        ' Inserts the quality row under the id just stored in intAlbumKwaliteitID.
                        mod_Query.qryRunSQL(strSQL, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesAlbum")


                    End If

                    qryDataSet.dsResults.Dispose()

                Case 1 'No Connection
                    Mod_Variabelen.blDatabaseConnectionLost = True

                Case 2 'otherwise
                    'irrelevant

            End Select
        End If

        '###########################################################################


        If intAlbumFilmID <> 0 Then
            'check album film
            strSQL = "SELECT TBL_111.FILM_ID FROM TBL_111 WHERE TBL_111.FILM_ID = " & intAlbumFilmID

            ' Film rows are only checked, never created here; selecting FILM_ID alone is enough
            ' because only the row count is read.
            qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesAlbum")

            Select Case qryDataSet.intReturnvalue
                Case 0 'OK
                    ' A missing film wipes the film type, title and year controls, zeroes the id
                    ' and makes the function return False.
                    If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                        'if AlbumFilm doesn't exist

                        intAlbumFilmID = 0
                        cbAlbumFilmType.Text = ""
                        cbAlbumFilmTitel.Text = ""
                        txtAlbumFilmJaar.Text = ""
                        blResult = False

                    End If

                    ' Freed after the row count has been read, whether or not the film exists.
                    qryDataSet.dsResults.Dispose()

                Case 1 'No Connection
                    ' Sets the flag; the film controls keep their values in this case.
                    Mod_Variabelen.blDatabaseConnectionLost = True

                Case 2 'otherwise
                    'irrelevant

            End Select

        End If

        '###########################################################################

        If intWinkelID <> 0 Then

            'check winkel
            strSQL = "SELECT TBL_109.WINKEL_ID, TBL_109.WINKEL FROM TBL_109 WHERE TBL_109.WINKEL_ID = " & intWinkelID

            ' The shop id points into TBL_109; it is skipped for 0, and a missing row is inserted
            ' from cbAanschafWinkel.
            qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesAlbum")

            Select Case qryDataSet.intReturnvalue
                Case 0 'OK
                    ' A missing shop gets the next WINKEL_ID, written back into intWinkelID before
                    ' the insert.
                    If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                        'if Winkel doesn't exist

                        'set new value of WINKEL_ID
                        intWinkelID = ns_Functions.GetMAX("WINKEL_ID", "TBL_109", "") + 1

                        'preform the sql
                        strSQL = "INSERT INTO TBL_109 ( WINKEL_ID, WINKEL ) VALUES ( " & intWinkelID & ", """ & cbAanschafWinkel.Text.Replace("""", """""") & """ );"
                        ' Inserts the shop row under the id just stored in intWinkelID.
                        mod_Query.qryRunSQL(strSQL, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesAlbum")


                    End If

                    ' Disposed after the shop check, which is the last one in the album function.
                    qryDataSet.dsResults.Dispose()

                Case 1 'No Connection
                    Mod_Variabelen.blDatabaseConnectionLost = True

                Case 2 'otherwise
                    'irrelevant

            End Select

        End If

        ' Stopped only after every album check has run, so the logged time covers all queries and
        ' inserts.
        myWatch.Stop()

        ' Logs the elapsed milliseconds and the outcome, for example "Result of function: False"
        ' after a missing artist; the first argument is passed as an empty string.
        Call ns_Functions.WriteToLog("", "Frm_204.funcLocalCheckAttributesAlbum", myWatch.ElapsedMilliseconds, "Result of function: " & blResult, False)

        ' True unless the album artist or film row was missing.
        Return blResult

    End Function


    ''' <summary>
    ''' Applies the same scheme to the track: artist, title, composer, genre, language, publisher,
    ''' cover artist, cover title, quality and film. Unlike the album version, the optional
    ''' attributes are gated on whether their control has text rather than on a nonzero id, so a
    ''' filled control whose id is 0 and has no matching row leads to an insert.
    ''' </summary>
    Public Function funcLocalCheckAttributesTrack() As Boolean

        Dim strSQL As String = ""
        Dim qryDataSet As New mod_Query.qryOutputDataSet
        Dim myWatch As Stopwatch = New Stopwatch

        ' Set to False only by a missing track artist, cover artist or film.
        Dim blResult As Boolean = True

        myWatch.Start()

        'check track artiest data
        strSQL = "SELECT TBL_101.ARTIEST_ID, TBL_101.ARTIEST FROM TBL_101 WHERE TBL_101.ARTIEST_ID = " & intTrackArtiestID

        ' The track artist is always checked; a missing row clears txtTrackArtist and makes the
        ' check fail, as for the album artist.
        qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesTrack")

        Select Case qryDataSet.intReturnvalue
            Case 0 'OK
                ' An empty result means intTrackArtiestID refers to no TBL_101 row.
                If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                    'if TrackArtist doesn't exist
                    txtTrackArtist.Text = ""
                    txtTrackArtist.Tag = ""
                    ' Zeroed rather than re-created; artists are never inserted by these checks.
                    intTrackArtiestID = 0
                    blResult = False

                End If

                qryDataSet.dsResults.Dispose()

            Case 1 'No Connection
                Mod_Variabelen.blDatabaseConnectionLost = True

            Case 2 'otherwise
                'irrelevant

        End Select


        '###########################################################################


        'check track titel data
        strSQL = "SELECT TBL_102.TITEL_ID, TBL_102.TITEL FROM TBL_102 WHERE TBL_102.TITEL_ID = " & intTrackTitelID

        ' The track title shares TBL_102 with album and cover titles; if an album title was
        ' inserted as 42 just before, a new track title here would take 43.
        qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesTrack")

        Select Case qryDataSet.intReturnvalue
            Case 0 'OK
                ' An empty result for the title id leads to an insert instead of a failure.
                If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                    'if TrackTitle doesn't exist


                    'set new value of TITEL_ID
                    intTrackTitelID = ns_Functions.GetMAX("TITEL_ID", "TBL_102", "") + 1

                    'preform the sql
                    strSQL = "INSERT INTO TBL_102 ( TITEL_ID, TITEL ) VALUES ( " & intTrackTitelID & ", """ & txtTrackTitle.Text.Replace("""", """""") & """ );"
                    ' Inserts txtTrackTitle's text under the id just assigned to intTrackTitelID.
                    mod_Query.qryRunSQL(strSQL, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesTrack")



                End If

                qryDataSet.dsResults.Dispose()

            Case 1 'No Connection
                Mod_Variabelen.blDatabaseConnectionLost = True

            Case 2 'otherwise
                'irrelevant

        End Select

        '###############################################################################

        'check composer
        If txtTrackComposer.Text.Length > 0 Then
            strSQL = "SELECT TBL_103.COMPONIST_ID, TBL_103.COMPONIST FROM TBL_103 WHERE TBL_103.COMPONIST_ID = " & intTrackComponistID

            ' Skipped when txtTrackComposer is empty, in which case intTrackComponistID is left as
            ' it stands.
            qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesTrack")

            Select Case qryDataSet.intReturnvalue
                Case 0 'OK
                    ' Missing composer rows are inserted with the next COMPONIST_ID.
                    If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                        'if TrackComposer doesn't exist

                        'set new value of COMPONIST_ID
                        intTrackComponistID = ns_Functions.GetMAX("COMPONIST_ID", "TBL_103", "") + 1

                        'preform the sql
                        strSQL = "INSERT INTO TBL_103 ( COMPONIST_ID, COMPONIST ) VALUES ( " & intTrackComponistID & ", """ & txtTrackComposer.Text.Replace("""", """""") & """ );"
                        ' Inserts the composer row under the id just stored in
                        ' intTrackComponistID.
                        mod_Query.qryRunSQL(strSQL, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesTrack")


                    End If

                    qryDataSet.dsResults.Dispose()

                Case 1 'No Connection
                    Mod_Variabelen.blDatabaseConnectionLost = True

                Case 2 'otherwise
                    'irrelevant

            End Select
        End If

        '###############################################################################

        'check track genre

        strSQL = "SELECT TBL_104.GENRE_ID, TBL_104.GENRE FROM TBL_104 WHERE TBL_104.GENRE_ID = " & intTrackGenreID

        ' The genre is checked unconditionally, like the title, so an unmatched genre id always
        ' yields a new TBL_104 row from txtTrackGenre.
        qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesTrack")

        Select Case qryDataSet.intReturnvalue
            Case 0 'OK
                If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                    'if TrackGenre doesn't exist


                    'set new value of GENRE_ID
                    intTrackGenreID = ns_Functions.GetMAX("GENRE_ID", "TBL_104", "") + 1

                    'preform the sql
                    strSQL = "INSERT INTO TBL_104 ( GENRE_ID, GENRE ) VALUES ( " & intTrackGenreID & ", """ & txtTrackGenre.Text.Replace("""", """""") & """ );"
                    ' Inserts the genre row under the id just stored in intTrackGenreID.
                    mod_Query.qryRunSQL(strSQL, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesTrack")

                End If

                qryDataSet.dsResults.Dispose()

            Case 1 'No Connection
                Mod_Variabelen.blDatabaseConnectionLost = True

            Case 2 'otherwise
                'irrelevant

        End Select

        '###############################################################################

        If cbTrackTaal.Text.Length > 0 Then
            'check track taal
            strSQL = "SELECT TBL_108.TAAL_ID, TBL_108.TAAL FROM TBL_108 WHERE TBL_108.TAAL_ID = " & intTrackTaalID

            ' Runs only when cbTrackTaal has text; a missing row is added to TBL_108 with that
            ' text.
            qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesTrack")

            Select Case qryDataSet.intReturnvalue
                Case 0 'OK
                    If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                        'if TrackTaal doesn't exist

                        'set new value of TAAL_ID
                        intTrackTaalID = ns_Functions.GetMAX("TAAL_ID", "TBL_108", "") + 1

                        'preform the sql
                        strSQL = "INSERT INTO TBL_108 ( TAAL_ID, TAAL ) VALUES ( " & intTrackTaalID & ", """ & cbTrackTaal.Text.Replace("""", """""") & """ );"
                        ' Inserts the language row under the id just stored in intTrackTaalID.
                        mod_Query.qryRunSQL(strSQL, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesTrack")


                    End If

                    qryDataSet.dsResults.Dispose()

                Case 1 'No Connection
                    Mod_Variabelen.blDatabaseConnectionLost = True

                Case 2 'otherwise
                    'irrelevant

            End Select
        End If

        '###############################################################################

        If cbTrackMuziekUitgever.Text.Length > 0 Then
            'check track muziek uitgever
            strSQL = "SELECT TBL_112.MUZIEKUITGEVER_ID, TBL_112.MUZIEKUITGEVER_ID FROM TBL_112 WHERE TBL_112.MUZIEKUITGEVER_ID = " & intTrackMuziekUitgeverID

            ' Only the row count is used from this select; an inserted row stores
            ' cbTrackMuziekUitgever's text in MUZIEKUITGEVER.
            qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesTrack")

            Select Case qryDataSet.intReturnvalue
                Case 0 'OK
                    If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                        'if MuziekUitgever doesn't exist

                        'set new value of MUZIEKUITGEVER_ID
                        intTrackMuziekUitgeverID = ns_Functions.GetMAX("MUZIEKUITGEVER_ID", "TBL_112", "") + 1

                        'preform the sql
                        strSQL = "INSERT INTO TBL_112 ( MUZIEKUITGEVER_ID, MUZIEKUITGEVER ) VALUES ( " & intTrackMuziekUitgeverID & ", """ & cbTrackMuziekUitgever.Text.Replace("""", """""") & """ );"
                        ' Inserts the row under the id just stored in intTrackMuziekUitgeverID.
                        mod_Query.qryRunSQL(strSQL, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesTrack")


                    End If

                    qryDataSet.dsResults.Dispose()

                Case 1 'No Connection
                    Mod_Variabelen.blDatabaseConnectionLost = True

                Case 2 'otherwise
                    'irrelevant

            End Select
        End If


        '###########################################################################


        'check cover artiest data
        If txtTrackCoverArtist.Text.Length > 0 Then
            strSQL = "SELECT TBL_101.ARTIEST_ID, TBL_101.ARTIEST FROM TBL_101 WHERE TBL_101.ARTIEST_ID = " & intCoverArtiestID

            ' Runs only when txtTrackCoverArtist has text; because a miss clears that text, a
            ' second call skips this check.
            qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesTrack")

            Select Case qryDataSet.intReturnvalue
                Case 0 'OK
                    If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                        'if CoverArtist doesn't exist
                        txtTrackCoverArtist.Text = ""
                        txtTrackCoverArtist.Tag = ""
                        intCoverArtiestID = 0
                        ' A missing cover artist fails the whole track check, just as a missing
                        ' track artist does.
                        blResult = False

                    End If

                    qryDataSet.dsResults.Dispose()

                Case 1 'No Connection
                    Mod_Variabelen.blDatabaseConnectionLost = True

                Case 2 'otherwise
                    'irrelevant

            End Select
        End If

        '###########################################################################

        'check track cover titel data
        If txtTrackCoverTitle.Text.Length > 0 Then
            strSQL = "SELECT TBL_102.TITEL_ID, TBL_102.TITEL FROM TBL_102 WHERE TBL_102.TITEL_ID = " & intCoverTitelID

            ' Runs only when txtTrackCoverTitle has text; a missing cover title is inserted into
            ' the shared TBL_102 title table.
            qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesTrack")

            Select Case qryDataSet.intReturnvalue
                Case 0 'OK
                    If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                        'if CoverTitle doesn't exist

                        'set new value of TITEL_ID
                        intCoverTitelID = ns_Functions.GetMAX("TITEL_ID", "TBL_102", "") + 1

                        'preform the sql
                        strSQL = "INSERT INTO TBL_102 ( TITEL_ID, TITEL ) VALUES ( " & intCoverTitelID & ", """ & txtTrackCoverTitle.Text.Replace("""", """""") & """ );"
                        ' Inserts the cover title under the id just stored in intCoverTitelID.
                        mod_Query.qryRunSQL(strSQL, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesTrack")


                    End If

                    qryDataSet.dsResults.Dispose()

                Case 1 'No Connection
                    Mod_Variabelen.blDatabaseConnectionLost = True

                Case 2 'otherwise
                    'irrelevant

            End Select
        End If


        '###############################################################################

        If cbTrackKwaliteit.Text.Length > 0 Then
            'check track kwaliteit
            strSQL = "SELECT TBL_106.KWALITEIT_ID, TBL_106.KWALITEIT FROM TBL_106 WHERE TBL_106.KWALITEIT_ID = " & intTrackKwaliteitID

            ' Runs only when cbTrackKwaliteit has text; a missing row is inserted into TBL_106.
            qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesTrack")

            Select Case qryDataSet.intReturnvalue
                Case 0 'OK
                    If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                        'if TrackKwaliteit doesn't exist

                        'set new value of KWALITEIT_ID
                        intTrackKwaliteitID = ns_Functions.GetMAX("KWALITEIT_ID", "TBL_106", "") + 1

                        'preform the sql
                        strSQL = "INSERT INTO TBL_106 ( KWALITEIT_ID, KWALITEIT ) VALUES ( " & intTrackKwaliteitID & ", """ & cbTrackKwaliteit.Text.Replace("""", """""") & """ );"
                        ' Inserts the quality row under the id just stored in intTrackKwaliteitID.
                        mod_Query.qryRunSQL(strSQL, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesTrack")


                    End If

                    qryDataSet.dsResults.Dispose()

                Case 1 'No Connection
                    Mod_Variabelen.blDatabaseConnectionLost = True

                Case 2 'otherwise
                    'irrelevant

            End Select
        End If

        '###########################################################################

        If cbTrackFilmTitel.Text.Length > 0 Then
            'check track film
            strSQL = "SELECT TBL_111.FILM_ID FROM TBL_111 WHERE TBL_111.FILM_ID = " & intTrackFilmID

            ' Gated on the film title combo's text; a miss clears that combo too, so a repeat call
            ' skips the film check.
            qryDataSet = mod_Query.qryGetDataSet(strSQL, Mod_Variabelen.blConnectStatus, Mod_Variabelen.pub_DB_Server_Type, "Frm_204.funcLocalCheckAttributesTrack")

            Select Case qryDataSet.intReturnvalue
                Case 0 'OK
                    ' A missing film row is not inserted; the id is zeroed and the track film
                    ' controls are cleared.
                    If qryDataSet.dsResults.Tables(0).Rows.Count = 0 Then
                        'if TrackFilm doesn't exist

                        intTrackFilmID = 0
                        cbTrackFilmType.Text = ""
                        cbTrackFilmTitel.Text = ""
                        txtTrackFilmJaar.Text = ""
                        ' Marks the track check as failed because of the missing film.
                        blResult = False

                    End If

                    qryDataSet.dsResults.Dispose()

                Case 1 'No Connection
                    Mod_Variabelen.blDatabaseConnectionLost = True

                Case 2 'otherwise
                    'irrelevant

            End Select


        End If

        '###########################################################################

        myWatch.Stop()

        ' Logs the total time of all track checks with the final result.
        Call ns_Functions.WriteToLog("", "Frm_204.funcLocalCheckAttributesTrack", myWatch.ElapsedMilliseconds, "Result of function: " & blResult, False)

        ' True unless the track artist, cover artist or film row was missing.
        Return blResult

    End Function

End Class
