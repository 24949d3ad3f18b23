' Part of the track form that adjusts which controls are shown from stored settings, reads
' technical details of an audio file through the BASS library, and writes the edited track back to
' one TBL_503 row. Every database step branches on pub_DB_Server_Type: "MDB" goes through OleDb on
' pub_MDB_DatabaseVerbinding, "MySQL" through MySqlClient on pub_MySQL_DatabaseVerbinding, and any
' other value does nothing. Saving combines the private ID fields, the medium fields and the
' control contents into one UPDATE, with numbers and check boxes written inline and text sent as
' parameters. subAudioFileLoadLocal must run before subAudioFileGetPropertiesLocal, because the
' second reads the load result the first stores in bnlafrX.
Imports System.Collections.Generic
Imports MySql.Data.MySqlClient
Imports MySql.Data.Types
Imports Un4seen.Bass
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_203
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtTrefwoord As System.Windows.Forms.TextBox
    Friend WithEvents txtJaar As System.Windows.Forms.TextBox
    Friend WithEvents txtTrack As System.Windows.Forms.TextBox
    Friend WithEvents txtTijd As System.Windows.Forms.TextBox
    Friend WithEvents LabelMediumNummer As System.Windows.Forms.Label
    Friend WithEvents chkInVerzameling As System.Windows.Forms.CheckBox
    Friend WithEvents rtxtTrackInformatie As System.Windows.Forms.RichTextBox
    Friend WithEvents chkNieuweVersie As System.Windows.Forms.CheckBox
    Friend WithEvents chkCover As System.Windows.Forms.CheckBox
    Friend WithEvents txtCoverJaar As System.Windows.Forms.TextBox
    Friend WithEvents txtDiscKant As System.Windows.Forms.TextBox
    Friend WithEvents lblAudioFileFrequentie As System.Windows.Forms.Label
    Friend WithEvents lblAudioFileMode As System.Windows.Forms.Label
    Friend WithEvents lblAudioFileBitrate As System.Windows.Forms.Label
    Friend WithEvents lblAudioFileGrootte As System.Windows.Forms.Label
    Friend WithEvents lblAudioFileType As System.Windows.Forms.Label
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents gbEigenSchijf As System.Windows.Forms.GroupBox
    Friend WithEvents chkEigenSchijf As System.Windows.Forms.CheckBox
    Friend WithEvents txtEigenSchijfDatum As System.Windows.Forms.TextBox

#Region "Declaraties"

    ''' <summary>
    ''' Keys of the linked records that DoSaveTrackGegevens writes to TBL_503; intTrackID is used
    ''' only in the WHERE clause to pick the row to update.
    ''' </summary>
    Private intTrackID As Integer
    Private intArtiestID As Integer
    Private intTitelID As Integer
    Private intUitvoeringID As Integer
    Private intComponistID As Integer
    Private intGenreID As Integer
    Private intAlbumID As Integer
    Private intKwaliteitID As Integer
    Private intCoverArtiestID As Integer
    Private intCoverTitelID As Integer
    Private intCreditVerzamelingID As Integer
    Private intTaalID As Integer
    Private intMuziekUitgeverID As Integer
    Private strHDALocation As String
    Private strHDAFileName As String
    Private intFilmID As Integer
    Private intUserRating As Short
    ''' <summary>
    ''' Result of the last subAudioFileLoadLocal call, shared with subAudioFileGetPropertiesLocal,
    ''' which reads its error code and stream handle.
    ''' </summary>
    Private bnlafrX As BassNetLoadAudioFileResult
    Private bnapX As BassNetAudioProperties
    ''' <summary>
    ''' Medium settings of the track; strMediumType_Type decides how txtDiscKant is read on save,
    ''' and intMediumType_DiscOrSide keeps its previous value when a disc number cannot be parsed.
    ''' </summary>
    Private intMediumtype_ID As Integer
    Private strMediumType_Type As String
    Private intMediumType_DiscOrSide As Short

#End Region


    ''' <summary>
    ''' Shows up to five user-defined check boxes and sets their captions from the columns of
    ''' TBL_012, then logs how long this took.
    ''' </summary>
    Public Sub ToonUserCheckBoxes()

        Dim sw As New Stopwatch
        sw.Start()

        ' Every row of TBL_012 is read; if it holds more than one row, each row overwrites the
        ' settings of the one before, so the last row read decides.
        Dim strSQL01 As String = "SELECT TBL_012.* FROM TBL_012"

        If pub_DB_Server_Type = "MDB" Then

            Dim objCommand01 As OleDb.OleDbCommand
            Dim OleDbDataReader01 As OleDb.OleDbDataReader

            objCommand01 = New OleDb.OleDbCommand(strSQL01, pub_MDB_DatabaseVerbinding)
            OleDbDataReader01 = objCommand01.ExecuteReader(CommandBehavior.Default)
            If OleDbDataReader01.HasRows Then

                ' The OleDb and MySQL branches apply the same five column pairs; a change to the
                ' check box columns must be made in both.
                Do While OleDbDataReader01.Read()

                    If NZ_bl(OleDbDataReader01.Item("TRACK_CHECK_1_TOON")) = True Then
                        chk1.Visible = True
                        chk1.Text = NZ_str(OleDbDataReader01.Item("TRACK_CHECK_1_LABEL"))
                    Else
                        chk1.Visible = False
                    End If

                    If NZ_bl(OleDbDataReader01.Item("TRACK_CHECK_2_TOON")) = True Then
                        chk2.Visible = True
                        chk2.Text = NZ_str(OleDbDataReader01.Item("TRACK_CHECK_2_LABEL"))
                    Else
                        chk2.Visible = False
                    End If


                    If NZ_bl(OleDbDataReader01.Item("TRACK_CHECK_3_TOON")) = True Then
                        chk3.Visible = True
                        chk3.Text = NZ_str(OleDbDataReader01.Item("TRACK_CHECK_3_LABEL"))
                    Else
                        chk3.Visible = False
                    End If


                    If NZ_bl(OleDbDataReader01.Item("TRACK_CHECK_4_TOON")) = True Then
                        chk4.Visible = True
                        chk4.Text = NZ_str(OleDbDataReader01.Item("TRACK_CHECK_4_LABEL"))
                    Else
                        chk4.Visible = False
                    End If

                    If NZ_bl(OleDbDataReader01.Item("TRACK_CHECK_5_TOON")) = True Then
                        Chk5.Visible = True
                        Chk5.Text = NZ_str(OleDbDataReader01.Item("TRACK_CHECK_5_LABEL"))
                    Else
                        Chk5.Visible = False
                    End If

                Loop
            Else
                ' An empty settings table hides all five boxes, so no user check box appears until
                ' TBL_012 has a row.
                chk1.Visible = False
                chk2.Visible = False
                chk3.Visible = False
                chk4.Visible = False
                Chk5.Visible = False
            End If

            OleDbDataReader01.Close()

        ElseIf pub_DB_Server_Type = "MySQL" Then

            Dim objCommand01 As MySqlCommand
            Dim mDataReader01 As MySqlDataReader

            objCommand01 = New MySqlCommand(strSQL01, pub_MySQL_DatabaseVerbinding)
            mDataReader01 = objCommand01.ExecuteReader(CommandBehavior.Default)
            If mDataReader01.HasRows Then

                Do While mDataReader01.Read()

                    If NZ_bl(mDataReader01.Item("TRACK_CHECK_1_TOON")) = True Then
                        chk1.Visible = True
                        chk1.Text = NZ_str(mDataReader01.Item("TRACK_CHECK_1_LABEL"))
                    Else
                        chk1.Visible = False
                    End If

                    If NZ_bl(mDataReader01.Item("TRACK_CHECK_2_TOON")) = True Then
                        chk2.Visible = True
                        chk2.Text = NZ_str(mDataReader01.Item("TRACK_CHECK_2_LABEL"))
                    Else
                        chk2.Visible = False
                    End If

                    If NZ_bl(mDataReader01.Item("TRACK_CHECK_3_TOON")) = True Then
                        chk3.Visible = True
                        chk3.Text = NZ_str(mDataReader01.Item("TRACK_CHECK_3_LABEL"))
                    Else
                        chk3.Visible = False
                    End If

                    If NZ_bl(mDataReader01.Item("TRACK_CHECK_4_TOON")) = True Then
                        chk4.Visible = True
                        chk4.Text = NZ_str(mDataReader01.Item("TRACK_CHECK_4_LABEL"))
                    Else
                        chk4.Visible = False
                    End If

                    If NZ_bl(mDataReader01.Item("TRACK_CHECK_5_TOON")) = True Then
                        Chk5.Visible = True
                        Chk5.Text = NZ_str(mDataReader01.Item("TRACK_CHECK_5_LABEL"))
                    Else
                        Chk5.Visible = False
                    End If

                Loop
            Else
                chk1.Visible = False
                chk2.Visible = False
                chk3.Visible = False
                chk4.Visible = False
                Chk5.Visible = False
            End If

            mDataReader01.Close()

        End If

        sw.Stop()

        ' The elapsed time in milliseconds from the Stopwatch goes to the log together with the
        ' method name.
        WriteToLog("", "Frm_203.ToonUserCheckBoxes", sw.ElapsedMilliseconds, "Subroutine executed.", False)


    End Sub
    ''' <summary>
    ''' Shows or hides the own-disc group from the global setting. When it is hidden, the check box
    ''' is cleared and the date box emptied and disabled, so a later save writes REMSCHIJF as False
    ''' and an empty REMSCHIJFDATUM.
    ''' </summary>
    Public Sub ToonEigenSchijf()

        If blGlobalUseEigenSchijf = True Then

            gbEigenSchijf.Visible = True
            chkEigenSchijf.Text = strGlobalEigenSchijfLabel

        Else

            gbEigenSchijf.Visible = False
            chkEigenSchijf.Checked = False
            txtEigenSchijfDatum.Text = ""
            txtEigenSchijfDatum.Enabled = False

        End If

    End Sub
    ''' <summary>
    ''' Loads the audio file through funcBassNetLoadAudioFile and keeps the result in bnlafrX. On
    ''' failure, the BASS library's last error code picks a message for ErrorHandling, with the form
    ''' caption and the form itself; error codes other than the two handled here show no message.
    ''' </summary>
    Public Sub subAudioFileLoadLocal(ByVal _AudioFile As String)
        bnlafrX = funcBassNetLoadAudioFile(_AudioFile)
        If bnlafrX.beBassError = BASSError.BASS_OK Then
            Exit Sub
        Else
            Select Case Bass.BASS_ErrorGetCode()

                Case (BASSError.BASS_ERROR_FILEOPEN)
                    ErrorHandling(30043, Me.Text, Me)
                Case (BASSError.BASS_ERROR_FILEFORM)
                    ErrorHandling(30009, Me.Text, Me)

            End Select
        End If

    End Sub
    ''' <summary>
    ''' Fills the file-info labels only when the previous load succeeded; otherwise they keep their
    ''' earlier text.
    ''' </summary>
    Public Sub subAudioFileGetPropertiesLocal(ByVal _AudioFile As String)
        If bnlafrX.beBassError = BASSError.BASS_OK Then
            ' The stream handle of the earlier load and the file path are both passed on to read
            ' the audio properties.
            bnapX = funcBassNetGetAudioProperties(bnlafrX.intID, _AudioFile)
            lblAudioFileType.Text = bnapX.strType
            ' FileLen gives bytes, divided twice by 1024 for megabytes with two decimals:
            ' 5,242,880 bytes shows as "5.00 MB".
            lblAudioFileGrootte.Text = (FileLen(_AudioFile) / 1024 / 1024).ToString("0.00") & " MB"
            lblAudioFileBitrate.Text = bnapX.intBitRate & " kbps"
            lblAudioFileMode.Text = bnapX.strMode
            ' A sample rate in Hz becomes kHz: 44100 shows as "44.1 kHz".
            lblAudioFileFrequentie.Text = (bnapX.intFreq / 1000) & " kHz"
        End If
    End Sub
    ''' <summary>
    ''' Reads the form controls, turns empty number boxes into 0 and writes every track column of
    ''' the row picked by intTrackID in one UPDATE, with the change timestamp set in DATUM_WIJZIG.
    ''' </summary>
    Public Sub DoSaveTrackGegevens()

        If strMediumType_Type = enumMediumType.Analoog.ToString Then
            ' An analogue side letter is turned into a number through its upper-case character
            ' code: "A" or "a" (65) gives 1, "B" or "b" (66) gives 2. An empty box gives 1.
            If txtDiscKant.Text.Length = 0 Then
                intMediumType_DiscOrSide = 1
            Else
                intMediumType_DiscOrSide = Asc(txtDiscKant.Text.ToUpper) - 64
            End If
        Else
            ' An empty disc box stores disc 1, the same as an empty side box for analogue media.
            If txtDiscKant.Text.Length = 0 Then
                intMediumType_DiscOrSide = 1
            Else
                ' Non-analogue media use a disc number. A non-numeric entry keeps the disc number
                ' the track was loaded with, as the box's own Leave check does.
                Dim shtDisc As Short
                If Short.TryParse(txtDiscKant.Text, shtDisc) Then intMediumType_DiscOrSide = shtDisc
            End If
        End If

        Dim intLabelMediumNummer As Integer
        ' The medium number label must be empty or hold a whole number; CInt raises an exception
        ' for other text. Empty gives 0, which then goes through ReturnNullWaarde like the other
        ' optional values.
        If Len(LabelMediumNummer.Text) = 0 Then
            intLabelMediumNummer = 0
        Else
            intLabelMediumNummer = CInt(LabelMediumNummer.Text)
        End If

        Dim intTrack As Integer
        ' The track box follows the same rule: empty gives 0 and non-numeric text raises an
        ' exception from CInt.
        If Len(txtTrack.Text) = 0 Then
            intTrack = 0
        Else
            intTrack = CInt(txtTrack.Text)
        End If

        Dim strSQL01 As String
        Dim strTemp As String

        ' strTemp becomes the DATUM_WIJZIG value and stays the text "null" if the server type
        ' matches neither branch.
        strTemp = "null"

        If pub_DB_Server_Type = "MDB" Then

            ' Now is turned into text by implicit conversion, so the stored format follows the
            ' current culture settings.
            strTemp = Now

        ElseIf pub_DB_Server_Type = "MySQL" Then

            Dim mdbdt As New MySqlDateTime
            Dim dtNu As DateTime = Now

            mdbdt.Second = CInt(Format(dtNu, "ss"))
            mdbdt.Minute = CInt(Format(dtNu, "mm"))
            mdbdt.Hour = CInt(Format(dtNu, "HH"))
            mdbdt.Day = CInt(Format(dtNu, "dd"))
            mdbdt.Month = CInt(Format(dtNu, "MM"))
            mdbdt.Year = CInt(Format(dtNu, "yyyy"))

            ' For MySQL the timestamp is built as year-month-day hours:minutes:seconds, with four
            ' digits for the year and two zero-padded digits for each other part.
            strTemp = Format(dtNu, "yyyy") & "-" & Format(dtNu, "MM") & "-" & Format(dtNu, "dd") & " " & Format(dtNu, "HH:mm:ss")

        End If


        ' Numbers are placed straight into the SQL; optional keys go through ReturnNullWaarde with
        ' NZ_str falling back to the keyword null, while TITEL_ID, ARTIEST_ID and GENRE_ID are
        ' always written as plain numbers. Check boxes are written as the words True or False.
        ' Free text goes through the named @ parameters.
        strSQL01 = "UPDATE TBL_503 SET " &
            "TBL_503.TITEL_ID = " & intTitelID & ", " &
            "TBL_503.ARTIEST_ID = " & intArtiestID & ", " &
            "TBL_503.ALBUM_ID = " & NZ_str(ReturnNullWaarde(intAlbumID), "null") & ", " &
            "TBL_503.MEDIUMTYPE_ID = " & NZ_str(ReturnNullWaarde(intMediumtype_ID), "null") & ", " &
            "TBL_503.MEDIUMNUMMER = " & NZ_str(ReturnNullWaarde(intLabelMediumNummer), "null") & ", " &
            "TBL_503.TRACKNUMMER = " & NZ_str(ReturnNullWaarde(intTrack), "null") & ", " &
            "TBL_503.TRACKJAAR = @TRACKJAAR, " &
            "TBL_503.COMPONIST_ID = " & NZ_str(ReturnNullWaarde(intComponistID), "null") & ", " &
            "TBL_503.GENRE_ID = " & intGenreID & ", " &
            "TBL_503.TRACKTIJD = " & WriteIntegerToDatabase(ConvertTrackDurationFromStringToInteger(txtTijd.Text)) & ", " &
            "TBL_503.UITVOERING_ID = " & NZ_str(ReturnNullWaarde(intUitvoeringID), "null") & ", " &
            "TBL_503.DISC_OR_SIDE = " & intMediumType_DiscOrSide & ", " &
            "TBL_503.GEREMASTERD = " & chkGeremasterd.Checked & ", " &
            "TBL_503.NUMMER1 = " & chkNummer1.Checked & ", " &
            "TBL_503.COVER = " & chkCover.Checked & ", " &
            "TBL_503.COVERARTIEST_ID = " & NZ_str(ReturnNullWaarde(intCoverArtiestID), "null") & ", " &
            "TBL_503.COVERTITEL_ID = " & NZ_str(ReturnNullWaarde(intCoverTitelID), "null") & ", " &
            "TBL_503.COVERJAAR = @COVERJAAR, " &
            "TBL_503.REMSCHIJF = " & chkEigenSchijf.Checked & ", " &
            "TBL_503.REMSCHIJFDATUM = @REMSCHIJFDATUM, " &
            "TBL_503.FILM_ID = " & NZ_str(ReturnNullWaarde(intFilmID), "null") & ", " &
            "TBL_503.INVERZAMELING = " & chkInVerzameling.Checked & ", " &
            "TBL_503.KWALITEIT_ID = " & NZ_str(ReturnNullWaarde(intKwaliteitID), "null") & ", " &
            "TBL_503.CREDITVERZAMELING_ID = " & NZ_str(ReturnNullWaarde(intCreditVerzamelingID), "null") & ", " &
            "TBL_503.SINGLEVERSIE = " & chkSingleVersie.Checked & ", " &
            "TBL_503.TREFWOORD = @TREFWOORD, " &
            "TBL_503.ORIGINELE_UITVOERING = " & chkNieuweVersie.Checked & ", " &
            "TBL_503.INTRO = @INTRO, " &
            "TBL_503.EINDE = @EINDE, " &
            "TBL_503.CHECK_1 = " & chk1.Checked & ", " &
            "TBL_503.CHECK_2 = " & chk2.Checked & ", " &
            "TBL_503.CHECK_3 = " & chk3.Checked & ", " &
            "TBL_503.CHECK_4 = " & chk4.Checked & ", " &
            "TBL_503.CHECK_5 = " & Chk5.Checked & ", " &
            "TBL_503.ONGEMASTERD = " & chkOngemasterd.Checked & ", " &
            "TBL_503.TAAL_ID = " & NZ_str(ReturnNullWaarde(intTaalID), "null") & ", " &
            "TBL_503.WAARDERING = " & NZ_str(ReturnNullWaarde(intUserRating), "null") & ", " &
            "TBL_503.REMSCHIJFDATUM_SYS = " & ConvertDateFromStringToDate(txtEigenSchijfDatum.Text, pub_DB_Server_Type) & ", " &
            "TBL_503.MUZIEKUITGEVER_ID = " & NZ_str(ReturnNullWaarde(intMuziekUitgeverID), "null") & ", " &
            "TBL_503.MOOD = @MOOD, " &
            "TBL_503.HDA_BESTAND_LOCATIE = @HDA_BESTAND_LOCATIE, " &
            "TBL_503.HDA_BESTAND_NAAM = @HDA_BESTAND_NAAM, " &
            "TBL_503.TRACKINFO = @TRACKINFO, " &
            "TBL_503.DATUM_WIJZIG = @DATUM_WIJZIG " &
            "WHERE TBL_503.TRACK_ID=" & intTrackID

        ' An empty or null mood result is sent as DBNull.Value so the column receives SQL NULL;
        ' otherwise the combo box text is stored as typed.
        Dim objMood As Object = funcReturnNullableString(cbMood.Text)
        Dim objMoodWaarde As Object
        If objMood Is Nothing OrElse IsDBNull(objMood) Then
            objMoodWaarde = DBNull.Value
        Else
            objMoodWaarde = cbMood.Text
        End If

        ' Parameters are added in the order the @ names appear in the UPDATE. OleDb binds
        ' parameters by position, not by name, so on the MDB path changing this order without
        ' changing the SQL writes values to the wrong columns.
        Dim lstParameters As New List(Of KeyValuePair(Of String, Object))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@TRACKJAAR", NZ_str(txtJaar.Text)))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@COVERJAAR", NZ_str(txtCoverJaar.Text)))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@REMSCHIJFDATUM", NZ_str(txtEigenSchijfDatum.Text, "")))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@TREFWOORD", NZ_str(txtTrefwoord.Text)))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@INTRO", NZ_str(txtIntro.Text)))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@EINDE", NZ_str(txtEinde.Text)))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@MOOD", objMoodWaarde))
        ' A location that was never set is stored as an empty string instead of NULL.
        lstParameters.Add(New KeyValuePair(Of String, Object)("@HDA_BESTAND_LOCATIE", If(strHDALocation, "")))
        ' Normalize with no arguments converts the file name to Unicode form C before storing.
        ' strHDAFileName must be set before saving, because the call is made on it.
        lstParameters.Add(New KeyValuePair(Of String, Object)("@HDA_BESTAND_NAAM", strHDAFileName.Normalize))
        ' TRACKINFO stores the RTF markup of the rich text box, not its plain text, after it has
        ' passed through DoDeleteHaakje.
        lstParameters.Add(New KeyValuePair(Of String, Object)("@TRACKINFO", DoDeleteHaakje(NZ_str(rtxtTrackInformatie.Rtf))))
        lstParameters.Add(New KeyValuePair(Of String, Object)("@DATUM_WIJZIG", strTemp))

        VoerSQLMetParametersUit(strSQL01, lstParameters)

    End Sub
    ''' <summary>
    ''' Runs one non-query on the shared connection that matches pub_DB_Server_Type, adding each
    ''' key-value pair as a parameter. The connection must already be open; Using disposes only the
    ''' command, not the connection.
    ''' </summary>
    Private Sub VoerSQLMetParametersUit(ByVal strSQL As String, ByVal lstParameters As List(Of KeyValuePair(Of String, Object)))

        If pub_DB_Server_Type = "MDB" Then
            Using objCommand As New OleDb.OleDbCommand(strSQL, pub_MDB_DatabaseVerbinding)
                For Each kvp As KeyValuePair(Of String, Object) In lstParameters
                    objCommand.Parameters.AddWithValue(kvp.Key, kvp.Value)
                Next
                objCommand.ExecuteNonQuery()
            End Using
        ElseIf pub_DB_Server_Type = "MySQL" Then
            Using objCommand As New MySqlCommand(strSQL, pub_MySQL_DatabaseVerbinding)
                For Each kvp As KeyValuePair(Of String, Object) In lstParameters
                    objCommand.Parameters.AddWithValue(kvp.Key, kvp.Value)
                Next
                objCommand.ExecuteNonQuery()
            End Using
        End If

    End Sub
    ''' <summary>
    ''' Doubles each double-quote character so the text can go inside a double-quoted SQL literal:
    ''' ab"c becomes ab""c. Nothing gives an empty string.
    ''' </summary>
    Private Function SqlTekst(ByVal strWaarde As String) As String

        If strWaarde Is Nothing Then
            Return ""
        End If

        Return strWaarde.Replace("""", """""")

    End Function

End Class
