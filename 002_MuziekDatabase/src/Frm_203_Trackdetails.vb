Imports System
Imports System.IO.IsolatedStorage
Imports MuziekDatabase.MuziekDatabase.Functions
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Win32.RegistryKey
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports Newtonsoft.Json
Imports Un4seen.Bass

Partial Public Class Frm_203
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adding a fragment is handed to DoAddAudioFragment. The Opening handler of cmsAudioFragment
    ''' keeps this item enabled in every case, so it works with or without a selection in
    ''' lstvAudioFragmenten.
    ''' </summary>
    Private Sub tsmiAudiofragmentToevoegen_Click(sender As Object, e As EventArgs) Handles tsmiAudioFragmentToevoegen.Click

        DoAddAudioFragment()

    End Sub

    ''' <summary>
    ''' Edits the comment of one audio fragment through the Frm_601 dialog. The fragment's current
    ''' comment is read from sub-item 1 and offered for editing. On OK the returned text is written
    ''' back to the same sub-item, limited to 255 by ReturnMaxLengte. Nothing reaches the database
    ''' here; the list item only holds the new text.
    ''' </summary>
    Private Sub tsmiOpmerking_Click(sender As Object, e As EventArgs) Handles tsmiAudioFragmentOpmerking.Click

        Dim Frm_601 As Frm_601
        Dim item As ListViewItem

        ' The dialog edits a single value, so it only opens when exactly one fragment is selected;
        ' a multi-selection or no selection does nothing.
        If lstvAudioFragmenten.SelectedItems.Count = 1 Then
            Frm_601 = New Frm_601
            ' Tells Frm_601 which kind of item it is editing, so the dialog can treat the text as
            ' an audio fragment comment.
            Frm_601.strReturnItemType = "AUDIOFRAGMENTCOMMENT"
            Frm_601.strReturnItem = lstvAudioFragmenten.SelectedItems(0).SubItems(1).Text

            DoCenterPopupForm(Frm_601, Me)
            ' ShowDialog is modal, so the selection cannot change before the result is read below.
            Frm_601.ShowDialog()

            ' Cancel or closing the dialog leaves the list item unchanged.
            If Frm_601.DialogResult = DialogResult.OK Then
                For Each item In lstvAudioFragmenten.SelectedItems
                    ' The guard above allows only one selected item, so this loop writes to that
                    ' single fragment.
                    item.SubItems(1).Text = ReturnMaxLengte(Frm_601.strReturnItem, 255)
                Next item
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets the context menu items before it appears. Add is enabled in all three cases. Comment,
    ''' delete and play need a selected fragment to act on. Example: with three fragments and none
    ''' selected, only Add is enabled. An empty list gives the same result as a list with no
    ''' selection.
    ''' </summary>
    Private Sub ContextMenuStrip2_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsAudioFragment.Opening

        If lstvAudioFragmenten.SelectedItems.Count > 0 Then
            tsmiAudioFragmentOpmerking.Enabled = True
            tsmiAudioFragmentToevoegen.Enabled = True
            tsmiAudioFragmentVerwijderen.Enabled = True
            tsmiAudioFragmentAfspelen.Enabled = True
        Else
            If lstvAudioFragmenten.Items.Count > 0 Then
                tsmiAudioFragmentOpmerking.Enabled = False
                tsmiAudioFragmentToevoegen.Enabled = True
                tsmiAudioFragmentVerwijderen.Enabled = False
                tsmiAudioFragmentAfspelen.Enabled = False
            Else
                tsmiAudioFragmentOpmerking.Enabled = False
                tsmiAudioFragmentToevoegen.Enabled = True
                tsmiAudioFragmentVerwijderen.Enabled = False
                tsmiAudioFragmentAfspelen.Enabled = False
            End If      'Als er items zijn
        End If      'Als er items geselecteerd zijn

    End Sub

    ''' <summary>
    ''' Playback is handed to DoPlayAudioFragment; the Opening handler enables this item only while
    ''' a fragment is selected.
    ''' </summary>
    Private Sub tsmiAudioFragmentAfspelen_Click(sender As Object, e As EventArgs) Handles tsmiAudioFragmentAfspelen.Click

        DoPlayAudioFragment()

    End Sub

    ''' <summary>
    ''' Re-formats the first details tab page through OpmaakTabControl, so the tab reflects the new
    ''' state of chk4.
    ''' </summary>
    Private Sub chk4_CheckedChanged(sender As Object, e As EventArgs) Handles chk4.CheckedChanged

        OpmaakTabControl(tpgDetails1.Name)

    End Sub

    ''' <summary>
    ''' Same as chk4: a change of Chk5 re-formats the first details tab page.
    ''' </summary>
    Private Sub Chk5_CheckedChanged(sender As Object, e As EventArgs) Handles Chk5.CheckedChanged

        OpmaakTabControl(tpgDetails1.Name)

    End Sub

    ''' <summary>
    ''' Adds a track credit to both lstvwTrackCredits and lstTrackCredits in "TRACK" mode. The
    ''' column widths are adjusted only after the add, so the new row is taken into account. The
    ''' Credits tab is then re-formatted.
    ''' </summary>
    Private Sub tsmiTrackCreditToevoegen_Click(sender As Object, e As EventArgs) Handles tsmiTrackCreditAdd.Click

        subCreditAddToListview(lstvwTrackCredits, lstTrackCredits, Me, "TRACK", False)
        subAdjustColumnWidthsOfListviews(lstvwTrackCredits)
        OpmaakTabControl(tpgCredits.Name)

    End Sub

    ''' <summary>
    ''' Looks up the chosen film by title and type and stores its ID and year on the form. An empty
    ''' title does nothing, so intFilmID keeps its previous value.
    ''' </summary>
    Private Sub cbFilmTitel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbFilmTitel.SelectedIndexChanged

        Dim FilmType As String = "FILM"
        Dim Film_Data As New class_FilmData

        If (cbFilmTitel.Text.Length > 0) Then
            ' Maps the display text of cbFilmType to the type code used in the lookup. Example:
            ' "TV-serie" gives "TVSERIE". Any text not listed keeps the default "FILM".
            Select Case cbFilmType.Text
                Case "Film"
                    FilmType = "FILM"
                Case "TV-serie"
                    FilmType = "TVSERIE"
                Case "Musical"
                    FilmType = "MUSICAL"
                Case "(Rock)opera"
                    FilmType = "OPERA"
            End Select

            ' The new class_FilmData made above is replaced by the object that
            ' FilmInfoGetByDetails returns.
            Film_Data = FilmInfoGetByDetails(cbFilmTitel.Text, FilmType, pub_DB_Server_Type)
            ' intFilmID is what DoSaveMultipleTrackData writes to TBL_503.FILM_ID when the film
            ' option is "Vervangen".
            intFilmID = Film_Data.intFilmID
            txtFilmJaar.Text = Film_Data.strFilmYear
            btnFilmEdit.Enabled = True
            OpmaakTabControl(tpgDetails1.Name)
        End If  'Als de cbFilmTitel gevuld is

    End Sub

    ''' <summary>
    ''' The OK button for changing several tracks passes True to subLocalSaveTrackDetails.
    ''' </summary>
    Private Sub btnOKModifyMultipleTracks_Click(sender As Object, e As EventArgs) Handles btnOKModifyMultipleTracks.Click

        subLocalSaveTrackDetails(True)

    End Sub

    ''' <summary>
    ''' Prepares text for use inside a double-quoted SQL string literal by doubling each double
    ''' quote. On MySQL, backslashes are doubled as well, because MySQL reads a backslash in a
    ''' string as an escape. Example: a"b\c becomes a""b\\c on MySQL and a""b\c on MDB.
    ''' </summary>
    Private Function SqlTekstWaarde(ByVal strWaarde As String) As String

        If pub_DB_Server_Type = "MySQL" Then strWaarde = Replace(strWaarde, "\", "\\")
        strWaarde = Replace(strWaarde, """", """""")
        Return strWaarde

    End Function

    ''' <summary>
    ''' Copies the form's chosen fields to every other track with the same artist and title IDs.
    ''' First it collects the track IDs. Then, for each track, it builds one UPDATE with a fresh
    ''' modification date plus each field whose strGlobalModifyMultipleTracks_ option is
    ''' "Vervangen". TRACKINFO can also be merged with the stored text. Credits and audio fragments
    ''' are saved per track after the UPDATE. Finally, if Frm_101 opened this form, the replaced
    ''' values are pushed to it.
    ''' </summary>
    Public Sub DoSaveMultipleTrackData()

        Dim strSQL As String
        Dim strMDBDate As String
        ' Starts False. Any field marked for replacement sets it, so with no field chosen, no
        ' UPDATE runs and DATUM_WIJZIG is left as it was.
        Dim blSaveSQL As Boolean = False
        Dim lstIntTracksToUpdate As New List(Of Integer)
        Dim intTrackToUpdate As Integer
        Dim myCmd_MDB As OleDbCommand
        Dim myReader_MDB As OleDbDataReader
        Dim myCmd_MySQL As MySql.Data.MySqlClient.MySqlCommand
        Dim myReader_MySQL As MySql.Data.MySqlClient.MySqlDataReader

        '======================================================================================================================
        '01. Haal alle soortgelijke tracks op
        '======================================================================================================================
        strMDBDate = ""
        strSQL = "SELECT TBL_503.TRACK_ID "
        strSQL = strSQL & "FROM TBL_503 "
        ' Matches tracks on intMultipleTracksCopyArtiestID and intMultipleTracksCopyTitelID.
        ' TRACK_ID <> intTrackID leaves the track open in this form out of the list.
        strSQL = strSQL & "WHERE TBL_503.ARTIEST_ID = " & intMultipleTracksCopyArtiestID & " AND TBL_503.TITEL_ID = " & intMultipleTracksCopyTitelID & " AND TBL_503.TRACK_ID <> " & intTrackID & ";"
        ' The same SQL text runs through OleDb for MDB or the MySQL connector for MySQL. Any other
        ' server type leaves the list empty, so the loop below does nothing.
        If pub_DB_Server_Type = "MDB" Then
            myCmd_MDB = New OleDbCommand(strSQL, pub_MDB_DatabaseVerbinding)
            myReader_MDB = myCmd_MDB.ExecuteReader(CommandBehavior.Default)
            ' The reader is closed whether or not it had rows, freeing the connection for the
            ' updates below.
            If myReader_MDB.HasRows = True Then
                While myReader_MDB.Read()
                    lstIntTracksToUpdate.Add(CInt(myReader_MDB.Item("TRACK_ID")))
                End While
            End If
            myReader_MDB.Close()
        ElseIf pub_DB_Server_Type = "MySQL" Then
            myCmd_MySQL = New MySql.Data.MySqlClient.MySqlCommand(strSQL, pub_MySQL_DatabaseVerbinding)
            myReader_MySQL = myCmd_MySQL.ExecuteReader(CommandBehavior.Default)
            If myReader_MySQL.HasRows = True Then
                While myReader_MySQL.Read()
                    lstIntTracksToUpdate.Add(CInt(myReader_MySQL.Item("TRACK_ID")))
                End While
            End If
            myReader_MySQL.Close()
        End If

        '======================================================================================================================
        '02. Doorloop alle tracks
        '======================================================================================================================
        For Each intTrackToUpdate In lstIntTracksToUpdate
            '----------------------------------------------------------------------------------------------------------------------
            '02.01 Vernieuw de datum-timer
            '----------------------------------------------------------------------------------------------------------------------
            If pub_DB_Server_Type = "MDB" Then
                ' The date is taken again for each track, so each row gets the time of its own
                ' update. MDB gets Now converted to text. MySQL gets the year-month-day and
                ' 24-hour time layout that its DATETIME accepts.
                strMDBDate = Now()
            ElseIf pub_DB_Server_Type = "MySQL" Then
                strMDBDate = Format(Now, "yyyy") & "-" & Format(Now, "MM") & "-" & Format(Now, "dd") & " " & Format(Now, "HH:mm:ss")
            End If

            '----------------------------------------------------------------------------------------------------------------------
            '02.02 Maak de query aan voor het opslaan
            '----------------------------------------------------------------------------------------------------------------------
            strSQL = "UPDATE TBL_503 SET TBL_503.DATUM_WIJZIG = """ & strMDBDate & """ "
            '******************************************************************************************************************************************************
            'OPSLAG                                                       VELDNAAM                                            SOORT
            '******************************************************************************************************************************************************
            If strGlobalModifyMultipleTracks_ARTIEST = "Vervangen" Then strSQL = strSQL & ", ARTIEST_ID = " & intArtiestID : blSaveSQL = True      'SAME
            ' Each option line appends ", COLUMN = value" only when its option is "Vervangen"; any
            ' other option leaves the column untouched. DATUM_WIJZIG is always the first
            ' assignment, so every appended fragment can start with a comma.
            If strGlobalModifyMultipleTracks_TITEL = "Vervangen" Then strSQL = strSQL & ", TITEL_ID = " & intTitelID : blSaveSQL = True      'SAME
            ' IDs that may be absent go through ReturnNullWaarde and NZ_str, with the SQL keyword
            ' null as the fallback text instead of a number.
            If strGlobalModifyMultipleTracks_UITVOERING = "Vervangen" Then strSQL = strSQL & ", UITVOERING_ID = " & NZ_str(ReturnNullWaarde(intUitvoeringID), "null") : blSaveSQL = True      'SAME
            If strGlobalModifyMultipleTracks_COMPONIST = "Vervangen" Then strSQL = strSQL & ", TBL_503.COMPONIST_ID = " & NZ_str(ReturnNullWaarde(intComponistID), "null") : blSaveSQL = True      'SAME
            ' The genre ID is written as a plain number, without the null conversion used for
            ' optional IDs.
            If strGlobalModifyMultipleTracks_GENRE = "Vervangen" Then strSQL = strSQL & ", TBL_503.GENRE_ID = " & intGenreID : blSaveSQL = True      'SAME
            ' Text fields are wrapped in double quotes and escaped with SqlTekstWaarde. Example: a
            ' year of 1984 appends , TBL_503.TRACKJAAR = "1984".
            If strGlobalModifyMultipleTracks_JAAR = "Vervangen" Then strSQL = strSQL & ", TBL_503.TRACKJAAR = """ & SqlTekstWaarde(NZ_str(txtJaar.Text, "")) & """" : blSaveSQL = True      'SAME
            If strGlobalModifyMultipleTracks_TREFWOORD = "Vervangen" Then strSQL = strSQL & ", TBL_503.TREFWOORD = """ & SqlTekstWaarde(NZ_str(txtTrefwoord.Text, "")) & """" : blSaveSQL = True      'SAME
            If strGlobalModifyMultipleTracks_TAAL = "Vervangen" Then strSQL = strSQL & ", TBL_503.TAAL_ID = " & NZ_str(ReturnNullWaarde(intTaalID), "null") : blSaveSQL = True
            'Cover
            If strGlobalModifyMultipleTracks_COVER = "Vervangen" Then strSQL = strSQL & ", TBL_503.COVER = " & chkCover.Checked & ", TBL_503.ORIGINELE_UITVOERING = " & chkNieuweVersie.Checked & ", TBL_503.COVERARTIEST_ID = " & NZ_str(ReturnNullWaarde(intCoverArtiestID), "null") & ", TBL_503.COVERTITEL_ID = " & NZ_str(ReturnNullWaarde(intCoverTitelID), "null") & ", TBL_503.COVERJAAR = """ & SqlTekstWaarde(NZ_str(txtCoverJaar.Text, "")) & """" : blSaveSQL = True
            'Einde cover
            If strGlobalModifyMultipleTracks_FILM_TV_MUSICAL = "Vervangen" Then strSQL = strSQL & ", TBL_503.FILM_ID = " & NZ_str(ReturnNullWaarde(intFilmID), "null") : blSaveSQL = True
            If strGlobalModifyMultipleTracks_INTRO = "Vervangen" Then strSQL = strSQL & ", TBL_503.INTRO = """ & SqlTekstWaarde(NZ_str(txtIntro.Text, "")) & """" : blSaveSQL = True
            If strGlobalModifyMultipleTracks_OUTRO = "Vervangen" Then strSQL = strSQL & ", TBL_503.EINDE = """ & SqlTekstWaarde(NZ_str(txtEinde.Text, "")) & """" : blSaveSQL = True
            'Rating
            If strGlobalModifyMultipleTracks_NUMMER1 = "Vervangen" Then strSQL = strSQL & ", TBL_503.NUMMER1 = " & chkNummer1.Checked : blSaveSQL = True
            ' Checkbox states are concatenated as Boolean values, which VB turns into the words
            ' True or False in the SQL text.
            If strGlobalModifyMultipleTracks_GEREMASTERD = "Vervangen" Then strSQL = strSQL & ", TBL_503.GEREMASTERD = " & chkGeremasterd.Checked : blSaveSQL = True
            If strGlobalModifyMultipleTracks_ONGEMASTERD = "Vervangen" Then strSQL = strSQL & ", TBL_503.ONGEMASTERD = " & chkOngemasterd.Checked : blSaveSQL = True
            If strGlobalModifyMultipleTracks_SINGLEVERSIE = "Vervangen" Then strSQL = strSQL & ", TBL_503.SINGLEVERSIE = " & chkSingleVersie.Checked : blSaveSQL = True
            If strGlobalModifyMultipleTracks_CHECK1 = "Vervangen" Then strSQL = strSQL & ", TBL_503.CHECK_1 = " & chk1.Checked : blSaveSQL = True
            If strGlobalModifyMultipleTracks_CHECK2 = "Vervangen" Then strSQL = strSQL & ", TBL_503.CHECK_2 = " & chk2.Checked : blSaveSQL = True
            If strGlobalModifyMultipleTracks_CHECK3 = "Vervangen" Then strSQL = strSQL & ", TBL_503.CHECK_3 = " & chk3.Checked : blSaveSQL = True
            If strGlobalModifyMultipleTracks_CHECK4 = "Vervangen" Then strSQL = strSQL & ", TBL_503.CHECK_4 = " & chk4.Checked : blSaveSQL = True
            If strGlobalModifyMultipleTracks_CHECK5 = "Vervangen" Then strSQL = strSQL & ", TBL_503.CHECK_5 = " & Chk5.Checked : blSaveSQL = True
            ' intUserRating is set by the srTrack ValueChanged handler at the end of this class.
            If strGlobalModifyMultipleTracks_WAARDERING = "Vervangen" Then strSQL = strSQL & ", TBL_503.WAARDERING = " & NZ_str(ReturnNullWaarde(intUserRating), "null") : blSaveSQL = True
            'Eigen schijf
            If strGlobalModifyMultipleTracks_EIGENSCHIJF = "Vervangen" Then strSQL = strSQL & ", TBL_503.REMSCHIJF = " & chkEigenSchijf.Checked & ", TBL_503.REMSCHIJFDATUM = """ & SqlTekstWaarde(NZ_str(txtEigenSchijfDatum.Text, "")) & """" : blSaveSQL = True
            If strGlobalModifyMultipleTracks_MUZIEKUITGEVER = "Vervangen" Then strSQL = strSQL & ", TBL_503.MUZIEKUITGEVER_ID = " & NZ_str(ReturnNullWaarde(intMuziekUitgeverID), "null") : blSaveSQL = True
            '******************************************************************************************************************************************************
            'OPSLAG                                                       VELDNAAM                                            SOORT
            '******************************************************************************************************************************************************
            'TRACKINFO
            If strGlobalModifyMultipleTracks_TRACKINFO = "Vervangen" Then
                ' Replace mode: a temporary RichTextBox with the editor's fonts receives the
                ' result of funcCombineRichTextBox in "Vervangen" mode. That RTF goes through
                ' DoDeleteHaakje before it is quoted into the statement.
                Dim rtbVoorraad As New RichTextBox
                rtbVoorraad.Font = rtxtTrackInformatie.Font
                rtbVoorraad.SelectionFont = rtxtTrackInformatie.SelectionFont
                rtbVoorraad.Rtf = funcCombineRichTextBox(rtbVoorraad, rtxtTrackInformatie.Rtf, "Vervangen")
                strSQL = strSQL & ", TBL_503.TRACKINFO = """ & DoDeleteHaakje(NZ_str(rtbVoorraad.Rtf, "")) & """"
                blSaveSQL = True
            ElseIf strGlobalModifyMultipleTracks_TRACKINFO = "Samenvoegen" Then
                ' Merge mode needs each track's own stored TRACKINFO, so the combined text differs
                ' per track and is built inside the loop.
                Dim rtbVoorraad As New RichTextBox
                Dim OutputLookUp As New qryOutputLookUp
                rtbVoorraad.Font = rtxtTrackInformatie.Font
                rtbVoorraad.SelectionFont = rtxtTrackInformatie.SelectionFont
                ' A return value of 0 is treated as a successful read; anything else takes the
                ' connection-lost branch below.
                OutputLookUp = qryDoLookUp("TRACKINFO", "TBL_503", "TRACK_ID = " & intTrackToUpdate, blConnectStatus)
                If OutputLookUp.intReturnvalue = 0 Then
                    ' Assigning non-RTF text to the Rtf property throws an exception, so plain
                    ' text is appended as text instead.
                    If IsRTF(OutputLookUp.strResult) = True Then
                        rtbVoorraad.Rtf = OutputLookUp.strResult
                    Else
                        rtbVoorraad.AppendText(OutputLookUp.strResult)
                    End If
                    rtbVoorraad.Rtf = funcCombineRichTextBox(rtbVoorraad, rtxtTrackInformatie.Rtf, "Samenvoegen")
                    blSaveSQL = True
                    strSQL = strSQL & ", TBL_503.TRACKINFO = """ & DoDeleteHaakje(NZ_str(rtbVoorraad.Rtf, "")) & """"
                Else
                    ' When the lookup fails, the connection is marked lost and blSaveSQL is
                    ' cleared, so no UPDATE runs for this track. ErrorHandling then reports code
                    ' 30301. The loop is not left, so credits and audio fragments are still
                    ' processed for this track.
                    Cursor = Cursors.Arrow
                    blDatabaseConnectionLost = True
                    blSaveSQL = False       'Om een melding te geven
                    blConnectStatus = False
                    ErrorHandling(30301, Me.Text, Me, "")
                End If  'om te kijken of de connectie nog intact is
            End If
            '******************************************************************************************************************************************************

            '----------------------------------------------------------------------------------------------------------------------
            '02.03 Voer de query uit
            '----------------------------------------------------------------------------------------------------------------------
            strSQL = strSQL & " WHERE TBL_503.TRACK_ID = " & intTrackToUpdate
            ' The WHERE clause limits each statement to the current track; DoRunSQL runs it only
            ' when a field was chosen.
            If blSaveSQL = True Then DoRunSQL(strSQL, pub_DB_Server_Type)

            '----------------------------------------------------------------------------------------------------------------------
            '02.04 Track Credits
            '----------------------------------------------------------------------------------------------------------------------
            If strGlobalModifyMultipleTracks_TRACKCREDITS = "Vervangen" Then
                ' True replaces the track's existing credits with the form's list.
                subLocalSaveTrackCreditsMultipleTracks(intTrackToUpdate, True)
            ElseIf strGlobalModifyMultipleTracks_TRACKCREDITS = "Samenvoegen" Then
                ' False merges the form's credits with the ones the track already has.
                subLocalSaveTrackCreditsMultipleTracks(intTrackToUpdate, False)
            End If

            '----------------------------------------------------------------------------------------------------------------------
            '02.05 Audiofragmenten
            '----------------------------------------------------------------------------------------------------------------------
            If strGlobalModifyMultipleTracks_AUDIOFRAGMENTEN = "Vervangen" Then
                'Bestaande audiofragmenten overschrijven
                DoSaveAudioFragmenten(intTrackToUpdate, False, True)
            ElseIf strGlobalModifyMultipleTracks_AUDIOFRAGMENTEN = "Samenvoegen" Then
                'Nieuwe audiofragmenten toevoegen
                DoSaveAudioFragmenten(intTrackToUpdate, False, False)
            End If

        Next intTrackToUpdate

        '======================================================================================================================
        '#. Fill the form again if it is open
        '======================================================================================================================
        If frmCallingForm.Name = "Frm_101" Then
            ' The name check guards the cast; when another form opened this one, nothing is
            ' refreshed.
            Dim Frm_101 As Frm_101
            Frm_101 = CType(frmCallingForm, Frm_101)

            '######################################################################################################################################################
            'OPSLAG                                                       VELDNAAM                                            SOORT
            '######################################################################################################################################################
            'Track data to local variables
            Dim strTrackArtist As String = Nothing
            ' Text values stay Nothing unless their field was replaced, so Frm_101 only receives
            ' texts that were actually written. The film title and music publisher are always
            ' passed as Nothing.
            Dim strTrackTitle As String = Nothing
            Dim strTrackUitvoering As String = Nothing
            Dim strTrackComponist As String = Nothing
            Dim strTrackGenre As String = Nothing
            Dim strTrackYear As String = Nothing
            Dim strTrackLanguage As String = Nothing
            Dim strTrackFilmTitle As String = Nothing
            Dim strTrackMuziekUitgever As String = Nothing
            Dim strTrackKeyword As String = Nothing
            Dim blTrackWaarRemix As Boolean = Nothing
            Dim blTrackEigenSchijf As Boolean = Nothing
            Dim blTrackInstrumental As Boolean = Nothing
            Dim blTrackCover As Boolean = Nothing
            Dim blTrackNummer1 As Boolean = Nothing
            If strGlobalModifyMultipleTracks_ARTIEST = "Vervangen" Then strTrackArtist = txtArtist.Text      'SAME
            If strGlobalModifyMultipleTracks_TITEL = "Vervangen" Then strTrackTitle = txtTitle.Text      'SAME
            If strGlobalModifyMultipleTracks_UITVOERING = "Vervangen" Then strTrackUitvoering = txtUitvoering.Text      'SAME
            If strGlobalModifyMultipleTracks_COMPONIST = "Vervangen" Then strTrackComponist = txtComposer.Text      'SAME
            If strGlobalModifyMultipleTracks_GENRE = "Vervangen" Then strTrackGenre = txtGenre.Text      'SAME
            If strGlobalModifyMultipleTracks_JAAR = "Vervangen" Then strTrackYear = txtJaar.Text      'SAME
            If strGlobalModifyMultipleTracks_TAAL = "Vervangen" Then strTrackLanguage = cbTaal.Text      'SAME
            strTrackFilmTitle = Nothing
            strTrackMuziekUitgever = Nothing
            If strGlobalModifyMultipleTracks_TREFWOORD = "Vervangen" Then strTrackKeyword = txtTrefwoord.Text
            ' chk1 to chk3 are passed to Frm_101 under the remix, own-disc and instrumental
            ' parameters, and only when their option is "Vervangen".
            If strGlobalModifyMultipleTracks_CHECK1 = "Vervangen" Then blTrackWaarRemix = chk1.Checked      'SAME
            If strGlobalModifyMultipleTracks_CHECK2 = "Vervangen" Then blTrackEigenSchijf = chk2.Checked      'SAME
            If strGlobalModifyMultipleTracks_CHECK3 = "Vervangen" Then blTrackInstrumental = chk3.Checked      'SAME
            blTrackCover = Nothing
            blTrackNummer1 = Nothing
            '######################################################################################################################################################

            Frm_101.subLocalRealTimeUpdateFrm_203(strTrackArtist, intArtiestID, strTrackTitle, strTrackUitvoering, strTrackComponist, strTrackGenre, strTrackYear, strTrackLanguage, strTrackFilmTitle, strTrackMuziekUitgever, strTrackKeyword, blTrackWaarRemix, blTrackEigenSchijf, blTrackInstrumental, blTrackCover, blTrackNummer1, Nothing, chkSingleVersie.Checked, intMediumType_DiscOrSide, lstIntTracksToUpdate, intEditingTrackID)
        End If

    End Sub

    ''' <summary>
    ''' Starts a tab drag when the left button goes down on a tab whose header has a rectangle. The
    ''' selected tab is stored in tpgDragNDrop, which MouseMove and MouseUp read.
    ''' </summary>
    Private Sub TabControl1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControl1.MouseDown

        If (e.Button = MouseButtons.Left AndAlso TabControl1.SelectedTab IsNot Nothing AndAlso Not TabControl1.GetTabRect(TabControl1.SelectedIndex).IsEmpty) Then
            tpgDragNDrop = TabControl1.SelectedTab
        End If

    End Sub

    ''' <summary>
    ''' While a drag is pending, shows a hand cursor over any tab other than the dragged one and the
    ''' default cursor over the dragged tab itself. A pointer outside the tab headers counts as the
    ''' last tab. Example: dragging index 1 over index 3 shows the hand.
    ''' </summary>
    Private Sub TabControl1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControl1.MouseMove

        If Not IsNothing(tpgDragNDrop) Then
            Dim hoveringTab As TabPage = GetTabPageFromXY(e.X, e.Y, Me.TabControl1)

            If (IsNothing(hoveringTab)) Then
                hoveringTab = TabControl1.TabPages(TabControl1.TabPages.Count - 1)
            End If

            Dim r As Rectangle = TabControl1.GetTabRect(TabControl1.TabPages.IndexOf(hoveringTab))

            If (TabControl1.TabPages.IndexOf(hoveringTab) < TabControl1.TabPages.IndexOf(tpgDragNDrop)) Then
                TabControl1.Cursor = Cursors.Hand
            ElseIf (TabControl1.TabPages.IndexOf(hoveringTab) > TabControl1.TabPages.IndexOf(tpgDragNDrop)) Then
                TabControl1.Cursor = Cursors.Hand
            Else
                TabControl1.Cursor = Cursors.Default
            End If
        End If

    End Sub

    ''' <summary>
    ''' Drops the dragged tab next to the tab under the pointer; a pointer outside the headers
    ''' counts as the last tab. A mouse-up with no drag pending does nothing. A click without moving
    ''' ends the drag with no change.
    ''' </summary>
    Private Sub TabControl1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControl1.MouseUp

        Dim hoveringTab As TabPage = GetTabPageFromXY(e.X, e.Y, Me.TabControl1)
        Dim rTarget As Rectangle = TabControl1.GetTabRect(TabControl1.TabPages.IndexOf(TabControl1.SelectedTab))

        If Not IsNothing(tpgDragNDrop) Then
            If (IsNothing(hoveringTab)) Then
                hoveringTab = TabControl1.TabPages(TabControl1.TabPages.Count - 1)
            End If

            ' Example with tabs A,B,C,D. Dropping D on B: D is removed, B is then at index 1, and
            ' D is inserted there, giving A,D,B,C. Dropping B on D: B is removed, D drops to index
            ' 2, and the +1 inserts B after it, giving A,C,D,B.
            If (TabControl1.TabPages.IndexOf(hoveringTab) < TabControl1.TabPages.IndexOf(tpgDragNDrop)) Then
                TabControl1.TabPages.Remove(tpgDragNDrop)
                TabControl1.TabPages.Insert(TabControl1.TabPages.IndexOf(hoveringTab), tpgDragNDrop)
                TabControl1.SelectedTab = tpgDragNDrop
            ElseIf (TabControl1.TabPages.IndexOf(hoveringTab) > TabControl1.TabPages.IndexOf(tpgDragNDrop)) Then
                TabControl1.TabPages.Remove(tpgDragNDrop)
                TabControl1.TabPages.Insert(TabControl1.TabPages.IndexOf(hoveringTab) + 1, tpgDragNDrop)
                TabControl1.SelectedTab = tpgDragNDrop
            End If

            ' Clearing the dragged tab ends the drag, so later mouse moves no longer change the
            ' cursor.
            tpgDragNDrop = Nothing
            TabControl1.Cursor = Cursors.Default
            TabControl1.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' The load time is measured up to the first Shown event, after focus is on the artist box. The
    ''' elapsed milliseconds of swFormLoad are logged under "Frm_203.Load".
    ''' </summary>
    Private Sub Frm_203_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        txtArtist.Focus()
        swFormLoad.Stop()

        WriteToLog("", "Frm_203.Load", CInt(swFormLoad.ElapsedMilliseconds), "Form loaded.", False)

    End Sub

    ''' <summary>
    ''' Reads srTrack.Value and stores it as a Short in intUserRating, which is written to
    ''' WAARDERING when the rating option is "Vervangen". UserChanged is not checked, so changes
    ''' made in code are stored as well.
    ''' </summary>
    Private Sub StarRate1_ValueChanged(Value As Integer, UserChanged As Boolean) Handles srTrack.ValueChanged

        intUserRating = CShort(srTrack.Value)

        OpmaakTabControl(tpgDetails1.Name)

    End Sub

End Class
