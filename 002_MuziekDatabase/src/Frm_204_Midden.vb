Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports MuziekDatabase.MuziekDatabase.Functions

Partial Public Class Frm_204
    Inherits Form

    ''' <summary>
    ''' Track detail controls declared here are handled by event procedures in this class, such as
    ''' chkTrackCover further down. chkTrack1 to chkTrack3 are shown and renamed by
    ''' ToonUserCheckBoxes from the settings table.
    ''' </summary>
    Friend WithEvents tpgDetails As TabPage
    Friend WithEvents txtTrackEinde As TextBox
    Friend WithEvents txtTrackIntro As TextBox
    Friend WithEvents chkTrackSingleVersie As CheckBox
    Friend WithEvents chkTrackOngemasterd As CheckBox
    Friend WithEvents chkTrackGeremasterd As CheckBox
    Friend WithEvents chkTrackNummer1 As CheckBox
    Friend WithEvents chkTrackEigenSchijf As CheckBox
    Friend WithEvents txtTrackEigenSchijfDatum As TextBox
    Friend WithEvents chkTrack1 As CheckBox
    Friend WithEvents chkTrack2 As CheckBox
    Friend WithEvents chkTrack3 As CheckBox

    ''' <summary>
    ''' Optional key written to UITVOERING_ID by subLocalUpdateTrackGegevens; it goes through
    ''' ReturnNullWaarde and NZ_str, so a missing value is written as the SQL literal null.
    ''' </summary>
    Dim intTrackUitvoeringID As Integer
    ''' <summary>
    ''' Primary key of the TBL_503 row that subLocalUpdateTrackGegevens updates; it forms the whole
    ''' WHERE clause.
    ''' </summary>
    Dim intTrackID As Integer
    Dim intTrackCreditVerzamelingID As Integer

    ''' <summary>
    ''' File name paired with strHDAPath. Both must be set and non-empty to be stored; otherwise the
    ''' update clears both columns.
    ''' </summary>
    Dim strHDAFileName As String
    ''' <summary>
    ''' Rating written to the WAARDERING column. It is a Short, so it passes through
    ''' ReturnNullWaarde like the other optional values.
    ''' </summary>
    Dim intUserRatingTrack As Short

    ''' <summary>
    ''' Positions used when the disc/side box is hidden. Each control moves into the slot of the
    ''' control before it, so the freed space closes up.
    ''' </summary>
    Dim lc_lblTijdLocation As Point
    Dim lc_lblTrackNummer As Point
    Dim lc_lblDiscKant As Point
    Dim lc_txtTrackTijd As Point
    Dim lc_txtTrackNummer As Point
    Dim lc_txtTrackDiscKant As Point

    ''' <summary>
    ''' Positions restored when the medium has more than one disc or side, undoing the shift into
    ''' the lc_ slots above.
    ''' </summary>
    Dim lc_lblTijdLocationOriginal As Point
    Dim lc_lblTrackNummerOriginal As Point
    Dim lc_txtTrackTijdOriginal As Point
    Dim lc_txtTrackNummerOriginal As Point
    Dim lc_lblKwaliteitOriginal As Point
    Dim lc_cbKwaliteitOriginal As Point

    ''' <summary>
    ''' Reads the settings table TBL_012 and decides whether each user-defined checkbox shows and
    ''' what text it carries: three album boxes on the first pass, five track boxes on the second.
    ''' Every row read overwrites the previous one, so with several rows the last row wins. With no
    ''' rows, all the boxes are hidden. A server type other than "MDB" or "MySQL" runs neither
    ''' branch and leaves the boxes as they were.
    ''' </summary>
    Public Sub ToonUserCheckBoxes()
        Dim qstrSQL As String

        qstrSQL = "SELECT TBL_012.* FROM TBL_012"
        If pub_DB_Server_Type = "MDB" Then
            Dim sqlCommand = New OleDbCommand(qstrSQL, pub_MDB_DatabaseVerbinding)
            Dim sqlReader As OleDb.OleDbDataReader = sqlCommand.ExecuteReader(CommandBehavior.Default)

            If sqlReader.HasRows = True Then
                While sqlReader.Read
                    ' NZ_bl falls back to False, so a null flag hides the box, the same as an
                    ' unchecked flag.
                    If NZ_bl(sqlReader!ALBUM_CHECK_1_TOON, False) Then
                        chkAlbum1.Visible = True
                        ' A null label becomes an empty caption, but the box still shows because
                        ' its flag was true.
                        chkAlbum1.Text = NZ_str(sqlReader!ALBUM_CHECK_1_LABEL, "")
                    Else
                        chkAlbum1.Visible = False
                    End If

                    If NZ_bl(sqlReader!ALBUM_CHECK_2_TOON, False) Then
                        chkAlbum2.Visible = True
                        chkAlbum2.Text = NZ_str(sqlReader!ALBUM_CHECK_2_LABEL, "")
                    Else
                        chkAlbum2.Visible = False
                    End If

                    If NZ_bl(sqlReader!ALBUM_CHECK_3_TOON, False) Then
                        chkAlbum3.Visible = True
                        chkAlbum3.Text = NZ_str(sqlReader!ALBUM_CHECK_3_LABEL, "")
                    Else
                        chkAlbum3.Visible = False
                    End If
                End While
            Else
                chkAlbum1.Visible = False
                chkAlbum2.Visible = False
                chkAlbum3.Visible = False
            End If

            ' The reader is closed before the second query below opens another reader on the same
            ' connection.
            sqlReader.Close()

        ElseIf pub_DB_Server_Type = "MySQL" Then
            Dim MySQLcmd = New MySqlCommand(qstrSQL, pub_MySQL_DatabaseVerbinding)
            Dim mySQLReader As MySql.Data.MySqlClient.MySqlDataReader = MySQLcmd.ExecuteReader(CommandBehavior.Default)

            If mySQLReader.HasRows = True Then
                While mySQLReader.Read
                    If NZ_bl(mySQLReader!ALBUM_CHECK_1_TOON, False) Then
                        chkAlbum1.Visible = True
                        chkAlbum1.Text = NZ_str(mySQLReader!ALBUM_CHECK_1_LABEL, "")
                    Else
                        chkAlbum1.Visible = False
                    End If

                    If NZ_bl(mySQLReader!ALBUM_CHECK_2_TOON, False) Then
                        chkAlbum2.Visible = True
                        chkAlbum2.Text = NZ_str(mySQLReader!ALBUM_CHECK_2_LABEL, "")
                    Else
                        chkAlbum2.Visible = False
                    End If

                    If NZ_bl(mySQLReader!ALBUM_CHECK_3_TOON, False) Then
                        chkAlbum3.Visible = True
                        chkAlbum3.Text = NZ_str(mySQLReader!ALBUM_CHECK_3_LABEL, "")
                    Else
                        chkAlbum3.Visible = False
                    End If
                End While
            Else
                chkAlbum1.Visible = False
                chkAlbum2.Visible = False
                chkAlbum3.Visible = False
            End If

            mySQLReader.Close()
        End If

        ' Second pass over the same table, this time for the five track checkbox flags and labels.
        qstrSQL = "SELECT TBL_012.* FROM TBL_012"
        If pub_DB_Server_Type = "MDB" Then
            Dim sqlCommand = New OleDbCommand(qstrSQL, pub_MDB_DatabaseVerbinding)
            Dim sqlReader As OleDb.OleDbDataReader = sqlCommand.ExecuteReader(CommandBehavior.Default)

            If sqlReader.HasRows = True Then
                While sqlReader.Read
                    If NZ_bl(sqlReader!TRACK_CHECK_1_TOON, False) Then
                        chkTrack1.Visible = True
                        chkTrack1.Text = NZ_str(sqlReader!TRACK_CHECK_1_LABEL, "")
                    Else
                        chkTrack1.Visible = False
                    End If

                    If NZ_bl(sqlReader!TRACK_CHECK_2_TOON, False) Then
                        chkTrack2.Visible = True
                        chkTrack2.Text = NZ_str(sqlReader!TRACK_CHECK_2_LABEL, "")
                    Else
                        chkTrack2.Visible = False
                    End If

                    If NZ_bl(sqlReader!TRACK_CHECK_3_TOON, False) Then
                        chkTrack3.Visible = True
                        chkTrack3.Text = NZ_str(sqlReader!TRACK_CHECK_3_LABEL, "")
                    Else
                        chkTrack3.Visible = False
                    End If

                    If NZ_bl(sqlReader!TRACK_CHECK_4_TOON, False) Then
                        chkTrack4.Visible = True
                        chkTrack4.Text = NZ_str(sqlReader!TRACK_CHECK_4_LABEL, "")
                    Else
                        chkTrack4.Visible = False
                    End If

                    If NZ_bl(sqlReader!TRACK_CHECK_5_TOON, False) Then
                        chkTrack5.Visible = True
                        chkTrack5.Text = NZ_str(sqlReader!TRACK_CHECK_5_LABEL, "")
                    Else
                        chkTrack5.Visible = False
                    End If
                End While
            Else
                chkTrack1.Visible = False
                chkTrack2.Visible = False
                chkTrack3.Visible = False
                chkTrack4.Visible = False
                chkTrack5.Visible = False
            End If

            sqlReader.Close()

        ElseIf pub_DB_Server_Type = "MySQL" Then
            Dim MySQLcmd = New MySqlCommand(qstrSQL, pub_MySQL_DatabaseVerbinding)
            Dim mySQLReader As MySql.Data.MySqlClient.MySqlDataReader = MySQLcmd.ExecuteReader(CommandBehavior.Default)

            If mySQLReader.HasRows = True Then
                While mySQLReader.Read
                    If NZ_bl(mySQLReader!TRACK_CHECK_1_TOON, False) Then
                        chkTrack1.Visible = True
                        chkTrack1.Text = NZ_str(mySQLReader!TRACK_CHECK_1_LABEL, "")
                    Else
                        chkTrack1.Visible = False
                    End If

                    If NZ_bl(mySQLReader!TRACK_CHECK_2_TOON, False) Then
                        chkTrack2.Visible = True
                        chkTrack2.Text = NZ_str(mySQLReader!TRACK_CHECK_2_LABEL, "")
                    Else
                        chkTrack2.Visible = False
                    End If

                    If NZ_bl(mySQLReader!TRACK_CHECK_3_TOON, False) Then
                        chkTrack3.Visible = True
                        chkTrack3.Text = NZ_str(mySQLReader!TRACK_CHECK_3_LABEL, "")
                    Else
                        chkTrack3.Visible = False
                    End If

                    If NZ_bl(mySQLReader!TRACK_CHECK_4_TOON, False) Then
                        chkTrack4.Visible = True
                        chkTrack4.Text = NZ_str(mySQLReader!TRACK_CHECK_4_LABEL, "")
                    Else
                        chkTrack4.Visible = False
                    End If

                    If NZ_bl(mySQLReader!TRACK_CHECK_5_TOON, False) Then
                        chkTrack5.Visible = True
                        chkTrack5.Text = NZ_str(mySQLReader!TRACK_CHECK_5_LABEL, "")
                    Else
                        chkTrack5.Visible = False
                    End If
                End While
            Else
                chkTrack1.Visible = False
                chkTrack2.Visible = False
                chkTrack3.Visible = False
                chkTrack4.Visible = False
                chkTrack5.Visible = False
            End If

            mySQLReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Toggling the cover flag lays out the details tab again, so the cover-related fields follow
    ''' the checkbox state.
    ''' </summary>
    Private Sub chkTrackCover_CheckedChanged(sender As Object, e As EventArgs) Handles chkTrackCover.CheckedChanged
        OpmaakTabControlTrack(tpgDetails.Name)
    End Sub

    ''' <summary>
    ''' Shows the disc/side box only when the medium has more than one disc or side. Otherwise it
    ''' hides that box and shifts the quality, time and track number controls into the freed slots.
    ''' Both branches end by fitting the group box to the quality combo.
    ''' </summary>
    Public Sub OpmaakGroupBoxTrackCollectie()
        If comMediumtype.CountOfDiscsOrSides > 1 Then
            lblDiscKant.Visible = True
            txtTrackDiscKant.Visible = True
            lblKwaliteit.Location = lc_lblKwaliteitOriginal
            lblTijd.Location = lc_lblTijdLocationOriginal
            lblTrackNummer.Location = lc_lblTrackNummerOriginal
            cbTrackKwaliteit.Location = lc_cbKwaliteitOriginal
            txtTrackTijd.Location = lc_txtTrackTijdOriginal
            txtTrackNummer.Location = lc_txtTrackNummerOriginal
        Else
            lblDiscKant.Visible = False
            txtTrackDiscKant.Visible = False
            ' Each control takes the stored slot of its neighbour: quality goes to where time was,
            ' time to where track number was, and track number to where disc/side was.
            lblKwaliteit.Location = lc_lblTijdLocation
            lblTijd.Location = lc_lblTrackNummer
            lblTrackNummer.Location = lc_lblDiscKant
            cbTrackKwaliteit.Location = lc_txtTrackTijd
            txtTrackTijd.Location = lc_txtTrackNummer
            txtTrackNummer.Location = lc_txtTrackDiscKant
        End If
        ' Fits the group box height to the bottom of the quality combo plus a 5-pixel margin. For
        ' example, Top 80 and Height 21 give a height of 106. This works in both layouts because
        ' the combo moves too.
        GbTrackCollectie.Height = cbTrackKwaliteit.Top + cbTrackKwaliteit.Height + 5
    End Sub

    ''' <summary>
    ''' Builds one UPDATE for the TBL_503 row intTrackID from the form's current values and runs it
    ''' through qryRunSQL. Checkbox values are concatenated as Boolean text. Free text is placed in
    ''' double quotes after SqlTekst escapes it. Optional keys become the literal null through
    ''' ReturnNullWaarde and NZ_str.
    ''' </summary>
    Public Sub subLocalUpdateTrackGegevens()
        Dim strSQL As String
        Dim intTrackNummer As Integer
        Dim strNow As String
        ' The disc/side number is worked out first, so the analog letter rule in
        ' funcLocalDiscOrSideNumber applies before the SQL is built.
        Dim shtDiscOrSide As Short = funcLocalDiscOrSideNumber()

        ' An empty track number becomes 0. Text that is not an integer makes CType throw
        ' InvalidCastException before any SQL runs.
        If Len(txtTrackNummer.Text) = 0 Then
            intTrackNummer = 0
        Else
            intTrackNummer = CType(txtTrackNummer.Text, Integer)
        End If

        ' For MDB, Now is converted to a string in the current culture. For MySQL it is built as
        ' yyyy-MM-dd HH:mm:ss. Any other server type keeps the text null, which is then written
        ' inside quotes.
        strNow = "null"
        If pub_DB_Server_Type = "MDB" Then
            strNow = Now()
        ElseIf pub_DB_Server_Type = "MySQL" Then
            strNow = Format(Now(), "yyyy") & "-" & Format(Now(), "MM") & "-" & Format(Now(), "dd") & " " & Format(Now(), "HH:mm:ss")
        End If

        ' TRACKINFO stores the RTF markup of the rich text box after DoDeleteHaakje, while the
        ' plain text fields go through SqlTekst. REMSCHIJFDATUM keeps the typed text, and
        ' REMSCHIJFDATUM_SYS holds the converted date for the current server type.
        strSQL = "UPDATE TBL_503 " _
            & "SET TBL_503.TITEL_ID = " & intTrackTitelID _
            & ", TBL_503.ARTIEST_ID = " & intTrackArtiestID _
            & ", TBL_503.TRACKNUMMER = " & NZ_str(ReturnNullWaarde(intTrackNummer), "null") _
            & ", TBL_503.TRACKJAAR = """ & SqlTekst(NZ_str(txtTrackJaar.Text, "")) & """" _
            & ", TBL_503.COMPONIST_ID = " & NZ_str(ReturnNullWaarde(intTrackComponistID), "null") _
            & ", TBL_503.GENRE_ID = " & intTrackGenreID _
            & ", TBL_503.TRACKTIJD = " & WriteIntegerToDatabase(ConvertTrackDurationFromStringToInteger(txtTrackTijd.Text)) _
            & ", TBL_503.UITVOERING_ID = " & NZ_str(ReturnNullWaarde(intTrackUitvoeringID), "null") _
            & ", TBL_503.DISC_OR_SIDE = " & shtDiscOrSide _
            & ", TBL_503.GEREMASTERD = " & chkTrackGeremasterd.Checked _
            & ", TBL_503.NUMMER1 = " & chkTrackNummer1.Checked _
            & ", TBL_503.COVER = " & chkTrackCover.Checked _
            & ", TBL_503.COVERARTIEST_ID = " & NZ_str(ReturnNullWaarde(intCoverArtiestID), "null") _
            & ", TBL_503.COVERTITEL_ID = " & NZ_str(ReturnNullWaarde(intCoverTitelID), "null") _
            & ", TBL_503.COVERJAAR = """ & SqlTekst(NZ_str(txtTrackCoverJaar.Text, "")) & """" _
            & ", TBL_503.REMSCHIJF = " & chkTrackEigenSchijf.Checked _
            & ", TBL_503.REMSCHIJFDATUM = """ & SqlTekst(NZ_str(txtTrackEigenSchijfDatum.Text, "")) & """" _
            & ", TBL_503.FILM_ID = " & NZ_str(ReturnNullWaarde(intTrackFilmID), "null") _
            & ", TBL_503.INVERZAMELING = " & chkInVerzameling.Checked _
            & ", TBL_503.KWALITEIT_ID = " & NZ_str(ReturnNullWaarde(intTrackKwaliteitID), "null") _
            & ", TBL_503.CREDITVERZAMELING_ID = " & NZ_str(ReturnNullWaarde(intTrackCreditVerzamelingID), "null") _
            & ", TBL_503.SINGLEVERSIE = " & chkTrackSingleVersie.Checked _
            & ", TBL_503.TREFWOORD = """ & SqlTekst(NZ_str(txtTrackTrefwoord.Text, "")) & """" _
            & ", TBL_503.ORIGINELE_UITVOERING = " & chkTrackNieuweVersie.Checked _
            & ", TBL_503.INTRO = """ & SqlTekst(NZ_str(txtTrackIntro.Text, "")) & """" _
            & ", TBL_503.EINDE = """ & SqlTekst(NZ_str(txtTrackEinde.Text, "")) & """" _
            & ", TBL_503.CHECK_1 = " & chkTrack1.Checked _
            & ", TBL_503.CHECK_2 = " & chkTrack2.Checked _
            & ", TBL_503.CHECK_3 = " & chkTrack3.Checked _
            & ", TBL_503.CHECK_4 = " & chkTrack4.Checked _
            & ", TBL_503.CHECK_5 = " & chkTrack5.Checked _
            & ", TBL_503.ONGEMASTERD = " & chkTrackOngemasterd.Checked _
            & ", TBL_503.TAAL_ID = " & NZ_str(ReturnNullWaarde(intTrackTaalID), "null") _
            & ", TBL_503.WAARDERING = " & NZ_str(ReturnNullWaarde(intUserRatingTrack), "null") _
            & ", TBL_503.REMSCHIJFDATUM_SYS = " & ConvertDateFromStringToDate(txtTrackEigenSchijfDatum.Text, pub_DB_Server_Type) _
            & ", TBL_503.MUZIEKUITGEVER_ID = " & NZ_str(ReturnNullWaarde(intTrackMuziekUitgeverID), "null") _
            & ", TBL_503.MOOD = """ & SqlTekst(NZ_str(cbTrackMood.Text, "")) & """" _
            & ", TBL_503.TRACKINFO = """ & NZ_str(DoDeleteHaakje(rtxtTrackInformatie.Rtf), "") & """" _
            & ", TBL_503.DATUM_WIJZIG = """ & strNow & """"
        ' Both HDA values must be non-null and non-empty to be stored. If either is missing,
        ' location and name are both set to NULL, so the pair never holds only one of the two
        ' values.
        If Not IsNothing(strHDAPath) AndAlso Not IsNothing(strHDAFileName) Then
            If strHDAPath.Length > 0 And strHDAFileName.Length > 0 Then
                ' The file name is Unicode-normalized (String.Normalize defaults to form C) before
                ' storing, so the same name typed with combining accents matches one stored
                ' precomposed.
                strSQL = strSQL & ", TBL_503.HDA_BESTAND_LOCATIE = """ & SqlTekst(strHDAPath) & """, TBL_503.HDA_BESTAND_NAAM = """ & SqlTekst(strHDAFileName.Normalize) & """"
            Else
                strSQL = strSQL & ", TBL_503.HDA_BESTAND_LOCATIE = NULL, TBL_503.HDA_BESTAND_NAAM = NULL"
            End If
        Else
            strSQL = strSQL & ", TBL_503.HDA_BESTAND_LOCATIE = NULL, TBL_503.HDA_BESTAND_NAAM = NULL"
        End If
        ' Only the row whose TRACK_ID matches intTrackID is changed; if no row has that ID, the
        ' statement changes nothing.
        strSQL = strSQL & " WHERE TBL_503.TRACK_ID = " & intTrackID

        ' The third argument names this method, presumably for qryRunSQL's own reporting.
        qryRunSQL(strSQL, pub_DB_Server_Type, "Frm_204.subLocalUpdateTrackGegevens")

    End Sub

    ''' <summary>
    ''' Escapes text for the double-quoted literals in the UPDATE. MySQL uses
    ''' MySqlHelper.EscapeString, which backslash-escapes quotes and special characters. Other
    ''' server types only double each double quote, so Say "Hi" becomes Say ""Hi"".
    ''' </summary>
    Private Function SqlTekst(ByVal strWaarde As String) As String
        If pub_DB_Server_Type = "MySQL" Then
            Return MySqlHelper.EscapeString(strWaarde)
        End If
        Return strWaarde.Replace("""", """""")
    End Function

    ''' <summary>
    ''' The disc or side number in the track's disc box. Analog media number their sides by letter:
    ''' Asc("A") - 64 = 1, "B" or "b" gives 2. Other media take the text as a number, so "2" gives
    ''' 2. An empty or non-numeric box gives 1.
    ''' </summary>
    Private Function funcLocalDiscOrSideNumber() As Short
        Dim shtDiscOrSide As Short
        If txtTrackDiscKant.Text.Length = 0 Then
            shtDiscOrSide = 1
        ElseIf comMediumtype.Type = enumMediumType.Analoog Then
            ' Asc reads only the first character, so "b2" gives 2 and "C" gives 3. A first
            ' character below "A" in the character table gives zero or a negative number.
            shtDiscOrSide = Asc(txtTrackDiscKant.Text.ToUpper) - 64
        ElseIf Not Short.TryParse(txtTrackDiscKant.Text, shtDiscOrSide) Then
            shtDiscOrSide = 1
        End If
        Return shtDiscOrSide
    End Function

End Class
