' Decides whether the track being edited on Frm_204 differs from its stored row, and handles a few
' other events of the same window. The change check first looks at form-level dirty flags and the
' track credit list. Only when none of those report a change does it read the track row, through
' the shared Access (OleDb) or MySQL connection chosen by pub_DB_Server_Type, and compare each
' column with the matching control or form-level ID field; it then logs the result with its
' timing. The Resize handler keeps the previous window state as text, so it rebuilds the image
' gallery only when the window goes into or out of Normal. Clicking or typing in the track
' information rich text box passes that box and the track formatting toolbar items to
' subReInitalizeRTF.
Imports System.Data.SqlClient
Imports MuziekDatabase.MuziekDatabase.Functions
Imports System.Data.OleDb
Imports Bass.Net
Imports StarRateControl

Partial Public Class Frm_204
    Inherits System.Windows.Forms.Form

#Region "Declaraties"

    ' Record variabelen

    Private blTrackCreditModified As Boolean
    ''' <summary>
    ''' When True, funcLocalCheckIfExistingTrackIsModified treats the track information as changed
    ''' and returns True at once, without reading the database, whatever the other controls hold.
    ''' </summary>
    Private blTrackInformatieModified As Boolean
    ''' <summary>
    ''' Same role for the audio fragment: a True value here skips the database comparison, and the
    ''' check reports the track as modified.
    ''' </summary>
    Private blAudioFragmentModified As Boolean

    ' Credits
    Private lstTrackCredits As List(Of ClassTrackCredit)

    ''' <summary>
    ''' Name of the window state at the previous Resize ("Normal", "Minimized" or "Maximized", as
    ''' produced by the enum's ToString). It is Nothing until the first Resize has run, so that
    ''' first event never counts as a change into or out of Normal.
    ''' </summary>
    Private strFormerWindowState As String

#End Region

#Region "Functions, Subs en Events"

#Region "Local functions"

    ''' <summary>
    ''' Returns True when the track with the given TRACK_ID differs from what the form shows, and
    ''' False when the form still matches the stored row. Its comparison values come from the form's
    ''' controls and from form-level fields such as intTrackArtiestID, strHDAPath and comMediumtype,
    ''' so those must already describe the track on screen before it is called. It also recomputes
    ''' blTrackCreditModified and may replace Nothing in strHDAPath and strHDAFileName with empty
    ''' strings, so a call changes form state. Example: with every flag False, no pending credit
    ''' action, and a title ID on the form that differs from the row's TITEL_ID, the result is True.
    ''' </summary>
    Public Function funcLocalCheckIfExistingTrackIsModified(intTempTrackID As Integer) As Boolean

        ' Times the whole check, including the database round trip, so the duration handed to
        ' WriteToLog at the end covers one complete call, including the short path where a flag
        ' decides without a query.
        Dim stpw As New Stopwatch

        stpw.Start()


        ' Holds the SELECT text. It is only built when none of the in-memory flags has already
        ' decided the outcome.
        Dim strSqlString_1 As String
        ' Starts as False. That is also the returned value when the query finds no row, or when
        ' pub_DB_Server_Type is neither "MDB" nor "MySQL", because no branch assigns it in those
        ' cases.
        Dim blResult As Boolean
        ' Integer value of the track number text box, compared with the TRACKNUMMER column further
        ' down.
        Dim blTrackNummer As Integer

        ' An empty track number box counts as 0, so a stored TRACKNUMMER of 0 matches an empty
        ' box. Any other text goes through CInt, which throws InvalidCastException for text such
        ' as "7a", so the box must hold a number or nothing when this runs. Example: "07" becomes
        ' 7 and matches a stored 7.
        If Len(txtTrackNummer.Text) = 0 Then blTrackNummer = 0 Else blTrackNummer = CInt(txtTrackNummer.Text)

        ' These two form-level strings are joined and compared with HDA_BESTAND_LOCATIE plus
        ' HDA_BESTAND_NAAM. Turning Nothing into "" here makes the comparison run against an empty
        ' string rather than Nothing. The assignments stay in the form fields after the call
        ' returns.
        If IsNothing(strHDAPath) Then strHDAPath = ""
        If IsNothing(strHDAFileName) Then strHDAFileName = ""

        ' Is tracktrack gewijzigd
        blTrackCreditModified = False
        ' Recomputes the credit flag from scratch on every call. Any credit whose DatabaseAction
        ' is something other than NotModified marks the credits as modified, and the loop stops at
        ' the first one. An empty list leaves the flag False. lstTrackCredits must already hold a
        ' list when this runs, because For Each over Nothing throws a NullReferenceException.
        For Each temptrackcredit As ClassTrackCredit In lstTrackCredits
            If temptrackcredit.DatabaseAction <> enumDatabaseAction.NotModified Then
                blTrackCreditModified = True
                Exit For
            End If
        Next

        ' Is track aangepast
        If blTrackCreditModified = True Or _
            blAudioFragmentModified = True Or _
            blTrackInformatieModified = True Then

            ' One pending change in the credits, the audio fragment or the track information is
            ' enough. The row is not read at all in this case, so repeated calls while the user is
            ' editing cost no query.
            blResult = True

        Else

            ' Selects the track row by its integer ID, which is concatenated into the text. Only
            ' some of the selected columns take part in the comparison below. If the query
            ' returned more than one row, the loop below would let the last row read decide.
            strSqlString_1 = _
                    "SELECT " & _
                    "TBL_503.TRACK_ID, " & _
                    "TBL_503.TITEL_ID, " & _
                    "TBL_503.ARTIEST_ID, " & _
                    "TBL_503.TRACKNUMMER, " & _
                    "TBL_503.TRACKJAAR, " & _
                    "TBL_503.COMPONIST_ID, " & _
                    "TBL_503.GENRE_ID, " & _
                    "TBL_503.TRACKTIJD, " & _
                    "TBL_503.TRACKINFO, " & _
                    "TBL_503.UITVOERING_ID, " & _
                    "TBL_503.DISC_OR_SIDE, " & _
                    "TBL_503.GEREMASTERD, " & _
                    "TBL_503.NUMMER1, " & _
                    "TBL_503.COVER, " & _
                    "TBL_503.COVERARTIEST_ID, " & _
                    "TBL_503.COVERTITEL_ID, " & _
                    "TBL_503.COVERJAAR, " & _
                    "TBL_503.REMSCHIJF, " & _
                    "TBL_503.REMSCHIJFDATUM, " & _
                    "TBL_503.FILM_ID, " & _
                    "TBL_503.KWALITEIT_ID, " & _
                    "TBL_503.CREDITVERZAMELING_ID, " & _
                    "TBL_503.TREFWOORD, " & _
                    "TBL_503.SINGLEVERSIE, " & _
                    "TBL_503.ORIGINELE_UITVOERING, " & _
                    "TBL_503.ONGEMASTERD, " & _
                    "TBL_503.INTRO, " & _
                    "TBL_503.EINDE, " & _
                    "TBL_503.CHECK_1, " & _
                    "TBL_503.CHECK_2, " & _
                    "TBL_503.CHECK_3, " & _
                    "TBL_503.CHECK_4, " & _
                    "TBL_503.CHECK_5, " & _
                    "TBL_503.TAAL_ID, " & _
                    "TBL_503.WAARDERING, " & _
                    "TBL_503.MUZIEKUITGEVER_ID, " & _
                    "TBL_503.HDA_BESTAND_LOCATIE, " & _
                    "TBL_503.HDA_BESTAND_NAAM, " & _
                    "TBL_503.MOOD " & _
                    "FROM TBL_503 " & _
                    "WHERE TBL_503.TRACK_ID = " & intTempTrackID

            ' Both branches run the same comparison against different providers and must stay
            ' identical. A column added to or removed from the check has to be changed in the
            ' OleDb branch and in the MySQL branch alike, or the answer will depend on which
            ' database is configured.
            If pub_DB_Server_Type = "MDB" Then

                ' Uses the shared Access connection, which must already be open, because
                ' ExecuteReader does not open it. If ExecuteReader itself throws, the Try below
                ' has not yet been entered and its Finally does not run.
                Dim comAccessCommand As New OleDb.OleDbCommand(strSqlString_1, pub_MDB_DatabaseVerbinding)
                Dim comAccessRecords As OleDb.OleDbDataReader = comAccessCommand.ExecuteReader(CommandBehavior.Default)
                ' The Finally closes the reader even when a comparison throws, for instance while
                ' converting an unexpected column value. That way the shared connection is not
                ' left with an open reader when the next command is run on it.
                Try

                ' With no matching row the loop is skipped and blResult keeps its initial False,
                ' so a TRACK_ID that is not in TBL_503 is reported as unmodified.
                If comAccessRecords.HasRows Then
                    ' Each row read runs the whole cascade below and overwrites blResult, so only
                    ' the outcome for the final row read is returned.
                    While comAccessRecords.Read
                        ' Start of the comparison cascade. Each level checks one stored column
                        ' against its form value and goes one level deeper only when they are
                        ' equal. The first mismatch falls through to its Else and sets blResult to
                        ' True, and later columns are then not compared. ARTIEST_ID, TITEL_ID,
                        ' TRACKNUMMER and GENRE_ID are compared directly. The other columns go
                        ' through NZ_str, NZ_int or NZ_bl, with a default of "", 0 or False as the
                        ' second argument.
                        If comAccessRecords("ARTIEST_ID") = intTrackArtiestID Then
                            If comAccessRecords("TITEL_ID") = intTrackTitelID Then
                                ' Compares against the integer worked out from the text box above,
                                ' so an empty box only matches a stored 0.
                                If comAccessRecords("TRACKNUMMER") = blTrackNummer Then
                                    ' The year is compared as text with the box exactly as typed,
                                    ' so "1984" and " 1984" count as different and the track is
                                    ' reported as modified.
                                    If NZ_str(comAccessRecords("TRACKJAAR"), "") = txtTrackJaar.Text Then
                                        ' Fields such as intTrackComponistID hold the lookup ID
                                        ' currently chosen on the form. With 0 as the column
                                        ' default, a composer left unset on both sides only
                                        ' matches when the form field is also 0.
                                        If NZ_int(comAccessRecords("COMPONIST_ID"), 0) = intTrackComponistID Then
                                            If comAccessRecords("GENRE_ID") = intTrackGenreID Then
                                                ' Duration is compared as an integer. The box text
                                                ' is converted with
                                                ' ConvertTrackDurationFromStringToInteger, and that
                                                ' result, like the stored TRACKTIJD, is passed
                                                ' through NZ_int with 0 as default. Two spellings of
                                                ' the box text that convert to the same integer
                                                ' therefore count as unchanged.
                                                If NZ_int(comAccessRecords("TRACKTIJD"), 0) = NZ_int(ConvertTrackDurationFromStringToInteger(txtTrackTijd.Text), 0) Then
                                                    If NZ_int(comAccessRecords("UITVOERING_ID"), 0) = intTrackUitvoeringID Then
                                                        ' Flag columns are compared with the Checked state
                                                        ' of their check boxes, with False passed as the
                                                        ' default for the column value.
                                                        If NZ_bl(comAccessRecords("GEREMASTERD"), False) = chkTrackGeremasterd.Checked Then
                                                            If NZ_bl(comAccessRecords("NUMMER1"), False) = chkTrackNummer1.Checked Then
                                                                If NZ_bl(comAccessRecords("COVER"), False) = chkTrackCover.Checked Then
                                                                    If NZ_int(comAccessRecords("COVERARTIEST_ID"), 0) = intCoverArtiestID Then
                                                                        If NZ_int(comAccessRecords("COVERTITEL_ID"), 0) = intCoverTitelID Then
                                                                            ' COVERJAAR is compared as text with the cover year
                                                                            ' box, in the same way as the track year.
                                                                            If NZ_str(comAccessRecords("COVERJAAR"), "") = txtTrackCoverJaar.Text Then
                                                                                If NZ_bl(comAccessRecords("REMSCHIJF"), False) = chkTrackEigenSchijf.Checked Then
                                                                                    ' The comparison is textual: the string NZ_str
                                                                                    ' yields for the column must equal the box text
                                                                                    ' character for character, or the track counts as
                                                                                    ' changed.
                                                                                    If NZ_str(comAccessRecords("REMSCHIJFDATUM"), "") = txtTrackEigenSchijfDatum.Text Then
                                                                                        If NZ_int(comAccessRecords("FILM_ID"), 0) = intTrackFilmID Then
                                                                                            If NZ_int(comAccessRecords("KWALITEIT_ID"), 0) = intTrackKwaliteitID Then
                                                                                                ' TREFWOORD is compared with the keyword box as
                                                                                                ' plain text, so case and spacing differences count
                                                                                                ' as a change.
                                                                                                If NZ_str(comAccessRecords("TREFWOORD"), "") = txtTrackTrefwoord.Text Then
                                                                                                    If NZ_bl(comAccessRecords("SINGLEVERSIE"), False) = chkTrackSingleVersie.Checked Then
                                                                                                        ' ORIGINELE_UITVOERING is paired with
                                                                                                        ' chkTrackNieuweVersie.Checked. The MySQL branch
                                                                                                        ' uses the same pairing, so the two must be changed
                                                                                                        ' together.
                                                                                                        If NZ_bl(comAccessRecords("ORIGINELE_UITVOERING"), False) = chkTrackNieuweVersie.Checked Then
                                                                                                            If NZ_bl(comAccessRecords("ONGEMASTERD"), False) = chkTrackOngemasterd.Checked Then
                                                                                                                ' INTRO and EINDE are compared as text with their
                                                                                                                ' boxes, in the same way as the other text columns.
                                                                                                                If NZ_str(comAccessRecords("INTRO"), "") = txtTrackIntro.Text Then
                                                                                                                    If NZ_str(comAccessRecords("EINDE"), "") = txtTrackEinde.Text Then
                                                                                                                        ' CHECK_1 to CHECK_5 map one-to-one onto chkTrack1
                                                                                                                        ' to chkTrack5, each with False as the column
                                                                                                                        ' default.
                                                                                                                        If NZ_bl(comAccessRecords("CHECK_1"), False) = chkTrack1.Checked Then
                                                                                                                            If NZ_bl(comAccessRecords("CHECK_2"), False) = chkTrack2.Checked Then
                                                                                                                                If NZ_bl(comAccessRecords("CHECK_3"), False) = chkTrack3.Checked Then
                                                                                                                                    If NZ_bl(comAccessRecords("CHECK_4"), False) = chkTrack4.Checked Then
                                                                                                                                        If NZ_bl(comAccessRecords("CHECK_5"), False) = chkTrack5.Checked Then
                                                                                                                                            If NZ_int(comAccessRecords("TAAL_ID"), 0) = intTrackTaalID Then
                                                                                                                                                ' The rating column is compared with the Value of
                                                                                                                                                ' the srTrack rating control, with 0 as the default
                                                                                                                                                ' for the column.
                                                                                                                                                If NZ_int(comAccessRecords("WAARDERING"), 0) = srTrack.Value Then
                                                                                                                                                    If NZ_int(comAccessRecords("MUZIEKUITGEVER_ID"), 0) = intTrackMuziekUitgeverID Then
                                                                                                                                                        ' Location and file name are joined on both sides
                                                                                                                                                        ' before comparing, so only the full path matters.
                                                                                                                                                        ' Example: a stored location "Muziek\" with name
                                                                                                                                                        ' "a.mp3", against form values "Muziek" and
                                                                                                                                                        ' "\a.mp3", gives "Muziek\a.mp3" on both sides and
                                                                                                                                                        ' counts as unchanged.
                                                                                                                                                        If NZ_str(comAccessRecords("HDA_BESTAND_LOCATIE"), "") & NZ_str(comAccessRecords("HDA_BESTAND_NAAM"), "") = strHDAPath + strHDAFileName Then
                                                                                                                                                            ' The mood is the last stored column checked. Its
                                                                                                                                                            ' text must match the combo box text before the disc
                                                                                                                                                            ' or side is looked at.
                                                                                                                                                            If NZ_str(comAccessRecords("MOOD"), "") = cbTrackMood.Text Then

                                                                                                                                                                ' Once every column matches, only the disc or side
                                                                                                                                                                ' remains. Digital, hard disk and unknown media
                                                                                                                                                                ' identify the disc by number, so DISC_OR_SIDE is
                                                                                                                                                                ' compared with the number in txtTrackDiscKant.
                                                                                                                                                                If comMediumtype.Type = enumMediumType.Digitaal Or comMediumtype.Type = enumMediumType.Harddisk Or comMediumtype.Type = enumMediumType.Unknown Then
                                                                                                                                                                    ' On a medium with one disc or side, DISC_OR_SIDE is
                                                                                                                                                                    ' ignored and the track counts as unchanged.
                                                                                                                                                                    If comMediumtype.CountOfDiscsOrSides > 1 Then
                                                                                                                                                                        ' Both sides default to 1. Example: on a double disc
                                                                                                                                                                        ' with DISC_OR_SIDE 2 stored, a box holding "2"
                                                                                                                                                                        ' gives False and a box holding "1" gives True.
                                                                                                                                                                        If NZ_int(comAccessRecords("DISC_OR_SIDE"), 1) = NZ_int(txtTrackDiscKant.Text, 1) Then
                                                                                                                                                                            ' Track staat op de juiste disk
                                                                                                                                                                            blResult = False
                                                                                                                                                                        Else
                                                                                                                                                                            ' Track staat niet op de juiste disk
                                                                                                                                                                            blResult = True
                                                                                                                                                                        End If
                                                                                                                                                                    Else
                                                                                                                                                                        ' Track staat op een medium met maar 1 disk
                                                                                                                                                                        blResult = False
                                                                                                                                                                    End If
                                                                                                                                                                ElseIf comMediumtype.Type = enumMediumType.Analoog Then
                                                                                                                                                                    ' Track staat op een analoog medium
                                                                                                                                                                    If comMediumtype.CountOfDiscsOrSides > 1 Then
                                                                                                                                                                        ' Analog media name sides by letter. Asc takes the
                                                                                                                                                                        ' character code of the box's first character, and
                                                                                                                                                                        ' subtracting 64 maps "A" (65) to 1 and "B" (66) to
                                                                                                                                                                        ' 2, which matches the numeric DISC_OR_SIDE.
                                                                                                                                                                        ' Example: stored 2 and box "B" give False. The box
                                                                                                                                                                        ' must hold at least one character, because Asc
                                                                                                                                                                        ' throws ArgumentException on an empty string. A
                                                                                                                                                                        ' lower-case "b" yields 34 and so counts as a
                                                                                                                                                                        ' change.
                                                                                                                                                                        If NZ_int(comAccessRecords("DISC_OR_SIDE"), 1) = Asc(txtTrackDiscKant.Text) - 64 Then
                                                                                                                                                                            ' Track staat op de juiste kant
                                                                                                                                                                            blResult = False
                                                                                                                                                                        Else
                                                                                                                                                                            ' Track staat niet op de juiste kant
                                                                                                                                                                            blResult = True
                                                                                                                                                                        End If
                                                                                                                                                                    Else
                                                                                                                                                                        ' Track staat op een medium met maar 1 disk
                                                                                                                                                                        blResult = False
                                                                                                                                                                    End If
                                                                                                                                                                Else
                                                                                                                                                                    ' Track staat op een medium waarvan het soort niet is bepaald
                                                                                                                                                                    blResult = False
                                                                                                                                                                End If
                                                                                                                                                            Else
                                                                                                                                                                ' Reached when every column except MOOD matched.
                                                                                                                                                                blResult = True
                                                                                                                                                            End If
                                                                                                                                                        Else
                                                                                                                                                            ' Opgeslagen track is anders
                                                                                                                                                            blResult = True
                                                                                                                                                        End If
                                                                                                                                                    Else
                                                                                                                                                        ' Opgeslagen track is anders
                                                                                                                                                        blResult = True
                                                                                                                                                    End If
                                                                                                                                                Else
                                                                                                                                                    ' Opgeslagen track is anders
                                                                                                                                                    blResult = True
                                                                                                                                                End If
                                                                                                                                            Else
                                                                                                                                                ' Opgeslagen track is anders
                                                                                                                                                blResult = True
                                                                                                                                            End If
                                                                                                                                        Else
                                                                                                                                            ' Opgeslagen track is anders
                                                                                                                                            blResult = True
                                                                                                                                        End If
                                                                                                                                    Else
                                                                                                                                        ' Opgeslagen track is anders
                                                                                                                                        blResult = True
                                                                                                                                    End If
                                                                                                                                Else
                                                                                                                                    ' Opgeslagen track is anders
                                                                                                                                    blResult = True
                                                                                                                                End If
                                                                                                                            Else
                                                                                                                                ' Opgeslagen track is anders
                                                                                                                                blResult = True
                                                                                                                            End If
                                                                                                                        Else
                                                                                                                            ' Opgeslagen track is anders
                                                                                                                            blResult = True
                                                                                                                        End If
                                                                                                                    Else
                                                                                                                        ' Opgeslagen track is anders
                                                                                                                        blResult = True
                                                                                                                    End If
                                                                                                                Else
                                                                                                                    ' Opgeslagen track is anders
                                                                                                                    blResult = True
                                                                                                                End If
                                                                                                            Else
                                                                                                                ' Opgeslagen track is anders
                                                                                                                blResult = True
                                                                                                            End If
                                                                                                        Else
                                                                                                            ' Opgeslagen track is anders
                                                                                                            blResult = True
                                                                                                        End If
                                                                                                    Else
                                                                                                        ' Opgeslagen track is anders
                                                                                                        blResult = True
                                                                                                    End If
                                                                                                Else
                                                                                                    ' Opgeslagen track is anders
                                                                                                    blResult = True
                                                                                                End If
                                                                                            Else
                                                                                                ' Opgeslagen track is anders
                                                                                                blResult = True
                                                                                            End If
                                                                                        Else
                                                                                            ' Opgeslagen track is anders
                                                                                            blResult = True
                                                                                        End If
                                                                                    Else
                                                                                        ' Opgeslagen track is anders
                                                                                        blResult = True
                                                                                    End If
                                                                                Else
                                                                                    ' Opgeslagen track is anders
                                                                                    blResult = True
                                                                                End If
                                                                            Else
                                                                                ' Opgeslagen track is anders
                                                                                blResult = True
                                                                            End If
                                                                        Else
                                                                            ' Opgeslagen track is anders
                                                                            blResult = True
                                                                        End If
                                                                    Else
                                                                        ' Opgeslagen track is anders
                                                                        blResult = True
                                                                    End If
                                                                Else
                                                                    ' Opgeslagen track is anders
                                                                    blResult = True
                                                                End If
                                                            Else
                                                                ' Opgeslagen track is anders
                                                                blResult = True
                                                            End If
                                                        Else
                                                            ' Opgeslagen track is anders
                                                            blResult = True
                                                        End If
                                                    Else
                                                        ' Opgeslagen track is anders
                                                        blResult = True
                                                    End If
                                                Else
                                                    ' Opgeslagen track is anders
                                                    blResult = True
                                                End If
                                            Else
                                                ' Opgeslagen track is anders
                                                blResult = True
                                            End If
                                        Else
                                            ' Opgeslagen track is anders
                                            blResult = True
                                        End If
                                    Else
                                        ' Opgeslagen track is anders
                                        blResult = True
                                    End If
                                Else
                                    ' Opgeslagen track is anders
                                    blResult = True
                                End If
                            Else
                                ' Opgeslagen track is anders
                                blResult = True
                            End If
                        Else
                            ' Opgeslagen track is anders
                            blResult = True
                        End If
                    End While
                End If

                Finally
                ' Runs from the Finally block whether the cascade completed or threw, and releases
                ' the reader before the function goes on to stop the timer.
                comAccessRecords.Close()
                End Try

            ElseIf pub_DB_Server_Type = "MySQL" Then

                ' Same query on the shared MySQL connection, which must already be open. The
                ' reader is read and closed exactly as in the Access branch.
                Dim comMySqlCommand As New MySql.Data.MySqlClient.MySqlCommand(strSqlString_1, pub_MySQL_DatabaseVerbinding)
                ' Exceptions from ExecuteReader happen before the Try, so only exceptions raised
                ' while reading are covered by the Finally below.
                Dim comSqlRecords As MySql.Data.MySqlClient.MySqlDataReader = comMySqlCommand.ExecuteReader(CommandBehavior.Default)
                ' The MySQL connector allows one open reader per connection. Closing it in Finally
                ' is what lets the next command on pub_MySQL_DatabaseVerbinding run.
                Try

                ' No row leaves blResult at its initial False, as in the Access branch.
                If comSqlRecords.HasRows Then
                    ' As in the Access branch, each row read overwrites blResult, and the last row
                    ' read decides.
                    While comSqlRecords.Read
                        ' Identical cascade to the Access branch, column for column. It also
                        ' compares ARTIEST_ID, TITEL_ID, TRACKNUMMER and GENRE_ID directly,
                        ' without an NZ_ wrapper. Keep the order and the pairing of columns with
                        ' controls the same, so both databases give the same answer.
                        If comSqlRecords("ARTIEST_ID") = intTrackArtiestID Then
                            If comSqlRecords("TITEL_ID") = intTrackTitelID Then
                                ' Compared with the integer worked out from the track number box,
                                ' where an empty box means 0.
                                If comSqlRecords("TRACKNUMMER") = blTrackNummer Then
                                    If NZ_str(comSqlRecords("TRACKJAAR"), "") = txtTrackJaar.Text Then
                                        If NZ_int(comSqlRecords("COMPONIST_ID"), 0) = intTrackComponistID Then

                                            ' GENRE_ID, like the other direct comparisons, has no
                                            ' default applied to the column value.
                                            If comSqlRecords("GENRE_ID") = intTrackGenreID Then
                                                ' Uses the same duration conversion as the Access
                                                ' branch. Both values are integers with 0 as
                                                ' default.
                                                If NZ_int(comSqlRecords("TRACKTIJD"), 0) = NZ_int(ConvertTrackDurationFromStringToInteger(txtTrackTijd.Text), 0) Then
                                                    If NZ_int(comSqlRecords("UITVOERING_ID"), 0) = intTrackUitvoeringID Then
                                                        If NZ_bl(comSqlRecords("GEREMASTERD"), False) = chkTrackGeremasterd.Checked Then
                                                            If NZ_bl(comSqlRecords("NUMMER1"), False) = chkTrackNummer1.Checked Then
                                                                If NZ_bl(comSqlRecords("COVER"), False) = chkTrackCover.Checked Then
                                                                    If NZ_int(comSqlRecords("COVERARTIEST_ID"), 0) = intCoverArtiestID Then
                                                                        If NZ_int(comSqlRecords("COVERTITEL_ID"), 0) = intCoverTitelID Then
                                                                            ' Cover year, like the track year, is compared as
                                                                            ' text exactly as typed.
                                                                            If NZ_str(comSqlRecords("COVERJAAR"), "") = txtTrackCoverJaar.Text Then
                                                                                If NZ_bl(comSqlRecords("REMSCHIJF"), False) = chkTrackEigenSchijf.Checked Then
                                                                                    If NZ_str(comSqlRecords("REMSCHIJFDATUM"), "") = txtTrackEigenSchijfDatum.Text Then
                                                                                        If NZ_int(comSqlRecords("FILM_ID"), 0) = intTrackFilmID Then
                                                                                            If NZ_int(comSqlRecords("KWALITEIT_ID"), 0) = intTrackKwaliteitID Then
                                                                                                If NZ_str(comSqlRecords("TREFWOORD"), "") = txtTrackTrefwoord.Text Then
                                                                                                    If NZ_bl(comSqlRecords("SINGLEVERSIE"), False) = chkTrackSingleVersie.Checked Then
                                                                                                        ' Paired with chkTrackNieuweVersie, as in the Access
                                                                                                        ' branch.
                                                                                                        If NZ_bl(comSqlRecords("ORIGINELE_UITVOERING"), False) = chkTrackNieuweVersie.Checked Then
                                                                                                            If NZ_bl(comSqlRecords("ONGEMASTERD"), False) = chkTrackOngemasterd.Checked Then
                                                                                                                If NZ_str(comSqlRecords("INTRO"), "") = txtTrackIntro.Text Then
                                                                                                                    If NZ_str(comSqlRecords("EINDE"), "") = txtTrackEinde.Text Then
                                                                                                                        If NZ_bl(comSqlRecords("CHECK_1"), False) = chkTrack1.Checked Then
                                                                                                                            If NZ_bl(comSqlRecords("CHECK_2"), False) = chkTrack2.Checked Then
                                                                                                                                If NZ_bl(comSqlRecords("CHECK_3"), False) = chkTrack3.Checked Then
                                                                                                                                    If NZ_bl(comSqlRecords("CHECK_4"), False) = chkTrack4.Checked Then
                                                                                                                                        If NZ_bl(comSqlRecords("CHECK_5"), False) = chkTrack5.Checked Then
                                                                                                                                            If NZ_int(comSqlRecords("TAAL_ID"), 0) = intTrackTaalID Then
                                                                                                                                                ' Rating against the srTrack control's Value, with 0
                                                                                                                                                ' as the column default.
                                                                                                                                                If NZ_int(comSqlRecords("WAARDERING"), 0) = srTrack.Value Then
                                                                                                                                                    If NZ_int(comSqlRecords("MUZIEKUITGEVER_ID"), 0) = intTrackMuziekUitgeverID Then
                                                                                                                                                        ' The joined location and file name are compared
                                                                                                                                                        ' with the joined form path, so a split point that
                                                                                                                                                        ' differs on either side does not by itself count as
                                                                                                                                                        ' a change.
                                                                                                                                                        If NZ_str(comSqlRecords("HDA_BESTAND_LOCATIE"), "") & NZ_str(comSqlRecords("HDA_BESTAND_NAAM"), "") = strHDAPath + strHDAFileName Then
                                                                                                                                                            ' Last stored column. Only if the mood text also
                                                                                                                                                            ' matches is the disc or side checked.
                                                                                                                                                            If NZ_str(comSqlRecords("MOOD"), "") = cbTrackMood.Text Then

                                                                                                                                                                ' Digital, hard disk and unknown media compare the
                                                                                                                                                                ' disc by number. Analog media use a side letter,
                                                                                                                                                                ' and any other type skips the disc check.
                                                                                                                                                                If comMediumtype.Type = enumMediumType.Digitaal Or comMediumtype.Type = enumMediumType.Harddisk Or comMediumtype.Type = enumMediumType.Unknown Then
                                                                                                                                                                    ' A single disc or side makes DISC_OR_SIDE
                                                                                                                                                                    ' irrelevant to the result.
                                                                                                                                                                    If comMediumtype.CountOfDiscsOrSides > 1 Then
                                                                                                                                                                        ' Stored number and box number, each defaulting to
                                                                                                                                                                        ' 1, must be equal for the track to count as
                                                                                                                                                                        ' unchanged.
                                                                                                                                                                        If NZ_int(comSqlRecords("DISC_OR_SIDE"), 1) = NZ_int(txtTrackDiscKant.Text, 1) Then
                                                                                                                                                                            ' Same disc as stored, so the track is unchanged.
                                                                                                                                                                            blResult = False
                                                                                                                                                                        Else
                                                                                                                                                                            ' Disc number differs from the stored one, so the
                                                                                                                                                                            ' track is modified.
                                                                                                                                                                            blResult = True
                                                                                                                                                                        End If
                                                                                                                                                                    Else
                                                                                                                                                                        ' Medium with a single disc, so the disc number is
                                                                                                                                                                        ' not compared.
                                                                                                                                                                        blResult = False
                                                                                                                                                                    End If
                                                                                                                                                                ElseIf comMediumtype.Type = enumMediumType.Analoog Then
                                                                                                                                                                    ' Track staat op een analoog medium
                                                                                                                                                                    If comMediumtype.CountOfDiscsOrSides > 1 Then
                                                                                                                                                                        ' Side letter converted with Asc minus 64, so "A" is
                                                                                                                                                                        ' 1 and "B" is 2. An empty box makes Asc throw.
                                                                                                                                                                        If NZ_int(comSqlRecords("DISC_OR_SIDE"), 1) = Asc(txtTrackDiscKant.Text) - 64 Then
                                                                                                                                                                            ' Same side as stored, so the track is unchanged.
                                                                                                                                                                            blResult = False
                                                                                                                                                                        Else
                                                                                                                                                                            ' Side letter maps to a different number than the
                                                                                                                                                                            ' stored one, so the track is modified.
                                                                                                                                                                            blResult = True
                                                                                                                                                                        End If
                                                                                                                                                                    Else
                                                                                                                                                                        ' Analog medium with only one side counted, so the
                                                                                                                                                                        ' side is not compared.
                                                                                                                                                                        blResult = False
                                                                                                                                                                    End If
                                                                                                                                                                Else
                                                                                                                                                                    ' Medium type is not digital, hard disk, unknown or
                                                                                                                                                                    ' analog, so the disc or side is not compared and
                                                                                                                                                                    ' the track counts as unchanged.
                                                                                                                                                                    blResult = False
                                                                                                                                                                End If
                                                                                                                                                            Else
                                                                                                                                                                ' Every column except MOOD matched, so the mood
                                                                                                                                                                ' difference alone marks the track as modified.
                                                                                                                                                                blResult = True
                                                                                                                                                            End If
                                                                                                                                                        Else
                                                                                                                                                            ' Opgeslagen track is anders
                                                                                                                                                            blResult = True
                                                                                                                                                        End If
                                                                                                                                                    Else
                                                                                                                                                        ' Opgeslagen track is anders
                                                                                                                                                        blResult = True
                                                                                                                                                    End If
                                                                                                                                                Else
                                                                                                                                                    ' Opgeslagen track is anders
                                                                                                                                                    blResult = True
                                                                                                                                                End If
                                                                                                                                            Else
                                                                                                                                                ' Opgeslagen track is anders
                                                                                                                                                blResult = True
                                                                                                                                            End If
                                                                                                                                        Else
                                                                                                                                            ' Opgeslagen track is anders
                                                                                                                                            blResult = True
                                                                                                                                        End If
                                                                                                                                    Else
                                                                                                                                        ' Opgeslagen track is anders
                                                                                                                                        blResult = True
                                                                                                                                    End If
                                                                                                                                Else
                                                                                                                                    ' Opgeslagen track is anders
                                                                                                                                    blResult = True
                                                                                                                                End If
                                                                                                                            Else
                                                                                                                                ' Opgeslagen track is anders
                                                                                                                                blResult = True
                                                                                                                            End If
                                                                                                                        Else
                                                                                                                            ' Opgeslagen track is anders
                                                                                                                            blResult = True
                                                                                                                        End If
                                                                                                                    Else
                                                                                                                        ' Opgeslagen track is anders
                                                                                                                        blResult = True
                                                                                                                    End If
                                                                                                                Else
                                                                                                                    ' Opgeslagen track is anders
                                                                                                                    blResult = True
                                                                                                                End If
                                                                                                            Else
                                                                                                                ' Opgeslagen track is anders
                                                                                                                blResult = True
                                                                                                            End If
                                                                                                        Else
                                                                                                            ' Opgeslagen track is anders
                                                                                                            blResult = True
                                                                                                        End If
                                                                                                    Else
                                                                                                        ' Opgeslagen track is anders
                                                                                                        blResult = True
                                                                                                    End If
                                                                                                Else
                                                                                                    ' Opgeslagen track is anders
                                                                                                    blResult = True
                                                                                                End If
                                                                                            Else
                                                                                                ' Opgeslagen track is anders
                                                                                                blResult = True
                                                                                            End If
                                                                                        Else
                                                                                            ' Opgeslagen track is anders
                                                                                            blResult = True
                                                                                        End If
                                                                                    Else
                                                                                        ' Opgeslagen track is anders
                                                                                        blResult = True
                                                                                    End If
                                                                                Else
                                                                                    ' Opgeslagen track is anders
                                                                                    blResult = True
                                                                                End If
                                                                            Else
                                                                                ' Opgeslagen track is anders
                                                                                blResult = True
                                                                            End If
                                                                        Else
                                                                            ' Opgeslagen track is anders
                                                                            blResult = True
                                                                        End If
                                                                    Else
                                                                        ' Opgeslagen track is anders
                                                                        blResult = True
                                                                    End If
                                                                Else
                                                                    ' Opgeslagen track is anders
                                                                    blResult = True
                                                                End If
                                                            Else
                                                                ' Opgeslagen track is anders
                                                                blResult = True
                                                            End If
                                                        Else
                                                            ' Opgeslagen track is anders
                                                            blResult = True
                                                        End If
                                                    Else
                                                        ' Opgeslagen track is anders
                                                        blResult = True
                                                    End If
                                                Else
                                                    ' Opgeslagen track is anders
                                                    blResult = True
                                                End If
                                            Else
                                                ' Opgeslagen track is anders!
                                                blResult = True
                                            End If
                                        Else
                                            ' Opgeslagen track is anders!
                                            blResult = True
                                        End If
                                    Else
                                        ' Opgeslagen track is anders!
                                        blResult = True
                                    End If
                                Else
                                    ' Opgeslagen track is anders!
                                    blResult = True
                                End If
                            Else
                                ' Opgeslagen track is anders!
                                blResult = True
                            End If
                        Else
                            ' Opgeslagen track is anders!
                            blResult = True
                        End If
                    End While
                End If

                Finally
                ' Closes the MySQL reader from the Finally block, freeing the shared connection
                ' for its next command.
                comSqlRecords.Close()
                End Try

            End If

        End If

        ' Stopped after both the flag shortcut and the database branches, so calls that never
        ' query log only the time of the credit loop.
        stpw.Stop()

        ' Logs the method name, the elapsed milliseconds and a message with the ID and result.
        ' Boolean concatenation produces "True" or "False", for example "TRACK_ID = 42; Result is
        ' True.".
        WriteToLog("", "Frm_204.funcLocalCheckIfExistingTrackIsModified", stpw.ElapsedMilliseconds, _
                   "TRACK_ID = " & intTempTrackID & "; Result is " & blResult & ".", False)

        ' True means the track differs from the stored row, or has pending credit, audio fragment
        ' or information changes. False covers a full match, a missing row and an unrecognised
        ' server type.
        Return blResult

    End Function

#End Region     ' Local functions

#Region "Tree click events"

    ''' <summary>
    ''' A TreeView does not select a node on a right-click by itself. Assigning e.Node here makes
    ''' the node under the mouse the SelectedNode for a click with any button, so code that reads
    ''' SelectedNode after the click sees that node.
    ''' </summary>
    Private Sub trvwAlbum_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles trvwAlbum.NodeMouseClick

        ' Assigning the node that is already selected changes nothing, so a repeated click on the
        ' same node has no further effect here.
        trvwAlbum.SelectedNode = e.Node

    End Sub

#End Region     ' Tree click events

#Region "Form events"

    ''' <summary>
    ''' Runs for every size change, including window state changes, because minimising, maximising
    ''' and restoring all raise Resize.
    ''' </summary>
    Private Sub Frm_204_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ' The layout is updated on every resize, including plain drags that leave WindowState
        ' unchanged. Only the gallery rebuild below depends on a state change.
        subLocalFormResizeUpdateLayout()

        ' Repositionneren van controls op het formulier na terugkeer naar normal grootte
        If strFormerWindowState = "Normal" And (Me.WindowState = FormWindowState.Minimized Or Me.WindowState = FormWindowState.Maximized) Or _
            (strFormerWindowState = "Maximized" Or strFormerWindowState = "Minimized") And Me.WindowState = FormWindowState.Normal Then

            ' Reached only when the state moves between Normal and Minimized or Maximized, in
            ' either direction. And binds tighter than Or, so the condition is two parenthesised
            ' halves joined by Or. Example: Normal to Maximized rebuilds and Maximized to Normal
            ' rebuilds. Minimized to Maximized, or a resize that stays Normal, does not rebuild.
            ' The old containers are disposed before new ones are created, and the image
            ' collection is fetched only after the new containers exist.
            subLocalDisposeImageGalleryContainers()
            subLocalCreateImageGalleryContainers()
            subLocalGetAlbumImageCollection(False)

            ' Clears the form's Tag once the gallery has been rebuilt.
            Me.Tag = ""

        End If

        ' Stored after the comparison, so the next Resize compares against the state reached in
        ' this event rather than this event's own start.
        strFormerWindowState = Me.WindowState.ToString

    End Sub

#End Region     ' Form events

#Region "RichTextBox Rich Text Format"

    ''' <summary>
    ''' Handles both Click and KeyUp, so moving the caret or changing the selection with the mouse
    ''' or the keyboard hands the box and its toolbar items to subReInitalizeRTF. KeyUp fires after
    ''' the key has been processed, so the box passed already reflects the effect of that key.
    ''' </summary>
    Private Sub rtxtTrackInformatie_Click(sender As Object, e As EventArgs) Handles rtxtTrackInformatie.Click, rtxtTrackInformatie.KeyUp

        ' Passes the track information box together with the track toolbar's font, font size,
        ' bold, italic and underline items and tscpTrack. The same set must be passed wherever
        ' this box's toolbar is reinitialised.
        subReInitalizeRTF(rtxtTrackInformatie, _
                          tscbTrackFont, _
                          tscbTrackFontSize, _
                          tsbTrackBold, _
                          tsbTrackItalic, _
                          tsbTrackUnderline, _
                          tscpTrack)

    End Sub

#End Region     ' RichTextBox Rich Text Format

#End Region

End Class
